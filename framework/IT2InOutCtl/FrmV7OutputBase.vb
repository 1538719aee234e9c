Namespace IT2InOutCtl
    ''' <summary>V7 のファイル出力画面の基底。出力の流れは frmOutputBase（OutPutProc）と同じ</summary>
    Public Class FrmV7OutputBase
        Inherits frmOutputBase

        ''' <summary>コンボの TextMode（0=コード＋名称 2=コードのみ）</summary>
        Protected Enum ComboBoxTextMode
            ID_AND_TEXT = 0
            ID_ONLY = 2
        End Enum

        ''' <summary>
        ''' clsMyCombo and [Myclass] each hold only an enum whose single value is 2, the same number
        ''' as ComboBoxTextMode.ID_ONLY.
        ''' </summary>
        Protected Class clsMyCombo
            Public Enum enumTextMode
                Number = 2
            End Enum
        End Class

        Protected Class [Myclass]
            Public Enum TEXT_MODE
                NUM = 2
            End Enum
        End Class

        ''' <summary>大車輪（検品システム）との受け渡しフォルダ（DIR_ROOT 配下）とファイル接頭辞</summary>
        Protected Const daiDir As String = "Pellelio"
        ''' <summary>
        ''' daiDirShip spells out daiDir plus a Ship subfolder, so changing daiDir does not change
        ''' it.
        ''' </summary>
        Protected Const daiDirShip As String = "Pellelio\Ship"
        ''' <summary>
        ''' ODD and TRG each end in a dot, so a name is formed by appending straight after the
        ''' prefix.
        ''' </summary>
        Protected Const ODD As String = "ODD."
        Protected Const TRG As String = "TRG."

        ''' <summary>
        ''' Each constructor creates it with the inherited components container, whichever base
        ''' constructor ran.
        ''' </summary>
        Protected WithEvents oemImageList As ImageList

        Public Sub New()
            MyBase.New()
            oemImageList = New ImageList(components)
        End Sub

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            MyBase.New(paraInfo)
            oemImageList = New ImageList(components)
        End Sub
    End Class
End Namespace
