' 処理中表示（clsThreadDisplay が別スレッドで ShowDialog する小窓）
Public Class frmProcDisp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fixed dialog with no control box and no taskbar entry, kept topmost and centred, so the user
    ''' cannot close it from its title bar.
    ''' </summary>
    Public Sub New()
        Me.Text = "処理中"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(300, 70)
        ' The label fills the client area, so the message stays centred.
        Me.Controls.Add(New Label With {.Text = "処理中です。しばらくお待ちください。", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
    End Sub

End Class
