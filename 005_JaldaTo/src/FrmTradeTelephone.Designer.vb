Partial Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails 'UserControl を継承します。

    'UserControl1 はコンポーネント デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cboListColA As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColB As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColC As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColD As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColE As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColF As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColG As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColH As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColI As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColJ As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColK As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColL As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColM As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColN As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColO As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColP As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColQ As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColR As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColS As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColT As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColU As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboListColV As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA3 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA4 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA5 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDetailA6 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnNew As System.Windows.Forms.ToolBarButton
    Public WithEvents toolbtnCorrect As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCancel As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar3 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
End Class
