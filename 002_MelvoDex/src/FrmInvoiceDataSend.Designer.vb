Partial Class FrmInvoiceDataSend
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkRpt1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkRpt5 As System.Windows.Forms.CheckBox
    Friend WithEvents btnSend As System.Windows.Forms.Button
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblTest As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoiceDataSend))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnSend = New System.Windows.Forms.Button
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.chkRpt5 = New System.Windows.Forms.CheckBox
        Me.chkRpt4 = New System.Windows.Forms.CheckBox
        Me.chkRpt3 = New System.Windows.Forms.CheckBox
        Me.chkRpt2 = New System.Windows.Forms.CheckBox
        Me.chkRpt1 = New System.Windows.Forms.CheckBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblTest = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnSend)
        Me.Panel1.Controls.Add(Me.grp1)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 376)
        Me.Panel1.TabIndex = 0
        '
        'btnSend
        '
        Me.btnSend.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSend.Location = New System.Drawing.Point(208, 304)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(168, 32)
        Me.btnSend.TabIndex = 2
        Me.btnSend.Text = "送信開始"
        '
        'grp1
        '
        Me.grp1.BackColor = System.Drawing.Color.Transparent
        Me.grp1.Controls.Add(Me.chkRpt5)
        Me.grp1.Controls.Add(Me.chkRpt4)
        Me.grp1.Controls.Add(Me.chkRpt3)
        Me.grp1.Controls.Add(Me.chkRpt2)
        Me.grp1.Controls.Add(Me.chkRpt1)
        Me.grp1.Location = New System.Drawing.Point(24, 24)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(352, 216)
        Me.grp1.TabIndex = 0
        Me.grp1.TabStop = False
        Me.grp1.Text = "出力帳票"
        '
        'chkRpt5
        '
        Me.chkRpt5.Location = New System.Drawing.Point(16, 160)
        Me.chkRpt5.Name = "chkRpt5"
        Me.chkRpt5.Size = New System.Drawing.Size(288, 24)
        Me.chkRpt5.TabIndex = 6
        Me.chkRpt5.Text = "　請求送信明細リスト"
        '
        'chkRpt4
        '
        Me.chkRpt4.Location = New System.Drawing.Point(16, 128)
        Me.chkRpt4.Name = "chkRpt4"
        Me.chkRpt4.Size = New System.Drawing.Size(288, 24)
        Me.chkRpt4.TabIndex = 5
        Me.chkRpt4.Text = "　請求送信明細リスト"
        '
        'chkRpt3
        '
        Me.chkRpt3.Location = New System.Drawing.Point(16, 96)
        Me.chkRpt3.Name = "chkRpt3"
        Me.chkRpt3.Size = New System.Drawing.Size(288, 24)
        Me.chkRpt3.TabIndex = 4
        Me.chkRpt3.Text = "　請求送信明細リスト"
        '
        'chkRpt2
        '
        Me.chkRpt2.Location = New System.Drawing.Point(16, 64)
        Me.chkRpt2.Name = "chkRpt2"
        Me.chkRpt2.Size = New System.Drawing.Size(288, 24)
        Me.chkRpt2.TabIndex = 3
        Me.chkRpt2.Text = "　請求送信明細リスト"
        '
        'chkRpt1
        '
        Me.chkRpt1.Location = New System.Drawing.Point(16, 32)
        Me.chkRpt1.Name = "chkRpt1"
        Me.chkRpt1.Size = New System.Drawing.Size(288, 24)
        Me.chkRpt1.TabIndex = 2
        Me.chkRpt1.Text = "　請求送信明細リスト"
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
        Me.ToolBar1.Location = New System.Drawing.Point(348, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar1.TabIndex = 2
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 0
        Me.ToolBarButton1.Text = "閉じる"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Red
        Me.lblTest.Location = New System.Drawing.Point(32, 16)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(304, 32)
        Me.lblTest.TabIndex = 4
        Me.lblTest.Text = "テストモード"
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTest.Visible = False
        '
        'FrmInvoiceDataSend
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(398, 412)
        Me.Controls.Add(Me.lblTest)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmInvoiceDataSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求送信"
        Me.Panel1.ResumeLayout(False)
        Me.grp1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
