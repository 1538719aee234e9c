' Order-data output screen on FrmV7OutputBase, with DataID "ORD" set after designer
' initialization. Button1 runs the inherited OutPutProc. setWhereComboBox lets the base class fill
' the condition combo boxes first, then sets how each one is sorted.
Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2InOutCtl
Imports GrapeCity.Win.MultiRow
Imports CyveVex


Public Class FrmV7OrderDataOutput
    Inherits IT2InOutCtl.FrmV7OutputBase


#Region "初期化・FORM"
    Public Sub New(ByRef paraInfo As clsShareInfo)
        MyBase.New(paraInfo)

        '***FORM項目の初期化
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTOrderDataOutput"        'CHANGE
        DISPLAY_NAME = "FrmV7OrderDataOutput"  'CHANGE
        DataID = "ORD"                          'CHANGE

    End Sub

    'コントロール描画完了時処理
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        '***表示形態初期設定
        Me.Display()


    End Sub


#End Region


#Region "ボタン　実行処理"
    'Form
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.OutPutProc()
    End Sub

#End Region


    Public Overrides Sub setWhereComboBox()
        MyBase.setWhereComboBox()
        Me.cboWhere11.MySorted(1)
        ' cboWhere12 is re-sorted only in chain mode 22001. Otherwise it keeps the state the base
        ' call left.
        If Me.info.CHAIN_MODE = 22001 Then
            cboWhere12.MySorted(1)
        End If
        ' In each pair, the first box's TextMode decides the sort for both boxes. Mode 2 gives
        ' MySorted(1) to both; any other mode gives MySorted(0). So the two boxes of a pair always
        ' share one setting.
        If Me.cboWhere21.TextMode = 2 Then
            Me.cboWhere21.MySorted(1)

            Me.cboWhere22.MySorted(1)
        Else
            Me.cboWhere21.MySorted(0)

            Me.cboWhere22.MySorted(0)
        End If

        If Me.cboWhere31.TextMode = 2 Then
            Me.cboWhere31.MySorted(1)

            Me.cboWhere32.MySorted(1)
        Else
            Me.cboWhere31.MySorted(0)

            Me.cboWhere32.MySorted(0)
        End If

        If Me.cboWhere41.TextMode = 2 Then
            Me.cboWhere41.MySorted(1)

            Me.cboWhere42.MySorted(1)
        Else
            Me.cboWhere41.MySorted(0)

            Me.cboWhere42.MySorted(0)
        End If

        If Me.cboWhere51.TextMode = 2 Then
            Me.cboWhere51.MySorted(1)

            Me.cboWhere52.MySorted(1)
        Else
            Me.cboWhere51.MySorted(0)

            Me.cboWhere52.MySorted(0)
        End If

    End Sub

End Class
