<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR

End Class
