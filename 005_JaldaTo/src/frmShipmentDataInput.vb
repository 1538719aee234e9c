' Builds the shared input base form with the given share info, then names this screen with data ID
' "SHI"; loading the form and clicking Button1 pass control to the base's Display and InputProc.
Imports IT2CommonLib.clsCommon

Public Class frmShipmentDataInput
	Inherits IT2InOutCtl.frmInputBase

       Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
           Call MyBase.New(paraInfo)

           'この呼び出しは Windows フォーム デザイナーで必要です。
           InitializeComponent()

           ' 帳票ＩＤ、名称、入出力区分の設定
           DISPLAY_ID = "DISP_INOUTShipmentDataInput"
           DISPLAY_NAME = "frmShipmentDataInput"
           ' The output form sets the same "SHI" data ID.
           DataID = "SHI"
       End Sub

#Region " フォームロード "
       Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
           Display()
       End Sub
#End Region

#Region " 初期処理"
       Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
           InputProc()
       End Sub
#End Region
End Class
