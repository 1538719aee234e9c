Partial Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7OrderDataCorrect))
        Me.ctlPanel = New System.Windows.Forms.Panel
        Me.grpWhere = New System.Windows.Forms.GroupBox
        Me.lblWhere5 = New System.Windows.Forms.Label
        Me.cboWhere5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere4 = New System.Windows.Forms.Label
        Me.cboWhere4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere3 = New System.Windows.Forms.Label
        Me.cboWhere3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere1 = New System.Windows.Forms.Label
        Me.lblWhere2 = New System.Windows.Forms.Label
        Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.btnRowAdd = New System.Windows.Forms.Button
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.grpDetails = New System.Windows.Forms.GroupBox
        Me.lblMessage3 = New System.Windows.Forms.Label
        Me.lblMessage2 = New System.Windows.Forms.Label
        Me.txtTotal2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal1 = New System.Windows.Forms.Label
        Me.txtTotal1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal2 = New System.Windows.Forms.Label
        Me.lblTotal3 = New System.Windows.Forms.Label
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
        Me.DataSet1 = New System.Data.DataSet
        Me.DataTable1 = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.DataColumn16 = New System.Data.DataColumn
        Me.DataColumn17 = New System.Data.DataColumn
        Me.DataColumn18 = New System.Data.DataColumn
        Me.DataColumn19 = New System.Data.DataColumn
        Me.DataColumn20 = New System.Data.DataColumn
        Me.DataColumn21 = New System.Data.DataColumn
        Me.DataColumn22 = New System.Data.DataColumn
        Me.DataColumn23 = New System.Data.DataColumn
        Me.DataColumn24 = New System.Data.DataColumn
        Me.DataColumn25 = New System.Data.DataColumn
        Me.DataColumn26 = New System.Data.DataColumn
        Me.DataColumn27 = New System.Data.DataColumn
        Me.DataColumn28 = New System.Data.DataColumn
        Me.DataColumn29 = New System.Data.DataColumn
        Me.DataColumn30 = New System.Data.DataColumn
        Me.DataColumn31 = New System.Data.DataColumn
        Me.MrTmpl_OrderCorrect2 = New JaldaTo.mrTmpl_OrderCorrect
        Me.txtTotal3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpList = New System.Windows.Forms.GroupBox
        Me.cboListCol34 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol33 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol32 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol31 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol30 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol29 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol28 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol27 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol20 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol19 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol26 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol25 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol24 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol23 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol22 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol21 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol18 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol17 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol16 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol15 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol14 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol12 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol8 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol6 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol13 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol11 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol10 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol9 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol7 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtListCol34 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol33 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol32 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol31 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol30 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol29 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol28 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol27 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cboListCol3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtListCol26 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol25 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol24 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol23 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol22 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol21 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol18 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol17 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol16 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol15 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol14 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol13 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol34 = New System.Windows.Forms.Label
        Me.lblListCol33 = New System.Windows.Forms.Label
        Me.lblListCol32 = New System.Windows.Forms.Label
        Me.lblListCol31 = New System.Windows.Forms.Label
        Me.lblListCol30 = New System.Windows.Forms.Label
        Me.lblListCol29 = New System.Windows.Forms.Label
        Me.lblListCol28 = New System.Windows.Forms.Label
        Me.lblListCol27 = New System.Windows.Forms.Label
        Me.lblListCol26 = New System.Windows.Forms.Label
        Me.lblListCol25 = New System.Windows.Forms.Label
        Me.lblListCol24 = New System.Windows.Forms.Label
        Me.lblListCol23 = New System.Windows.Forms.Label
        Me.lblListCol22 = New System.Windows.Forms.Label
        Me.lblListCol21 = New System.Windows.Forms.Label
        Me.txtListCol20 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListCol19 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol20 = New System.Windows.Forms.Label
        Me.lblListCol19 = New System.Windows.Forms.Label
        Me.txtListCol2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol18 = New System.Windows.Forms.Label
        Me.lblListCol17 = New System.Windows.Forms.Label
        Me.lblListCol16 = New System.Windows.Forms.Label
        Me.lblListCol15 = New System.Windows.Forms.Label
        Me.lblListCol14 = New System.Windows.Forms.Label
        Me.lblListCol13 = New System.Windows.Forms.Label
        Me.lblListCol12 = New System.Windows.Forms.Label
        Me.lblListCol11 = New System.Windows.Forms.Label
        Me.lblListCol10 = New System.Windows.Forms.Label
        Me.lblListCol9 = New System.Windows.Forms.Label
        Me.lblListCol8 = New System.Windows.Forms.Label
        Me.lblListCol7 = New System.Windows.Forms.Label
        Me.lblListCol6 = New System.Windows.Forms.Label
        Me.lblListCol5 = New System.Windows.Forms.Label
        Me.lblListCol4 = New System.Windows.Forms.Label
        Me.lblListCol3 = New System.Windows.Forms.Label
        Me.lblListCol2 = New System.Windows.Forms.Label
        Me.lblListCol1 = New System.Windows.Forms.Label
        Me.txtListCol1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtDetailKey = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpKeyItem = New System.Windows.Forms.GroupBox
        Me.lblKeyItem5 = New System.Windows.Forms.Label
        Me.cboKeyItem5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyItem4 = New System.Windows.Forms.Label
        Me.cboKeyItem4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyItem3 = New System.Windows.Forms.Label
        Me.cboKeyItem3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyItem1 = New System.Windows.Forms.Label
        Me.lblKeyItem2 = New System.Windows.Forms.Label
        Me.cboKeyItem2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboKeyItem1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtKeyItem1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtKeyItem5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtKeyItem4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtKeyItem3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtKeyItem2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar6 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar5 = New System.Windows.Forms.ToolBar
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBar7 = New System.Windows.Forms.ToolBar
        Me.tbbClose = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbAuto = New System.Windows.Forms.ToolBarButton
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.ToolBar3 = New System.Windows.Forms.ToolBar
        Me.tbbEdit = New System.Windows.Forms.ToolBarButton
        Me.ToolBar4 = New System.Windows.Forms.ToolBar
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar9 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar8 = New System.Windows.Forms.ToolBar
        Me.lblMessage1 = New System.Windows.Forms.Label
        Me.MrTmpl_OrderCorrectNomal2 = New JaldaTo.mrTmpl_OrderCorrectNomal
        Me.MrTmpl_OrderCorrectBtnType1 = New JaldaTo.mrTmpl_OrderCorrectBtnType
        Me.lblMessageCenter = New System.Windows.Forms.Label
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpList.SuspendLayout()
        Me.grpKeyItem.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlPanel
        '
        Me.ctlPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlPanel.Controls.Add(Me.lblMessageCenter)
        Me.ctlPanel.Controls.Add(Me.grpWhere)
        Me.ctlPanel.Controls.Add(Me.btnRowAdd)
        Me.ctlPanel.Controls.Add(Me.btnSwitch)
        Me.ctlPanel.Controls.Add(Me.grpDetails)
        Me.ctlPanel.Controls.Add(Me.grpList)
        Me.ctlPanel.Controls.Add(Me.grpKeyItem)
        Me.ctlPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlPanel.Name = "ctlPanel"
        Me.ctlPanel.Size = New System.Drawing.Size(1070, 648)
        Me.ctlPanel.TabIndex = 0
        '
        'grpWhere
        '
        Me.grpWhere.Controls.Add(Me.lblWhere5)
        Me.grpWhere.Controls.Add(Me.cboWhere5)
        Me.grpWhere.Controls.Add(Me.lblWhere4)
        Me.grpWhere.Controls.Add(Me.cboWhere4)
        Me.grpWhere.Controls.Add(Me.lblWhere3)
        Me.grpWhere.Controls.Add(Me.cboWhere3)
        Me.grpWhere.Controls.Add(Me.lblWhere1)
        Me.grpWhere.Controls.Add(Me.lblWhere2)
        Me.grpWhere.Controls.Add(Me.cboWhere2)
        Me.grpWhere.Controls.Add(Me.cboWhere1)
        Me.grpWhere.Location = New System.Drawing.Point(221, 14)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(832, 63)
        Me.grpWhere.TabIndex = 18
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "伝票番号絞込条件"
        Me.grpWhere.Visible = False
        '
        'lblWhere5
        '
        Me.lblWhere5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere5.Location = New System.Drawing.Point(660, 15)
        Me.lblWhere5.Name = "lblWhere5"
        Me.lblWhere5.Size = New System.Drawing.Size(130, 16)
        Me.lblWhere5.TabIndex = 12
        Me.lblWhere5.Text = "項目５"
        Me.lblWhere5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWhere5.Visible = False
        '
        'cboWhere5
        '
        Me.cboWhere5.AllowLower = False
        Me.cboWhere5.AllowNumber = False
        Me.cboWhere5.AllowUpper = False
        Me.cboWhere5.BackColorSet = ""
        Me.cboWhere5.DecimalPlace = 0
        Me.cboWhere5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere5.FormatText = "###,###,###.##"
        Me.cboWhere5.Fraction_Mode = False
        Me.cboWhere5.FractionType = 1
        Me.cboWhere5.HankakuOnly = False
        Me.cboWhere5.HighlightText = True
        Me.cboWhere5.Location = New System.Drawing.Point(662, 36)
        Me.cboWhere5.MaxLength = 512
        Me.cboWhere5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere5.MustBe = False
        Me.cboWhere5.Name = "cboWhere5"
        Me.cboWhere5.ObjectJpName = ""
        Me.cboWhere5.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboWhere5.Size = New System.Drawing.Size(130, 21)
        Me.cboWhere5.SplitChr = ":"
        Me.cboWhere5.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboWhere5.TabIndex = 5
        Me.cboWhere5.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboWhere5.ValueText = New Decimal(0)
        Me.cboWhere5.Visible = False
        Me.cboWhere5.ZenkakuOnly = False
        '
        'lblWhere4
        '
        Me.lblWhere4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere4.Location = New System.Drawing.Point(500, 15)
        Me.lblWhere4.Name = "lblWhere4"
        Me.lblWhere4.Size = New System.Drawing.Size(130, 16)
        Me.lblWhere4.TabIndex = 10
        Me.lblWhere4.Text = "項目４"
        Me.lblWhere4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWhere4.Visible = False
        '
        'cboWhere4
        '
        Me.cboWhere4.AllowLower = False
        Me.cboWhere4.AllowNumber = False
        Me.cboWhere4.AllowUpper = False
        Me.cboWhere4.BackColorSet = ""
        Me.cboWhere4.DecimalPlace = 0
        Me.cboWhere4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere4.FormatText = "###,###,###.##"
        Me.cboWhere4.Fraction_Mode = False
        Me.cboWhere4.FractionType = 1
        Me.cboWhere4.HankakuOnly = False
        Me.cboWhere4.HighlightText = True
        Me.cboWhere4.Location = New System.Drawing.Point(502, 35)
        Me.cboWhere4.MaxLength = 512
        Me.cboWhere4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere4.MustBe = False
        Me.cboWhere4.Name = "cboWhere4"
        Me.cboWhere4.ObjectJpName = ""
        Me.cboWhere4.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboWhere4.Size = New System.Drawing.Size(130, 21)
        Me.cboWhere4.SplitChr = ":"
        Me.cboWhere4.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboWhere4.TabIndex = 4
        Me.cboWhere4.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboWhere4.ValueText = New Decimal(0)
        Me.cboWhere4.Visible = False
        Me.cboWhere4.ZenkakuOnly = False
        '
        'lblWhere3
        '
        Me.lblWhere3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere3.Location = New System.Drawing.Point(340, 15)
        Me.lblWhere3.Name = "lblWhere3"
        Me.lblWhere3.Size = New System.Drawing.Size(130, 16)
        Me.lblWhere3.TabIndex = 8
        Me.lblWhere3.Text = "項目３"
        Me.lblWhere3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWhere3.Visible = False
        '
        'cboWhere3
        '
        Me.cboWhere3.AllowLower = False
        Me.cboWhere3.AllowNumber = False
        Me.cboWhere3.AllowUpper = False
        Me.cboWhere3.BackColorSet = ""
        Me.cboWhere3.DecimalPlace = 0
        Me.cboWhere3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere3.FormatText = "###,###,###.##"
        Me.cboWhere3.Fraction_Mode = False
        Me.cboWhere3.FractionType = 1
        Me.cboWhere3.HankakuOnly = False
        Me.cboWhere3.HighlightText = True
        Me.cboWhere3.Location = New System.Drawing.Point(342, 35)
        Me.cboWhere3.MaxLength = 512
        Me.cboWhere3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere3.MustBe = False
        Me.cboWhere3.Name = "cboWhere3"
        Me.cboWhere3.ObjectJpName = ""
        Me.cboWhere3.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboWhere3.Size = New System.Drawing.Size(130, 21)
        Me.cboWhere3.SplitChr = ":"
        Me.cboWhere3.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboWhere3.TabIndex = 3
        Me.cboWhere3.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboWhere3.ValueText = New Decimal(0)
        Me.cboWhere3.Visible = False
        Me.cboWhere3.ZenkakuOnly = False
        '
        'lblWhere1
        '
        Me.lblWhere1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere1.Location = New System.Drawing.Point(20, 15)
        Me.lblWhere1.Name = "lblWhere1"
        Me.lblWhere1.Size = New System.Drawing.Size(130, 16)
        Me.lblWhere1.TabIndex = 4
        Me.lblWhere1.Text = "項目１"
        Me.lblWhere1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWhere1.Visible = False
        '
        'lblWhere2
        '
        Me.lblWhere2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWhere2.Location = New System.Drawing.Point(180, 15)
        Me.lblWhere2.Name = "lblWhere2"
        Me.lblWhere2.Size = New System.Drawing.Size(130, 16)
        Me.lblWhere2.TabIndex = 6
        Me.lblWhere2.Text = "項目２"
        Me.lblWhere2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblWhere2.Visible = False
        '
        'cboWhere2
        '
        Me.cboWhere2.AllowLower = False
        Me.cboWhere2.AllowNumber = False
        Me.cboWhere2.AllowUpper = False
        Me.cboWhere2.BackColorSet = ""
        Me.cboWhere2.DecimalPlace = 0
        Me.cboWhere2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere2.FormatText = "###,###,###.##"
        Me.cboWhere2.Fraction_Mode = False
        Me.cboWhere2.FractionType = 1
        Me.cboWhere2.HankakuOnly = False
        Me.cboWhere2.HighlightText = True
        Me.cboWhere2.Location = New System.Drawing.Point(182, 35)
        Me.cboWhere2.MaxLength = 512
        Me.cboWhere2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere2.MustBe = False
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.ObjectJpName = ""
        Me.cboWhere2.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboWhere2.Size = New System.Drawing.Size(130, 21)
        Me.cboWhere2.SplitChr = ":"
        Me.cboWhere2.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboWhere2.TabIndex = 2
        Me.cboWhere2.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboWhere2.ValueText = New Decimal(0)
        Me.cboWhere2.Visible = False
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
        Me.cboWhere1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere1.FormatText = "###,###,###.##"
        Me.cboWhere1.Fraction_Mode = False
        Me.cboWhere1.FractionType = 1
        Me.cboWhere1.HankakuOnly = False
        Me.cboWhere1.HighlightText = True
        Me.cboWhere1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboWhere1.Location = New System.Drawing.Point(20, 35)
        Me.cboWhere1.MaxLength = 512
        Me.cboWhere1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboWhere1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboWhere1.MustBe = False
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.ObjectJpName = ""
        Me.cboWhere1.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboWhere1.Size = New System.Drawing.Size(130, 21)
        Me.cboWhere1.SplitChr = ":"
        Me.cboWhere1.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboWhere1.TabIndex = 1
        Me.cboWhere1.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboWhere1.ValueText = New Decimal(0)
        Me.cboWhere1.Visible = False
        Me.cboWhere1.ZenkakuOnly = False
        '
        'btnRowAdd
        '
        Me.btnRowAdd.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnRowAdd.Enabled = False
        Me.btnRowAdd.Location = New System.Drawing.Point(580, 270)
        Me.btnRowAdd.Name = "btnRowAdd"
        Me.btnRowAdd.Size = New System.Drawing.Size(151, 23)
        Me.btnRowAdd.TabIndex = 51
        Me.btnRowAdd.Text = "行追加"
        Me.btnRowAdd.UseVisualStyleBackColor = False
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSwitch.Enabled = False
        Me.btnSwitch.Location = New System.Drawing.Point(340, 270)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(151, 23)
        Me.btnSwitch.TabIndex = 50
        Me.btnSwitch.Text = "明細表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = False
        Me.btnSwitch.Visible = False
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.lblMessage3)
        Me.grpDetails.Controls.Add(Me.lblMessage2)
        Me.grpDetails.Controls.Add(Me.txtTotal2)
        Me.grpDetails.Controls.Add(Me.lblTotal1)
        Me.grpDetails.Controls.Add(Me.txtTotal1)
        Me.grpDetails.Controls.Add(Me.lblTotal2)
        Me.grpDetails.Controls.Add(Me.lblTotal3)
        Me.grpDetails.Controls.Add(Me.GcMultiRow1)
        Me.grpDetails.Controls.Add(Me.txtTotal3)
        Me.grpDetails.Location = New System.Drawing.Point(10, 290)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(1050, 352)
        Me.grpDetails.TabIndex = 60
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "取引明細情報"
        '
        'lblMessage3
        '
        Me.lblMessage3.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage3.Location = New System.Drawing.Point(4, 327)
        Me.lblMessage3.Name = "lblMessage3"
        Me.lblMessage3.Size = New System.Drawing.Size(390, 24)
        Me.lblMessage3.TabIndex = 538
        Me.lblMessage3.Visible = False
        '
        'lblMessage2
        '
        Me.lblMessage2.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage2.Location = New System.Drawing.Point(4, 317)
        Me.lblMessage2.Name = "lblMessage2"
        Me.lblMessage2.Size = New System.Drawing.Size(390, 10)
        Me.lblMessage2.TabIndex = 537
        Me.lblMessage2.Visible = False
        '
        'txtTotal2
        '
        Me.txtTotal2.AllowLower = False
        Me.txtTotal2.AllowNumber = False
        Me.txtTotal2.AllowUpper = False
        Me.txtTotal2.BackColorSet = ""
        Me.txtTotal2.DecimalPlace = 0
        Me.txtTotal2.FormatText = "###,###,###,##0"
        Me.txtTotal2.FractionMode = False
        Me.txtTotal2.FractionType = 1
        Me.txtTotal2.HankakuOnly = False
        Me.txtTotal2.HighlightText = True
        Me.txtTotal2.Location = New System.Drawing.Point(703, 325)
        Me.txtTotal2.MaxLength = 20
        Me.txtTotal2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal2.MustBe = False
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.ObjectJpName = ""
        Me.txtTotal2.Size = New System.Drawing.Size(100, 19)
        Me.txtTotal2.TabIndex = 536
        Me.txtTotal2.Text = "0"
        Me.txtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal2.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.Number
        Me.txtTotal2.ValueText = New Decimal(0)
        Me.txtTotal2.ZenkakuOnly = False
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotal1.Location = New System.Drawing.Point(381, 325)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(98, 19)
        Me.lblTotal1.TabIndex = 535
        Me.lblTotal1.Text = "出荷数量合計"
        Me.lblTotal1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal1
        '
        Me.txtTotal1.AllowLower = False
        Me.txtTotal1.AllowNumber = False
        Me.txtTotal1.AllowUpper = False
        Me.txtTotal1.BackColorSet = ""
        Me.txtTotal1.DecimalPlace = 0
        Me.txtTotal1.FormatText = "###,###,###,##0"
        Me.txtTotal1.FractionMode = False
        Me.txtTotal1.FractionType = 1
        Me.txtTotal1.HankakuOnly = False
        Me.txtTotal1.HighlightText = True
        Me.txtTotal1.Location = New System.Drawing.Point(485, 325)
        Me.txtTotal1.MaxLength = 20
        Me.txtTotal1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal1.MustBe = False
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.ObjectJpName = ""
        Me.txtTotal1.Size = New System.Drawing.Size(100, 19)
        Me.txtTotal1.TabIndex = 62
        Me.txtTotal1.Text = "0"
        Me.txtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal1.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.Number
        Me.txtTotal1.ValueText = New Decimal(0)
        Me.txtTotal1.ZenkakuOnly = False
        '
        'lblTotal2
        '
        Me.lblTotal2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotal2.Location = New System.Drawing.Point(580, 325)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(122, 19)
        Me.lblTotal2.TabIndex = 533
        Me.lblTotal2.Text = "サンプル社原価金額合計"
        Me.lblTotal2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotal3
        '
        Me.lblTotal3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTotal3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTotal3.Location = New System.Drawing.Point(808, 325)
        Me.lblTotal3.Name = "lblTotal3"
        Me.lblTotal3.Size = New System.Drawing.Size(115, 19)
        Me.lblTotal3.TabIndex = 531
        Me.lblTotal3.Text = "出荷売価金額合計"
        Me.lblTotal3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.GcMultiRow1.Location = New System.Drawing.Point(11, 21)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(1032, 298)
        Me.GcMultiRow1.TabIndex = 61
        Me.GcMultiRow1.Template = Me.MrTmpl_OrderCorrect2
        Me.GcMultiRow1.Text = "GcMultiRow1"
        Me.GcMultiRow1.ValidateError = False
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
        Me.DataColumn1.ColumnName = DS_COL_INDEX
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
        Me.txtTotal3.FormatText = "###,###,###,##0"
        Me.txtTotal3.FractionMode = False
        Me.txtTotal3.FractionType = 1
        Me.txtTotal3.HankakuOnly = False
        Me.txtTotal3.HighlightText = True
        Me.txtTotal3.Location = New System.Drawing.Point(927, 325)
        Me.txtTotal3.MaxLength = 20
        Me.txtTotal3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal3.MustBe = False
        Me.txtTotal3.Name = "txtTotal3"
        Me.txtTotal3.ObjectJpName = ""
        Me.txtTotal3.Size = New System.Drawing.Size(100, 19)
        Me.txtTotal3.TabIndex = 64
        Me.txtTotal3.Text = "0"
        Me.txtTotal3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal3.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.Number
        Me.txtTotal3.ValueText = New Decimal(0)
        Me.txtTotal3.ZenkakuOnly = False
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.cboListCol34)
        Me.grpList.Controls.Add(Me.cboListCol33)
        Me.grpList.Controls.Add(Me.cboListCol32)
        Me.grpList.Controls.Add(Me.cboListCol31)
        Me.grpList.Controls.Add(Me.cboListCol30)
        Me.grpList.Controls.Add(Me.cboListCol29)
        Me.grpList.Controls.Add(Me.cboListCol28)
        Me.grpList.Controls.Add(Me.cboListCol27)
        Me.grpList.Controls.Add(Me.cboListCol20)
        Me.grpList.Controls.Add(Me.cboListCol19)
        Me.grpList.Controls.Add(Me.cboListCol1)
        Me.grpList.Controls.Add(Me.cboListCol26)
        Me.grpList.Controls.Add(Me.cboListCol25)
        Me.grpList.Controls.Add(Me.cboListCol24)
        Me.grpList.Controls.Add(Me.cboListCol23)
        Me.grpList.Controls.Add(Me.cboListCol22)
        Me.grpList.Controls.Add(Me.cboListCol21)
        Me.grpList.Controls.Add(Me.cboListCol18)
        Me.grpList.Controls.Add(Me.cboListCol17)
        Me.grpList.Controls.Add(Me.cboListCol16)
        Me.grpList.Controls.Add(Me.cboListCol15)
        Me.grpList.Controls.Add(Me.cboListCol14)
        Me.grpList.Controls.Add(Me.cboListCol12)
        Me.grpList.Controls.Add(Me.cboListCol8)
        Me.grpList.Controls.Add(Me.cboListCol6)
        Me.grpList.Controls.Add(Me.cboListCol4)
        Me.grpList.Controls.Add(Me.cboListCol2)
        Me.grpList.Controls.Add(Me.cboListCol13)
        Me.grpList.Controls.Add(Me.cboListCol11)
        Me.grpList.Controls.Add(Me.cboListCol10)
        Me.grpList.Controls.Add(Me.cboListCol9)
        Me.grpList.Controls.Add(Me.cboListCol7)
        Me.grpList.Controls.Add(Me.cboListCol5)
        Me.grpList.Controls.Add(Me.txtListCol34)
        Me.grpList.Controls.Add(Me.txtListCol33)
        Me.grpList.Controls.Add(Me.txtListCol32)
        Me.grpList.Controls.Add(Me.txtListCol31)
        Me.grpList.Controls.Add(Me.txtListCol30)
        Me.grpList.Controls.Add(Me.txtListCol29)
        Me.grpList.Controls.Add(Me.txtListCol28)
        Me.grpList.Controls.Add(Me.txtListCol27)
        Me.grpList.Controls.Add(Me.cboListCol3)
        Me.grpList.Controls.Add(Me.txtListCol26)
        Me.grpList.Controls.Add(Me.txtListCol25)
        Me.grpList.Controls.Add(Me.txtListCol24)
        Me.grpList.Controls.Add(Me.txtListCol23)
        Me.grpList.Controls.Add(Me.txtListCol22)
        Me.grpList.Controls.Add(Me.txtListCol21)
        Me.grpList.Controls.Add(Me.txtListCol18)
        Me.grpList.Controls.Add(Me.txtListCol17)
        Me.grpList.Controls.Add(Me.txtListCol16)
        Me.grpList.Controls.Add(Me.txtListCol15)
        Me.grpList.Controls.Add(Me.txtListCol14)
        Me.grpList.Controls.Add(Me.txtListCol13)
        Me.grpList.Controls.Add(Me.txtListCol12)
        Me.grpList.Controls.Add(Me.txtListCol11)
        Me.grpList.Controls.Add(Me.txtListCol10)
        Me.grpList.Controls.Add(Me.txtListCol9)
        Me.grpList.Controls.Add(Me.txtListCol8)
        Me.grpList.Controls.Add(Me.txtListCol7)
        Me.grpList.Controls.Add(Me.txtListCol6)
        Me.grpList.Controls.Add(Me.txtListCol5)
        Me.grpList.Controls.Add(Me.txtListCol4)
        Me.grpList.Controls.Add(Me.txtListCol3)
        Me.grpList.Controls.Add(Me.lblListCol34)
        Me.grpList.Controls.Add(Me.lblListCol33)
        Me.grpList.Controls.Add(Me.lblListCol32)
        Me.grpList.Controls.Add(Me.lblListCol31)
        Me.grpList.Controls.Add(Me.lblListCol30)
        Me.grpList.Controls.Add(Me.lblListCol29)
        Me.grpList.Controls.Add(Me.lblListCol28)
        Me.grpList.Controls.Add(Me.lblListCol27)
        Me.grpList.Controls.Add(Me.lblListCol26)
        Me.grpList.Controls.Add(Me.lblListCol25)
        Me.grpList.Controls.Add(Me.lblListCol24)
        Me.grpList.Controls.Add(Me.lblListCol23)
        Me.grpList.Controls.Add(Me.lblListCol22)
        Me.grpList.Controls.Add(Me.lblListCol21)
        Me.grpList.Controls.Add(Me.txtListCol20)
        Me.grpList.Controls.Add(Me.txtListCol19)
        Me.grpList.Controls.Add(Me.lblListCol20)
        Me.grpList.Controls.Add(Me.lblListCol19)
        Me.grpList.Controls.Add(Me.txtListCol2)
        Me.grpList.Controls.Add(Me.lblListCol18)
        Me.grpList.Controls.Add(Me.lblListCol17)
        Me.grpList.Controls.Add(Me.lblListCol16)
        Me.grpList.Controls.Add(Me.lblListCol15)
        Me.grpList.Controls.Add(Me.lblListCol14)
        Me.grpList.Controls.Add(Me.lblListCol13)
        Me.grpList.Controls.Add(Me.lblListCol12)
        Me.grpList.Controls.Add(Me.lblListCol11)
        Me.grpList.Controls.Add(Me.lblListCol10)
        Me.grpList.Controls.Add(Me.lblListCol9)
        Me.grpList.Controls.Add(Me.lblListCol8)
        Me.grpList.Controls.Add(Me.lblListCol7)
        Me.grpList.Controls.Add(Me.lblListCol6)
        Me.grpList.Controls.Add(Me.lblListCol5)
        Me.grpList.Controls.Add(Me.lblListCol4)
        Me.grpList.Controls.Add(Me.lblListCol3)
        Me.grpList.Controls.Add(Me.lblListCol2)
        Me.grpList.Controls.Add(Me.lblListCol1)
        Me.grpList.Controls.Add(Me.txtListCol1)
        Me.grpList.Controls.Add(Me.txtDetailKey)
        Me.grpList.Location = New System.Drawing.Point(10, 85)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(1050, 185)
        Me.grpList.TabIndex = 10
        Me.grpList.TabStop = False
        Me.grpList.Text = "取引情報"
        '
        'cboListCol34
        '
        Me.cboListCol34.AllowLower = False
        Me.cboListCol34.AllowNumber = False
        Me.cboListCol34.AllowUpper = False
        Me.cboListCol34.BackColorSet = ""
        Me.cboListCol34.DecimalPlace = 0
        Me.cboListCol34.FormatText = "###,###,###.##"
        Me.cboListCol34.Fraction_Mode = False
        Me.cboListCol34.FractionType = 1
        Me.cboListCol34.HankakuOnly = False
        Me.cboListCol34.HighlightText = True
        Me.cboListCol34.Location = New System.Drawing.Point(694, 158)
        Me.cboListCol34.MaxLength = 20
        Me.cboListCol34.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol34.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol34.MustBe = False
        Me.cboListCol34.Name = "cboListCol34"
        Me.cboListCol34.ObjectJpName = ""
        Me.cboListCol34.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol34.Size = New System.Drawing.Size(343, 20)
        Me.cboListCol34.SplitChr = ":"
        Me.cboListCol34.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol34.TabIndex = 44
        Me.cboListCol34.Text = "0"
        Me.cboListCol34.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol34.ValueText = New Decimal(0)
        Me.cboListCol34.ZenkakuOnly = False
        '
        'cboListCol33
        '
        Me.cboListCol33.AllowLower = False
        Me.cboListCol33.AllowNumber = False
        Me.cboListCol33.AllowUpper = False
        Me.cboListCol33.BackColorSet = ""
        Me.cboListCol33.DecimalPlace = 0
        Me.cboListCol33.FormatText = "###,###,###.##"
        Me.cboListCol33.Fraction_Mode = False
        Me.cboListCol33.FractionType = 1
        Me.cboListCol33.HankakuOnly = False
        Me.cboListCol33.HighlightText = True
        Me.cboListCol33.Location = New System.Drawing.Point(922, 138)
        Me.cboListCol33.MaxLength = 20
        Me.cboListCol33.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol33.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol33.MustBe = False
        Me.cboListCol33.Name = "cboListCol33"
        Me.cboListCol33.ObjectJpName = ""
        Me.cboListCol33.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol33.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol33.SplitChr = ":"
        Me.cboListCol33.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol33.TabIndex = 43
        Me.cboListCol33.Text = "0"
        Me.cboListCol33.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol33.ValueText = New Decimal(0)
        Me.cboListCol33.ZenkakuOnly = False
        '
        'cboListCol32
        '
        Me.cboListCol32.AllowLower = False
        Me.cboListCol32.AllowNumber = False
        Me.cboListCol32.AllowUpper = False
        Me.cboListCol32.BackColorSet = ""
        Me.cboListCol32.DecimalPlace = 0
        Me.cboListCol32.FormatText = "###,###,###.##"
        Me.cboListCol32.Fraction_Mode = False
        Me.cboListCol32.FractionType = 1
        Me.cboListCol32.HankakuOnly = False
        Me.cboListCol32.HighlightText = True
        Me.cboListCol32.Location = New System.Drawing.Point(808, 138)
        Me.cboListCol32.MaxLength = 20
        Me.cboListCol32.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol32.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol32.MustBe = False
        Me.cboListCol32.Name = "cboListCol32"
        Me.cboListCol32.ObjectJpName = ""
        Me.cboListCol32.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol32.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol32.SplitChr = ":"
        Me.cboListCol32.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol32.TabIndex = 42
        Me.cboListCol32.Text = "0"
        Me.cboListCol32.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol32.ValueText = New Decimal(0)
        Me.cboListCol32.ZenkakuOnly = False
        '
        'cboListCol31
        '
        Me.cboListCol31.AllowLower = False
        Me.cboListCol31.AllowNumber = False
        Me.cboListCol31.AllowUpper = False
        Me.cboListCol31.BackColorSet = ""
        Me.cboListCol31.DecimalPlace = 0
        Me.cboListCol31.FormatText = "###,###,###.##"
        Me.cboListCol31.Fraction_Mode = False
        Me.cboListCol31.FractionType = 1
        Me.cboListCol31.HankakuOnly = False
        Me.cboListCol31.HighlightText = True
        Me.cboListCol31.Location = New System.Drawing.Point(694, 138)
        Me.cboListCol31.MaxLength = 20
        Me.cboListCol31.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol31.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol31.MustBe = False
        Me.cboListCol31.Name = "cboListCol31"
        Me.cboListCol31.ObjectJpName = ""
        Me.cboListCol31.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol31.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol31.SplitChr = ":"
        Me.cboListCol31.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol31.TabIndex = 41
        Me.cboListCol31.Text = "0"
        Me.cboListCol31.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol31.ValueText = New Decimal(0)
        Me.cboListCol31.ZenkakuOnly = False
        '
        'cboListCol30
        '
        Me.cboListCol30.AllowLower = False
        Me.cboListCol30.AllowNumber = False
        Me.cboListCol30.AllowUpper = False
        Me.cboListCol30.BackColorSet = ""
        Me.cboListCol30.DecimalPlace = 0
        Me.cboListCol30.FormatText = "###,###,###.##"
        Me.cboListCol30.Fraction_Mode = False
        Me.cboListCol30.FractionType = 1
        Me.cboListCol30.HankakuOnly = False
        Me.cboListCol30.HighlightText = True
        Me.cboListCol30.Location = New System.Drawing.Point(580, 158)
        Me.cboListCol30.MaxLength = 20
        Me.cboListCol30.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol30.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol30.MustBe = False
        Me.cboListCol30.Name = "cboListCol30"
        Me.cboListCol30.ObjectJpName = ""
        Me.cboListCol30.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol30.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol30.SplitChr = ":"
        Me.cboListCol30.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol30.TabIndex = 40
        Me.cboListCol30.Text = "0"
        Me.cboListCol30.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol30.ValueText = New Decimal(0)
        Me.cboListCol30.ZenkakuOnly = False
        '
        'cboListCol29
        '
        Me.cboListCol29.AllowLower = False
        Me.cboListCol29.AllowNumber = False
        Me.cboListCol29.AllowUpper = False
        Me.cboListCol29.BackColorSet = ""
        Me.cboListCol29.DecimalPlace = 0
        Me.cboListCol29.FormatText = "###,###,###.##"
        Me.cboListCol29.Fraction_Mode = False
        Me.cboListCol29.FractionType = 1
        Me.cboListCol29.HankakuOnly = False
        Me.cboListCol29.HighlightText = True
        Me.cboListCol29.Location = New System.Drawing.Point(580, 138)
        Me.cboListCol29.MaxLength = 20
        Me.cboListCol29.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol29.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol29.MustBe = False
        Me.cboListCol29.Name = "cboListCol29"
        Me.cboListCol29.ObjectJpName = ""
        Me.cboListCol29.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol29.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol29.SplitChr = ":"
        Me.cboListCol29.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol29.TabIndex = 39
        Me.cboListCol29.Text = "0"
        Me.cboListCol29.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol29.ValueText = New Decimal(0)
        Me.cboListCol29.ZenkakuOnly = False
        '
        'cboListCol28
        '
        Me.cboListCol28.AllowLower = False
        Me.cboListCol28.AllowNumber = False
        Me.cboListCol28.AllowUpper = False
        Me.cboListCol28.BackColorSet = ""
        Me.cboListCol28.DecimalPlace = 0
        Me.cboListCol28.FormatText = "###,###,###.##"
        Me.cboListCol28.Fraction_Mode = False
        Me.cboListCol28.FractionType = 1
        Me.cboListCol28.HankakuOnly = False
        Me.cboListCol28.HighlightText = True
        Me.cboListCol28.Location = New System.Drawing.Point(466, 158)
        Me.cboListCol28.MaxLength = 20
        Me.cboListCol28.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol28.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol28.MustBe = False
        Me.cboListCol28.Name = "cboListCol28"
        Me.cboListCol28.ObjectJpName = ""
        Me.cboListCol28.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol28.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol28.SplitChr = ":"
        Me.cboListCol28.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol28.TabIndex = 38
        Me.cboListCol28.Text = "0"
        Me.cboListCol28.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol28.ValueText = New Decimal(0)
        Me.cboListCol28.ZenkakuOnly = False
        '
        'cboListCol27
        '
        Me.cboListCol27.AllowLower = False
        Me.cboListCol27.AllowNumber = False
        Me.cboListCol27.AllowUpper = False
        Me.cboListCol27.BackColorSet = ""
        Me.cboListCol27.DecimalPlace = 0
        Me.cboListCol27.FormatText = "###,###,###.##"
        Me.cboListCol27.Fraction_Mode = False
        Me.cboListCol27.FractionType = 1
        Me.cboListCol27.HankakuOnly = False
        Me.cboListCol27.HighlightText = True
        Me.cboListCol27.Location = New System.Drawing.Point(466, 138)
        Me.cboListCol27.MaxLength = 20
        Me.cboListCol27.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol27.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol27.MustBe = False
        Me.cboListCol27.Name = "cboListCol27"
        Me.cboListCol27.ObjectJpName = ""
        Me.cboListCol27.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol27.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol27.SplitChr = ":"
        Me.cboListCol27.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol27.TabIndex = 37
        Me.cboListCol27.Text = "0"
        Me.cboListCol27.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol27.ValueText = New Decimal(0)
        Me.cboListCol27.ZenkakuOnly = False
        '
        'cboListCol20
        '
        Me.cboListCol20.AllowLower = False
        Me.cboListCol20.AllowNumber = False
        Me.cboListCol20.AllowUpper = False
        Me.cboListCol20.BackColorSet = ""
        Me.cboListCol20.DecimalPlace = 0
        Me.cboListCol20.FormatText = "###,###,###.##"
        Me.cboListCol20.Fraction_Mode = False
        Me.cboListCol20.FractionType = 1
        Me.cboListCol20.HankakuOnly = False
        Me.cboListCol20.HighlightText = True
        Me.cboListCol20.Location = New System.Drawing.Point(10, 158)
        Me.cboListCol20.MaxLength = 20
        Me.cboListCol20.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol20.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol20.MustBe = False
        Me.cboListCol20.Name = "cboListCol20"
        Me.cboListCol20.ObjectJpName = ""
        Me.cboListCol20.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol20.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol20.SplitChr = ":"
        Me.cboListCol20.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol20.TabIndex = 30
        Me.cboListCol20.Text = "0"
        Me.cboListCol20.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol20.ValueText = New Decimal(0)
        Me.cboListCol20.ZenkakuOnly = False
        '
        'cboListCol19
        '
        Me.cboListCol19.AllowLower = False
        Me.cboListCol19.AllowNumber = False
        Me.cboListCol19.AllowUpper = False
        Me.cboListCol19.BackColorSet = ""
        Me.cboListCol19.DecimalPlace = 0
        Me.cboListCol19.FormatText = "###,###,###.##"
        Me.cboListCol19.Fraction_Mode = False
        Me.cboListCol19.FractionType = 1
        Me.cboListCol19.HankakuOnly = False
        Me.cboListCol19.HighlightText = True
        Me.cboListCol19.Location = New System.Drawing.Point(10, 138)
        Me.cboListCol19.MaxLength = 20
        Me.cboListCol19.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol19.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol19.MustBe = False
        Me.cboListCol19.Name = "cboListCol19"
        Me.cboListCol19.ObjectJpName = ""
        Me.cboListCol19.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol19.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol19.SplitChr = ":"
        Me.cboListCol19.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol19.TabIndex = 29
        Me.cboListCol19.Text = "0"
        Me.cboListCol19.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol19.ValueText = New Decimal(0)
        Me.cboListCol19.ZenkakuOnly = False
        '
        'cboListCol1
        '
        Me.cboListCol1.AllowLower = False
        Me.cboListCol1.AllowNumber = False
        Me.cboListCol1.AllowUpper = False
        Me.cboListCol1.BackColorSet = ""
        Me.cboListCol1.DecimalPlace = 0
        Me.cboListCol1.FormatText = "###,###,###.##"
        Me.cboListCol1.Fraction_Mode = False
        Me.cboListCol1.FractionType = 1
        Me.cboListCol1.HankakuOnly = False
        Me.cboListCol1.HighlightText = True
        Me.cboListCol1.Location = New System.Drawing.Point(10, 61)
        Me.cboListCol1.MaxLength = 20
        Me.cboListCol1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.MustBe = False
        Me.cboListCol1.Name = "cboListCol1"
        Me.cboListCol1.ObjectJpName = ""
        Me.cboListCol1.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol1.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol1.SplitChr = ":"
        Me.cboListCol1.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol1.TabIndex = 11
        Me.cboListCol1.Text = "0"
        Me.cboListCol1.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol1.ValueText = New Decimal(0)
        Me.cboListCol1.ZenkakuOnly = False
        '
        'cboListCol26
        '
        Me.cboListCol26.AllowLower = False
        Me.cboListCol26.AllowNumber = False
        Me.cboListCol26.AllowUpper = False
        Me.cboListCol26.BackColorSet = ""
        Me.cboListCol26.DecimalPlace = 0
        Me.cboListCol26.FormatText = "###,###,###.##"
        Me.cboListCol26.Fraction_Mode = False
        Me.cboListCol26.FractionType = 1
        Me.cboListCol26.HankakuOnly = False
        Me.cboListCol26.HighlightText = True
        Me.cboListCol26.Location = New System.Drawing.Point(352, 158)
        Me.cboListCol26.MaxLength = 20
        Me.cboListCol26.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol26.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol26.MustBe = False
        Me.cboListCol26.Name = "cboListCol26"
        Me.cboListCol26.ObjectJpName = ""
        Me.cboListCol26.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol26.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol26.SplitChr = ":"
        Me.cboListCol26.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol26.TabIndex = 36
        Me.cboListCol26.Text = "0"
        Me.cboListCol26.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol26.ValueText = New Decimal(0)
        Me.cboListCol26.ZenkakuOnly = False
        '
        'cboListCol25
        '
        Me.cboListCol25.AllowLower = False
        Me.cboListCol25.AllowNumber = False
        Me.cboListCol25.AllowUpper = False
        Me.cboListCol25.BackColorSet = ""
        Me.cboListCol25.DecimalPlace = 0
        Me.cboListCol25.FormatText = "###,###,###.##"
        Me.cboListCol25.Fraction_Mode = False
        Me.cboListCol25.FractionType = 1
        Me.cboListCol25.HankakuOnly = False
        Me.cboListCol25.HighlightText = True
        Me.cboListCol25.Location = New System.Drawing.Point(352, 138)
        Me.cboListCol25.MaxLength = 20
        Me.cboListCol25.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol25.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol25.MustBe = False
        Me.cboListCol25.Name = "cboListCol25"
        Me.cboListCol25.ObjectJpName = ""
        Me.cboListCol25.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol25.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol25.SplitChr = ":"
        Me.cboListCol25.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol25.TabIndex = 35
        Me.cboListCol25.Text = "0"
        Me.cboListCol25.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol25.ValueText = New Decimal(0)
        Me.cboListCol25.ZenkakuOnly = False
        '
        'cboListCol24
        '
        Me.cboListCol24.AllowLower = False
        Me.cboListCol24.AllowNumber = False
        Me.cboListCol24.AllowUpper = False
        Me.cboListCol24.BackColorSet = ""
        Me.cboListCol24.DecimalPlace = 0
        Me.cboListCol24.FormatText = "###,###,###.##"
        Me.cboListCol24.Fraction_Mode = False
        Me.cboListCol24.FractionType = 1
        Me.cboListCol24.HankakuOnly = False
        Me.cboListCol24.HighlightText = True
        Me.cboListCol24.Location = New System.Drawing.Point(238, 158)
        Me.cboListCol24.MaxLength = 20
        Me.cboListCol24.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol24.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol24.MustBe = False
        Me.cboListCol24.Name = "cboListCol24"
        Me.cboListCol24.ObjectJpName = ""
        Me.cboListCol24.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol24.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol24.SplitChr = ":"
        Me.cboListCol24.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol24.TabIndex = 34
        Me.cboListCol24.Text = "0"
        Me.cboListCol24.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol24.ValueText = New Decimal(0)
        Me.cboListCol24.ZenkakuOnly = False
        '
        'cboListCol23
        '
        Me.cboListCol23.AllowLower = False
        Me.cboListCol23.AllowNumber = False
        Me.cboListCol23.AllowUpper = False
        Me.cboListCol23.BackColorSet = ""
        Me.cboListCol23.DecimalPlace = 0
        Me.cboListCol23.FormatText = "###,###,###.##"
        Me.cboListCol23.Fraction_Mode = False
        Me.cboListCol23.FractionType = 1
        Me.cboListCol23.HankakuOnly = False
        Me.cboListCol23.HighlightText = True
        Me.cboListCol23.Location = New System.Drawing.Point(238, 138)
        Me.cboListCol23.MaxLength = 20
        Me.cboListCol23.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol23.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol23.MustBe = False
        Me.cboListCol23.Name = "cboListCol23"
        Me.cboListCol23.ObjectJpName = ""
        Me.cboListCol23.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol23.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol23.SplitChr = ":"
        Me.cboListCol23.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol23.TabIndex = 33
        Me.cboListCol23.Text = "0"
        Me.cboListCol23.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol23.ValueText = New Decimal(0)
        Me.cboListCol23.ZenkakuOnly = False
        '
        'cboListCol22
        '
        Me.cboListCol22.AllowLower = False
        Me.cboListCol22.AllowNumber = False
        Me.cboListCol22.AllowUpper = False
        Me.cboListCol22.BackColorSet = ""
        Me.cboListCol22.DecimalPlace = 0
        Me.cboListCol22.FormatText = "###,###,###.##"
        Me.cboListCol22.Fraction_Mode = False
        Me.cboListCol22.FractionType = 1
        Me.cboListCol22.HankakuOnly = False
        Me.cboListCol22.HighlightText = True
        Me.cboListCol22.Location = New System.Drawing.Point(124, 158)
        Me.cboListCol22.MaxLength = 20
        Me.cboListCol22.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol22.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol22.MustBe = False
        Me.cboListCol22.Name = "cboListCol22"
        Me.cboListCol22.ObjectJpName = ""
        Me.cboListCol22.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol22.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol22.SplitChr = ":"
        Me.cboListCol22.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol22.TabIndex = 32
        Me.cboListCol22.Text = "0"
        Me.cboListCol22.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol22.ValueText = New Decimal(0)
        Me.cboListCol22.ZenkakuOnly = False
        '
        'cboListCol21
        '
        Me.cboListCol21.AllowLower = False
        Me.cboListCol21.AllowNumber = False
        Me.cboListCol21.AllowUpper = False
        Me.cboListCol21.BackColorSet = ""
        Me.cboListCol21.DecimalPlace = 0
        Me.cboListCol21.FormatText = "###,###,###.##"
        Me.cboListCol21.Fraction_Mode = False
        Me.cboListCol21.FractionType = 1
        Me.cboListCol21.HankakuOnly = False
        Me.cboListCol21.HighlightText = True
        Me.cboListCol21.Location = New System.Drawing.Point(124, 138)
        Me.cboListCol21.MaxLength = 20
        Me.cboListCol21.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol21.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol21.MustBe = False
        Me.cboListCol21.Name = "cboListCol21"
        Me.cboListCol21.ObjectJpName = ""
        Me.cboListCol21.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol21.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol21.SplitChr = ":"
        Me.cboListCol21.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol21.TabIndex = 31
        Me.cboListCol21.Text = "0"
        Me.cboListCol21.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol21.ValueText = New Decimal(0)
        Me.cboListCol21.ZenkakuOnly = False
        '
        'cboListCol18
        '
        Me.cboListCol18.AllowLower = False
        Me.cboListCol18.AllowNumber = False
        Me.cboListCol18.AllowUpper = False
        Me.cboListCol18.BackColorSet = ""
        Me.cboListCol18.DecimalPlace = 0
        Me.cboListCol18.FormatText = "###,###,###.##"
        Me.cboListCol18.Fraction_Mode = False
        Me.cboListCol18.FractionType = 1
        Me.cboListCol18.HankakuOnly = False
        Me.cboListCol18.HighlightText = True
        Me.cboListCol18.Location = New System.Drawing.Point(922, 81)
        Me.cboListCol18.MaxLength = 20
        Me.cboListCol18.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol18.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol18.MustBe = False
        Me.cboListCol18.Name = "cboListCol18"
        Me.cboListCol18.ObjectJpName = ""
        Me.cboListCol18.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol18.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol18.SplitChr = ":"
        Me.cboListCol18.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol18.TabIndex = 28
        Me.cboListCol18.Text = "0"
        Me.cboListCol18.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol18.ValueText = New Decimal(0)
        Me.cboListCol18.ZenkakuOnly = False
        '
        'cboListCol17
        '
        Me.cboListCol17.AllowLower = False
        Me.cboListCol17.AllowNumber = False
        Me.cboListCol17.AllowUpper = False
        Me.cboListCol17.BackColorSet = ""
        Me.cboListCol17.DecimalPlace = 0
        Me.cboListCol17.FormatText = "###,###,###.##"
        Me.cboListCol17.Fraction_Mode = False
        Me.cboListCol17.FractionType = 1
        Me.cboListCol17.HankakuOnly = False
        Me.cboListCol17.HighlightText = True
        Me.cboListCol17.Location = New System.Drawing.Point(922, 61)
        Me.cboListCol17.MaxLength = 20
        Me.cboListCol17.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol17.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol17.MustBe = False
        Me.cboListCol17.Name = "cboListCol17"
        Me.cboListCol17.ObjectJpName = ""
        Me.cboListCol17.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol17.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol17.SplitChr = ":"
        Me.cboListCol17.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol17.TabIndex = 27
        Me.cboListCol17.Text = "0"
        Me.cboListCol17.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol17.ValueText = New Decimal(0)
        Me.cboListCol17.ZenkakuOnly = False
        '
        'cboListCol16
        '
        Me.cboListCol16.AllowLower = False
        Me.cboListCol16.AllowNumber = False
        Me.cboListCol16.AllowUpper = False
        Me.cboListCol16.BackColorSet = ""
        Me.cboListCol16.DecimalPlace = 0
        Me.cboListCol16.FormatText = "###,###,###.##"
        Me.cboListCol16.Fraction_Mode = False
        Me.cboListCol16.FractionType = 1
        Me.cboListCol16.HankakuOnly = False
        Me.cboListCol16.HighlightText = True
        Me.cboListCol16.Location = New System.Drawing.Point(808, 81)
        Me.cboListCol16.MaxLength = 20
        Me.cboListCol16.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol16.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol16.MustBe = False
        Me.cboListCol16.Name = "cboListCol16"
        Me.cboListCol16.ObjectJpName = ""
        Me.cboListCol16.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol16.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol16.SplitChr = ":"
        Me.cboListCol16.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol16.TabIndex = 26
        Me.cboListCol16.Text = "0"
        Me.cboListCol16.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol16.ValueText = New Decimal(0)
        Me.cboListCol16.ZenkakuOnly = False
        '
        'cboListCol15
        '
        Me.cboListCol15.AllowLower = False
        Me.cboListCol15.AllowNumber = False
        Me.cboListCol15.AllowUpper = False
        Me.cboListCol15.BackColorSet = ""
        Me.cboListCol15.DecimalPlace = 0
        Me.cboListCol15.FormatText = "###,###,###.##"
        Me.cboListCol15.Fraction_Mode = False
        Me.cboListCol15.FractionType = 1
        Me.cboListCol15.HankakuOnly = False
        Me.cboListCol15.HighlightText = True
        Me.cboListCol15.Location = New System.Drawing.Point(808, 61)
        Me.cboListCol15.MaxLength = 20
        Me.cboListCol15.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol15.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol15.MustBe = False
        Me.cboListCol15.Name = "cboListCol15"
        Me.cboListCol15.ObjectJpName = ""
        Me.cboListCol15.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol15.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol15.SplitChr = ":"
        Me.cboListCol15.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol15.TabIndex = 25
        Me.cboListCol15.Text = "0"
        Me.cboListCol15.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol15.ValueText = New Decimal(0)
        Me.cboListCol15.ZenkakuOnly = False
        '
        'cboListCol14
        '
        Me.cboListCol14.AllowLower = False
        Me.cboListCol14.AllowNumber = False
        Me.cboListCol14.AllowUpper = False
        Me.cboListCol14.BackColorSet = ""
        Me.cboListCol14.DecimalPlace = 0
        Me.cboListCol14.FormatText = "###,###,###.##"
        Me.cboListCol14.Fraction_Mode = False
        Me.cboListCol14.FractionType = 1
        Me.cboListCol14.HankakuOnly = False
        Me.cboListCol14.HighlightText = True
        Me.cboListCol14.Location = New System.Drawing.Point(694, 81)
        Me.cboListCol14.MaxLength = 20
        Me.cboListCol14.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.MustBe = False
        Me.cboListCol14.Name = "cboListCol14"
        Me.cboListCol14.ObjectJpName = ""
        Me.cboListCol14.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol14.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol14.SplitChr = ":"
        Me.cboListCol14.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol14.TabIndex = 24
        Me.cboListCol14.Text = "0"
        Me.cboListCol14.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol14.ValueText = New Decimal(0)
        Me.cboListCol14.ZenkakuOnly = False
        '
        'cboListCol12
        '
        Me.cboListCol12.AllowLower = False
        Me.cboListCol12.AllowNumber = False
        Me.cboListCol12.AllowUpper = False
        Me.cboListCol12.BackColorSet = ""
        Me.cboListCol12.DecimalPlace = 0
        Me.cboListCol12.FormatText = "###,###,###.##"
        Me.cboListCol12.Fraction_Mode = False
        Me.cboListCol12.FractionType = 1
        Me.cboListCol12.HankakuOnly = False
        Me.cboListCol12.HighlightText = True
        Me.cboListCol12.Location = New System.Drawing.Point(580, 81)
        Me.cboListCol12.MaxLength = 20
        Me.cboListCol12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.MustBe = False
        Me.cboListCol12.Name = "cboListCol12"
        Me.cboListCol12.ObjectJpName = ""
        Me.cboListCol12.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol12.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol12.SplitChr = ":"
        Me.cboListCol12.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol12.TabIndex = 22
        Me.cboListCol12.Text = "0"
        Me.cboListCol12.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol12.ValueText = New Decimal(0)
        Me.cboListCol12.ZenkakuOnly = False
        '
        'cboListCol8
        '
        Me.cboListCol8.AllowLower = False
        Me.cboListCol8.AllowNumber = False
        Me.cboListCol8.AllowUpper = False
        Me.cboListCol8.BackColorSet = ""
        Me.cboListCol8.DecimalPlace = 0
        Me.cboListCol8.FormatText = "###,###,###.##"
        Me.cboListCol8.Fraction_Mode = False
        Me.cboListCol8.FractionType = 1
        Me.cboListCol8.HankakuOnly = False
        Me.cboListCol8.HighlightText = True
        Me.cboListCol8.Location = New System.Drawing.Point(352, 81)
        Me.cboListCol8.MaxLength = 20
        Me.cboListCol8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.MustBe = False
        Me.cboListCol8.Name = "cboListCol8"
        Me.cboListCol8.ObjectJpName = ""
        Me.cboListCol8.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol8.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol8.SplitChr = ":"
        Me.cboListCol8.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol8.TabIndex = 18
        Me.cboListCol8.Text = "0"
        Me.cboListCol8.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol8.ValueText = New Decimal(0)
        Me.cboListCol8.ZenkakuOnly = False
        '
        'cboListCol6
        '
        Me.cboListCol6.AllowLower = False
        Me.cboListCol6.AllowNumber = False
        Me.cboListCol6.AllowUpper = False
        Me.cboListCol6.BackColorSet = ""
        Me.cboListCol6.DecimalPlace = 0
        Me.cboListCol6.FormatText = "###,###,###.##"
        Me.cboListCol6.Fraction_Mode = False
        Me.cboListCol6.FractionType = 1
        Me.cboListCol6.HankakuOnly = False
        Me.cboListCol6.HighlightText = True
        Me.cboListCol6.Location = New System.Drawing.Point(238, 81)
        Me.cboListCol6.MaxLength = 20
        Me.cboListCol6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol6.MustBe = False
        Me.cboListCol6.Name = "cboListCol6"
        Me.cboListCol6.ObjectJpName = ""
        Me.cboListCol6.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol6.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol6.SplitChr = ":"
        Me.cboListCol6.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol6.TabIndex = 16
        Me.cboListCol6.Text = "0"
        Me.cboListCol6.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol6.ValueText = New Decimal(0)
        Me.cboListCol6.ZenkakuOnly = False
        '
        'cboListCol4
        '
        Me.cboListCol4.AllowLower = False
        Me.cboListCol4.AllowNumber = False
        Me.cboListCol4.AllowUpper = False
        Me.cboListCol4.BackColorSet = ""
        Me.cboListCol4.DecimalPlace = 0
        Me.cboListCol4.FormatText = "###,###,###.##"
        Me.cboListCol4.Fraction_Mode = False
        Me.cboListCol4.FractionType = 1
        Me.cboListCol4.HankakuOnly = False
        Me.cboListCol4.HighlightText = True
        Me.cboListCol4.Location = New System.Drawing.Point(124, 81)
        Me.cboListCol4.MaxLength = 20
        Me.cboListCol4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.MustBe = False
        Me.cboListCol4.Name = "cboListCol4"
        Me.cboListCol4.ObjectJpName = ""
        Me.cboListCol4.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol4.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol4.SplitChr = ":"
        Me.cboListCol4.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol4.TabIndex = 14
        Me.cboListCol4.Text = "0"
        Me.cboListCol4.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol4.ValueText = New Decimal(0)
        Me.cboListCol4.ZenkakuOnly = False
        '
        'cboListCol2
        '
        Me.cboListCol2.AllowLower = False
        Me.cboListCol2.AllowNumber = False
        Me.cboListCol2.AllowUpper = False
        Me.cboListCol2.BackColorSet = ""
        Me.cboListCol2.DecimalPlace = 0
        Me.cboListCol2.FormatText = "###,###,###.##"
        Me.cboListCol2.Fraction_Mode = False
        Me.cboListCol2.FractionType = 1
        Me.cboListCol2.HankakuOnly = False
        Me.cboListCol2.HighlightText = True
        Me.cboListCol2.Location = New System.Drawing.Point(10, 81)
        Me.cboListCol2.MaxLength = 20
        Me.cboListCol2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.MustBe = False
        Me.cboListCol2.Name = "cboListCol2"
        Me.cboListCol2.ObjectJpName = ""
        Me.cboListCol2.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol2.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol2.SplitChr = ":"
        Me.cboListCol2.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol2.TabIndex = 12
        Me.cboListCol2.Text = "0"
        Me.cboListCol2.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol2.ValueText = New Decimal(0)
        Me.cboListCol2.ZenkakuOnly = False
        '
        'cboListCol13
        '
        Me.cboListCol13.AllowLower = False
        Me.cboListCol13.AllowNumber = False
        Me.cboListCol13.AllowUpper = False
        Me.cboListCol13.BackColorSet = ""
        Me.cboListCol13.DecimalPlace = 0
        Me.cboListCol13.FormatText = "###,###,###.##"
        Me.cboListCol13.Fraction_Mode = False
        Me.cboListCol13.FractionType = 1
        Me.cboListCol13.HankakuOnly = False
        Me.cboListCol13.HighlightText = True
        Me.cboListCol13.Location = New System.Drawing.Point(694, 61)
        Me.cboListCol13.MaxLength = 20
        Me.cboListCol13.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.MustBe = False
        Me.cboListCol13.Name = "cboListCol13"
        Me.cboListCol13.ObjectJpName = ""
        Me.cboListCol13.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol13.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol13.SplitChr = ":"
        Me.cboListCol13.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol13.TabIndex = 23
        Me.cboListCol13.Text = "0"
        Me.cboListCol13.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol13.ValueText = New Decimal(0)
        Me.cboListCol13.ZenkakuOnly = False
        '
        'cboListCol11
        '
        Me.cboListCol11.AllowLower = False
        Me.cboListCol11.AllowNumber = False
        Me.cboListCol11.AllowUpper = False
        Me.cboListCol11.BackColorSet = ""
        Me.cboListCol11.DecimalPlace = 0
        Me.cboListCol11.FormatText = "###,###,###.##"
        Me.cboListCol11.Fraction_Mode = False
        Me.cboListCol11.FractionType = 1
        Me.cboListCol11.HankakuOnly = False
        Me.cboListCol11.HighlightText = True
        Me.cboListCol11.Location = New System.Drawing.Point(580, 61)
        Me.cboListCol11.MaxLength = 20
        Me.cboListCol11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.MustBe = False
        Me.cboListCol11.Name = "cboListCol11"
        Me.cboListCol11.ObjectJpName = ""
        Me.cboListCol11.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol11.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol11.SplitChr = ":"
        Me.cboListCol11.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol11.TabIndex = 21
        Me.cboListCol11.Text = "0"
        Me.cboListCol11.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol11.ValueText = New Decimal(0)
        Me.cboListCol11.ZenkakuOnly = False
        '
        'cboListCol10
        '
        Me.cboListCol10.AllowLower = False
        Me.cboListCol10.AllowNumber = False
        Me.cboListCol10.AllowUpper = False
        Me.cboListCol10.BackColorSet = ""
        Me.cboListCol10.DecimalPlace = 0
        Me.cboListCol10.FormatText = "###,###,###.##"
        Me.cboListCol10.Fraction_Mode = False
        Me.cboListCol10.FractionType = 1
        Me.cboListCol10.HankakuOnly = False
        Me.cboListCol10.HighlightText = True
        Me.cboListCol10.Location = New System.Drawing.Point(466, 81)
        Me.cboListCol10.MaxLength = 20
        Me.cboListCol10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol10.MustBe = False
        Me.cboListCol10.Name = "cboListCol10"
        Me.cboListCol10.ObjectJpName = ""
        Me.cboListCol10.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol10.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol10.SplitChr = ":"
        Me.cboListCol10.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol10.TabIndex = 20
        Me.cboListCol10.Text = "0"
        Me.cboListCol10.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol10.ValueText = New Decimal(0)
        Me.cboListCol10.ZenkakuOnly = False
        '
        'cboListCol9
        '
        Me.cboListCol9.AllowLower = False
        Me.cboListCol9.AllowNumber = False
        Me.cboListCol9.AllowUpper = False
        Me.cboListCol9.BackColorSet = ""
        Me.cboListCol9.DecimalPlace = 0
        Me.cboListCol9.FormatText = "###,###,###.##"
        Me.cboListCol9.Fraction_Mode = False
        Me.cboListCol9.FractionType = 1
        Me.cboListCol9.HankakuOnly = False
        Me.cboListCol9.HighlightText = True
        Me.cboListCol9.Location = New System.Drawing.Point(466, 61)
        Me.cboListCol9.MaxLength = 20
        Me.cboListCol9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.MustBe = False
        Me.cboListCol9.Name = "cboListCol9"
        Me.cboListCol9.ObjectJpName = ""
        Me.cboListCol9.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol9.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol9.SplitChr = ":"
        Me.cboListCol9.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol9.TabIndex = 19
        Me.cboListCol9.Text = "0"
        Me.cboListCol9.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol9.ValueText = New Decimal(0)
        Me.cboListCol9.ZenkakuOnly = False
        '
        'cboListCol7
        '
        Me.cboListCol7.AllowLower = False
        Me.cboListCol7.AllowNumber = False
        Me.cboListCol7.AllowUpper = False
        Me.cboListCol7.BackColorSet = ""
        Me.cboListCol7.DecimalPlace = 0
        Me.cboListCol7.FormatText = "###,###,###.##"
        Me.cboListCol7.Fraction_Mode = False
        Me.cboListCol7.FractionType = 1
        Me.cboListCol7.HankakuOnly = False
        Me.cboListCol7.HighlightText = True
        Me.cboListCol7.Location = New System.Drawing.Point(352, 61)
        Me.cboListCol7.MaxLength = 20
        Me.cboListCol7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol7.MustBe = False
        Me.cboListCol7.Name = "cboListCol7"
        Me.cboListCol7.ObjectJpName = ""
        Me.cboListCol7.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol7.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol7.SplitChr = ":"
        Me.cboListCol7.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol7.TabIndex = 17
        Me.cboListCol7.Text = "0"
        Me.cboListCol7.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol7.ValueText = New Decimal(0)
        Me.cboListCol7.ZenkakuOnly = False
        '
        'cboListCol5
        '
        Me.cboListCol5.AllowLower = False
        Me.cboListCol5.AllowNumber = False
        Me.cboListCol5.AllowUpper = False
        Me.cboListCol5.BackColorSet = ""
        Me.cboListCol5.DecimalPlace = 0
        Me.cboListCol5.FormatText = "###,###,###.##"
        Me.cboListCol5.Fraction_Mode = False
        Me.cboListCol5.FractionType = 1
        Me.cboListCol5.HankakuOnly = False
        Me.cboListCol5.HighlightText = True
        Me.cboListCol5.Location = New System.Drawing.Point(238, 61)
        Me.cboListCol5.MaxLength = 20
        Me.cboListCol5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.MustBe = False
        Me.cboListCol5.Name = "cboListCol5"
        Me.cboListCol5.ObjectJpName = ""
        Me.cboListCol5.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol5.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol5.SplitChr = ":"
        Me.cboListCol5.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol5.TabIndex = 15
        Me.cboListCol5.Text = "0"
        Me.cboListCol5.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol5.ValueText = New Decimal(0)
        Me.cboListCol5.ZenkakuOnly = False
        '
        'txtListCol34
        '
        Me.txtListCol34.AllowLower = False
        Me.txtListCol34.AllowNumber = False
        Me.txtListCol34.AllowUpper = False
        Me.txtListCol34.BackColorSet = ""
        Me.txtListCol34.DecimalPlace = 0
        Me.txtListCol34.FormatText = "###,###,###.##"
        Me.txtListCol34.FractionMode = False
        Me.txtListCol34.FractionType = 1
        Me.txtListCol34.HankakuOnly = False
        Me.txtListCol34.HighlightText = True
        Me.txtListCol34.Location = New System.Drawing.Point(695, 158)
        Me.txtListCol34.MaxLength = 20
        Me.txtListCol34.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol34.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol34.MustBe = False
        Me.txtListCol34.Name = "txtListCol34"
        Me.txtListCol34.ObjectJpName = ""
        Me.txtListCol34.Size = New System.Drawing.Size(342, 19)
        Me.txtListCol34.TabIndex = 44
        Me.txtListCol34.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol34.ValueText = New Decimal(0)
        Me.txtListCol34.ZenkakuOnly = False
        '
        'txtListCol33
        '
        Me.txtListCol33.AllowLower = False
        Me.txtListCol33.AllowNumber = False
        Me.txtListCol33.AllowUpper = False
        Me.txtListCol33.BackColorSet = ""
        Me.txtListCol33.DecimalPlace = 0
        Me.txtListCol33.FormatText = "###,###,###.##"
        Me.txtListCol33.FractionMode = False
        Me.txtListCol33.FractionType = 1
        Me.txtListCol33.HankakuOnly = False
        Me.txtListCol33.HighlightText = True
        Me.txtListCol33.Location = New System.Drawing.Point(922, 138)
        Me.txtListCol33.MaxLength = 20
        Me.txtListCol33.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol33.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol33.MustBe = False
        Me.txtListCol33.Name = "txtListCol33"
        Me.txtListCol33.ObjectJpName = ""
        Me.txtListCol33.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol33.TabIndex = 43
        Me.txtListCol33.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol33.ValueText = New Decimal(0)
        Me.txtListCol33.ZenkakuOnly = False
        '
        'txtListCol32
        '
        Me.txtListCol32.AllowLower = False
        Me.txtListCol32.AllowNumber = False
        Me.txtListCol32.AllowUpper = False
        Me.txtListCol32.BackColorSet = ""
        Me.txtListCol32.DecimalPlace = 0
        Me.txtListCol32.FormatText = "###,###,###.##"
        Me.txtListCol32.FractionMode = False
        Me.txtListCol32.FractionType = 1
        Me.txtListCol32.HankakuOnly = False
        Me.txtListCol32.HighlightText = True
        Me.txtListCol32.Location = New System.Drawing.Point(808, 138)
        Me.txtListCol32.MaxLength = 20
        Me.txtListCol32.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol32.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol32.MustBe = False
        Me.txtListCol32.Name = "txtListCol32"
        Me.txtListCol32.ObjectJpName = ""
        Me.txtListCol32.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol32.TabIndex = 42
        Me.txtListCol32.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol32.ValueText = New Decimal(0)
        Me.txtListCol32.ZenkakuOnly = False
        '
        'txtListCol31
        '
        Me.txtListCol31.AllowLower = False
        Me.txtListCol31.AllowNumber = False
        Me.txtListCol31.AllowUpper = False
        Me.txtListCol31.BackColorSet = ""
        Me.txtListCol31.DecimalPlace = 0
        Me.txtListCol31.FormatText = "###,###,###.##"
        Me.txtListCol31.FractionMode = False
        Me.txtListCol31.FractionType = 1
        Me.txtListCol31.HankakuOnly = False
        Me.txtListCol31.HighlightText = True
        Me.txtListCol31.Location = New System.Drawing.Point(694, 138)
        Me.txtListCol31.MaxLength = 20
        Me.txtListCol31.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol31.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol31.MustBe = False
        Me.txtListCol31.Name = "txtListCol31"
        Me.txtListCol31.ObjectJpName = ""
        Me.txtListCol31.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol31.TabIndex = 41
        Me.txtListCol31.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol31.ValueText = New Decimal(0)
        Me.txtListCol31.ZenkakuOnly = False
        '
        'txtListCol30
        '
        Me.txtListCol30.AllowLower = False
        Me.txtListCol30.AllowNumber = False
        Me.txtListCol30.AllowUpper = False
        Me.txtListCol30.BackColorSet = ""
        Me.txtListCol30.DecimalPlace = 0
        Me.txtListCol30.FormatText = "###,###,###.##"
        Me.txtListCol30.FractionMode = False
        Me.txtListCol30.FractionType = 1
        Me.txtListCol30.HankakuOnly = False
        Me.txtListCol30.HighlightText = True
        Me.txtListCol30.Location = New System.Drawing.Point(580, 158)
        Me.txtListCol30.MaxLength = 20
        Me.txtListCol30.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol30.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol30.MustBe = False
        Me.txtListCol30.Name = "txtListCol30"
        Me.txtListCol30.ObjectJpName = ""
        Me.txtListCol30.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol30.TabIndex = 40
        Me.txtListCol30.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol30.ValueText = New Decimal(0)
        Me.txtListCol30.ZenkakuOnly = False
        '
        'txtListCol29
        '
        Me.txtListCol29.AllowLower = False
        Me.txtListCol29.AllowNumber = False
        Me.txtListCol29.AllowUpper = False
        Me.txtListCol29.BackColorSet = ""
        Me.txtListCol29.DecimalPlace = 0
        Me.txtListCol29.FormatText = "###,###,###.##"
        Me.txtListCol29.FractionMode = False
        Me.txtListCol29.FractionType = 1
        Me.txtListCol29.HankakuOnly = False
        Me.txtListCol29.HighlightText = True
        Me.txtListCol29.Location = New System.Drawing.Point(580, 138)
        Me.txtListCol29.MaxLength = 20
        Me.txtListCol29.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol29.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol29.MustBe = False
        Me.txtListCol29.Name = "txtListCol29"
        Me.txtListCol29.ObjectJpName = ""
        Me.txtListCol29.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol29.TabIndex = 39
        Me.txtListCol29.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol29.ValueText = New Decimal(0)
        Me.txtListCol29.ZenkakuOnly = False
        '
        'txtListCol28
        '
        Me.txtListCol28.AllowLower = False
        Me.txtListCol28.AllowNumber = False
        Me.txtListCol28.AllowUpper = False
        Me.txtListCol28.BackColorSet = ""
        Me.txtListCol28.DecimalPlace = 0
        Me.txtListCol28.FormatText = "###,###,###.##"
        Me.txtListCol28.FractionMode = False
        Me.txtListCol28.FractionType = 1
        Me.txtListCol28.HankakuOnly = False
        Me.txtListCol28.HighlightText = True
        Me.txtListCol28.Location = New System.Drawing.Point(466, 158)
        Me.txtListCol28.MaxLength = 20
        Me.txtListCol28.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol28.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol28.MustBe = False
        Me.txtListCol28.Name = "txtListCol28"
        Me.txtListCol28.ObjectJpName = ""
        Me.txtListCol28.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol28.TabIndex = 38
        Me.txtListCol28.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol28.ValueText = New Decimal(0)
        Me.txtListCol28.ZenkakuOnly = False
        '
        'txtListCol27
        '
        Me.txtListCol27.AllowLower = False
        Me.txtListCol27.AllowNumber = False
        Me.txtListCol27.AllowUpper = False
        Me.txtListCol27.BackColorSet = ""
        Me.txtListCol27.DecimalPlace = 0
        Me.txtListCol27.FormatText = "###,###,###.##"
        Me.txtListCol27.FractionMode = False
        Me.txtListCol27.FractionType = 1
        Me.txtListCol27.HankakuOnly = False
        Me.txtListCol27.HighlightText = True
        Me.txtListCol27.Location = New System.Drawing.Point(466, 138)
        Me.txtListCol27.MaxLength = 20
        Me.txtListCol27.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol27.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol27.MustBe = False
        Me.txtListCol27.Name = "txtListCol27"
        Me.txtListCol27.ObjectJpName = ""
        Me.txtListCol27.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol27.TabIndex = 37
        Me.txtListCol27.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol27.ValueText = New Decimal(0)
        Me.txtListCol27.ZenkakuOnly = False
        '
        'cboListCol3
        '
        Me.cboListCol3.AllowLower = False
        Me.cboListCol3.AllowNumber = False
        Me.cboListCol3.AllowUpper = False
        Me.cboListCol3.BackColorSet = ""
        Me.cboListCol3.DecimalPlace = 0
        Me.cboListCol3.FormatText = "###,###,###.##"
        Me.cboListCol3.Fraction_Mode = False
        Me.cboListCol3.FractionType = 1
        Me.cboListCol3.HankakuOnly = False
        Me.cboListCol3.HighlightText = True
        Me.cboListCol3.Location = New System.Drawing.Point(124, 61)
        Me.cboListCol3.MaxLength = 20
        Me.cboListCol3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.MustBe = False
        Me.cboListCol3.Name = "cboListCol3"
        Me.cboListCol3.ObjectJpName = ""
        Me.cboListCol3.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.Same
        Me.cboListCol3.Size = New System.Drawing.Size(115, 20)
        Me.cboListCol3.SplitChr = ":"
        Me.cboListCol3.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboListCol3.TabIndex = 13
        Me.cboListCol3.Text = "0"
        Me.cboListCol3.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboListCol3.ValueText = New Decimal(0)
        Me.cboListCol3.ZenkakuOnly = False
        '
        'txtListCol26
        '
        Me.txtListCol26.AllowLower = False
        Me.txtListCol26.AllowNumber = False
        Me.txtListCol26.AllowUpper = False
        Me.txtListCol26.BackColorSet = ""
        Me.txtListCol26.DecimalPlace = 0
        Me.txtListCol26.FormatText = "###,###,###.##"
        Me.txtListCol26.FractionMode = False
        Me.txtListCol26.FractionType = 1
        Me.txtListCol26.HankakuOnly = False
        Me.txtListCol26.HighlightText = True
        Me.txtListCol26.Location = New System.Drawing.Point(352, 158)
        Me.txtListCol26.MaxLength = 20
        Me.txtListCol26.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol26.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol26.MustBe = False
        Me.txtListCol26.Name = "txtListCol26"
        Me.txtListCol26.ObjectJpName = ""
        Me.txtListCol26.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol26.TabIndex = 36
        Me.txtListCol26.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol26.ValueText = New Decimal(0)
        Me.txtListCol26.ZenkakuOnly = False
        '
        'txtListCol25
        '
        Me.txtListCol25.AllowLower = False
        Me.txtListCol25.AllowNumber = False
        Me.txtListCol25.AllowUpper = False
        Me.txtListCol25.BackColorSet = ""
        Me.txtListCol25.DecimalPlace = 0
        Me.txtListCol25.FormatText = "###,###,###.##"
        Me.txtListCol25.FractionMode = False
        Me.txtListCol25.FractionType = 1
        Me.txtListCol25.HankakuOnly = False
        Me.txtListCol25.HighlightText = True
        Me.txtListCol25.Location = New System.Drawing.Point(352, 138)
        Me.txtListCol25.MaxLength = 20
        Me.txtListCol25.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol25.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol25.MustBe = False
        Me.txtListCol25.Name = "txtListCol25"
        Me.txtListCol25.ObjectJpName = ""
        Me.txtListCol25.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol25.TabIndex = 35
        Me.txtListCol25.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol25.ValueText = New Decimal(0)
        Me.txtListCol25.ZenkakuOnly = False
        '
        'txtListCol24
        '
        Me.txtListCol24.AllowLower = False
        Me.txtListCol24.AllowNumber = False
        Me.txtListCol24.AllowUpper = False
        Me.txtListCol24.BackColorSet = ""
        Me.txtListCol24.DecimalPlace = 0
        Me.txtListCol24.FormatText = "###,###,###.##"
        Me.txtListCol24.FractionMode = False
        Me.txtListCol24.FractionType = 1
        Me.txtListCol24.HankakuOnly = False
        Me.txtListCol24.HighlightText = True
        Me.txtListCol24.Location = New System.Drawing.Point(238, 158)
        Me.txtListCol24.MaxLength = 20
        Me.txtListCol24.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol24.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol24.MustBe = False
        Me.txtListCol24.Name = "txtListCol24"
        Me.txtListCol24.ObjectJpName = ""
        Me.txtListCol24.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol24.TabIndex = 34
        Me.txtListCol24.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol24.ValueText = New Decimal(0)
        Me.txtListCol24.ZenkakuOnly = False
        '
        'txtListCol23
        '
        Me.txtListCol23.AllowLower = False
        Me.txtListCol23.AllowNumber = False
        Me.txtListCol23.AllowUpper = False
        Me.txtListCol23.BackColorSet = ""
        Me.txtListCol23.DecimalPlace = 0
        Me.txtListCol23.FormatText = "###,###,###.##"
        Me.txtListCol23.FractionMode = False
        Me.txtListCol23.FractionType = 1
        Me.txtListCol23.HankakuOnly = False
        Me.txtListCol23.HighlightText = True
        Me.txtListCol23.Location = New System.Drawing.Point(238, 138)
        Me.txtListCol23.MaxLength = 20
        Me.txtListCol23.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol23.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol23.MustBe = False
        Me.txtListCol23.Name = "txtListCol23"
        Me.txtListCol23.ObjectJpName = ""
        Me.txtListCol23.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol23.TabIndex = 33
        Me.txtListCol23.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol23.ValueText = New Decimal(0)
        Me.txtListCol23.ZenkakuOnly = False
        '
        'txtListCol22
        '
        Me.txtListCol22.AllowLower = False
        Me.txtListCol22.AllowNumber = False
        Me.txtListCol22.AllowUpper = False
        Me.txtListCol22.BackColorSet = ""
        Me.txtListCol22.DecimalPlace = 0
        Me.txtListCol22.FormatText = "###,###,###.##"
        Me.txtListCol22.FractionMode = False
        Me.txtListCol22.FractionType = 1
        Me.txtListCol22.HankakuOnly = False
        Me.txtListCol22.HighlightText = True
        Me.txtListCol22.Location = New System.Drawing.Point(124, 158)
        Me.txtListCol22.MaxLength = 20
        Me.txtListCol22.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol22.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol22.MustBe = False
        Me.txtListCol22.Name = "txtListCol22"
        Me.txtListCol22.ObjectJpName = ""
        Me.txtListCol22.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol22.TabIndex = 32
        Me.txtListCol22.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol22.ValueText = New Decimal(0)
        Me.txtListCol22.ZenkakuOnly = False
        '
        'txtListCol21
        '
        Me.txtListCol21.AllowLower = False
        Me.txtListCol21.AllowNumber = False
        Me.txtListCol21.AllowUpper = False
        Me.txtListCol21.BackColorSet = ""
        Me.txtListCol21.DecimalPlace = 0
        Me.txtListCol21.FormatText = "###,###,###.##"
        Me.txtListCol21.FractionMode = False
        Me.txtListCol21.FractionType = 1
        Me.txtListCol21.HankakuOnly = False
        Me.txtListCol21.HighlightText = True
        Me.txtListCol21.Location = New System.Drawing.Point(124, 138)
        Me.txtListCol21.MaxLength = 20
        Me.txtListCol21.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol21.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol21.MustBe = False
        Me.txtListCol21.Name = "txtListCol21"
        Me.txtListCol21.ObjectJpName = ""
        Me.txtListCol21.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol21.TabIndex = 31
        Me.txtListCol21.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol21.ValueText = New Decimal(0)
        Me.txtListCol21.ZenkakuOnly = False
        '
        'txtListCol18
        '
        Me.txtListCol18.AllowLower = False
        Me.txtListCol18.AllowNumber = False
        Me.txtListCol18.AllowUpper = False
        Me.txtListCol18.BackColorSet = ""
        Me.txtListCol18.DecimalPlace = 0
        Me.txtListCol18.FormatText = "###,###,###.##"
        Me.txtListCol18.FractionMode = False
        Me.txtListCol18.FractionType = 1
        Me.txtListCol18.HankakuOnly = False
        Me.txtListCol18.HighlightText = True
        Me.txtListCol18.Location = New System.Drawing.Point(922, 81)
        Me.txtListCol18.MaxLength = 20
        Me.txtListCol18.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol18.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol18.MustBe = False
        Me.txtListCol18.Name = "txtListCol18"
        Me.txtListCol18.ObjectJpName = ""
        Me.txtListCol18.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol18.TabIndex = 28
        Me.txtListCol18.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol18.ValueText = New Decimal(0)
        Me.txtListCol18.ZenkakuOnly = False
        '
        'txtListCol17
        '
        Me.txtListCol17.AllowLower = False
        Me.txtListCol17.AllowNumber = False
        Me.txtListCol17.AllowUpper = False
        Me.txtListCol17.BackColorSet = ""
        Me.txtListCol17.DecimalPlace = 0
        Me.txtListCol17.FormatText = "###,###,###.##"
        Me.txtListCol17.FractionMode = False
        Me.txtListCol17.FractionType = 1
        Me.txtListCol17.HankakuOnly = False
        Me.txtListCol17.HighlightText = True
        Me.txtListCol17.Location = New System.Drawing.Point(922, 61)
        Me.txtListCol17.MaxLength = 20
        Me.txtListCol17.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol17.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol17.MustBe = False
        Me.txtListCol17.Name = "txtListCol17"
        Me.txtListCol17.ObjectJpName = ""
        Me.txtListCol17.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol17.TabIndex = 27
        Me.txtListCol17.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol17.ValueText = New Decimal(0)
        Me.txtListCol17.ZenkakuOnly = False
        '
        'txtListCol16
        '
        Me.txtListCol16.AllowLower = False
        Me.txtListCol16.AllowNumber = False
        Me.txtListCol16.AllowUpper = False
        Me.txtListCol16.BackColorSet = ""
        Me.txtListCol16.DecimalPlace = 0
        Me.txtListCol16.FormatText = "###,###,###.##"
        Me.txtListCol16.FractionMode = False
        Me.txtListCol16.FractionType = 1
        Me.txtListCol16.HankakuOnly = False
        Me.txtListCol16.HighlightText = True
        Me.txtListCol16.Location = New System.Drawing.Point(808, 81)
        Me.txtListCol16.MaxLength = 20
        Me.txtListCol16.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol16.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol16.MustBe = False
        Me.txtListCol16.Name = "txtListCol16"
        Me.txtListCol16.ObjectJpName = ""
        Me.txtListCol16.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol16.TabIndex = 26
        Me.txtListCol16.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol16.ValueText = New Decimal(0)
        Me.txtListCol16.ZenkakuOnly = False
        '
        'txtListCol15
        '
        Me.txtListCol15.AllowLower = False
        Me.txtListCol15.AllowNumber = False
        Me.txtListCol15.AllowUpper = False
        Me.txtListCol15.BackColorSet = ""
        Me.txtListCol15.DecimalPlace = 0
        Me.txtListCol15.FormatText = "###,###,###.##"
        Me.txtListCol15.FractionMode = False
        Me.txtListCol15.FractionType = 1
        Me.txtListCol15.HankakuOnly = False
        Me.txtListCol15.HighlightText = True
        Me.txtListCol15.Location = New System.Drawing.Point(808, 61)
        Me.txtListCol15.MaxLength = 20
        Me.txtListCol15.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol15.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol15.MustBe = False
        Me.txtListCol15.Name = "txtListCol15"
        Me.txtListCol15.ObjectJpName = ""
        Me.txtListCol15.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol15.TabIndex = 25
        Me.txtListCol15.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol15.ValueText = New Decimal(0)
        Me.txtListCol15.ZenkakuOnly = False
        '
        'txtListCol14
        '
        Me.txtListCol14.AllowLower = False
        Me.txtListCol14.AllowNumber = False
        Me.txtListCol14.AllowUpper = False
        Me.txtListCol14.BackColorSet = ""
        Me.txtListCol14.DecimalPlace = 0
        Me.txtListCol14.FormatText = "###,###,###.##"
        Me.txtListCol14.FractionMode = False
        Me.txtListCol14.FractionType = 1
        Me.txtListCol14.HankakuOnly = False
        Me.txtListCol14.HighlightText = True
        Me.txtListCol14.Location = New System.Drawing.Point(694, 81)
        Me.txtListCol14.MaxLength = 20
        Me.txtListCol14.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol14.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol14.MustBe = False
        Me.txtListCol14.Name = "txtListCol14"
        Me.txtListCol14.ObjectJpName = ""
        Me.txtListCol14.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol14.TabIndex = 24
        Me.txtListCol14.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol14.ValueText = New Decimal(0)
        Me.txtListCol14.ZenkakuOnly = False
        '
        'txtListCol13
        '
        Me.txtListCol13.AllowLower = False
        Me.txtListCol13.AllowNumber = False
        Me.txtListCol13.AllowUpper = False
        Me.txtListCol13.BackColorSet = ""
        Me.txtListCol13.DecimalPlace = 0
        Me.txtListCol13.FormatText = "###,###,###.##"
        Me.txtListCol13.FractionMode = False
        Me.txtListCol13.FractionType = 1
        Me.txtListCol13.HankakuOnly = False
        Me.txtListCol13.HighlightText = True
        Me.txtListCol13.Location = New System.Drawing.Point(694, 61)
        Me.txtListCol13.MaxLength = 20
        Me.txtListCol13.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol13.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol13.MustBe = False
        Me.txtListCol13.Name = "txtListCol13"
        Me.txtListCol13.ObjectJpName = ""
        Me.txtListCol13.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol13.TabIndex = 23
        Me.txtListCol13.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol13.ValueText = New Decimal(0)
        Me.txtListCol13.ZenkakuOnly = False
        '
        'txtListCol12
        '
        Me.txtListCol12.AllowLower = False
        Me.txtListCol12.AllowNumber = False
        Me.txtListCol12.AllowUpper = False
        Me.txtListCol12.BackColorSet = ""
        Me.txtListCol12.DecimalPlace = 0
        Me.txtListCol12.FormatText = "###,###,###.##"
        Me.txtListCol12.FractionMode = False
        Me.txtListCol12.FractionType = 1
        Me.txtListCol12.HankakuOnly = False
        Me.txtListCol12.HighlightText = True
        Me.txtListCol12.Location = New System.Drawing.Point(580, 81)
        Me.txtListCol12.MaxLength = 20
        Me.txtListCol12.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol12.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol12.MustBe = False
        Me.txtListCol12.Name = "txtListCol12"
        Me.txtListCol12.ObjectJpName = ""
        Me.txtListCol12.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol12.TabIndex = 22
        Me.txtListCol12.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol12.ValueText = New Decimal(0)
        Me.txtListCol12.ZenkakuOnly = False
        '
        'txtListCol11
        '
        Me.txtListCol11.AllowLower = False
        Me.txtListCol11.AllowNumber = False
        Me.txtListCol11.AllowUpper = False
        Me.txtListCol11.BackColorSet = ""
        Me.txtListCol11.DecimalPlace = 0
        Me.txtListCol11.FormatText = "###,###,###.##"
        Me.txtListCol11.FractionMode = False
        Me.txtListCol11.FractionType = 1
        Me.txtListCol11.HankakuOnly = False
        Me.txtListCol11.HighlightText = True
        Me.txtListCol11.Location = New System.Drawing.Point(580, 61)
        Me.txtListCol11.MaxLength = 20
        Me.txtListCol11.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol11.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol11.MustBe = False
        Me.txtListCol11.Name = "txtListCol11"
        Me.txtListCol11.ObjectJpName = ""
        Me.txtListCol11.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol11.TabIndex = 21
        Me.txtListCol11.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol11.ValueText = New Decimal(0)
        Me.txtListCol11.ZenkakuOnly = False
        '
        'txtListCol10
        '
        Me.txtListCol10.AllowLower = False
        Me.txtListCol10.AllowNumber = False
        Me.txtListCol10.AllowUpper = False
        Me.txtListCol10.BackColorSet = ""
        Me.txtListCol10.DecimalPlace = 0
        Me.txtListCol10.FormatText = "###,###,###.##"
        Me.txtListCol10.FractionMode = False
        Me.txtListCol10.FractionType = 1
        Me.txtListCol10.HankakuOnly = False
        Me.txtListCol10.HighlightText = True
        Me.txtListCol10.Location = New System.Drawing.Point(466, 81)
        Me.txtListCol10.MaxLength = 20
        Me.txtListCol10.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol10.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol10.MustBe = False
        Me.txtListCol10.Name = "txtListCol10"
        Me.txtListCol10.ObjectJpName = ""
        Me.txtListCol10.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol10.TabIndex = 20
        Me.txtListCol10.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol10.ValueText = New Decimal(0)
        Me.txtListCol10.ZenkakuOnly = False
        '
        'txtListCol9
        '
        Me.txtListCol9.AllowLower = False
        Me.txtListCol9.AllowNumber = False
        Me.txtListCol9.AllowUpper = False
        Me.txtListCol9.BackColorSet = ""
        Me.txtListCol9.DecimalPlace = 0
        Me.txtListCol9.FormatText = "###,###,###.##"
        Me.txtListCol9.FractionMode = False
        Me.txtListCol9.FractionType = 1
        Me.txtListCol9.HankakuOnly = False
        Me.txtListCol9.HighlightText = True
        Me.txtListCol9.Location = New System.Drawing.Point(466, 61)
        Me.txtListCol9.MaxLength = 20
        Me.txtListCol9.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol9.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol9.MustBe = False
        Me.txtListCol9.Name = "txtListCol9"
        Me.txtListCol9.ObjectJpName = ""
        Me.txtListCol9.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol9.TabIndex = 19
        Me.txtListCol9.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol9.ValueText = New Decimal(0)
        Me.txtListCol9.ZenkakuOnly = False
        '
        'txtListCol8
        '
        Me.txtListCol8.AllowLower = False
        Me.txtListCol8.AllowNumber = False
        Me.txtListCol8.AllowUpper = False
        Me.txtListCol8.BackColorSet = ""
        Me.txtListCol8.DecimalPlace = 0
        Me.txtListCol8.FormatText = "###,###,###.##"
        Me.txtListCol8.FractionMode = False
        Me.txtListCol8.FractionType = 1
        Me.txtListCol8.HankakuOnly = False
        Me.txtListCol8.HighlightText = True
        Me.txtListCol8.Location = New System.Drawing.Point(352, 81)
        Me.txtListCol8.MaxLength = 20
        Me.txtListCol8.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol8.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol8.MustBe = False
        Me.txtListCol8.Name = "txtListCol8"
        Me.txtListCol8.ObjectJpName = ""
        Me.txtListCol8.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol8.TabIndex = 18
        Me.txtListCol8.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol8.ValueText = New Decimal(0)
        Me.txtListCol8.ZenkakuOnly = False
        '
        'txtListCol7
        '
        Me.txtListCol7.AllowLower = False
        Me.txtListCol7.AllowNumber = False
        Me.txtListCol7.AllowUpper = False
        Me.txtListCol7.BackColorSet = ""
        Me.txtListCol7.DecimalPlace = 0
        Me.txtListCol7.FormatText = "###,###,###.##"
        Me.txtListCol7.FractionMode = False
        Me.txtListCol7.FractionType = 1
        Me.txtListCol7.HankakuOnly = False
        Me.txtListCol7.HighlightText = True
        Me.txtListCol7.Location = New System.Drawing.Point(352, 61)
        Me.txtListCol7.MaxLength = 20
        Me.txtListCol7.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol7.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol7.MustBe = False
        Me.txtListCol7.Name = "txtListCol7"
        Me.txtListCol7.ObjectJpName = ""
        Me.txtListCol7.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol7.TabIndex = 17
        Me.txtListCol7.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol7.ValueText = New Decimal(0)
        Me.txtListCol7.ZenkakuOnly = False
        '
        'txtListCol6
        '
        Me.txtListCol6.AllowLower = False
        Me.txtListCol6.AllowNumber = False
        Me.txtListCol6.AllowUpper = False
        Me.txtListCol6.BackColorSet = ""
        Me.txtListCol6.DecimalPlace = 0
        Me.txtListCol6.FormatText = "###,###,###.##"
        Me.txtListCol6.FractionMode = False
        Me.txtListCol6.FractionType = 1
        Me.txtListCol6.HankakuOnly = False
        Me.txtListCol6.HighlightText = True
        Me.txtListCol6.Location = New System.Drawing.Point(238, 81)
        Me.txtListCol6.MaxLength = 20
        Me.txtListCol6.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol6.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol6.MustBe = False
        Me.txtListCol6.Name = "txtListCol6"
        Me.txtListCol6.ObjectJpName = ""
        Me.txtListCol6.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol6.TabIndex = 16
        Me.txtListCol6.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol6.ValueText = New Decimal(0)
        Me.txtListCol6.ZenkakuOnly = False
        '
        'txtListCol5
        '
        Me.txtListCol5.AllowLower = False
        Me.txtListCol5.AllowNumber = False
        Me.txtListCol5.AllowUpper = False
        Me.txtListCol5.BackColorSet = ""
        Me.txtListCol5.DecimalPlace = 0
        Me.txtListCol5.FormatText = "###,###,###.##"
        Me.txtListCol5.FractionMode = False
        Me.txtListCol5.FractionType = 1
        Me.txtListCol5.HankakuOnly = False
        Me.txtListCol5.HighlightText = True
        Me.txtListCol5.Location = New System.Drawing.Point(238, 61)
        Me.txtListCol5.MaxLength = 20
        Me.txtListCol5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol5.MustBe = False
        Me.txtListCol5.Name = "txtListCol5"
        Me.txtListCol5.ObjectJpName = ""
        Me.txtListCol5.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol5.TabIndex = 15
        Me.txtListCol5.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol5.ValueText = New Decimal(0)
        Me.txtListCol5.ZenkakuOnly = False
        '
        'txtListCol4
        '
        Me.txtListCol4.AllowLower = False
        Me.txtListCol4.AllowNumber = False
        Me.txtListCol4.AllowUpper = False
        Me.txtListCol4.BackColorSet = ""
        Me.txtListCol4.DecimalPlace = 0
        Me.txtListCol4.FormatText = "###,###,###.##"
        Me.txtListCol4.FractionMode = False
        Me.txtListCol4.FractionType = 1
        Me.txtListCol4.HankakuOnly = False
        Me.txtListCol4.HighlightText = True
        Me.txtListCol4.Location = New System.Drawing.Point(124, 81)
        Me.txtListCol4.MaxLength = 20
        Me.txtListCol4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol4.MustBe = False
        Me.txtListCol4.Name = "txtListCol4"
        Me.txtListCol4.ObjectJpName = ""
        Me.txtListCol4.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol4.TabIndex = 14
        Me.txtListCol4.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol4.ValueText = New Decimal(0)
        Me.txtListCol4.ZenkakuOnly = False
        '
        'txtListCol3
        '
        Me.txtListCol3.AllowLower = False
        Me.txtListCol3.AllowNumber = False
        Me.txtListCol3.AllowUpper = False
        Me.txtListCol3.BackColorSet = ""
        Me.txtListCol3.DecimalPlace = 0
        Me.txtListCol3.FormatText = "###,###,###.##"
        Me.txtListCol3.FractionMode = False
        Me.txtListCol3.FractionType = 1
        Me.txtListCol3.HankakuOnly = False
        Me.txtListCol3.HighlightText = True
        Me.txtListCol3.Location = New System.Drawing.Point(124, 61)
        Me.txtListCol3.MaxLength = 20
        Me.txtListCol3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol3.MustBe = False
        Me.txtListCol3.Name = "txtListCol3"
        Me.txtListCol3.ObjectJpName = ""
        Me.txtListCol3.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol3.TabIndex = 13
        Me.txtListCol3.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol3.ValueText = New Decimal(0)
        Me.txtListCol3.ZenkakuOnly = False
        '
        'lblListCol34
        '
        Me.lblListCol34.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol34.Location = New System.Drawing.Point(694, 119)
        Me.lblListCol34.Name = "lblListCol34"
        Me.lblListCol34.Size = New System.Drawing.Size(343, 19)
        Me.lblListCol34.TabIndex = 92
        Me.lblListCol34.Text = "項目34"
        Me.lblListCol34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol33
        '
        Me.lblListCol33.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol33.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol33.Location = New System.Drawing.Point(922, 101)
        Me.lblListCol33.Name = "lblListCol33"
        Me.lblListCol33.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol33.TabIndex = 91
        Me.lblListCol33.Text = "項目33"
        Me.lblListCol33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol32
        '
        Me.lblListCol32.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol32.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol32.Location = New System.Drawing.Point(808, 101)
        Me.lblListCol32.Name = "lblListCol32"
        Me.lblListCol32.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol32.TabIndex = 90
        Me.lblListCol32.Text = "項目32"
        Me.lblListCol32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol31
        '
        Me.lblListCol31.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol31.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol31.Location = New System.Drawing.Point(694, 101)
        Me.lblListCol31.Name = "lblListCol31"
        Me.lblListCol31.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol31.TabIndex = 89
        Me.lblListCol31.Text = "項目31"
        Me.lblListCol31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol30
        '
        Me.lblListCol30.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol30.Location = New System.Drawing.Point(580, 119)
        Me.lblListCol30.Name = "lblListCol30"
        Me.lblListCol30.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol30.TabIndex = 88
        Me.lblListCol30.Text = "項目30"
        Me.lblListCol30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol29
        '
        Me.lblListCol29.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol29.Location = New System.Drawing.Point(580, 101)
        Me.lblListCol29.Name = "lblListCol29"
        Me.lblListCol29.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol29.TabIndex = 87
        Me.lblListCol29.Text = "項目29"
        Me.lblListCol29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol28
        '
        Me.lblListCol28.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol28.Location = New System.Drawing.Point(466, 119)
        Me.lblListCol28.Name = "lblListCol28"
        Me.lblListCol28.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol28.TabIndex = 86
        Me.lblListCol28.Text = "項目28"
        Me.lblListCol28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol27
        '
        Me.lblListCol27.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol27.Location = New System.Drawing.Point(466, 101)
        Me.lblListCol27.Name = "lblListCol27"
        Me.lblListCol27.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol27.TabIndex = 85
        Me.lblListCol27.Text = "項目27"
        Me.lblListCol27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol26
        '
        Me.lblListCol26.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol26.Location = New System.Drawing.Point(352, 119)
        Me.lblListCol26.Name = "lblListCol26"
        Me.lblListCol26.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol26.TabIndex = 84
        Me.lblListCol26.Text = "項目26"
        Me.lblListCol26.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol25
        '
        Me.lblListCol25.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol25.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol25.Location = New System.Drawing.Point(352, 101)
        Me.lblListCol25.Name = "lblListCol25"
        Me.lblListCol25.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol25.TabIndex = 83
        Me.lblListCol25.Text = "項目25"
        Me.lblListCol25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol24
        '
        Me.lblListCol24.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol24.Location = New System.Drawing.Point(238, 119)
        Me.lblListCol24.Name = "lblListCol24"
        Me.lblListCol24.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol24.TabIndex = 82
        Me.lblListCol24.Text = "項目24"
        Me.lblListCol24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol23
        '
        Me.lblListCol23.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol23.Location = New System.Drawing.Point(238, 101)
        Me.lblListCol23.Name = "lblListCol23"
        Me.lblListCol23.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol23.TabIndex = 81
        Me.lblListCol23.Text = "項目23"
        Me.lblListCol23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol22
        '
        Me.lblListCol22.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol22.Location = New System.Drawing.Point(124, 119)
        Me.lblListCol22.Name = "lblListCol22"
        Me.lblListCol22.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol22.TabIndex = 80
        Me.lblListCol22.Text = "項目22"
        Me.lblListCol22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol21
        '
        Me.lblListCol21.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol21.Location = New System.Drawing.Point(124, 101)
        Me.lblListCol21.Name = "lblListCol21"
        Me.lblListCol21.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol21.TabIndex = 79
        Me.lblListCol21.Text = "項目21"
        Me.lblListCol21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtListCol20
        '
        Me.txtListCol20.AllowLower = False
        Me.txtListCol20.AllowNumber = False
        Me.txtListCol20.AllowUpper = False
        Me.txtListCol20.BackColorSet = ""
        Me.txtListCol20.DecimalPlace = 0
        Me.txtListCol20.FormatText = "###,###,###.##"
        Me.txtListCol20.FractionMode = False
        Me.txtListCol20.FractionType = 1
        Me.txtListCol20.HankakuOnly = False
        Me.txtListCol20.HighlightText = True
        Me.txtListCol20.Location = New System.Drawing.Point(10, 158)
        Me.txtListCol20.MaxLength = 20
        Me.txtListCol20.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol20.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol20.MustBe = False
        Me.txtListCol20.Name = "txtListCol20"
        Me.txtListCol20.ObjectJpName = ""
        Me.txtListCol20.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol20.TabIndex = 30
        Me.txtListCol20.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol20.ValueText = New Decimal(0)
        Me.txtListCol20.ZenkakuOnly = False
        '
        'txtListCol19
        '
        Me.txtListCol19.AllowLower = False
        Me.txtListCol19.AllowNumber = False
        Me.txtListCol19.AllowUpper = False
        Me.txtListCol19.BackColorSet = ""
        Me.txtListCol19.DecimalPlace = 0
        Me.txtListCol19.FormatText = "###,###,###.##"
        Me.txtListCol19.FractionMode = False
        Me.txtListCol19.FractionType = 1
        Me.txtListCol19.HankakuOnly = False
        Me.txtListCol19.HighlightText = True
        Me.txtListCol19.Location = New System.Drawing.Point(10, 138)
        Me.txtListCol19.MaxLength = 20
        Me.txtListCol19.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol19.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol19.MustBe = False
        Me.txtListCol19.Name = "txtListCol19"
        Me.txtListCol19.ObjectJpName = ""
        Me.txtListCol19.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol19.TabIndex = 29
        Me.txtListCol19.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol19.ValueText = New Decimal(0)
        Me.txtListCol19.ZenkakuOnly = False
        '
        'lblListCol20
        '
        Me.lblListCol20.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol20.Location = New System.Drawing.Point(10, 119)
        Me.lblListCol20.Name = "lblListCol20"
        Me.lblListCol20.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol20.TabIndex = 76
        Me.lblListCol20.Text = "項目20"
        Me.lblListCol20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol19
        '
        Me.lblListCol19.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol19.Location = New System.Drawing.Point(10, 101)
        Me.lblListCol19.Name = "lblListCol19"
        Me.lblListCol19.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol19.TabIndex = 75
        Me.lblListCol19.Text = "項目19"
        Me.lblListCol19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtListCol2
        '
        Me.txtListCol2.AllowLower = False
        Me.txtListCol2.AllowNumber = False
        Me.txtListCol2.AllowUpper = False
        Me.txtListCol2.BackColorSet = ""
        Me.txtListCol2.DecimalPlace = 0
        Me.txtListCol2.FormatText = "###,###,###.##"
        Me.txtListCol2.FractionMode = False
        Me.txtListCol2.FractionType = 1
        Me.txtListCol2.HankakuOnly = False
        Me.txtListCol2.HighlightText = True
        Me.txtListCol2.Location = New System.Drawing.Point(10, 81)
        Me.txtListCol2.MaxLength = 20
        Me.txtListCol2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol2.MustBe = False
        Me.txtListCol2.Name = "txtListCol2"
        Me.txtListCol2.ObjectJpName = ""
        Me.txtListCol2.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol2.TabIndex = 12
        Me.txtListCol2.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol2.ValueText = New Decimal(0)
        Me.txtListCol2.ZenkakuOnly = False
        '
        'lblListCol18
        '
        Me.lblListCol18.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol18.Location = New System.Drawing.Point(922, 42)
        Me.lblListCol18.Name = "lblListCol18"
        Me.lblListCol18.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol18.TabIndex = 70
        Me.lblListCol18.Text = "項目18"
        Me.lblListCol18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol17
        '
        Me.lblListCol17.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol17.Location = New System.Drawing.Point(922, 24)
        Me.lblListCol17.Name = "lblListCol17"
        Me.lblListCol17.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol17.TabIndex = 69
        Me.lblListCol17.Text = "項目17"
        Me.lblListCol17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol16
        '
        Me.lblListCol16.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol16.Location = New System.Drawing.Point(808, 42)
        Me.lblListCol16.Name = "lblListCol16"
        Me.lblListCol16.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol16.TabIndex = 68
        Me.lblListCol16.Text = "項目16"
        Me.lblListCol16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol15
        '
        Me.lblListCol15.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol15.Location = New System.Drawing.Point(808, 24)
        Me.lblListCol15.Name = "lblListCol15"
        Me.lblListCol15.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol15.TabIndex = 67
        Me.lblListCol15.Text = "項目15"
        Me.lblListCol15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol14
        '
        Me.lblListCol14.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol14.Location = New System.Drawing.Point(694, 42)
        Me.lblListCol14.Name = "lblListCol14"
        Me.lblListCol14.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol14.TabIndex = 66
        Me.lblListCol14.Text = "項目14"
        Me.lblListCol14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol13
        '
        Me.lblListCol13.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol13.Location = New System.Drawing.Point(694, 24)
        Me.lblListCol13.Name = "lblListCol13"
        Me.lblListCol13.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol13.TabIndex = 65
        Me.lblListCol13.Text = "項目13"
        Me.lblListCol13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol12
        '
        Me.lblListCol12.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol12.Location = New System.Drawing.Point(580, 42)
        Me.lblListCol12.Name = "lblListCol12"
        Me.lblListCol12.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol12.TabIndex = 64
        Me.lblListCol12.Text = "項目12"
        Me.lblListCol12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol11
        '
        Me.lblListCol11.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol11.Location = New System.Drawing.Point(580, 24)
        Me.lblListCol11.Name = "lblListCol11"
        Me.lblListCol11.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol11.TabIndex = 63
        Me.lblListCol11.Text = "項目11"
        Me.lblListCol11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol10
        '
        Me.lblListCol10.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol10.Location = New System.Drawing.Point(466, 42)
        Me.lblListCol10.Name = "lblListCol10"
        Me.lblListCol10.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol10.TabIndex = 62
        Me.lblListCol10.Text = "項目10"
        Me.lblListCol10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol9
        '
        Me.lblListCol9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol9.Location = New System.Drawing.Point(466, 24)
        Me.lblListCol9.Name = "lblListCol9"
        Me.lblListCol9.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol9.TabIndex = 61
        Me.lblListCol9.Text = "項目9"
        Me.lblListCol9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol8
        '
        Me.lblListCol8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol8.Location = New System.Drawing.Point(352, 42)
        Me.lblListCol8.Name = "lblListCol8"
        Me.lblListCol8.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol8.TabIndex = 60
        Me.lblListCol8.Text = "項目8"
        Me.lblListCol8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol7
        '
        Me.lblListCol7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol7.Location = New System.Drawing.Point(352, 24)
        Me.lblListCol7.Name = "lblListCol7"
        Me.lblListCol7.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol7.TabIndex = 59
        Me.lblListCol7.Text = "項目7"
        Me.lblListCol7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol6
        '
        Me.lblListCol6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol6.Location = New System.Drawing.Point(238, 42)
        Me.lblListCol6.Name = "lblListCol6"
        Me.lblListCol6.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol6.TabIndex = 58
        Me.lblListCol6.Text = "項目6"
        Me.lblListCol6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol5
        '
        Me.lblListCol5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol5.Location = New System.Drawing.Point(238, 24)
        Me.lblListCol5.Name = "lblListCol5"
        Me.lblListCol5.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol5.TabIndex = 57
        Me.lblListCol5.Text = "項目5"
        Me.lblListCol5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol4
        '
        Me.lblListCol4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol4.Location = New System.Drawing.Point(124, 42)
        Me.lblListCol4.Name = "lblListCol4"
        Me.lblListCol4.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol4.TabIndex = 56
        Me.lblListCol4.Text = "項目4"
        Me.lblListCol4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol3
        '
        Me.lblListCol3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol3.Location = New System.Drawing.Point(124, 24)
        Me.lblListCol3.Name = "lblListCol3"
        Me.lblListCol3.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol3.TabIndex = 55
        Me.lblListCol3.Text = "項目3"
        Me.lblListCol3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol2
        '
        Me.lblListCol2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol2.Location = New System.Drawing.Point(10, 42)
        Me.lblListCol2.Name = "lblListCol2"
        Me.lblListCol2.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol2.TabIndex = 54
        Me.lblListCol2.Text = "項目2"
        Me.lblListCol2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListCol1
        '
        Me.lblListCol1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblListCol1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblListCol1.Location = New System.Drawing.Point(10, 24)
        Me.lblListCol1.Name = "lblListCol1"
        Me.lblListCol1.Size = New System.Drawing.Size(115, 19)
        Me.lblListCol1.TabIndex = 52
        Me.lblListCol1.Text = "項目1"
        Me.lblListCol1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtListCol1
        '
        Me.txtListCol1.AllowLower = False
        Me.txtListCol1.AllowNumber = False
        Me.txtListCol1.AllowUpper = False
        Me.txtListCol1.BackColorSet = ""
        Me.txtListCol1.DecimalPlace = 0
        Me.txtListCol1.FormatText = "###,###,###.##"
        Me.txtListCol1.FractionMode = False
        Me.txtListCol1.FractionType = 1
        Me.txtListCol1.HankakuOnly = False
        Me.txtListCol1.HighlightText = True
        Me.txtListCol1.Location = New System.Drawing.Point(10, 61)
        Me.txtListCol1.MaxLength = 20
        Me.txtListCol1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListCol1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListCol1.MustBe = False
        Me.txtListCol1.Name = "txtListCol1"
        Me.txtListCol1.ObjectJpName = ""
        Me.txtListCol1.Size = New System.Drawing.Size(115, 19)
        Me.txtListCol1.TabIndex = 11
        Me.txtListCol1.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtListCol1.ValueText = New Decimal(0)
        Me.txtListCol1.ZenkakuOnly = False
        '
        'txtDetailKey
        '
        Me.txtDetailKey.AllowLower = False
        Me.txtDetailKey.AllowNumber = False
        Me.txtDetailKey.AllowUpper = False
        Me.txtDetailKey.BackColorSet = ""
        Me.txtDetailKey.DecimalPlace = 0
        Me.txtDetailKey.FormatText = ""
        Me.txtDetailKey.FractionMode = False
        Me.txtDetailKey.FractionType = 1
        Me.txtDetailKey.HankakuOnly = False
        Me.txtDetailKey.HighlightText = True
        Me.txtDetailKey.Location = New System.Drawing.Point(13, 18)
        Me.txtDetailKey.MaxLength = 100
        Me.txtDetailKey.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtDetailKey.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDetailKey.MustBe = False
        Me.txtDetailKey.Name = "txtDetailKey"
        Me.txtDetailKey.ObjectJpName = ""
        Me.txtDetailKey.ReadOnly = True
        Me.txtDetailKey.Size = New System.Drawing.Size(32, 19)
        Me.txtDetailKey.TabIndex = 93
        Me.txtDetailKey.TabStop = False
        Me.txtDetailKey.Text = "0"
        Me.txtDetailKey.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtDetailKey.ValueText = New Decimal(0)
        Me.txtDetailKey.Visible = False
        Me.txtDetailKey.ZenkakuOnly = False
        '
        'grpKeyItem
        '
        Me.grpKeyItem.Controls.Add(Me.lblKeyItem5)
        Me.grpKeyItem.Controls.Add(Me.cboKeyItem5)
        Me.grpKeyItem.Controls.Add(Me.lblKeyItem4)
        Me.grpKeyItem.Controls.Add(Me.cboKeyItem4)
        Me.grpKeyItem.Controls.Add(Me.lblKeyItem3)
        Me.grpKeyItem.Controls.Add(Me.cboKeyItem3)
        Me.grpKeyItem.Controls.Add(Me.lblKeyItem1)
        Me.grpKeyItem.Controls.Add(Me.lblKeyItem2)
        Me.grpKeyItem.Controls.Add(Me.cboKeyItem2)
        Me.grpKeyItem.Controls.Add(Me.cboKeyItem1)
        Me.grpKeyItem.Controls.Add(Me.txtKeyItem1)
        Me.grpKeyItem.Controls.Add(Me.txtKeyItem5)
        Me.grpKeyItem.Controls.Add(Me.txtKeyItem4)
        Me.grpKeyItem.Controls.Add(Me.txtKeyItem3)
        Me.grpKeyItem.Controls.Add(Me.txtKeyItem2)
        Me.grpKeyItem.Location = New System.Drawing.Point(10, 5)
        Me.grpKeyItem.Name = "grpKeyItem"
        Me.grpKeyItem.Size = New System.Drawing.Size(1050, 78)
        Me.grpKeyItem.TabIndex = 0
        Me.grpKeyItem.TabStop = False
        Me.grpKeyItem.Text = "伝票キー項目"
        '
        'lblKeyItem5
        '
        Me.lblKeyItem5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyItem5.Location = New System.Drawing.Point(750, 16)
        Me.lblKeyItem5.Name = "lblKeyItem5"
        Me.lblKeyItem5.Size = New System.Drawing.Size(150, 21)
        Me.lblKeyItem5.TabIndex = 12
        Me.lblKeyItem5.Text = "項目５"
        Me.lblKeyItem5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKeyItem5
        '
        Me.cboKeyItem5.AllowLower = False
        Me.cboKeyItem5.AllowNumber = False
        Me.cboKeyItem5.AllowUpper = False
        Me.cboKeyItem5.BackColorSet = ""
        Me.cboKeyItem5.DecimalPlace = 0
        Me.cboKeyItem5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyItem5.FormatText = "###,###,###.##"
        Me.cboKeyItem5.Fraction_Mode = False
        Me.cboKeyItem5.FractionType = 1
        Me.cboKeyItem5.HankakuOnly = False
        Me.cboKeyItem5.HighlightText = True
        Me.cboKeyItem5.Location = New System.Drawing.Point(750, 40)
        Me.cboKeyItem5.MaxLength = 512
        Me.cboKeyItem5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyItem5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyItem5.MustBe = False
        Me.cboKeyItem5.Name = "cboKeyItem5"
        Me.cboKeyItem5.ObjectJpName = ""
        Me.cboKeyItem5.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.ByHit
        Me.cboKeyItem5.Size = New System.Drawing.Size(150, 27)
        Me.cboKeyItem5.SplitChr = ":"
        Me.cboKeyItem5.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboKeyItem5.TabIndex = 5
        Me.cboKeyItem5.Text = "0"
        Me.cboKeyItem5.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboKeyItem5.ValueText = New Decimal(0)
        Me.cboKeyItem5.ZenkakuOnly = False
        '
        'lblKeyItem4
        '
        Me.lblKeyItem4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyItem4.Location = New System.Drawing.Point(570, 16)
        Me.lblKeyItem4.Name = "lblKeyItem4"
        Me.lblKeyItem4.Size = New System.Drawing.Size(150, 21)
        Me.lblKeyItem4.TabIndex = 10
        Me.lblKeyItem4.Text = "項目４"
        Me.lblKeyItem4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKeyItem4
        '
        Me.cboKeyItem4.AllowLower = False
        Me.cboKeyItem4.AllowNumber = False
        Me.cboKeyItem4.AllowUpper = False
        Me.cboKeyItem4.BackColorSet = ""
        Me.cboKeyItem4.DecimalPlace = 0
        Me.cboKeyItem4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyItem4.FormatText = "###,###,###.##"
        Me.cboKeyItem4.Fraction_Mode = False
        Me.cboKeyItem4.FractionType = 1
        Me.cboKeyItem4.HankakuOnly = False
        Me.cboKeyItem4.HighlightText = True
        Me.cboKeyItem4.Location = New System.Drawing.Point(570, 40)
        Me.cboKeyItem4.MaxLength = 512
        Me.cboKeyItem4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyItem4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyItem4.MustBe = False
        Me.cboKeyItem4.Name = "cboKeyItem4"
        Me.cboKeyItem4.ObjectJpName = ""
        Me.cboKeyItem4.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.ByHit
        Me.cboKeyItem4.Size = New System.Drawing.Size(150, 27)
        Me.cboKeyItem4.SplitChr = ":"
        Me.cboKeyItem4.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboKeyItem4.TabIndex = 4
        Me.cboKeyItem4.Text = "0"
        Me.cboKeyItem4.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboKeyItem4.ValueText = New Decimal(0)
        Me.cboKeyItem4.ZenkakuOnly = False
        '
        'lblKeyItem3
        '
        Me.lblKeyItem3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyItem3.Location = New System.Drawing.Point(390, 16)
        Me.lblKeyItem3.Name = "lblKeyItem3"
        Me.lblKeyItem3.Size = New System.Drawing.Size(150, 21)
        Me.lblKeyItem3.TabIndex = 8
        Me.lblKeyItem3.Text = "項目３"
        Me.lblKeyItem3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKeyItem3
        '
        Me.cboKeyItem3.AllowLower = False
        Me.cboKeyItem3.AllowNumber = False
        Me.cboKeyItem3.AllowUpper = False
        Me.cboKeyItem3.BackColorSet = ""
        Me.cboKeyItem3.DecimalPlace = 0
        Me.cboKeyItem3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyItem3.FormatText = "###,###,###.##"
        Me.cboKeyItem3.Fraction_Mode = False
        Me.cboKeyItem3.FractionType = 1
        Me.cboKeyItem3.HankakuOnly = False
        Me.cboKeyItem3.HighlightText = True
        Me.cboKeyItem3.Location = New System.Drawing.Point(390, 40)
        Me.cboKeyItem3.MaxLength = 512
        Me.cboKeyItem3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyItem3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyItem3.MustBe = False
        Me.cboKeyItem3.Name = "cboKeyItem3"
        Me.cboKeyItem3.ObjectJpName = ""
        Me.cboKeyItem3.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.ByHit
        Me.cboKeyItem3.Size = New System.Drawing.Size(150, 27)
        Me.cboKeyItem3.SplitChr = ":"
        Me.cboKeyItem3.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboKeyItem3.TabIndex = 3
        Me.cboKeyItem3.Text = "0"
        Me.cboKeyItem3.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboKeyItem3.ValueText = New Decimal(0)
        Me.cboKeyItem3.ZenkakuOnly = False
        '
        'lblKeyItem1
        '
        Me.lblKeyItem1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyItem1.Location = New System.Drawing.Point(30, 16)
        Me.lblKeyItem1.Name = "lblKeyItem1"
        Me.lblKeyItem1.Size = New System.Drawing.Size(150, 21)
        Me.lblKeyItem1.TabIndex = 4
        Me.lblKeyItem1.Text = "項目１"
        Me.lblKeyItem1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKeyItem2
        '
        Me.lblKeyItem2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyItem2.Location = New System.Drawing.Point(210, 16)
        Me.lblKeyItem2.Name = "lblKeyItem2"
        Me.lblKeyItem2.Size = New System.Drawing.Size(150, 21)
        Me.lblKeyItem2.TabIndex = 6
        Me.lblKeyItem2.Text = "項目２"
        Me.lblKeyItem2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKeyItem2
        '
        Me.cboKeyItem2.AllowLower = False
        Me.cboKeyItem2.AllowNumber = False
        Me.cboKeyItem2.AllowUpper = False
        Me.cboKeyItem2.BackColorSet = ""
        Me.cboKeyItem2.DecimalPlace = 0
        Me.cboKeyItem2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyItem2.FormatText = "###,###,###.##"
        Me.cboKeyItem2.Fraction_Mode = False
        Me.cboKeyItem2.FractionType = 1
        Me.cboKeyItem2.HankakuOnly = False
        Me.cboKeyItem2.HighlightText = True
        Me.cboKeyItem2.Location = New System.Drawing.Point(210, 40)
        Me.cboKeyItem2.MaxLength = 512
        Me.cboKeyItem2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyItem2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyItem2.MustBe = False
        Me.cboKeyItem2.Name = "cboKeyItem2"
        Me.cboKeyItem2.ObjectJpName = ""
        Me.cboKeyItem2.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.ByHit
        Me.cboKeyItem2.Size = New System.Drawing.Size(150, 27)
        Me.cboKeyItem2.SplitChr = ":"
        Me.cboKeyItem2.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboKeyItem2.TabIndex = 2
        Me.cboKeyItem2.Text = "0"
        Me.cboKeyItem2.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboKeyItem2.ValueText = New Decimal(0)
        Me.cboKeyItem2.ZenkakuOnly = False
        '
        'cboKeyItem1
        '
        Me.cboKeyItem1.AllowLower = False
        Me.cboKeyItem1.AllowNumber = False
        Me.cboKeyItem1.AllowUpper = False
        Me.cboKeyItem1.BackColorSet = ""
        Me.cboKeyItem1.DecimalPlace = 0
        Me.cboKeyItem1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboKeyItem1.FormatText = "###,###,###.##"
        Me.cboKeyItem1.Fraction_Mode = False
        Me.cboKeyItem1.FractionType = 1
        Me.cboKeyItem1.HankakuOnly = False
        Me.cboKeyItem1.HighlightText = True
        Me.cboKeyItem1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboKeyItem1.Location = New System.Drawing.Point(30, 40)
        Me.cboKeyItem1.MaxLength = 512
        Me.cboKeyItem1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboKeyItem1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboKeyItem1.MustBe = False
        Me.cboKeyItem1.Name = "cboKeyItem1"
        Me.cboKeyItem1.ObjectJpName = ""
        Me.cboKeyItem1.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModes.ByHit
        Me.cboKeyItem1.Size = New System.Drawing.Size(150, 27)
        Me.cboKeyItem1.SplitChr = ":"
        Me.cboKeyItem1.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModes.None
        Me.cboKeyItem1.TabIndex = 1
        Me.cboKeyItem1.Text = "0"
        Me.cboKeyItem1.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModes.NumberAndLetter
        Me.cboKeyItem1.ValueText = New Decimal(0)
        Me.cboKeyItem1.ZenkakuOnly = False
        '
        'txtKeyItem1
        '
        Me.txtKeyItem1.AllowLower = False
        Me.txtKeyItem1.AllowNumber = False
        Me.txtKeyItem1.AllowUpper = False
        Me.txtKeyItem1.BackColorSet = ""
        Me.txtKeyItem1.DecimalPlace = 0
        Me.txtKeyItem1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyItem1.FormatText = "###,###,###.##"
        Me.txtKeyItem1.FractionMode = False
        Me.txtKeyItem1.FractionType = 1
        Me.txtKeyItem1.HankakuOnly = False
        Me.txtKeyItem1.HighlightText = True
        Me.txtKeyItem1.Location = New System.Drawing.Point(30, 40)
        Me.txtKeyItem1.MaxLength = 512
        Me.txtKeyItem1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyItem1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyItem1.MustBe = False
        Me.txtKeyItem1.Name = "txtKeyItem1"
        Me.txtKeyItem1.ObjectJpName = ""
        Me.txtKeyItem1.Size = New System.Drawing.Size(150, 26)
        Me.txtKeyItem1.TabIndex = 13
        Me.txtKeyItem1.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtKeyItem1.ValueText = New Decimal(0)
        Me.txtKeyItem1.ZenkakuOnly = False
        '
        'txtKeyItem5
        '
        Me.txtKeyItem5.AllowLower = False
        Me.txtKeyItem5.AllowNumber = False
        Me.txtKeyItem5.AllowUpper = False
        Me.txtKeyItem5.BackColorSet = ""
        Me.txtKeyItem5.DecimalPlace = 0
        Me.txtKeyItem5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyItem5.FormatText = "###,###,###.##"
        Me.txtKeyItem5.FractionMode = False
        Me.txtKeyItem5.FractionType = 1
        Me.txtKeyItem5.HankakuOnly = False
        Me.txtKeyItem5.HighlightText = True
        Me.txtKeyItem5.Location = New System.Drawing.Point(752, 40)
        Me.txtKeyItem5.MaxLength = 512
        Me.txtKeyItem5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyItem5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyItem5.MustBe = False
        Me.txtKeyItem5.Name = "txtKeyItem5"
        Me.txtKeyItem5.ObjectJpName = ""
        Me.txtKeyItem5.Size = New System.Drawing.Size(150, 26)
        Me.txtKeyItem5.TabIndex = 14
        Me.txtKeyItem5.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtKeyItem5.ValueText = New Decimal(0)
        Me.txtKeyItem5.ZenkakuOnly = False
        '
        'txtKeyItem4
        '
        Me.txtKeyItem4.AllowLower = False
        Me.txtKeyItem4.AllowNumber = False
        Me.txtKeyItem4.AllowUpper = False
        Me.txtKeyItem4.BackColorSet = ""
        Me.txtKeyItem4.DecimalPlace = 0
        Me.txtKeyItem4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyItem4.FormatText = "###,###,###.##"
        Me.txtKeyItem4.FractionMode = False
        Me.txtKeyItem4.FractionType = 1
        Me.txtKeyItem4.HankakuOnly = False
        Me.txtKeyItem4.HighlightText = True
        Me.txtKeyItem4.Location = New System.Drawing.Point(570, 40)
        Me.txtKeyItem4.MaxLength = 512
        Me.txtKeyItem4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyItem4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyItem4.MustBe = False
        Me.txtKeyItem4.Name = "txtKeyItem4"
        Me.txtKeyItem4.ObjectJpName = ""
        Me.txtKeyItem4.Size = New System.Drawing.Size(150, 26)
        Me.txtKeyItem4.TabIndex = 17
        Me.txtKeyItem4.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtKeyItem4.ValueText = New Decimal(0)
        Me.txtKeyItem4.ZenkakuOnly = False
        '
        'txtKeyItem3
        '
        Me.txtKeyItem3.AllowLower = False
        Me.txtKeyItem3.AllowNumber = False
        Me.txtKeyItem3.AllowUpper = False
        Me.txtKeyItem3.BackColorSet = ""
        Me.txtKeyItem3.DecimalPlace = 0
        Me.txtKeyItem3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyItem3.FormatText = "###,###,###.##"
        Me.txtKeyItem3.FractionMode = False
        Me.txtKeyItem3.FractionType = 1
        Me.txtKeyItem3.HankakuOnly = False
        Me.txtKeyItem3.HighlightText = True
        Me.txtKeyItem3.Location = New System.Drawing.Point(392, 40)
        Me.txtKeyItem3.MaxLength = 512
        Me.txtKeyItem3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyItem3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyItem3.MustBe = False
        Me.txtKeyItem3.Name = "txtKeyItem3"
        Me.txtKeyItem3.ObjectJpName = ""
        Me.txtKeyItem3.Size = New System.Drawing.Size(150, 26)
        Me.txtKeyItem3.TabIndex = 16
        Me.txtKeyItem3.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtKeyItem3.ValueText = New Decimal(0)
        Me.txtKeyItem3.ZenkakuOnly = False
        '
        'txtKeyItem2
        '
        Me.txtKeyItem2.AllowLower = False
        Me.txtKeyItem2.AllowNumber = False
        Me.txtKeyItem2.AllowUpper = False
        Me.txtKeyItem2.BackColorSet = ""
        Me.txtKeyItem2.DecimalPlace = 0
        Me.txtKeyItem2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKeyItem2.FormatText = "###,###,###.##"
        Me.txtKeyItem2.FractionMode = False
        Me.txtKeyItem2.FractionType = 1
        Me.txtKeyItem2.HankakuOnly = False
        Me.txtKeyItem2.HighlightText = True
        Me.txtKeyItem2.Location = New System.Drawing.Point(212, 40)
        Me.txtKeyItem2.MaxLength = 512
        Me.txtKeyItem2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyItem2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyItem2.MustBe = False
        Me.txtKeyItem2.Name = "txtKeyItem2"
        Me.txtKeyItem2.ObjectJpName = ""
        Me.txtKeyItem2.Size = New System.Drawing.Size(150, 26)
        Me.txtKeyItem2.TabIndex = 15
        Me.txtKeyItem2.TextMode = IT2CommonLib.IT2EXCtextBox.TextModes.NumberAndLetter
        Me.txtKeyItem2.ValueText = New Decimal(0)
        Me.txtKeyItem2.ZenkakuOnly = False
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
        Me.ctlImageList.Images.SetKeyName(9, "ばつ付削除.gif")
        '
        'ToolBar6
        '
        Me.ToolBar6.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar6.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2})
        Me.ToolBar6.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar6.Divider = False
        Me.ToolBar6.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar6.DropDownArrows = True
        Me.ToolBar6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar6.ImageList = Me.ctlImageList
        Me.ToolBar6.Location = New System.Drawing.Point(319, 1)
        Me.ToolBar6.Name = "ToolBar6"
        Me.ToolBar6.ShowToolTips = True
        Me.ToolBar6.Size = New System.Drawing.Size(52, 55)
        Me.ToolBar6.TabIndex = 19
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 6
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "取消(F9)"
        Me.ToolBarButton2.ToolTipText = "全ての作業を取り消します"
        '
        'ToolBar5
        '
        Me.ToolBar5.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar5.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbSave})
        Me.ToolBar5.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar5.Divider = False
        Me.ToolBar5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar5.DropDownArrows = True
        Me.ToolBar5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar5.ImageList = Me.ctlImageList
        Me.ToolBar5.Location = New System.Drawing.Point(266, 1)
        Me.ToolBar5.Name = "ToolBar5"
        Me.ToolBar5.ShowToolTips = True
        Me.ToolBar5.Size = New System.Drawing.Size(52, 55)
        Me.ToolBar5.TabIndex = 20
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 2
        Me.tbbSave.Name = "tbbSave"
        Me.tbbSave.Text = "保存(F4)"
        Me.tbbSave.ToolTipText = "保存を行います"
        '
        'ToolBar7
        '
        Me.ToolBar7.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar7.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbClose})
        Me.ToolBar7.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar7.Divider = False
        Me.ToolBar7.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar7.DropDownArrows = True
        Me.ToolBar7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar7.ImageList = Me.ctlImageList
        Me.ToolBar7.Location = New System.Drawing.Point(1001, 1)
        Me.ToolBar7.Name = "ToolBar7"
        Me.ToolBar7.ShowToolTips = True
        Me.ToolBar7.Size = New System.Drawing.Size(65, 55)
        Me.ToolBar7.TabIndex = 21
        '
        'tbbClose
        '
        Me.tbbClose.ImageIndex = 5
        Me.tbbClose.Name = "tbbClose"
        Me.tbbClose.Text = "閉じる(F12)"
        Me.tbbClose.ToolTipText = "画面を終了します"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbAuto})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(1, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(76, 55)
        Me.ToolBar1.TabIndex = 22
        '
        'tbbAuto
        '
        Me.tbbAuto.ImageIndex = 3
        Me.tbbAuto.Name = "tbbAuto"
        Me.tbbAuto.Text = "自動採番(F6)"
        Me.tbbAuto.ToolTipText = "伝票番号を自動採番して新規作成します"
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar2.ImageList = Me.ctlImageList
        Me.ToolBar2.Location = New System.Drawing.Point(78, 1)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(52, 55)
        Me.ToolBar2.TabIndex = 23
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 3
        Me.tbbNew.Name = "tbbNew"
        Me.tbbNew.Text = "新規(F2)"
        Me.tbbNew.ToolTipText = "伝票情報を新規作成します"
        '
        'ToolBar3
        '
        Me.ToolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbEdit})
        Me.ToolBar3.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar3.Divider = False
        Me.ToolBar3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar3.DropDownArrows = True
        Me.ToolBar3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar3.ImageList = Me.ctlImageList
        Me.ToolBar3.Location = New System.Drawing.Point(131, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(52, 55)
        Me.ToolBar3.TabIndex = 24
        '
        'tbbEdit
        '
        Me.tbbEdit.ImageIndex = 4
        Me.tbbEdit.Name = "tbbEdit"
        Me.tbbEdit.Text = "変更(F3)"
        Me.tbbEdit.ToolTipText = "伝票情報を変更します"
        '
        'ToolBar4
        '
        Me.ToolBar4.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbDelete})
        Me.ToolBar4.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar4.Divider = False
        Me.ToolBar4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar4.DropDownArrows = True
        Me.ToolBar4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar4.ImageList = Me.ctlImageList
        Me.ToolBar4.Location = New System.Drawing.Point(184, 1)
        Me.ToolBar4.Name = "ToolBar4"
        Me.ToolBar4.ShowToolTips = True
        Me.ToolBar4.Size = New System.Drawing.Size(52, 55)
        Me.ToolBar4.TabIndex = 25
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 9
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Text = "削除(F8)"
        Me.tbbDelete.ToolTipText = "伝票情報を削除します"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 8
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "次へ(F11)"
        Me.ToolBarButton1.ToolTipText = "次の1伝票へ移動します"
        '
        'ToolBar9
        '
        Me.ToolBar9.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar9.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar9.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar9.Divider = False
        Me.ToolBar9.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar9.DropDownArrows = True
        Me.ToolBar9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar9.ImageList = Me.ctlImageList
        Me.ToolBar9.Location = New System.Drawing.Point(199, 1)
        Me.ToolBar9.Name = "ToolBar9"
        Me.ToolBar9.ShowToolTips = True
        Me.ToolBar9.Size = New System.Drawing.Size(58, 55)
        Me.ToolBar9.TabIndex = 27
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 7
        Me.ToolBarButton3.Name = "ToolBarButton3"
        Me.ToolBarButton3.Text = "前へ(F10)"
        Me.ToolBarButton3.ToolTipText = "前の1伝票へ移動します"
        '
        'ToolBar8
        '
        Me.ToolBar8.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar8.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton3})
        Me.ToolBar8.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar8.Divider = False
        Me.ToolBar8.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar8.DropDownArrows = True
        Me.ToolBar8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar8.ImageList = Me.ctlImageList
        Me.ToolBar8.Location = New System.Drawing.Point(132, 1)
        Me.ToolBar8.Name = "ToolBar8"
        Me.ToolBar8.ShowToolTips = True
        Me.ToolBar8.Size = New System.Drawing.Size(58, 55)
        Me.ToolBar8.TabIndex = 26
        '
        'lblMessage1
        '
        Me.lblMessage1.BackColor = System.Drawing.Color.Transparent
        Me.lblMessage1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage1.Location = New System.Drawing.Point(377, 7)
        Me.lblMessage1.Name = "lblMessage1"
        Me.lblMessage1.Size = New System.Drawing.Size(618, 48)
        Me.lblMessage1.TabIndex = 538
        Me.lblMessage1.Visible = False
        '
        'lblMessageCenter
        '
        Me.lblMessageCenter.BackColor = System.Drawing.Color.Transparent
        Me.lblMessageCenter.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessageCenter.ForeColor = System.Drawing.Color.Red
        Me.lblMessageCenter.Location = New System.Drawing.Point(116, 272)
        Me.lblMessageCenter.Name = "lblMessageCenter"
        Me.lblMessageCenter.Size = New System.Drawing.Size(434, 20)
        Me.lblMessageCenter.TabIndex = 539
        Me.lblMessageCenter.Visible = False
        '
        'FrmV7OrderDataCorrect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1070, 704)
        Me.Controls.Add(Me.lblMessage1)
        Me.Controls.Add(Me.ToolBar9)
        Me.Controls.Add(Me.ToolBar8)
        Me.Controls.Add(Me.ToolBar4)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.ToolBar7)
        Me.Controls.Add(Me.ToolBar5)
        Me.Controls.Add(Me.ctlPanel)
        Me.Controls.Add(Me.ToolBar6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7OrderDataCorrect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmV7OrderDataCorrect"
        Me.ctlPanel.ResumeLayout(False)
        Me.grpWhere.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpKeyItem.ResumeLayout(False)
        Me.grpKeyItem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
