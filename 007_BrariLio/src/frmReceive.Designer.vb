Partial Class frmReceive
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpReprt As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents chkRPT1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRPT10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDenStop As System.Windows.Forms.CheckBox
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReceive))
        Me.grpReprt = New System.Windows.Forms.GroupBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chkDenStop = New System.Windows.Forms.CheckBox
        Me.chkRPT10 = New System.Windows.Forms.CheckBox
        Me.chkRPT9 = New System.Windows.Forms.CheckBox
        Me.chkRPT8 = New System.Windows.Forms.CheckBox
        Me.chkRPT7 = New System.Windows.Forms.CheckBox
        Me.chkRPT6 = New System.Windows.Forms.CheckBox
        Me.chkRPT5 = New System.Windows.Forms.CheckBox
        Me.chkRPT4 = New System.Windows.Forms.CheckBox
        Me.chkRPT3 = New System.Windows.Forms.CheckBox
        Me.chkRPT2 = New System.Windows.Forms.CheckBox
        Me.chkRPT1 = New System.Windows.Forms.CheckBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Button1 = New System.Windows.Forms.Button
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.grpReprt.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpReprt
        '
        Me.grpReprt.BackColor = System.Drawing.Color.Transparent
        Me.grpReprt.Controls.Add(Me.grp1)
        Me.grpReprt.Controls.Add(Me.chkRPT10)
        Me.grpReprt.Controls.Add(Me.chkRPT9)
        Me.grpReprt.Controls.Add(Me.chkRPT8)
        Me.grpReprt.Controls.Add(Me.chkRPT7)
        Me.grpReprt.Controls.Add(Me.chkRPT6)
        Me.grpReprt.Controls.Add(Me.chkRPT5)
        Me.grpReprt.Controls.Add(Me.chkRPT4)
        Me.grpReprt.Controls.Add(Me.chkRPT3)
        Me.grpReprt.Controls.Add(Me.chkRPT2)
        Me.grpReprt.Controls.Add(Me.chkRPT1)
        Me.grpReprt.Location = New System.Drawing.Point(16, 24)
        Me.grpReprt.Name = "grpReprt"
        Me.grpReprt.Size = New System.Drawing.Size(456, 256)
        Me.grpReprt.TabIndex = 0
        Me.grpReprt.TabStop = False
        Me.grpReprt.Text = "帳票出力"
        '
        'grp1
        '
        Me.grp1.Controls.Add(Me.chkDenStop)
        Me.grp1.Location = New System.Drawing.Point(24, 192)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(376, 48)
        Me.grp1.TabIndex = 11
        Me.grp1.TabStop = False
        '
        'chkDenStop
        '
        Me.chkDenStop.Location = New System.Drawing.Point(24, 21)
        Me.chkDenStop.Name = "chkDenStop"
        Me.chkDenStop.Size = New System.Drawing.Size(296, 16)
        Me.chkDenStop.TabIndex = 10
        Me.chkDenStop.Text = "chkDenStop"
        '
        'chkRPT10
        '
        Me.chkRPT10.Location = New System.Drawing.Point(240, 160)
        Me.chkRPT10.Name = "chkRPT10"
        Me.chkRPT10.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT10.TabIndex = 9
        Me.chkRPT10.Text = "chkRPT10"
        '
        'chkRPT9
        '
        Me.chkRPT9.Location = New System.Drawing.Point(240, 128)
        Me.chkRPT9.Name = "chkRPT9"
        Me.chkRPT9.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT9.TabIndex = 8
        Me.chkRPT9.Text = "chkRPT9"
        '
        'chkRPT8
        '
        Me.chkRPT8.Location = New System.Drawing.Point(240, 92)
        Me.chkRPT8.Name = "chkRPT8"
        Me.chkRPT8.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT8.TabIndex = 7
        Me.chkRPT8.Text = "chkRPT8"
        '
        'chkRPT7
        '
        Me.chkRPT7.Location = New System.Drawing.Point(240, 64)
        Me.chkRPT7.Name = "chkRPT7"
        Me.chkRPT7.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT7.TabIndex = 6
        Me.chkRPT7.Text = "chkRPT7"
        '
        'chkRPT6
        '
        Me.chkRPT6.Location = New System.Drawing.Point(240, 32)
        Me.chkRPT6.Name = "chkRPT6"
        Me.chkRPT6.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT6.TabIndex = 5
        Me.chkRPT6.Text = "chkRPT6"
        '
        'chkRPT5
        '
        Me.chkRPT5.Location = New System.Drawing.Point(32, 160)
        Me.chkRPT5.Name = "chkRPT5"
        Me.chkRPT5.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT5.TabIndex = 4
        Me.chkRPT5.Text = "chkRPT5"
        '
        'chkRPT4
        '
        Me.chkRPT4.Location = New System.Drawing.Point(32, 128)
        Me.chkRPT4.Name = "chkRPT4"
        Me.chkRPT4.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT4.TabIndex = 3
        Me.chkRPT4.Text = "chkRPT4"
        '
        'chkRPT3
        '
        Me.chkRPT3.Location = New System.Drawing.Point(32, 96)
        Me.chkRPT3.Name = "chkRPT3"
        Me.chkRPT3.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT3.TabIndex = 2
        Me.chkRPT3.Text = "chkRPT3"
        '
        'chkRPT2
        '
        Me.chkRPT2.Location = New System.Drawing.Point(32, 64)
        Me.chkRPT2.Name = "chkRPT2"
        Me.chkRPT2.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT2.TabIndex = 1
        Me.chkRPT2.Text = "chkRPT2"
        '
        'chkRPT1
        '
        Me.chkRPT1.Location = New System.Drawing.Point(32, 32)
        Me.chkRPT1.Name = "chkRPT1"
        Me.chkRPT1.Size = New System.Drawing.Size(200, 24)
        Me.chkRPT1.TabIndex = 0
        Me.chkRPT1.Text = "chkRPT1"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Beige
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.grpReprt)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(488, 400)
        Me.Panel1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button1.Location = New System.Drawing.Point(296, 296)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(168, 32)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "受信開始"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(434, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar1.TabIndex = 2
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'frmReceive
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.SpringGreen
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(486, 412)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmReceive"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "データ受信"
        Me.grpReprt.ResumeLayout(False)
        Me.grp1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
