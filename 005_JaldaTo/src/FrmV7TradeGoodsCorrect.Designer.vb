Partial Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7TradeGoodsCorrect))
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ctlGamen = New System.Windows.Forms.Panel()
        Me.cboKeyNo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyNo = New System.Windows.Forms.Label()
        Me.grpWhere = New System.Windows.Forms.GroupBox()
        Me.lblWhere5 = New System.Windows.Forms.Label()
        Me.cboWhere5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere4 = New System.Windows.Forms.Label()
        Me.cboWhere4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere3 = New System.Windows.Forms.Label()
        Me.lblWhere2 = New System.Windows.Forms.Label()
        Me.cboWhere3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere1 = New System.Windows.Forms.Label()
        Me.grpDetails = New System.Windows.Forms.GroupBox()
        Me.txtTotal2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblAllChange = New System.Windows.Forms.Label()
        Me.btnAllChange = New System.Windows.Forms.Button()
        Me.cboAllChange = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.btnSwitch = New System.Windows.Forms.Button()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.DataColumn6 = New System.Data.DataColumn()
        Me.DataColumn7 = New System.Data.DataColumn()
        Me.DataColumn8 = New System.Data.DataColumn()
        Me.DataColumn9 = New System.Data.DataColumn()
        Me.DataColumn10 = New System.Data.DataColumn()
        Me.DataColumn11 = New System.Data.DataColumn()
        Me.DataColumn12 = New System.Data.DataColumn()
        Me.DataColumn13 = New System.Data.DataColumn()
        Me.DataColumn14 = New System.Data.DataColumn()
        Me.DataColumn15 = New System.Data.DataColumn()
        Me.DataColumn16 = New System.Data.DataColumn()
        Me.DataColumn17 = New System.Data.DataColumn()
        Me.DataColumn18 = New System.Data.DataColumn()
        Me.DataColumn19 = New System.Data.DataColumn()
        Me.DataColumn20 = New System.Data.DataColumn()
        Me.DataColumn21 = New System.Data.DataColumn()
        Me.DataColumn22 = New System.Data.DataColumn()
        Me.DataColumn23 = New System.Data.DataColumn()
        Me.DataColumn24 = New System.Data.DataColumn()
        Me.DataColumn25 = New System.Data.DataColumn()
        Me.DataColumn26 = New System.Data.DataColumn()
        Me.DataColumn27 = New System.Data.DataColumn()
        Me.DataColumn28 = New System.Data.DataColumn()
        Me.DataColumn29 = New System.Data.DataColumn()
        Me.DataColumn30 = New System.Data.DataColumn()
        Me.DataColumn31 = New System.Data.DataColumn()
        Me.txtTotal3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTotal1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal3 = New System.Windows.Forms.Label()
        Me.lblTotal2 = New System.Windows.Forms.Label()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.toolbtnRec = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBer_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.MrTmpl_GoodsCorrect1 = New JaldaTo.mrTmpl_GoodsCorrect()
        Me.ctlGamen.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlGamen
        '
        Me.ctlGamen.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlGamen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlGamen.Controls.Add(Me.cboKeyNo)
        Me.ctlGamen.Controls.Add(Me.lblKeyNo)
        Me.ctlGamen.Controls.Add(Me.grpWhere)
        Me.ctlGamen.Controls.Add(Me.grpDetails)
        Me.ctlGamen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ctlGamen.Location = New System.Drawing.Point(0, 58)
        Me.ctlGamen.Name = "ctlGamen"
        Me.ctlGamen.Size = New System.Drawing.Size(1004, 648)
        Me.ctlGamen.TabIndex = 1
        '
        'cboKeyNo
        '
        Me.cboKeyNo.AllowLower = False
        Me.cboKeyNo.AllowNumber = False
        Me.cboKeyNo.AllowUpper = False
        Me.cboKeyNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cboKeyNo.BackColorSet = ""
        Me.cboKeyNo.DecimalPlace = 0
        Me.cboKeyNo.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyNo.FormatText = "###,###,###.##"
        Me.cboKeyNo.Fraction_Mode = False
        Me.cboKeyNo.FractionType = 1
        Me.cboKeyNo.HankakuOnly = False
        Me.cboKeyNo.HighlightText = True
        Me.cboKeyNo.Location = New System.Drawing.Point(18, 33)
        Me.cboKeyNo.MaxLength = 20
        Me.cboKeyNo.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyNo.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyNo.MustBe = True
        Me.cboKeyNo.Name = "cboKeyNo"
        Me.cboKeyNo.ObjectJpName = ""
        Me.cboKeyNo.PressSearchMode = 1
        Me.cboKeyNo.Size = New System.Drawing.Size(170, 29)
        Me.cboKeyNo.SplitChr = ":"
        Me.cboKeyNo.SplitMode = 0
        Me.cboKeyNo.TabIndex = 0
        Me.cboKeyNo.Text = "0"
        Me.cboKeyNo.TextMode = 0
        Me.cboKeyNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboKeyNo.ZenkakuOnly = False
        '
        'lblKeyNo
        '
        Me.lblKeyNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyNo.Location = New System.Drawing.Point(16, 8)
        Me.lblKeyNo.Name = "lblKeyNo"
        Me.lblKeyNo.Size = New System.Drawing.Size(100, 23)
        Me.lblKeyNo.TabIndex = 3
        Me.lblKeyNo.Text = "発注者商品コード"
        Me.lblKeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpWhere
        '
        Me.grpWhere.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpWhere.Controls.Add(Me.lblWhere5)
        Me.grpWhere.Controls.Add(Me.cboWhere5)
        Me.grpWhere.Controls.Add(Me.lblWhere4)
        Me.grpWhere.Controls.Add(Me.cboWhere4)
        Me.grpWhere.Controls.Add(Me.lblWhere3)
        Me.grpWhere.Controls.Add(Me.lblWhere2)
        Me.grpWhere.Controls.Add(Me.cboWhere3)
        Me.grpWhere.Controls.Add(Me.cboWhere2)
        Me.grpWhere.Controls.Add(Me.cboWhere1)
        Me.grpWhere.Controls.Add(Me.lblWhere1)
        Me.grpWhere.Location = New System.Drawing.Point(204, 8)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(786, 72)
        Me.grpWhere.TabIndex = 0
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "取引番号絞込条件"
        '
        'lblWhere5
        '
        Me.lblWhere5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere5.Location = New System.Drawing.Point(630, 15)
        Me.lblWhere5.Name = "lblWhere5"
        Me.lblWhere5.Size = New System.Drawing.Size(100, 23)
        Me.lblWhere5.TabIndex = 9
        Me.lblWhere5.Text = "取引番号"
        Me.lblWhere5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWhere5
        '
        Me.cboWhere5.AllowLower = False
        Me.cboWhere5.AllowNumber = False
        Me.cboWhere5.AllowUpper = False
        Me.cboWhere5.BackColorSet = ""
        Me.cboWhere5.DecimalPlace = 0
        Me.cboWhere5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere5.FormatText = "###,###,###.##"
        Me.cboWhere5.Fraction_Mode = False
        Me.cboWhere5.FractionType = 1
        Me.cboWhere5.HankakuOnly = False
        Me.cboWhere5.HighlightText = True
        Me.cboWhere5.Location = New System.Drawing.Point(630, 40)
        Me.cboWhere5.MaxLength = 20
        Me.cboWhere5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere5.MustBe = False
        Me.cboWhere5.Name = "cboWhere5"
        Me.cboWhere5.ObjectJpName = ""
        Me.cboWhere5.PressSearchMode = 0
        Me.cboWhere5.Size = New System.Drawing.Size(120, 20)
        Me.cboWhere5.SplitChr = ":"
        Me.cboWhere5.SplitMode = 1
        Me.cboWhere5.TabIndex = 8
        Me.cboWhere5.TextMode = 0
        Me.cboWhere5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere5.ZenkakuOnly = False
        '
        'lblWhere4
        '
        Me.lblWhere4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere4.Location = New System.Drawing.Point(480, 15)
        Me.lblWhere4.Name = "lblWhere4"
        Me.lblWhere4.Size = New System.Drawing.Size(100, 23)
        Me.lblWhere4.TabIndex = 7
        Me.lblWhere4.Text = "直接納品先"
        Me.lblWhere4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWhere4
        '
        Me.cboWhere4.AllowLower = False
        Me.cboWhere4.AllowNumber = False
        Me.cboWhere4.AllowUpper = False
        Me.cboWhere4.BackColorSet = ""
        Me.cboWhere4.DecimalPlace = 0
        Me.cboWhere4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere4.FormatText = "###,###,###.##"
        Me.cboWhere4.Fraction_Mode = False
        Me.cboWhere4.FractionType = 1
        Me.cboWhere4.HankakuOnly = False
        Me.cboWhere4.HighlightText = True
        Me.cboWhere4.Location = New System.Drawing.Point(480, 40)
        Me.cboWhere4.MaxLength = 20
        Me.cboWhere4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere4.MustBe = False
        Me.cboWhere4.Name = "cboWhere4"
        Me.cboWhere4.ObjectJpName = ""
        Me.cboWhere4.PressSearchMode = 0
        Me.cboWhere4.Size = New System.Drawing.Size(120, 20)
        Me.cboWhere4.SplitChr = ":"
        Me.cboWhere4.SplitMode = 1
        Me.cboWhere4.TabIndex = 4
        Me.cboWhere4.TextMode = 0
        Me.cboWhere4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere4.ZenkakuOnly = False
        '
        'lblWhere3
        '
        Me.lblWhere3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere3.Location = New System.Drawing.Point(330, 15)
        Me.lblWhere3.Name = "lblWhere3"
        Me.lblWhere3.Size = New System.Drawing.Size(100, 23)
        Me.lblWhere3.TabIndex = 5
        Me.lblWhere3.Text = "直接納品日"
        Me.lblWhere3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWhere2
        '
        Me.lblWhere2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere2.Location = New System.Drawing.Point(180, 15)
        Me.lblWhere2.Name = "lblWhere2"
        Me.lblWhere2.Size = New System.Drawing.Size(100, 23)
        Me.lblWhere2.TabIndex = 4
        Me.lblWhere2.Text = "最終納品先"
        Me.lblWhere2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboWhere3
        '
        Me.cboWhere3.AllowLower = False
        Me.cboWhere3.AllowNumber = False
        Me.cboWhere3.AllowUpper = False
        Me.cboWhere3.BackColorSet = ""
        Me.cboWhere3.DecimalPlace = 0
        Me.cboWhere3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere3.FormatText = "###,###,###.##"
        Me.cboWhere3.Fraction_Mode = False
        Me.cboWhere3.FractionType = 1
        Me.cboWhere3.HankakuOnly = False
        Me.cboWhere3.HighlightText = True
        Me.cboWhere3.Location = New System.Drawing.Point(330, 40)
        Me.cboWhere3.MaxLength = 20
        Me.cboWhere3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere3.MustBe = False
        Me.cboWhere3.Name = "cboWhere3"
        Me.cboWhere3.ObjectJpName = ""
        Me.cboWhere3.PressSearchMode = 0
        Me.cboWhere3.Size = New System.Drawing.Size(120, 20)
        Me.cboWhere3.SplitChr = ":"
        Me.cboWhere3.SplitMode = 0
        Me.cboWhere3.TabIndex = 3
        Me.cboWhere3.TextMode = 0
        Me.cboWhere3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere3.ZenkakuOnly = False
        '
        'cboWhere2
        '
        Me.cboWhere2.AllowLower = False
        Me.cboWhere2.AllowNumber = False
        Me.cboWhere2.AllowUpper = False
        Me.cboWhere2.BackColorSet = ""
        Me.cboWhere2.DecimalPlace = 0
        Me.cboWhere2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere2.FormatText = "###,###,###.##"
        Me.cboWhere2.Fraction_Mode = False
        Me.cboWhere2.FractionType = 1
        Me.cboWhere2.HankakuOnly = False
        Me.cboWhere2.HighlightText = True
        Me.cboWhere2.Location = New System.Drawing.Point(180, 40)
        Me.cboWhere2.MaxLength = 20
        Me.cboWhere2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere2.MustBe = False
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.ObjectJpName = ""
        Me.cboWhere2.PressSearchMode = 0
        Me.cboWhere2.Size = New System.Drawing.Size(120, 20)
        Me.cboWhere2.SplitChr = ":"
        Me.cboWhere2.SplitMode = 1
        Me.cboWhere2.TabIndex = 2
        Me.cboWhere2.TextMode = 0
        Me.cboWhere2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.ZenkakuOnly = False
        '
        'cboWhere1
        '
        Me.cboWhere1.AllowLower = False
        Me.cboWhere1.AllowNumber = False
        Me.cboWhere1.AllowUpper = False
        Me.cboWhere1.BackColorSet = ""
        Me.cboWhere1.DecimalPlace = 0
        Me.cboWhere1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere1.FormatText = "###,###,###.##"
        Me.cboWhere1.Fraction_Mode = False
        Me.cboWhere1.FractionType = 1
        Me.cboWhere1.HankakuOnly = False
        Me.cboWhere1.HighlightText = True
        Me.cboWhere1.Location = New System.Drawing.Point(30, 40)
        Me.cboWhere1.MaxLength = 20
        Me.cboWhere1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere1.MustBe = False
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.ObjectJpName = ""
        Me.cboWhere1.PressSearchMode = 0
        Me.cboWhere1.Size = New System.Drawing.Size(120, 20)
        Me.cboWhere1.SplitChr = ":"
        Me.cboWhere1.SplitMode = 0
        Me.cboWhere1.TabIndex = 1
        Me.cboWhere1.TextMode = 0
        Me.cboWhere1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.ZenkakuOnly = False
        '
        'lblWhere1
        '
        Me.lblWhere1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere1.Location = New System.Drawing.Point(30, 15)
        Me.lblWhere1.Name = "lblWhere1"
        Me.lblWhere1.Size = New System.Drawing.Size(100, 23)
        Me.lblWhere1.TabIndex = 0
        Me.lblWhere1.Text = "最終納品日"
        Me.lblWhere1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpDetails
        '
        Me.grpDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpDetails.Controls.Add(Me.txtTotal2)
        Me.grpDetails.Controls.Add(Me.lblAllChange)
        Me.grpDetails.Controls.Add(Me.btnAllChange)
        Me.grpDetails.Controls.Add(Me.cboAllChange)
        Me.grpDetails.Controls.Add(Me.btnSwitch)
        Me.grpDetails.Controls.Add(Me.GcMultiRow1)
        Me.grpDetails.Controls.Add(Me.txtTotal3)
        Me.grpDetails.Controls.Add(Me.txtTotal1)
        Me.grpDetails.Controls.Add(Me.lblTotal3)
        Me.grpDetails.Controls.Add(Me.lblTotal2)
        Me.grpDetails.Controls.Add(Me.lblTotal1)
        Me.grpDetails.Location = New System.Drawing.Point(15, 81)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(975, 553)
        Me.grpDetails.TabIndex = 2
        Me.grpDetails.TabStop = False
        Me.grpDetails.Tag = "txtDetailC"
        Me.grpDetails.Text = "商品別一覧"
        '
        'txtTotal2
        '
        Me.txtTotal2.AllowLower = False
        Me.txtTotal2.AllowNumber = False
        Me.txtTotal2.AllowUpper = False
        Me.txtTotal2.BackColorSet = ""
        Me.txtTotal2.DecimalPlace = 0
        Me.txtTotal2.FormatText = "#,###,###,##0.000"
        Me.txtTotal2.FractionMode = False
        Me.txtTotal2.FractionType = 1
        Me.txtTotal2.HankakuOnly = False
        Me.txtTotal2.HighlightText = True
        Me.txtTotal2.Location = New System.Drawing.Point(663, 493)
        Me.txtTotal2.MaxLength = 20
        Me.txtTotal2.MaxValue = New Decimal(New Integer() {1316134911, 2328, 0, 196608})
        Me.txtTotal2.MinValue = New Decimal(New Integer() {1316134911, 2328, 0, -2147287040})
        Me.txtTotal2.MustBe = False
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.ObjectJpName = ""
        Me.txtTotal2.ReadOnly = True
        Me.txtTotal2.Size = New System.Drawing.Size(80, 19)
        Me.txtTotal2.TabIndex = 527
        Me.txtTotal2.TabStop = False
        Me.txtTotal2.Text = "0.000"
        Me.txtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal2.TextMode = 1
        Me.txtTotal2.ValueText = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.txtTotal2.ZenkakuOnly = False
        '
        'lblAllChange
        '
        Me.lblAllChange.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblAllChange.Location = New System.Drawing.Point(409, 524)
        Me.lblAllChange.Name = "lblAllChange"
        Me.lblAllChange.Size = New System.Drawing.Size(298, 23)
        Me.lblAllChange.TabIndex = 533
        Me.lblAllChange.Text = "全行数量/重量0入力＆全行欠品区分一括変更"
        Me.lblAllChange.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnAllChange
        '
        Me.btnAllChange.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnAllChange.Location = New System.Drawing.Point(858, 523)
        Me.btnAllChange.Name = "btnAllChange"
        Me.btnAllChange.Size = New System.Drawing.Size(61, 23)
        Me.btnAllChange.TabIndex = 532
        Me.btnAllChange.Text = "設定"
        Me.btnAllChange.UseVisualStyleBackColor = False
        '
        'cboAllChange
        '
        Me.cboAllChange.AllowLower = False
        Me.cboAllChange.AllowNumber = False
        Me.cboAllChange.AllowUpper = False
        Me.cboAllChange.BackColorSet = ""
        Me.cboAllChange.DecimalPlace = 0
        Me.cboAllChange.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllChange.FormatText = "###,###,###.##"
        Me.cboAllChange.Fraction_Mode = False
        Me.cboAllChange.FractionType = 1
        Me.cboAllChange.HankakuOnly = False
        Me.cboAllChange.HighlightText = True
        Me.cboAllChange.Location = New System.Drawing.Point(713, 525)
        Me.cboAllChange.MaxLength = 20
        Me.cboAllChange.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboAllChange.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboAllChange.MustBe = False
        Me.cboAllChange.Name = "cboAllChange"
        Me.cboAllChange.ObjectJpName = ""
        Me.cboAllChange.PressSearchMode = 0
        Me.cboAllChange.Size = New System.Drawing.Size(120, 20)
        Me.cboAllChange.SplitChr = ":"
        Me.cboAllChange.SplitMode = 0
        Me.cboAllChange.TabIndex = 531
        Me.cboAllChange.TextMode = 0
        Me.cboAllChange.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboAllChange.ZenkakuOnly = False
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSwitch.Location = New System.Drawing.Point(468, 12)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(151, 23)
        Me.btnSwitch.TabIndex = 530
        Me.btnSwitch.Text = "明細表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = False
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30, Me.DataColumn31})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = COL_KEY
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Column1"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Column2"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Column3"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Column4"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Column5"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "Column6"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Column7"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Column8"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Column9"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "Column10"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "Column11"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "Column12"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "Column13"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Column14"
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "Column15"
        '
        'DataColumn17
        '
        Me.DataColumn17.ColumnName = "Column16"
        '
        'DataColumn18
        '
        Me.DataColumn18.ColumnName = "Column17"
        '
        'DataColumn19
        '
        Me.DataColumn19.ColumnName = "Column18"
        '
        'DataColumn20
        '
        Me.DataColumn20.ColumnName = "Column19"
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "Column20"
        '
        'DataColumn22
        '
        Me.DataColumn22.ColumnName = "Column21"
        '
        'DataColumn23
        '
        Me.DataColumn23.ColumnName = "Column22"
        '
        'DataColumn24
        '
        Me.DataColumn24.ColumnName = "Column23"
        '
        'DataColumn25
        '
        Me.DataColumn25.ColumnName = "Column24"
        '
        'DataColumn26
        '
        Me.DataColumn26.ColumnName = "Column25"
        '
        'DataColumn27
        '
        Me.DataColumn27.ColumnName = "Column26"
        '
        'DataColumn28
        '
        Me.DataColumn28.ColumnName = "Column27"
        '
        'DataColumn29
        '
        Me.DataColumn29.ColumnName = "Column28"
        '
        'DataColumn30
        '
        Me.DataColumn30.ColumnName = "Column29"
        '
        'DataColumn31
        '
        Me.DataColumn31.ColumnName = "Column30"
        '
        'txtTotal3
        '
        Me.txtTotal3.AllowLower = False
        Me.txtTotal3.AllowNumber = False
        Me.txtTotal3.AllowUpper = False
        Me.txtTotal3.BackColorSet = ""
        Me.txtTotal3.DecimalPlace = 0
        Me.txtTotal3.FormatText = "#,###,###,##0"
        Me.txtTotal3.FractionMode = False
        Me.txtTotal3.FractionType = 1
        Me.txtTotal3.HankakuOnly = False
        Me.txtTotal3.HighlightText = True
        Me.txtTotal3.Location = New System.Drawing.Point(839, 493)
        Me.txtTotal3.MaxLength = 20
        Me.txtTotal3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal3.MustBe = False
        Me.txtTotal3.Name = "txtTotal3"
        Me.txtTotal3.ObjectJpName = ""
        Me.txtTotal3.ReadOnly = True
        Me.txtTotal3.Size = New System.Drawing.Size(80, 19)
        Me.txtTotal3.TabIndex = 528
        Me.txtTotal3.TabStop = False
        Me.txtTotal3.Text = "0"
        Me.txtTotal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal3.TextMode = 1
        Me.txtTotal3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal3.ZenkakuOnly = False
        '
        'txtTotal1
        '
        Me.txtTotal1.AllowLower = False
        Me.txtTotal1.AllowNumber = False
        Me.txtTotal1.AllowUpper = False
        Me.txtTotal1.BackColorSet = ""
        Me.txtTotal1.DecimalPlace = 0
        Me.txtTotal1.FormatText = "###,##0"
        Me.txtTotal1.FractionMode = False
        Me.txtTotal1.FractionType = 1
        Me.txtTotal1.HankakuOnly = False
        Me.txtTotal1.HighlightText = True
        Me.txtTotal1.Location = New System.Drawing.Point(479, 493)
        Me.txtTotal1.MaxLength = 20
        Me.txtTotal1.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtTotal1.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtTotal1.MustBe = False
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.ObjectJpName = ""
        Me.txtTotal1.ReadOnly = True
        Me.txtTotal1.Size = New System.Drawing.Size(80, 19)
        Me.txtTotal1.TabIndex = 526
        Me.txtTotal1.TabStop = False
        Me.txtTotal1.Text = "0"
        Me.txtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal1.TextMode = 1
        Me.txtTotal1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal1.ZenkakuOnly = False
        '
        'lblTotal3
        '
        Me.lblTotal3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal3.Location = New System.Drawing.Point(696, 491)
        Me.lblTotal3.Name = "lblTotal3"
        Me.lblTotal3.Size = New System.Drawing.Size(141, 23)
        Me.lblTotal3.TabIndex = 525
        Me.lblTotal3.Text = "原価金額合計"
        Me.lblTotal3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal2
        '
        Me.lblTotal2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal2.Location = New System.Drawing.Point(560, 492)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(102, 23)
        Me.lblTotal2.TabIndex = 524
        Me.lblTotal2.Text = "重量合計"
        Me.lblTotal2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal1.Location = New System.Drawing.Point(358, 493)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(115, 23)
        Me.lblTotal1.TabIndex = 523
        Me.lblTotal1.Text = "数量合計"
        Me.lblTotal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'toolbtnRec
        '
        Me.toolbtnRec.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnRec.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2})
        Me.toolbtnRec.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnRec.Divider = False
        Me.toolbtnRec.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnRec.DropDownArrows = True
        Me.toolbtnRec.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolbtnRec.ImageList = Me.ctlImageList
        Me.toolbtnRec.Location = New System.Drawing.Point(3, 0)
        Me.toolbtnRec.Name = "toolbtnRec"
        Me.toolbtnRec.ShowToolTips = True
        Me.toolbtnRec.Size = New System.Drawing.Size(112, 55)
        Me.toolbtnRec.TabIndex = 16
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 2
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "保存(F4)"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.LightGreen
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        Me.ctlImageList.Images.SetKeyName(6, "")
        Me.ctlImageList.Images.SetKeyName(7, "")
        Me.ctlImageList.Images.SetKeyName(8, "")
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBer_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer_Exit.Divider = False
        Me.ctlToolBer_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer_Exit.DropDownArrows = True
        Me.ctlToolBer_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBer_Exit.Location = New System.Drawing.Point(937, 0)
        Me.ctlToolBer_Exit.Name = "ctlToolBer_Exit"
        Me.ctlToolBer_Exit.ShowToolTips = True
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBer_Exit.TabIndex = 15
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 5
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.AllowUserToAddRows = False
        Me.GcMultiRow1.AllowUserToDeleteRows = False
        Me.GcMultiRow1.AllowUserToResize = False
        Me.GcMultiRow1.AllowUserToZoom = False
        CellStyle1.BackColor = System.Drawing.Color.Khaki
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMultiRow1.ColumnHeadersDefaultHeaderCellStyle = CellStyle1
        Me.GcMultiRow1.DataMember = "Table1"
        Me.GcMultiRow1.DataSource = Me.DataSet1
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMultiRow1.DefaultCellStyle = CellStyle2
        Me.GcMultiRow1.Location = New System.Drawing.Point(8, 41)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(958, 446)
        Me.GcMultiRow1.TabIndex = 529
        Me.GcMultiRow1.Template = Me.MrTmpl_GoodsCorrect1
        Me.GcMultiRow1.Text = "GcMultiRow1"
        Me.GcMultiRow1.ValidateError = False
        '
        'FrmV7TradeGoodsCorrect
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1004, 706)
        Me.Controls.Add(Me.toolbtnRec)
        Me.Controls.Add(Me.ctlToolBer_Exit)
        Me.Controls.Add(Me.ctlGamen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7TradeGoodsCorrect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmV7TradeGoodsCorrect"
        Me.ctlGamen.ResumeLayout(False)
        Me.grpWhere.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
