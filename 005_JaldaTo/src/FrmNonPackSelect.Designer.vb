<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNonPackSelect
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmNonPackSelect))
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbtnExit = New System.Windows.Forms.ToolBarButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnDel = New System.Windows.Forms.Button
        Me.btnNew = New System.Windows.Forms.Button
        Me.grpSellerInfo = New System.Windows.Forms.GroupBox
        Me.txtShipCd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSellerBranch = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtFax = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTel = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblFax = New System.Windows.Forms.Label
        Me.lblTel = New System.Windows.Forms.Label
        Me.lblPersonKana = New System.Windows.Forms.Label
        Me.txtPersonKana = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtPerson = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblPerson = New System.Windows.Forms.Label
        Me.cboSellerCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblSellerCd = New System.Windows.Forms.Label
        Me.lblSellerBranch = New System.Windows.Forms.Label
        Me.txtSellerName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblSellerName = New System.Windows.Forms.Label
        Me.txtSellerGln = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblSellerGln = New System.Windows.Forms.Label
        Me.lblShipCd = New System.Windows.Forms.Label
        Me.grpProcDate = New System.Windows.Forms.GroupBox
        Me.cboTargetDate = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblTargetDate = New System.Windows.Forms.Label
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.grpSellerInfo.SuspendLayout()
        Me.grpProcDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlImageList
        '
        Me.ctlImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ctlImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.LightGreen
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnExit})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(438, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar1.TabIndex = 6
        '
        'toolbtnExit
        '
        Me.toolbtnExit.ImageIndex = 0
        Me.toolbtnExit.Text = "閉じる"
        Me.toolbtnExit.ToolTipText = "画面を終了します"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnDel)
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.grpSellerInfo)
        Me.Panel1.Controls.Add(Me.grpProcDate)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(648, 424)
        Me.Panel1.TabIndex = 7
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnDel.Location = New System.Drawing.Point(288, 360)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(184, 48)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "削除"
        '
        'btnNew
        '
        Me.btnNew.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnNew.Location = New System.Drawing.Point(32, 360)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(184, 48)
        Me.btnNew.TabIndex = 2
        Me.btnNew.Text = "新規"
        '
        'grpSellerInfo
        '
        Me.grpSellerInfo.Controls.Add(Me.txtShipCd)
        Me.grpSellerInfo.Controls.Add(Me.txtSellerBranch)
        Me.grpSellerInfo.Controls.Add(Me.txtFax)
        Me.grpSellerInfo.Controls.Add(Me.txtTel)
        Me.grpSellerInfo.Controls.Add(Me.lblFax)
        Me.grpSellerInfo.Controls.Add(Me.lblTel)
        Me.grpSellerInfo.Controls.Add(Me.lblPersonKana)
        Me.grpSellerInfo.Controls.Add(Me.txtPersonKana)
        Me.grpSellerInfo.Controls.Add(Me.txtPerson)
        Me.grpSellerInfo.Controls.Add(Me.lblPerson)
        Me.grpSellerInfo.Controls.Add(Me.cboSellerCd)
        Me.grpSellerInfo.Controls.Add(Me.lblSellerCd)
        Me.grpSellerInfo.Controls.Add(Me.lblSellerBranch)
        Me.grpSellerInfo.Controls.Add(Me.txtSellerName)
        Me.grpSellerInfo.Controls.Add(Me.lblSellerName)
        Me.grpSellerInfo.Controls.Add(Me.txtSellerGln)
        Me.grpSellerInfo.Controls.Add(Me.lblSellerGln)
        Me.grpSellerInfo.Controls.Add(Me.lblShipCd)
        Me.grpSellerInfo.Location = New System.Drawing.Point(40, 112)
        Me.grpSellerInfo.Name = "grpSellerInfo"
        Me.grpSellerInfo.Size = New System.Drawing.Size(424, 240)
        Me.grpSellerInfo.TabIndex = 1
        Me.grpSellerInfo.TabStop = False
        Me.grpSellerInfo.Text = "grpSellerInfo"
        '
        'txtShipCd
        '
        Me.txtShipCd.AllowLower = False
        Me.txtShipCd.AllowNumber = False
        Me.txtShipCd.AllowUpper = False
        Me.txtShipCd.DecimalPlace = 0
        Me.txtShipCd.FormatText = ""
        Me.txtShipCd.FractionMode = False
        Me.txtShipCd.FractionType = 1
        Me.txtShipCd.HankakuOnly = False
        Me.txtShipCd.HighlightText = True
        Me.txtShipCd.Location = New System.Drawing.Point(144, 111)
        Me.txtShipCd.MaxLength = 0
        Me.txtShipCd.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipCd.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipCd.MustBe = False
        Me.txtShipCd.Name = "txtShipCd"
        Me.txtShipCd.ObjectJpName = ""
        Me.txtShipCd.Size = New System.Drawing.Size(224, 19)
        Me.txtShipCd.TabIndex = 19
        Me.txtShipCd.Text = "txtShipCd"
        Me.txtShipCd.TextMode = 0
        Me.txtShipCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipCd.ZenkakuOnly = False
        '
        'txtSellerBranch
        '
        Me.txtSellerBranch.AllowLower = False
        Me.txtSellerBranch.AllowNumber = False
        Me.txtSellerBranch.AllowUpper = False
        Me.txtSellerBranch.DecimalPlace = 0
        Me.txtSellerBranch.FormatText = ""
        Me.txtSellerBranch.FractionMode = False
        Me.txtSellerBranch.FractionType = 1
        Me.txtSellerBranch.HankakuOnly = False
        Me.txtSellerBranch.HighlightText = True
        Me.txtSellerBranch.Location = New System.Drawing.Point(144, 87)
        Me.txtSellerBranch.MaxLength = 0
        Me.txtSellerBranch.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerBranch.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerBranch.MustBe = False
        Me.txtSellerBranch.Name = "txtSellerBranch"
        Me.txtSellerBranch.ObjectJpName = ""
        Me.txtSellerBranch.Size = New System.Drawing.Size(224, 19)
        Me.txtSellerBranch.TabIndex = 18
        Me.txtSellerBranch.Text = "txtSellerBranch"
        Me.txtSellerBranch.TextMode = 0
        Me.txtSellerBranch.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerBranch.ZenkakuOnly = False
        '
        'txtFax
        '
        Me.txtFax.AllowLower = False
        Me.txtFax.AllowNumber = False
        Me.txtFax.AllowUpper = False
        Me.txtFax.DecimalPlace = 0
        Me.txtFax.FormatText = ""
        Me.txtFax.FractionMode = False
        Me.txtFax.FractionType = 1
        Me.txtFax.HankakuOnly = False
        Me.txtFax.HighlightText = True
        Me.txtFax.Location = New System.Drawing.Point(144, 203)
        Me.txtFax.MaxLength = 0
        Me.txtFax.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFax.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFax.MustBe = False
        Me.txtFax.Name = "txtFax"
        Me.txtFax.ObjectJpName = ""
        Me.txtFax.Size = New System.Drawing.Size(224, 19)
        Me.txtFax.TabIndex = 17
        Me.txtFax.Text = "txtFax"
        Me.txtFax.TextMode = 0
        Me.txtFax.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFax.ZenkakuOnly = False
        '
        'txtTel
        '
        Me.txtTel.AllowLower = False
        Me.txtTel.AllowNumber = False
        Me.txtTel.AllowUpper = False
        Me.txtTel.DecimalPlace = 0
        Me.txtTel.FormatText = ""
        Me.txtTel.FractionMode = False
        Me.txtTel.FractionType = 1
        Me.txtTel.HankakuOnly = False
        Me.txtTel.HighlightText = True
        Me.txtTel.Location = New System.Drawing.Point(144, 180)
        Me.txtTel.MaxLength = 0
        Me.txtTel.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTel.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTel.MustBe = False
        Me.txtTel.Name = "txtTel"
        Me.txtTel.ObjectJpName = ""
        Me.txtTel.Size = New System.Drawing.Size(224, 19)
        Me.txtTel.TabIndex = 16
        Me.txtTel.Text = "txtTel"
        Me.txtTel.TextMode = 0
        Me.txtTel.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTel.ZenkakuOnly = False
        '
        'lblFax
        '
        Me.lblFax.Location = New System.Drawing.Point(16, 206)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(112, 16)
        Me.lblFax.TabIndex = 15
        Me.lblFax.Text = "lblFax"
        '
        'lblTel
        '
        Me.lblTel.Location = New System.Drawing.Point(16, 183)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(112, 16)
        Me.lblTel.TabIndex = 14
        Me.lblTel.Text = "lblTel"
        '
        'lblPersonKana
        '
        Me.lblPersonKana.Location = New System.Drawing.Point(16, 160)
        Me.lblPersonKana.Name = "lblPersonKana"
        Me.lblPersonKana.Size = New System.Drawing.Size(112, 16)
        Me.lblPersonKana.TabIndex = 13
        Me.lblPersonKana.Text = "lblPersonKana"
        '
        'txtPersonKana
        '
        Me.txtPersonKana.AllowLower = False
        Me.txtPersonKana.AllowNumber = False
        Me.txtPersonKana.AllowUpper = False
        Me.txtPersonKana.DecimalPlace = 0
        Me.txtPersonKana.FormatText = ""
        Me.txtPersonKana.FractionMode = False
        Me.txtPersonKana.FractionType = 1
        Me.txtPersonKana.HankakuOnly = False
        Me.txtPersonKana.HighlightText = True
        Me.txtPersonKana.Location = New System.Drawing.Point(144, 157)
        Me.txtPersonKana.MaxLength = 0
        Me.txtPersonKana.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonKana.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonKana.MustBe = False
        Me.txtPersonKana.Name = "txtPersonKana"
        Me.txtPersonKana.ObjectJpName = ""
        Me.txtPersonKana.Size = New System.Drawing.Size(224, 19)
        Me.txtPersonKana.TabIndex = 12
        Me.txtPersonKana.Text = "txtPersonKana"
        Me.txtPersonKana.TextMode = 0
        Me.txtPersonKana.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonKana.ZenkakuOnly = False
        '
        'txtPerson
        '
        Me.txtPerson.AllowLower = False
        Me.txtPerson.AllowNumber = False
        Me.txtPerson.AllowUpper = False
        Me.txtPerson.DecimalPlace = 0
        Me.txtPerson.FormatText = ""
        Me.txtPerson.FractionMode = False
        Me.txtPerson.FractionType = 1
        Me.txtPerson.HankakuOnly = False
        Me.txtPerson.HighlightText = True
        Me.txtPerson.Location = New System.Drawing.Point(144, 134)
        Me.txtPerson.MaxLength = 0
        Me.txtPerson.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPerson.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPerson.MustBe = False
        Me.txtPerson.Name = "txtPerson"
        Me.txtPerson.ObjectJpName = ""
        Me.txtPerson.Size = New System.Drawing.Size(224, 19)
        Me.txtPerson.TabIndex = 11
        Me.txtPerson.Text = "txtPerson"
        Me.txtPerson.TextMode = 0
        Me.txtPerson.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPerson.ZenkakuOnly = False
        '
        'lblPerson
        '
        Me.lblPerson.Location = New System.Drawing.Point(16, 137)
        Me.lblPerson.Name = "lblPerson"
        Me.lblPerson.Size = New System.Drawing.Size(112, 16)
        Me.lblPerson.TabIndex = 10
        Me.lblPerson.Text = "lblPerson"
        '
        'cboSellerCd
        '
        Me.cboSellerCd.AllowLower = False
        Me.cboSellerCd.AllowNumber = False
        Me.cboSellerCd.AllowUpper = False
        Me.cboSellerCd.DecimalPlace = 0
        Me.cboSellerCd.FormatText = ""
        Me.cboSellerCd.Fraction_Mode = False
        Me.cboSellerCd.FractionType = 1
        Me.cboSellerCd.HankakuOnly = False
        Me.cboSellerCd.HighlightText = True
        Me.cboSellerCd.Location = New System.Drawing.Point(144, 16)
        Me.cboSellerCd.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboSellerCd.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboSellerCd.MustBe = False
        Me.cboSellerCd.Name = "cboSellerCd"
        Me.cboSellerCd.ObjectJpName = ""
        Me.cboSellerCd.PressSearchMode = 0
        Me.cboSellerCd.Size = New System.Drawing.Size(224, 20)
        Me.cboSellerCd.SplitChr = ":"
        Me.cboSellerCd.SplitMode = 0
        Me.cboSellerCd.TabIndex = 1
        Me.cboSellerCd.Text = "cboSellerCd"
        Me.cboSellerCd.TextMode = 0
        Me.cboSellerCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboSellerCd.ZenkakuOnly = False
        '
        'lblSellerCd
        '
        Me.lblSellerCd.Location = New System.Drawing.Point(16, 20)
        Me.lblSellerCd.Name = "lblSellerCd"
        Me.lblSellerCd.Size = New System.Drawing.Size(112, 16)
        Me.lblSellerCd.TabIndex = 0
        Me.lblSellerCd.Text = "lblSellerCd"
        '
        'lblSellerBranch
        '
        Me.lblSellerBranch.Location = New System.Drawing.Point(16, 90)
        Me.lblSellerBranch.Name = "lblSellerBranch"
        Me.lblSellerBranch.Size = New System.Drawing.Size(112, 16)
        Me.lblSellerBranch.TabIndex = 6
        Me.lblSellerBranch.Text = "lblSellerBranch"
        '
        'txtSellerName
        '
        Me.txtSellerName.AllowLower = False
        Me.txtSellerName.AllowNumber = False
        Me.txtSellerName.AllowUpper = False
        Me.txtSellerName.DecimalPlace = 0
        Me.txtSellerName.FormatText = ""
        Me.txtSellerName.FractionMode = False
        Me.txtSellerName.FractionType = 1
        Me.txtSellerName.HankakuOnly = False
        Me.txtSellerName.HighlightText = True
        Me.txtSellerName.Location = New System.Drawing.Point(144, 63)
        Me.txtSellerName.MaxLength = 0
        Me.txtSellerName.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerName.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerName.MustBe = False
        Me.txtSellerName.Name = "txtSellerName"
        Me.txtSellerName.ObjectJpName = ""
        Me.txtSellerName.Size = New System.Drawing.Size(224, 19)
        Me.txtSellerName.TabIndex = 5
        Me.txtSellerName.Text = "txtSellerName"
        Me.txtSellerName.TextMode = 0
        Me.txtSellerName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerName.ZenkakuOnly = False
        '
        'lblSellerName
        '
        Me.lblSellerName.Location = New System.Drawing.Point(16, 66)
        Me.lblSellerName.Name = "lblSellerName"
        Me.lblSellerName.Size = New System.Drawing.Size(112, 16)
        Me.lblSellerName.TabIndex = 4
        Me.lblSellerName.Text = "lblSellerName"
        '
        'txtSellerGln
        '
        Me.txtSellerGln.AllowLower = False
        Me.txtSellerGln.AllowNumber = False
        Me.txtSellerGln.AllowUpper = False
        Me.txtSellerGln.DecimalPlace = 0
        Me.txtSellerGln.FormatText = ""
        Me.txtSellerGln.FractionMode = False
        Me.txtSellerGln.FractionType = 1
        Me.txtSellerGln.HankakuOnly = False
        Me.txtSellerGln.HighlightText = True
        Me.txtSellerGln.Location = New System.Drawing.Point(144, 40)
        Me.txtSellerGln.MaxLength = 0
        Me.txtSellerGln.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerGln.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerGln.MustBe = False
        Me.txtSellerGln.Name = "txtSellerGln"
        Me.txtSellerGln.ObjectJpName = ""
        Me.txtSellerGln.Size = New System.Drawing.Size(224, 19)
        Me.txtSellerGln.TabIndex = 3
        Me.txtSellerGln.Text = "txtSellerGln"
        Me.txtSellerGln.TextMode = 0
        Me.txtSellerGln.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerGln.ZenkakuOnly = False
        '
        'lblSellerGln
        '
        Me.lblSellerGln.Location = New System.Drawing.Point(16, 43)
        Me.lblSellerGln.Name = "lblSellerGln"
        Me.lblSellerGln.Size = New System.Drawing.Size(112, 16)
        Me.lblSellerGln.TabIndex = 2
        Me.lblSellerGln.Text = "lblSellerGln"
        '
        'lblShipCd
        '
        Me.lblShipCd.Location = New System.Drawing.Point(16, 114)
        Me.lblShipCd.Name = "lblShipCd"
        Me.lblShipCd.Size = New System.Drawing.Size(112, 16)
        Me.lblShipCd.TabIndex = 8
        Me.lblShipCd.Text = "lblShipCd"
        '
        'grpProcDate
        '
        Me.grpProcDate.Controls.Add(Me.cboTargetDate)
        Me.grpProcDate.Controls.Add(Me.lblTargetDate)
        Me.grpProcDate.Location = New System.Drawing.Point(40, 16)
        Me.grpProcDate.Name = "grpProcDate"
        Me.grpProcDate.Size = New System.Drawing.Size(424, 88)
        Me.grpProcDate.TabIndex = 0
        Me.grpProcDate.TabStop = False
        Me.grpProcDate.Text = "grpProcDate"
        '
        'cboTargetDate
        '
        Me.cboTargetDate.AllowLower = False
        Me.cboTargetDate.AllowNumber = False
        Me.cboTargetDate.AllowUpper = False
        Me.cboTargetDate.DecimalPlace = 0
        Me.cboTargetDate.FormatText = ""
        Me.cboTargetDate.Fraction_Mode = False
        Me.cboTargetDate.FractionType = 1
        Me.cboTargetDate.HankakuOnly = False
        Me.cboTargetDate.HighlightText = True
        Me.cboTargetDate.Location = New System.Drawing.Point(144, 40)
        Me.cboTargetDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTargetDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTargetDate.MustBe = False
        Me.cboTargetDate.Name = "cboTargetDate"
        Me.cboTargetDate.ObjectJpName = ""
        Me.cboTargetDate.PressSearchMode = 0
        Me.cboTargetDate.Size = New System.Drawing.Size(160, 20)
        Me.cboTargetDate.SplitChr = ":"
        Me.cboTargetDate.SplitMode = 0
        Me.cboTargetDate.TabIndex = 1
        Me.cboTargetDate.Text = "cboTargetDate"
        Me.cboTargetDate.TextMode = 0
        Me.cboTargetDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTargetDate.ZenkakuOnly = False
        '
        'lblTargetDate
        '
        Me.lblTargetDate.Location = New System.Drawing.Point(112, 24)
        Me.lblTargetDate.Name = "lblTargetDate"
        Me.lblTargetDate.Size = New System.Drawing.Size(144, 16)
        Me.lblTargetDate.TabIndex = 0
        Me.lblTargetDate.Text = "納品日"
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmNonPackSelect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(488, 476)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmNonPackSelect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmNonPackSelect"
        Me.Panel1.ResumeLayout(False)
        Me.grpSellerInfo.ResumeLayout(False)
        Me.grpProcDate.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents toolbtnExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpProcDate As System.Windows.Forms.GroupBox
    Friend WithEvents grpSellerInfo As System.Windows.Forms.GroupBox
    Friend WithEvents lblTargetDate As System.Windows.Forms.Label
    Friend WithEvents cboTargetDate As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblSellerCd As System.Windows.Forms.Label
    Friend WithEvents cboSellerCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblSellerGln As System.Windows.Forms.Label
    Friend WithEvents txtSellerGln As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblSellerName As System.Windows.Forms.Label
    Friend WithEvents txtSellerName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblSellerBranch As System.Windows.Forms.Label
    Friend WithEvents lblShipCd As System.Windows.Forms.Label
    Friend WithEvents lblPerson As System.Windows.Forms.Label
    Friend WithEvents txtPerson As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPersonKana As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblPersonKana As System.Windows.Forms.Label
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents txtTel As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtFax As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents txtSellerBranch As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtShipCd As IT2CommonLib.IT2EXCtextBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
#End Region

End Class
