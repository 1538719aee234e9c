Partial Class FrmV7DelvSetting
	Inherits System.Windows.Forms.Form

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

    Private components As System.ComponentModel.IContainer
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents toolbtnRec As System.Windows.Forms.ToolBar
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboDelvSet As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboFinlDate As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7DelvSetting))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboDelvSet = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboFinlDate = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.toolbtnRec = New System.Windows.Forms.ToolBar
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboDelvSet)
        Me.Panel1.Controls.Add(Me.cboFinlDate)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 144)
        Me.Panel1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(24, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 32)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "※変更対象データは出荷未確定、未送信のデータのみになります"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(24, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "変更後：直接納品先"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 23)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "変更対象：最終納品日"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDelvSet
        '
        Me.cboDelvSet.AllowLower = False
        Me.cboDelvSet.AllowNumber = False
        Me.cboDelvSet.AllowUpper = False
        Me.cboDelvSet.BackColorSet = ""
        Me.cboDelvSet.DecimalPlace = 0
        Me.cboDelvSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelvSet.FormatText = "###,###,###.##"
        Me.cboDelvSet.Fraction_Mode = False
        Me.cboDelvSet.FractionType = 1
        Me.cboDelvSet.HankakuOnly = False
        Me.cboDelvSet.HighlightText = True
        Me.cboDelvSet.Location = New System.Drawing.Point(168, 56)
        Me.cboDelvSet.MaxLength = 256
        Me.cboDelvSet.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.MustBe = False
        Me.cboDelvSet.Name = "cboDelvSet"
        Me.cboDelvSet.ObjectJpName = ""
        Me.cboDelvSet.PressSearchMode = IT2CommonLib.TYPE_PressSearchMode.None
        Me.cboDelvSet.Size = New System.Drawing.Size(208, 20)
        Me.cboDelvSet.SplitChr = ":"
        Me.cboDelvSet.SplitMode = IT2CommonLib.TYPE_cmbBoxSplitMode.None
        Me.cboDelvSet.TabIndex = 9
        Me.cboDelvSet.TextMode = IT2CommonLib.TYPE_cmbBoxTextMode.Text
        Me.cboDelvSet.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.ZenkakuOnly = False
        '
        'cboFinlDate
        '
        Me.cboFinlDate.AllowLower = False
        Me.cboFinlDate.AllowNumber = False
        Me.cboFinlDate.AllowUpper = False
        Me.cboFinlDate.BackColorSet = ""
        Me.cboFinlDate.DecimalPlace = 0
        Me.cboFinlDate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFinlDate.FormatText = "###,###,###.##"
        Me.cboFinlDate.Fraction_Mode = False
        Me.cboFinlDate.FractionType = 1
        Me.cboFinlDate.HankakuOnly = False
        Me.cboFinlDate.HighlightText = True
        Me.cboFinlDate.Location = New System.Drawing.Point(168, 16)
        Me.cboFinlDate.MaxLength = 256
        Me.cboFinlDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboFinlDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboFinlDate.MustBe = False
        Me.cboFinlDate.Name = "cboFinlDate"
        Me.cboFinlDate.ObjectJpName = ""
        Me.cboFinlDate.PressSearchMode = IT2CommonLib.TYPE_PressSearchMode.None
        Me.cboFinlDate.Size = New System.Drawing.Size(208, 20)
        Me.cboFinlDate.SplitChr = ":"
        Me.cboFinlDate.SplitMode = IT2CommonLib.TYPE_cmbBoxSplitMode.None
        Me.cboFinlDate.TabIndex = 8
        Me.cboFinlDate.TextMode = IT2CommonLib.TYPE_cmbBoxTextMode.Text
        Me.cboFinlDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboFinlDate.ZenkakuOnly = False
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
        Me.ToolBar1.Location = New System.Drawing.Point(347, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(65, 55)
        Me.ToolBar1.TabIndex = 2
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる(F12)"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'toolbtnRec
        '
        Me.toolbtnRec.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnRec.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbCommit})
        Me.toolbtnRec.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnRec.Divider = False
        Me.toolbtnRec.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnRec.DropDownArrows = True
        Me.toolbtnRec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolbtnRec.ImageList = Me.ImageList1
        Me.toolbtnRec.Location = New System.Drawing.Point(8, 0)
        Me.toolbtnRec.Name = "toolbtnRec"
        Me.toolbtnRec.ShowToolTips = True
        Me.toolbtnRec.Size = New System.Drawing.Size(50, 55)
        Me.toolbtnRec.TabIndex = 3
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 2
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
        '
        'FrmV7DelvSetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.SpringGreen
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(414, 196)
        Me.Controls.Add(Me.toolbtnRec)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7DelvSetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "直接納品先一括変更"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
