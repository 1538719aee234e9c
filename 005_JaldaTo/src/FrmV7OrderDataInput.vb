' Order-data input screen on FrmV7InputBase. The constructor runs designer initialization before
' setting the display identifiers and DataID "ORD". OnLoad runs the base load, then Display, then
' may show a red notice. The button hands all work to the inherited InputProc.
Imports IT2CommonLib
Imports IT2InOutCtl
Imports IT2logger
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2DBctl
Imports IT2Communication
Imports SelsaRex
Imports IT2History
Imports CyveVex
Imports GrapeCity.Win.MultiRow


Public Class FrmV7OrderDataInput
    Inherits IT2InOutCtl.FrmV7InputBase


#Region "初期化・FORM"
    Public Sub New(ByRef paraInfo As clsShareInfo)
        MyBase.New(paraInfo)

        '<124>
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_INOUTOrderDataInput"        'CHANGE
        DISPLAY_NAME = "FrmV7OrderDataInput"  'CHANGE
        DataID = "ORD"                          'CHANGE
        '<124>EN

    End Sub

    'コントロール描画完了時処理
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        '***表示形態初期設定
        Me.Display()

        ' ラベルにて各説明分を表示する
        If info.CHAIN_MODE = 25001 Then
            ' Only chain modes 25001 and 26001 set and show this label. In any other mode the
            ' label keeps its designer state.
            Me.lblMsg.Text = "企業コード（発注者コード）には""0001""または""0002""を" & vbCrLf & _
            "指定してください"
            Me.lblMsg.ForeColor = Color.Red
            Me.lblMsg.Visible = True
        End If

        If info.CHAIN_MODE = 26001 Then
            Me.lblMsg.Text = "「税率」は必ず設定してください。" & vbCrLf & _
            "「税率」未設定の場合、正しい伝票が出力できなくなります。"
            Me.lblMsg.ForeColor = Color.Red
            Me.lblMsg.Visible = True
        End If


    End Sub


#End Region


#Region "ボタン　実行処理"
    'Form
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.InputProc()
    End Sub
#End Region


End Class
