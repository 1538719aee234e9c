Partial Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnAuto As System.Windows.Forms.ToolBarButton
    Public WithEvents toolbtnNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnModify As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar3 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnNew1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnShoMaster As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Public WithEvents cboListColM As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColK As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColJ As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColI As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColE As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColC As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColA As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColR As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColQ As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents cboListColO As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents btnInputChange As System.Windows.Forms.Button
    Friend WithEvents btnRowAdd As System.Windows.Forms.Button
    Friend WithEvents toolbtnNew2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCan As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCor As System.Windows.Forms.ToolBarButton
    Friend WithEvents btnBuyerChange As System.Windows.Forms.Button
End Class
