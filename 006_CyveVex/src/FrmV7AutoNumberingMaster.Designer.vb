Partial Class FrmV7AutoNumberingMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtNextNum_Sub As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtMax_Sub As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtMin_Sub As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbCheckDigit As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtFormat As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtNextNum As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtMax As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblCommnt As System.Windows.Forms.Label
    Friend WithEvents txtMin As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblCheckDigit As System.Windows.Forms.Label
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents lblNextNum As System.Windows.Forms.Label
    Friend WithEvents lblMax As System.Windows.Forms.Label
    Friend WithEvents lblMin As System.Windows.Forms.Label
    Friend WithEvents ctlPanel As System.Windows.Forms.Panel
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7AutoNumberingMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlPanel = New System.Windows.Forms.Panel
        Me.txtNextNum_Sub = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtMax_Sub = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtMin_Sub = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cmbCheckDigit = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtFormat = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtNextNum = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtMax = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblCommnt = New System.Windows.Forms.Label
        Me.txtMin = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblCheckDigit = New System.Windows.Forms.Label
        Me.lblFormat = New System.Windows.Forms.Label
        Me.lblNextNum = New System.Windows.Forms.Label
        Me.lblMax = New System.Windows.Forms.Label
        Me.lblMin = New System.Windows.Forms.Label
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.ctlPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlToolBar
        '
        Me.ctlToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbCommit})
        Me.ctlToolBar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar.Divider = False
        Me.ctlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar.DropDownArrows = True
        Me.ctlToolBar.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBar.ImageList = Me.ctlImageList
        Me.ctlToolBar.Location = New System.Drawing.Point(10, 1)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(200, 55)
        Me.ctlToolBar.TabIndex = 0
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 5
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を保存します"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        '
        'ctlToolBar_Exit
        '
        Me.ctlToolBar_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBar_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar_Exit.Divider = False
        Me.ctlToolBar_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar_Exit.DropDownArrows = True
        Me.ctlToolBar_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(391, 1)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 6
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 3
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'ctlPanel
        '
        Me.ctlPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlPanel.Controls.Add(Me.lblMsg)
        Me.ctlPanel.Controls.Add(Me.txtNextNum_Sub)
        Me.ctlPanel.Controls.Add(Me.txtMax_Sub)
        Me.ctlPanel.Controls.Add(Me.txtMin_Sub)
        Me.ctlPanel.Controls.Add(Me.cmbCheckDigit)
        Me.ctlPanel.Controls.Add(Me.txtFormat)
        Me.ctlPanel.Controls.Add(Me.txtNextNum)
        Me.ctlPanel.Controls.Add(Me.txtMax)
        Me.ctlPanel.Controls.Add(Me.lblCommnt)
        Me.ctlPanel.Controls.Add(Me.txtMin)
        Me.ctlPanel.Controls.Add(Me.lblCheckDigit)
        Me.ctlPanel.Controls.Add(Me.lblFormat)
        Me.ctlPanel.Controls.Add(Me.lblNextNum)
        Me.ctlPanel.Controls.Add(Me.lblMax)
        Me.ctlPanel.Controls.Add(Me.lblMin)
        Me.ctlPanel.Location = New System.Drawing.Point(0, 55)
        Me.ctlPanel.Name = "ctlPanel"
        Me.ctlPanel.Size = New System.Drawing.Size(464, 304)
        Me.ctlPanel.TabIndex = 2
        '
        'txtNextNum_Sub
        '
        Me.txtNextNum_Sub.AllowLower = False
        Me.txtNextNum_Sub.AllowNumber = False
        Me.txtNextNum_Sub.AllowUpper = False
        Me.txtNextNum_Sub.BackColorSet = ""
        Me.txtNextNum_Sub.DecimalPlace = 0
        Me.txtNextNum_Sub.FormatText = "###,###,###.##"
        Me.txtNextNum_Sub.FractionMode = False
        Me.txtNextNum_Sub.FractionType = 1
        Me.txtNextNum_Sub.HankakuOnly = False
        Me.txtNextNum_Sub.HighlightText = True
        Me.txtNextNum_Sub.Location = New System.Drawing.Point(296, 144)
        Me.txtNextNum_Sub.MaxLength = 20
        Me.txtNextNum_Sub.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtNextNum_Sub.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtNextNum_Sub.MustBe = False
        Me.txtNextNum_Sub.Name = "txtNextNum_Sub"
        Me.txtNextNum_Sub.ObjectJpName = ""
        Me.txtNextNum_Sub.ReadOnly = True
        Me.txtNextNum_Sub.Size = New System.Drawing.Size(120, 19)
        Me.txtNextNum_Sub.TabIndex = 15
        Me.txtNextNum_Sub.TabStop = False
        Me.txtNextNum_Sub.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNextNum_Sub.TextMode = IT2CommonLib.ITextMode.NoFormat
        Me.txtNextNum_Sub.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNextNum_Sub.ZenkakuOnly = False
        '
        'txtMax_Sub
        '
        Me.txtMax_Sub.AllowLower = False
        Me.txtMax_Sub.AllowNumber = False
        Me.txtMax_Sub.AllowUpper = False
        Me.txtMax_Sub.BackColorSet = ""
        Me.txtMax_Sub.DecimalPlace = 0
        Me.txtMax_Sub.FormatText = "###,###,###.##"
        Me.txtMax_Sub.FractionMode = False
        Me.txtMax_Sub.FractionType = 1
        Me.txtMax_Sub.HankakuOnly = False
        Me.txtMax_Sub.HighlightText = True
        Me.txtMax_Sub.Location = New System.Drawing.Point(296, 104)
        Me.txtMax_Sub.MaxLength = 20
        Me.txtMax_Sub.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtMax_Sub.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtMax_Sub.MustBe = False
        Me.txtMax_Sub.Name = "txtMax_Sub"
        Me.txtMax_Sub.ObjectJpName = ""
        Me.txtMax_Sub.ReadOnly = True
        Me.txtMax_Sub.Size = New System.Drawing.Size(120, 19)
        Me.txtMax_Sub.TabIndex = 14
        Me.txtMax_Sub.TabStop = False
        Me.txtMax_Sub.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMax_Sub.TextMode = IT2CommonLib.ITextMode.NoFormat
        Me.txtMax_Sub.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMax_Sub.ZenkakuOnly = False
        '
        'txtMin_Sub
        '
        Me.txtMin_Sub.AllowLower = False
        Me.txtMin_Sub.AllowNumber = False
        Me.txtMin_Sub.AllowUpper = False
        Me.txtMin_Sub.BackColorSet = ""
        Me.txtMin_Sub.DecimalPlace = 0
        Me.txtMin_Sub.FormatText = "###,###,###.##"
        Me.txtMin_Sub.FractionMode = False
        Me.txtMin_Sub.FractionType = 1
        Me.txtMin_Sub.HankakuOnly = False
        Me.txtMin_Sub.HighlightText = True
        Me.txtMin_Sub.Location = New System.Drawing.Point(296, 64)
        Me.txtMin_Sub.MaxLength = 20
        Me.txtMin_Sub.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtMin_Sub.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtMin_Sub.MustBe = False
        Me.txtMin_Sub.Name = "txtMin_Sub"
        Me.txtMin_Sub.ObjectJpName = ""
        Me.txtMin_Sub.ReadOnly = True
        Me.txtMin_Sub.Size = New System.Drawing.Size(120, 19)
        Me.txtMin_Sub.TabIndex = 13
        Me.txtMin_Sub.TabStop = False
        Me.txtMin_Sub.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMin_Sub.TextMode = IT2CommonLib.ITextMode.NoFormat
        Me.txtMin_Sub.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMin_Sub.ZenkakuOnly = False
        '
        'cmbCheckDigit
        '
        Me.cmbCheckDigit.AllowLower = False
        Me.cmbCheckDigit.AllowNumber = True
        Me.cmbCheckDigit.AllowUpper = False
        Me.cmbCheckDigit.BackColorSet = ""
        Me.cmbCheckDigit.DecimalPlace = 0
        Me.cmbCheckDigit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCheckDigit.FormatText = "###,###,##0.##"
        Me.cmbCheckDigit.Fraction_Mode = False
        Me.cmbCheckDigit.FractionType = 1
        Me.cmbCheckDigit.HankakuOnly = False
        Me.cmbCheckDigit.HighlightText = True
        Me.cmbCheckDigit.Location = New System.Drawing.Point(160, 224)
        Me.cmbCheckDigit.MaxLength = 20
        Me.cmbCheckDigit.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbCheckDigit.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbCheckDigit.MustBe = False
        Me.cmbCheckDigit.Name = "cmbCheckDigit"
        Me.cmbCheckDigit.ObjectJpName = "チェックデジット"
        Me.cmbCheckDigit.PressSearchMode = IT2CommonLib.IComboPressSearchMode.StringSearch
        Me.cmbCheckDigit.Size = New System.Drawing.Size(121, 20)
        Me.cmbCheckDigit.SplitChr = ":"
        Me.cmbCheckDigit.SplitMode = IT2CommonLib.IComboSplitMode.Text
        Me.cmbCheckDigit.TabIndex = 5
        Me.cmbCheckDigit.TextMode = IT2CommonLib.ITextMode.NoFormat
        Me.cmbCheckDigit.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbCheckDigit.ZenkakuOnly = False
        '
        'txtFormat
        '
        Me.txtFormat.AllowLower = False
        Me.txtFormat.AllowNumber = True
        Me.txtFormat.AllowUpper = False
        Me.txtFormat.BackColorSet = ""
        Me.txtFormat.DecimalPlace = 0
        Me.txtFormat.FormatText = "###,###,##0.##"
        Me.txtFormat.FractionMode = False
        Me.txtFormat.FractionType = 1
        Me.txtFormat.HankakuOnly = True
        Me.txtFormat.HighlightText = True
        Me.txtFormat.Location = New System.Drawing.Point(160, 184)
        Me.txtFormat.MaxLength = 20
        Me.txtFormat.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtFormat.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtFormat.MustBe = False
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.ObjectJpName = "フォーマット"
        Me.txtFormat.Size = New System.Drawing.Size(120, 19)
        Me.txtFormat.TabIndex = 4
        Me.txtFormat.Text = "0"
        Me.txtFormat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtFormat.TextMode = IT2CommonLib.ITextMode.NoFormat
        Me.txtFormat.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFormat.ZenkakuOnly = False
        '
        'txtNextNum
        '
        Me.txtNextNum.AllowLower = False
        Me.txtNextNum.AllowNumber = True
        Me.txtNextNum.AllowUpper = False
        Me.txtNextNum.BackColorSet = ""
        Me.txtNextNum.DecimalPlace = 0
        Me.txtNextNum.FormatText = "###,###,##0.##"
        Me.txtNextNum.FractionMode = False
        Me.txtNextNum.FractionType = 1
        Me.txtNextNum.HankakuOnly = False
        Me.txtNextNum.HighlightText = True
        Me.txtNextNum.Location = New System.Drawing.Point(160, 144)
        Me.txtNextNum.MaxLength = 20
        Me.txtNextNum.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtNextNum.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtNextNum.MustBe = False
        Me.txtNextNum.Name = "txtNextNum"
        Me.txtNextNum.ObjectJpName = "次回採番番号"
        Me.txtNextNum.Size = New System.Drawing.Size(120, 19)
        Me.txtNextNum.TabIndex = 3
        Me.txtNextNum.Text = "0"
        Me.txtNextNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNextNum.TextMode = IT2CommonLib.ITextMode.TextNumber
        Me.txtNextNum.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtNextNum.ZenkakuOnly = False
        '
        'txtMax
        '
        Me.txtMax.AllowLower = False
        Me.txtMax.AllowNumber = True
        Me.txtMax.AllowUpper = False
        Me.txtMax.BackColorSet = ""
        Me.txtMax.DecimalPlace = 0
        Me.txtMax.FormatText = "###,###,##0.##"
        Me.txtMax.FractionMode = False
        Me.txtMax.FractionType = 1
        Me.txtMax.HankakuOnly = False
        Me.txtMax.HighlightText = True
        Me.txtMax.Location = New System.Drawing.Point(160, 104)
        Me.txtMax.MaxLength = 20
        Me.txtMax.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtMax.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtMax.MustBe = False
        Me.txtMax.Name = "txtMax"
        Me.txtMax.ObjectJpName = "最大値"
        Me.txtMax.Size = New System.Drawing.Size(120, 19)
        Me.txtMax.TabIndex = 2
        Me.txtMax.Text = "0"
        Me.txtMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMax.TextMode = IT2CommonLib.ITextMode.TextNumber
        Me.txtMax.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMax.ZenkakuOnly = False
        '
        'lblCommnt
        '
        Me.lblCommnt.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblCommnt.Location = New System.Drawing.Point(24, 24)
        Me.lblCommnt.Name = "lblCommnt"
        Me.lblCommnt.Size = New System.Drawing.Size(272, 23)
        Me.lblCommnt.TabIndex = 8
        Me.lblCommnt.Text = "電話受注入力画面での自動採番を設定する画面です"
        '
        'txtMin
        '
        Me.txtMin.AllowLower = False
        Me.txtMin.AllowNumber = True
        Me.txtMin.AllowUpper = False
        Me.txtMin.BackColorSet = ""
        Me.txtMin.DecimalPlace = 0
        Me.txtMin.FormatText = "###,###,##0.##"
        Me.txtMin.FractionMode = False
        Me.txtMin.FractionType = 1
        Me.txtMin.HankakuOnly = False
        Me.txtMin.HighlightText = True
        Me.txtMin.Location = New System.Drawing.Point(160, 64)
        Me.txtMin.MaxLength = 20
        Me.txtMin.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtMin.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtMin.MustBe = False
        Me.txtMin.Name = "txtMin"
        Me.txtMin.ObjectJpName = "最小値"
        Me.txtMin.Size = New System.Drawing.Size(120, 19)
        Me.txtMin.TabIndex = 1
        Me.txtMin.Text = "0"
        Me.txtMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtMin.TextMode = IT2CommonLib.ITextMode.TextNumber
        Me.txtMin.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtMin.ZenkakuOnly = False
        '
        'lblCheckDigit
        '
        Me.lblCheckDigit.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblCheckDigit.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblCheckDigit.Location = New System.Drawing.Point(24, 224)
        Me.lblCheckDigit.Name = "lblCheckDigit"
        Me.lblCheckDigit.Size = New System.Drawing.Size(144, 23)
        Me.lblCheckDigit.TabIndex = 6
        Me.lblCheckDigit.Text = "チェックデジット"
        Me.lblCheckDigit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFormat
        '
        Me.lblFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblFormat.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFormat.Location = New System.Drawing.Point(24, 184)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(144, 23)
        Me.lblFormat.TabIndex = 5
        Me.lblFormat.Text = "フォーマット"
        Me.lblFormat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNextNum
        '
        Me.lblNextNum.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblNextNum.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNextNum.Location = New System.Drawing.Point(24, 144)
        Me.lblNextNum.Name = "lblNextNum"
        Me.lblNextNum.Size = New System.Drawing.Size(144, 23)
        Me.lblNextNum.TabIndex = 4
        Me.lblNextNum.Text = "次回採番番号"
        Me.lblNextNum.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMax
        '
        Me.lblMax.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMax.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMax.Location = New System.Drawing.Point(24, 104)
        Me.lblMax.Name = "lblMax"
        Me.lblMax.Size = New System.Drawing.Size(144, 23)
        Me.lblMax.TabIndex = 3
        Me.lblMax.Text = "最大値"
        Me.lblMax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMin
        '
        Me.lblMin.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMin.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMin.Location = New System.Drawing.Point(24, 64)
        Me.lblMin.Name = "lblMin"
        Me.lblMin.Size = New System.Drawing.Size(144, 23)
        Me.lblMin.TabIndex = 2
        Me.lblMin.Text = "最小値"
        Me.lblMin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(25, 221)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(391, 72)
        Me.lblMsg.TabIndex = 16
        Me.lblMsg.Visible = False
        '
        'FrmV7AutoNumberingMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(458, 359)
        Me.Controls.Add(Me.ctlPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmV7AutoNumberingMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "自動採番マスタ"
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
