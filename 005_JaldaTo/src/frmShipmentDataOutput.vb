' Builds the matching output form on the shared output base with data ID "SHI", calls Display on
' load and OutPutProc(True) on Button1, and overrides setWhereComboBox so that, after the base
' setup, each condition combo box is sorted with an argument chosen from TextMode.
Imports IT2CommonLib.clsCommon

Public Class frmShipmentDataOutput
	Inherits IT2InOutCtl.frmOutputBase

       Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
           Call MyBase.New(paraInfo)

           'この呼び出しは Windows フォーム デザイナーで必要です。
           InitializeComponent()

           ' 帳票ＩＤ、名称、入出力区分の設定
           DISPLAY_ID = "DISP_INOUTShipmentDataOutput"
           DISPLAY_NAME = "frmShipmentDataOutput"
           DataID = "SHI"
       End Sub

#Region " フォームロード "
	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		Display()
	End Sub
#End Region

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		OutPutProc(True)
	End Sub

       ''' <summary>
       ''' Four pairs of boxes, 21/22 through 51/52, each get one argument, picked only by the first
       ''' box's TextMode; the second box's own TextMode is never read.
       ''' </summary>
       Public Overrides Sub setWhereComboBox()
           ' The base version runs first, so the sort calls below follow its setup.
           MyBase.setWhereComboBox()
           Dim i As Integer

           '----------------------------------------------------------------
           ' コンボボックスソート処理
           '----------------------------------------------------------------
           i = 1

           'cboWhere11のコンボボックスのソート
           cboWhere11.MySorted(1)


           ' For example, if cboWhere21.TextMode is 2 both boxes get MySorted(1); any other value
           ' gives both MySorted(0).
           If cboWhere21.TextMode = 2 Then
               'cboWhere21のコンボボックスのソート
               cboWhere21.MySorted(i)

               'cboWhere22のコンボボックスのソート
               cboWhere22.MySorted(i)
           Else
               'cboWhere21のコンボボックスのソート
               cboWhere21.MySorted(0)

               'cboWhere22のコンボボックスのソート
               cboWhere22.MySorted(0)
           End If

           If cboWhere31.TextMode = 2 Then
               'cboWhere31のコンボボックスのソート
               cboWhere31.MySorted(i)

               'cboWhere32のコンボボックスのソート
               cboWhere32.MySorted(i)
           Else
               'cboWhere31のコンボボックスのソート
               cboWhere31.MySorted(0)

               'cboWhere32のコンボボックスのソート
               cboWhere32.MySorted(0)
           End If

           If cboWhere41.TextMode = 2 Then
               'cboWhere41のコンボボックスのソート
               cboWhere41.MySorted(i)

               'cboWhere42のコンボボックスのソート
               cboWhere42.MySorted(i)
           Else
               'cboWhere41のコンボボックスのソート
               cboWhere41.MySorted(0)

               'cboWhere42のコンボボックスのソート
               cboWhere42.MySorted(0)
           End If

           If cboWhere51.TextMode = 2 Then
               'cboWhere51のコンボボックスのソート
               cboWhere51.MySorted(i)

               'cboWhere52のコンボボックスのソート
               cboWhere52.MySorted(i)
           Else
               'cboWhere51のコンボボックスのソート
               cboWhere51.MySorted(0)

               'cboWhere52のコンボボックスのソート
               cboWhere52.MySorted(0)
           End If
       End Sub

End Class
