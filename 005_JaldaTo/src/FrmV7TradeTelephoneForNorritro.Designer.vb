Partial Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナに必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7TradeTelephoneForNorritro))
        Dim CellStyle29 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle30 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.toolbtnNew2 = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnCor = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnDel = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar3 = New System.Windows.Forms.ToolBar()
        Me.toolbtnCan = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar4 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar2 = New System.Windows.Forms.ToolBar()
        Me.toolbtnSave = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar5 = New System.Windows.Forms.ToolBar()
        Me.toolbtnClose = New System.Windows.Forms.ToolBarButton()
        Me.ctlPanel = New System.Windows.Forms.Panel()
        Me.grpDetails = New System.Windows.Forms.GroupBox()
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.MrTmpl_TradeTelForNorritro1 = New JaldaTo.mrTmpl_TradeTelForNorritro()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.lblListCol14 = New System.Windows.Forms.Label()
        Me.cboListCol14 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.grpOptionItem = New System.Windows.Forms.GroupBox()
        Me.cboListCol11 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol13 = New System.Windows.Forms.Label()
        Me.lblListCol11 = New System.Windows.Forms.Label()
        Me.cboListCol13 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol12 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol12 = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.grpCenterInfo = New System.Windows.Forms.GroupBox()
        Me.txtListCol10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol10 = New System.Windows.Forms.Label()
        Me.cboListCol9 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol9 = New System.Windows.Forms.Label()
        Me.lblListCol8 = New System.Windows.Forms.Label()
        Me.cboListCol8 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtListCol7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol7 = New System.Windows.Forms.Label()
        Me.lblListCol6 = New System.Windows.Forms.Label()
        Me.txtListCol6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListCol5 = New System.Windows.Forms.Label()
        Me.cboListCol5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol4 = New System.Windows.Forms.Label()
        Me.cboListCol4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol3 = New System.Windows.Forms.Label()
        Me.lblListCol2 = New System.Windows.Forms.Label()
        Me.cboListCol3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListCol1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblListCol1 = New System.Windows.Forms.Label()
        Me.txtDetailKey = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cboKeyNo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyNo = New System.Windows.Forms.Label()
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
        Me.ctlPanel.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpList.SuspendLayout()
        Me.grpOptionItem.SuspendLayout()
        Me.grpCenterInfo.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcMultiRow1.Template = New mrTmpl_TradeTelForNorritro
        Me.SuspendLayout()
        'ctlImageList
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        Me.ctlImageList.Images.SetKeyName(6, "")
        'ToolBar1
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNew2, Me.toolbtnCor, Me.toolbtnDel})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(7, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(200, 55)
        Me.ToolBar1.TabIndex = 18
        'toolbtnNew2
        Me.toolbtnNew2.ImageIndex = 0
        Me.toolbtnNew2.Name = "toolbtnNew2"
        Me.toolbtnNew2.Text = "新規(F2)"
        Me.toolbtnNew2.ToolTipText = "新規作成します"
        'toolbtnCor
        Me.toolbtnCor.ImageIndex = 1
        Me.toolbtnCor.Name = "toolbtnCor"
        Me.toolbtnCor.Text = "変更(F3)"
        Me.toolbtnCor.ToolTipText = "変更します"
        'toolbtnDel
        Me.toolbtnDel.ImageIndex = 2
        Me.toolbtnDel.Name = "toolbtnDel"
        Me.toolbtnDel.Text = "削除(F8)"
        Me.toolbtnDel.ToolTipText = "削除します"
        'ToolBar3
        Me.ToolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnCan})
        Me.ToolBar3.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar3.Divider = False
        Me.ToolBar3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar3.DropDownArrows = True
        Me.ToolBar3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar3.ImageList = Me.ctlImageList
        Me.ToolBar3.Location = New System.Drawing.Point(500, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar3.TabIndex = 19
        'toolbtnCan
        Me.toolbtnCan.ImageIndex = 4
        Me.toolbtnCan.Name = "toolbtnCan"
        Me.toolbtnCan.Text = "取消(F9)"
        Me.toolbtnCan.ToolTipText = "全ての作業を取り消します"
        'ToolBar4
        Me.ToolBar4.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar4.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar4.Divider = False
        Me.ToolBar4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar4.DropDownArrows = True
        Me.ToolBar4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar4.ImageList = Me.ctlImageList
        Me.ToolBar4.Location = New System.Drawing.Point(660, 1)
        Me.ToolBar4.Name = "ToolBar4"
        Me.ToolBar4.ShowToolTips = True
        Me.ToolBar4.Size = New System.Drawing.Size(85, 55)
        Me.ToolBar4.TabIndex = 20
        'ToolBarButton1
        Me.ToolBarButton1.ImageIndex = 5
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "商品マスタ(F10)"
        Me.ToolBarButton1.ToolTipText = "商品マスタメンテ画面を開きます"
        'ToolBar2
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnSave})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar2.ImageList = Me.ctlImageList
        Me.ToolBar2.Location = New System.Drawing.Point(300, 1)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar2.TabIndex = 21
        'toolbtnSave
        Me.toolbtnSave.ImageIndex = 3
        Me.toolbtnSave.Name = "toolbtnSave"
        Me.toolbtnSave.Text = "保存(F4)"
        Me.toolbtnSave.ToolTipText = "保存します"
        'ToolBar5
        Me.ToolBar5.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar5.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnClose})
        Me.ToolBar5.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar5.Divider = False
        Me.ToolBar5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar5.DropDownArrows = True
        Me.ToolBar5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar5.ImageList = Me.ctlImageList
        Me.ToolBar5.Location = New System.Drawing.Point(902, 1)
        Me.ToolBar5.Name = "ToolBar5"
        Me.ToolBar5.ShowToolTips = True
        Me.ToolBar5.Size = New System.Drawing.Size(65, 55)
        Me.ToolBar5.TabIndex = 22
        'toolbtnClose
        Me.toolbtnClose.ImageIndex = 6
        Me.toolbtnClose.Name = "toolbtnClose"
        Me.toolbtnClose.Text = "閉じる(F12)"
        Me.toolbtnClose.ToolTipText = "画面を閉じます"
        'ctlPanel
        Me.ctlPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlPanel.Controls.Add(Me.grpDetails)
        Me.ctlPanel.Controls.Add(Me.grpList)
        Me.ctlPanel.Controls.Add(Me.cboKeyNo)
        Me.ctlPanel.Controls.Add(Me.lblKeyNo)
        Me.ctlPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlPanel.Name = "ctlPanel"
        Me.ctlPanel.Size = New System.Drawing.Size(970, 605)
        Me.ctlPanel.TabIndex = 23
        'grpDetails
        Me.grpDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpDetails.Controls.Add(Me.btnAddRow)
        Me.grpDetails.Controls.Add(Me.GcMultiRow1)
        Me.grpDetails.Location = New System.Drawing.Point(10, 300)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(950, 290)
        Me.grpDetails.TabIndex = 534
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "明細情報"
        'btnAddRow
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnAddRow.Location = New System.Drawing.Point(22, 245)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(114, 30)
        Me.btnAddRow.TabIndex = 533
        Me.btnAddRow.Text = "行追加"
        Me.btnAddRow.UseVisualStyleBackColor = False
        'GcMultiRow1
        Me.GcMultiRow1.AllowUserToAddRows = False
        Me.GcMultiRow1.AllowUserToDeleteRows = False
        Me.GcMultiRow1.AllowUserToResize = False
        Me.GcMultiRow1.AllowUserToZoom = False
        CellStyle29.BackColor = System.Drawing.Color.Khaki
        CellStyle29.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMultiRow1.ColumnHeadersDefaultHeaderCellStyle = CellStyle29
        Me.GcMultiRow1.DataMember = "Table1"
        CellStyle30.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle30.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMultiRow1.DefaultCellStyle = CellStyle30
        Me.GcMultiRow1.Location = New System.Drawing.Point(20, 20)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(920, 215)
        Me.GcMultiRow1.TabIndex = 530
        Me.GcMultiRow1.Template = Me.MrTmpl_TradeTelForNorritro1
        Me.GcMultiRow1.Text = "GcMultiRow1"
        Me.GcMultiRow1.ValidateError = False
        'grpList
        Me.grpList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpList.Controls.Add(Me.lblListCol14)
        Me.grpList.Controls.Add(Me.cboListCol14)
        Me.grpList.Controls.Add(Me.grpOptionItem)
        Me.grpList.Controls.Add(Me.lblMsg)
        Me.grpList.Controls.Add(Me.grpCenterInfo)
        Me.grpList.Controls.Add(Me.lblListCol8)
        Me.grpList.Controls.Add(Me.cboListCol8)
        Me.grpList.Controls.Add(Me.txtListCol7)
        Me.grpList.Controls.Add(Me.lblListCol7)
        Me.grpList.Controls.Add(Me.lblListCol6)
        Me.grpList.Controls.Add(Me.txtListCol6)
        Me.grpList.Controls.Add(Me.lblListCol5)
        Me.grpList.Controls.Add(Me.cboListCol5)
        Me.grpList.Controls.Add(Me.lblListCol4)
        Me.grpList.Controls.Add(Me.cboListCol4)
        Me.grpList.Controls.Add(Me.lblListCol3)
        Me.grpList.Controls.Add(Me.lblListCol2)
        Me.grpList.Controls.Add(Me.cboListCol3)
        Me.grpList.Controls.Add(Me.cboListCol2)
        Me.grpList.Controls.Add(Me.cboListCol1)
        Me.grpList.Controls.Add(Me.lblListCol1)
        Me.grpList.Controls.Add(Me.txtDetailKey)
        Me.grpList.Location = New System.Drawing.Point(10, 80)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(950, 210)
        Me.grpList.TabIndex = 6
        Me.grpList.TabStop = False
        Me.grpList.Text = "取引情報"
        'lblListCol14
        Me.lblListCol14.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol14.Location = New System.Drawing.Point(20, 166)
        Me.lblListCol14.Name = "lblListCol14"
        Me.lblListCol14.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol14.TabIndex = 537
        Me.lblListCol14.Text = "不定貫区分"
        Me.lblListCol14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol14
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
        Me.cboListCol14.Location = New System.Drawing.Point(106, 165)
        Me.cboListCol14.MaxLength = 256
        Me.cboListCol14.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol14.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol14.MustBe = False
        Me.cboListCol14.Name = "cboListCol14"
        Me.cboListCol14.ObjectJpName = ""
        Me.cboListCol14.PressSearchMode = 0
        Me.cboListCol14.Size = New System.Drawing.Size(120, 20)
        Me.cboListCol14.SplitChr = ":"
        Me.cboListCol14.SplitMode = 1
        Me.cboListCol14.TabIndex = 4
        Me.cboListCol14.Text = "0"
        Me.cboListCol14.TextMode = 0
        Me.cboListCol14.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol14.ZenkakuOnly = False
        'grpOptionItem
        Me.grpOptionItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpOptionItem.Controls.Add(Me.cboListCol11)
        Me.grpOptionItem.Controls.Add(Me.lblListCol13)
        Me.grpOptionItem.Controls.Add(Me.lblListCol11)
        Me.grpOptionItem.Controls.Add(Me.cboListCol13)
        Me.grpOptionItem.Controls.Add(Me.cboListCol12)
        Me.grpOptionItem.Controls.Add(Me.lblListCol12)
        Me.grpOptionItem.Location = New System.Drawing.Point(238, 143)
        Me.grpOptionItem.Name = "grpOptionItem"
        Me.grpOptionItem.Size = New System.Drawing.Size(699, 55)
        Me.grpOptionItem.TabIndex = 13
        Me.grpOptionItem.TabStop = False
        Me.grpOptionItem.Text = "任意設定項目（納品明細書利用項目）"
        'cboListCol11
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
        Me.cboListCol11.Location = New System.Drawing.Point(95, 23)
        Me.cboListCol11.MaxLength = 256
        Me.cboListCol11.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol11.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol11.MustBe = False
        Me.cboListCol11.Name = "cboListCol11"
        Me.cboListCol11.ObjectJpName = ""
        Me.cboListCol11.PressSearchMode = 0
        Me.cboListCol11.Size = New System.Drawing.Size(120, 20)
        Me.cboListCol11.SplitChr = ":"
        Me.cboListCol11.SplitMode = 1
        Me.cboListCol11.TabIndex = 14
        Me.cboListCol11.Text = "0"
        Me.cboListCol11.TextMode = 0
        Me.cboListCol11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol11.ZenkakuOnly = False
        'lblListCol13
        Me.lblListCol13.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol13.Location = New System.Drawing.Point(474, 23)
        Me.lblListCol13.Name = "lblListCol13"
        Me.lblListCol13.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol13.TabIndex = 541
        Me.lblListCol13.Text = "税区分"
        Me.lblListCol13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblListCol11
        Me.lblListCol11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol11.Location = New System.Drawing.Point(9, 23)
        Me.lblListCol11.Name = "lblListCol11"
        Me.lblListCol11.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol11.TabIndex = 537
        Me.lblListCol11.Text = "便No"
        Me.lblListCol11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol13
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
        Me.cboListCol13.Location = New System.Drawing.Point(560, 23)
        Me.cboListCol13.MaxLength = 256
        Me.cboListCol13.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol13.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol13.MustBe = False
        Me.cboListCol13.Name = "cboListCol13"
        Me.cboListCol13.ObjectJpName = ""
        Me.cboListCol13.PressSearchMode = 0
        Me.cboListCol13.Size = New System.Drawing.Size(120, 20)
        Me.cboListCol13.SplitChr = ":"
        Me.cboListCol13.SplitMode = 1
        Me.cboListCol13.TabIndex = 16
        Me.cboListCol13.Text = "0"
        Me.cboListCol13.TextMode = 0
        Me.cboListCol13.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol13.ZenkakuOnly = False
        'cboListCol12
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
        Me.cboListCol12.Location = New System.Drawing.Point(325, 23)
        Me.cboListCol12.MaxLength = 256
        Me.cboListCol12.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol12.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol12.MustBe = False
        Me.cboListCol12.Name = "cboListCol12"
        Me.cboListCol12.ObjectJpName = ""
        Me.cboListCol12.PressSearchMode = 0
        Me.cboListCol12.Size = New System.Drawing.Size(120, 20)
        Me.cboListCol12.SplitChr = ":"
        Me.cboListCol12.SplitMode = 1
        Me.cboListCol12.TabIndex = 15
        Me.cboListCol12.Text = "0"
        Me.cboListCol12.TextMode = 0
        Me.cboListCol12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol12.ZenkakuOnly = False
        'lblListCol12
        Me.lblListCol12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol12.Location = New System.Drawing.Point(239, 23)
        Me.lblListCol12.Name = "lblListCol12"
        Me.lblListCol12.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol12.TabIndex = 539
        Me.lblListCol12.Text = "発注区分"
        Me.lblListCol12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblMsg
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMsg.Location = New System.Drawing.Point(20, 105)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(212, 38)
        Me.lblMsg.TabIndex = 534
        Me.lblMsg.Text = "※選択後、「商品コード/クラス」のリスト値が 選択されたDPTコードの商品となります"
        Me.lblMsg.Visible = False
        'grpCenterInfo
        Me.grpCenterInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpCenterInfo.Controls.Add(Me.txtListCol10)
        Me.grpCenterInfo.Controls.Add(Me.lblListCol10)
        Me.grpCenterInfo.Controls.Add(Me.cboListCol9)
        Me.grpCenterInfo.Controls.Add(Me.lblListCol9)
        Me.grpCenterInfo.Location = New System.Drawing.Point(637, 54)
        Me.grpCenterInfo.Name = "grpCenterInfo"
        Me.grpCenterInfo.Size = New System.Drawing.Size(300, 85)
        Me.grpCenterInfo.TabIndex = 10
        Me.grpCenterInfo.TabStop = False
        Me.grpCenterInfo.Text = "経由センター情報"
        'txtListCol10
        Me.txtListCol10.AllowLower = False
        Me.txtListCol10.AllowNumber = False
        Me.txtListCol10.AllowUpper = False
        Me.txtListCol10.BackColorSet = ""
        Me.txtListCol10.DecimalPlace = 0
        Me.txtListCol10.FormatText = "###,##0"
        Me.txtListCol10.FractionMode = False
        Me.txtListCol10.FractionType = 1
        Me.txtListCol10.HankakuOnly = False
        Me.txtListCol10.HighlightText = True
        Me.txtListCol10.Location = New System.Drawing.Point(106, 55)
        Me.txtListCol10.MaxLength = 20
        Me.txtListCol10.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtListCol10.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtListCol10.MustBe = False
        Me.txtListCol10.Name = "txtListCol10"
        Me.txtListCol10.ObjectJpName = ""
        Me.txtListCol10.ReadOnly = True
        Me.txtListCol10.Size = New System.Drawing.Size(100, 19)
        Me.txtListCol10.TabIndex = 12
        Me.txtListCol10.TabStop = False
        Me.txtListCol10.Text = "0"
        Me.txtListCol10.TextMode = 0
        Me.txtListCol10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol10.ZenkakuOnly = False
        'lblListCol10
        Me.lblListCol10.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol10.Location = New System.Drawing.Point(20, 55)
        Me.lblListCol10.Name = "lblListCol10"
        Me.lblListCol10.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol10.TabIndex = 528
        Me.lblListCol10.Text = "センター納品日"
        Me.lblListCol10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol9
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
        Me.cboListCol9.Location = New System.Drawing.Point(106, 25)
        Me.cboListCol9.MaxLength = 256
        Me.cboListCol9.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol9.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol9.MustBe = False
        Me.cboListCol9.Name = "cboListCol9"
        Me.cboListCol9.ObjectJpName = ""
        Me.cboListCol9.PressSearchMode = 0
        Me.cboListCol9.Size = New System.Drawing.Size(180, 20)
        Me.cboListCol9.SplitChr = ":"
        Me.cboListCol9.SplitMode = 0
        Me.cboListCol9.TabIndex = 11
        Me.cboListCol9.Text = "0"
        Me.cboListCol9.TextMode = 0
        Me.cboListCol9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol9.ZenkakuOnly = False
        'lblListCol9
        Me.lblListCol9.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol9.Location = New System.Drawing.Point(20, 25)
        Me.lblListCol9.Name = "lblListCol9"
        Me.lblListCol9.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol9.TabIndex = 0
        Me.lblListCol9.Text = "経由センター"
        Me.lblListCol9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblListCol8
        Me.lblListCol8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol8.Location = New System.Drawing.Point(637, 19)
        Me.lblListCol8.Name = "lblListCol8"
        Me.lblListCol8.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol8.TabIndex = 532
        Me.lblListCol8.Text = "経由区分"
        Me.lblListCol8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol8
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
        Me.cboListCol8.Location = New System.Drawing.Point(723, 19)
        Me.cboListCol8.MaxLength = 256
        Me.cboListCol8.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol8.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol8.MustBe = False
        Me.cboListCol8.Name = "cboListCol8"
        Me.cboListCol8.ObjectJpName = ""
        Me.cboListCol8.PressSearchMode = 0
        Me.cboListCol8.Size = New System.Drawing.Size(131, 20)
        Me.cboListCol8.SplitChr = ":"
        Me.cboListCol8.SplitMode = 0
        Me.cboListCol8.TabIndex = 9
        Me.cboListCol8.Text = "0"
        Me.cboListCol8.TextMode = 0
        Me.cboListCol8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol8.ZenkakuOnly = False
        'txtListCol7
        Me.txtListCol7.AllowLower = False
        Me.txtListCol7.AllowNumber = False
        Me.txtListCol7.AllowUpper = False
        Me.txtListCol7.BackColorSet = ""
        Me.txtListCol7.DecimalPlace = 0
        Me.txtListCol7.FormatText = "###,##0"
        Me.txtListCol7.FractionMode = False
        Me.txtListCol7.FractionType = 1
        Me.txtListCol7.HankakuOnly = False
        Me.txtListCol7.HighlightText = True
        Me.txtListCol7.Location = New System.Drawing.Point(415, 111)
        Me.txtListCol7.MaxLength = 20
        Me.txtListCol7.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtListCol7.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtListCol7.MustBe = False
        Me.txtListCol7.Name = "txtListCol7"
        Me.txtListCol7.ObjectJpName = ""
        Me.txtListCol7.ReadOnly = True
        Me.txtListCol7.Size = New System.Drawing.Size(100, 19)
        Me.txtListCol7.TabIndex = 8
        Me.txtListCol7.TabStop = False
        Me.txtListCol7.Text = "0"
        Me.txtListCol7.TextMode = 0
        Me.txtListCol7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol7.ZenkakuOnly = False
        'lblListCol7
        Me.lblListCol7.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol7.Location = New System.Drawing.Point(330, 110)
        Me.lblListCol7.Name = "lblListCol7"
        Me.lblListCol7.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol7.TabIndex = 529
        Me.lblListCol7.Text = "店舗納品日"
        Me.lblListCol7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblListCol6
        Me.lblListCol6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol6.Location = New System.Drawing.Point(330, 80)
        Me.lblListCol6.Name = "lblListCol6"
        Me.lblListCol6.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol6.TabIndex = 528
        Me.lblListCol6.Text = "発注日"
        Me.lblListCol6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtListCol6
        Me.txtListCol6.AllowLower = False
        Me.txtListCol6.AllowNumber = False
        Me.txtListCol6.AllowUpper = False
        Me.txtListCol6.BackColorSet = ""
        Me.txtListCol6.DecimalPlace = 0
        Me.txtListCol6.FormatText = "###,##0"
        Me.txtListCol6.FractionMode = False
        Me.txtListCol6.FractionType = 1
        Me.txtListCol6.HankakuOnly = False
        Me.txtListCol6.HighlightText = True
        Me.txtListCol6.Location = New System.Drawing.Point(416, 82)
        Me.txtListCol6.MaxLength = 20
        Me.txtListCol6.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtListCol6.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtListCol6.MustBe = False
        Me.txtListCol6.Name = "txtListCol6"
        Me.txtListCol6.ObjectJpName = ""
        Me.txtListCol6.ReadOnly = True
        Me.txtListCol6.Size = New System.Drawing.Size(100, 19)
        Me.txtListCol6.TabIndex = 7
        Me.txtListCol6.TabStop = False
        Me.txtListCol6.Text = "0"
        Me.txtListCol6.TextMode = 0
        Me.txtListCol6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListCol6.ZenkakuOnly = False
        'lblListCol5
        Me.lblListCol5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol5.Location = New System.Drawing.Point(329, 51)
        Me.lblListCol5.Name = "lblListCol5"
        Me.lblListCol5.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol5.TabIndex = 9
        Me.lblListCol5.Text = "商品区分"
        Me.lblListCol5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol5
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
        Me.cboListCol5.Location = New System.Drawing.Point(415, 50)
        Me.cboListCol5.MaxLength = 256
        Me.cboListCol5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol5.MustBe = False
        Me.cboListCol5.Name = "cboListCol5"
        Me.cboListCol5.ObjectJpName = ""
        Me.cboListCol5.PressSearchMode = 0
        Me.cboListCol5.Size = New System.Drawing.Size(120, 20)
        Me.cboListCol5.SplitChr = ":"
        Me.cboListCol5.SplitMode = 1
        Me.cboListCol5.TabIndex = 6
        Me.cboListCol5.Text = "0"
        Me.cboListCol5.TextMode = 0
        Me.cboListCol5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol5.ZenkakuOnly = False
        'lblListCol4
        Me.lblListCol4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol4.Location = New System.Drawing.Point(329, 20)
        Me.lblListCol4.Name = "lblListCol4"
        Me.lblListCol4.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol4.TabIndex = 7
        Me.lblListCol4.Text = "取引先"
        Me.lblListCol4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol4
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
        Me.cboListCol4.Location = New System.Drawing.Point(415, 20)
        Me.cboListCol4.MaxLength = 256
        Me.cboListCol4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol4.MustBe = False
        Me.cboListCol4.Name = "cboListCol4"
        Me.cboListCol4.ObjectJpName = ""
        Me.cboListCol4.PressSearchMode = 0
        Me.cboListCol4.Size = New System.Drawing.Size(200, 20)
        Me.cboListCol4.SplitChr = ":"
        Me.cboListCol4.SplitMode = 1
        Me.cboListCol4.TabIndex = 5
        Me.cboListCol4.Text = "0"
        Me.cboListCol4.TextMode = 0
        Me.cboListCol4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol4.ZenkakuOnly = False
        'lblListCol3
        Me.lblListCol3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol3.Location = New System.Drawing.Point(20, 80)
        Me.lblListCol3.Name = "lblListCol3"
        Me.lblListCol3.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol3.TabIndex = 5
        Me.lblListCol3.Text = "DPTコード"
        Me.lblListCol3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'lblListCol2
        Me.lblListCol2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol2.Location = New System.Drawing.Point(20, 50)
        Me.lblListCol2.Name = "lblListCol2"
        Me.lblListCol2.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol2.TabIndex = 4
        Me.lblListCol2.Text = "店"
        Me.lblListCol2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cboListCol3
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
        Me.cboListCol3.Location = New System.Drawing.Point(106, 81)
        Me.cboListCol3.MaxLength = 256
        Me.cboListCol3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol3.MustBe = False
        Me.cboListCol3.Name = "cboListCol3"
        Me.cboListCol3.ObjectJpName = ""
        Me.cboListCol3.PressSearchMode = 0
        Me.cboListCol3.Size = New System.Drawing.Size(93, 20)
        Me.cboListCol3.SplitChr = ":"
        Me.cboListCol3.SplitMode = 0
        Me.cboListCol3.TabIndex = 3
        Me.cboListCol3.Text = "0"
        Me.cboListCol3.TextMode = 0
        Me.cboListCol3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol3.ZenkakuOnly = False
        'cboListCol2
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
        Me.cboListCol2.Location = New System.Drawing.Point(106, 51)
        Me.cboListCol2.MaxLength = 256
        Me.cboListCol2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol2.MustBe = False
        Me.cboListCol2.Name = "cboListCol2"
        Me.cboListCol2.ObjectJpName = ""
        Me.cboListCol2.PressSearchMode = 0
        Me.cboListCol2.Size = New System.Drawing.Size(200, 20)
        Me.cboListCol2.SplitChr = ":"
        Me.cboListCol2.SplitMode = 1
        Me.cboListCol2.TabIndex = 2
        Me.cboListCol2.Text = "0"
        Me.cboListCol2.TextMode = 0
        Me.cboListCol2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol2.ZenkakuOnly = False
        'cboListCol1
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
        Me.cboListCol1.Location = New System.Drawing.Point(106, 21)
        Me.cboListCol1.MaxLength = 256
        Me.cboListCol1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboListCol1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboListCol1.MustBe = False
        Me.cboListCol1.Name = "cboListCol1"
        Me.cboListCol1.ObjectJpName = ""
        Me.cboListCol1.PressSearchMode = 0
        Me.cboListCol1.Size = New System.Drawing.Size(200, 20)
        Me.cboListCol1.SplitChr = ":"
        Me.cboListCol1.SplitMode = 0
        Me.cboListCol1.TabIndex = 1
        Me.cboListCol1.Text = "0"
        Me.cboListCol1.TextMode = 0
        Me.cboListCol1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListCol1.ZenkakuOnly = False
        'lblListCol1
        Me.lblListCol1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblListCol1.Location = New System.Drawing.Point(20, 20)
        Me.lblListCol1.Name = "lblListCol1"
        Me.lblListCol1.Size = New System.Drawing.Size(80, 20)
        Me.lblListCol1.TabIndex = 0
        Me.lblListCol1.Text = "社"
        Me.lblListCol1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtDetailKey
        Me.txtDetailKey.AllowLower = False
        Me.txtDetailKey.AllowNumber = False
        Me.txtDetailKey.AllowUpper = False
        Me.txtDetailKey.BackColorSet = ""
        Me.txtDetailKey.DecimalPlace = 0
        Me.txtDetailKey.FormatText = "###,##0"
        Me.txtDetailKey.FractionMode = False
        Me.txtDetailKey.FractionType = 1
        Me.txtDetailKey.HankakuOnly = False
        Me.txtDetailKey.HighlightText = True
        Me.txtDetailKey.Location = New System.Drawing.Point(206, 21)
        Me.txtDetailKey.MaxLength = 20
        Me.txtDetailKey.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtDetailKey.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        Me.txtDetailKey.MustBe = False
        Me.txtDetailKey.Name = "txtDetailKey"
        Me.txtDetailKey.ObjectJpName = ""
        Me.txtDetailKey.ReadOnly = True
        Me.txtDetailKey.Size = New System.Drawing.Size(100, 19)
        Me.txtDetailKey.TabIndex = 535
        Me.txtDetailKey.TabStop = False
        Me.txtDetailKey.Text = "0"
        Me.txtDetailKey.TextMode = 0
        Me.txtDetailKey.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDetailKey.ZenkakuOnly = False
        'cboKeyNo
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
        Me.cboKeyNo.Location = New System.Drawing.Point(10, 35)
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
        Me.cboKeyNo.TabIndex = 4
        Me.cboKeyNo.Text = "0"
        Me.cboKeyNo.TextMode = 0
        Me.cboKeyNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboKeyNo.ZenkakuOnly = False
        'lblKeyNo
        Me.lblKeyNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyNo.Location = New System.Drawing.Point(10, 10)
        Me.lblKeyNo.Name = "lblKeyNo"
        Me.lblKeyNo.Size = New System.Drawing.Size(100, 20)
        Me.lblKeyNo.TabIndex = 5
        Me.lblKeyNo.Text = "伝票番号"
        Me.lblKeyNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'DataSet1
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        'DataTable1
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30, Me.DataColumn31})
        Me.DataTable1.TableName = "Table1"
        'DataColumn1
        Me.DataColumn1.ColumnName = DS_COL_INDEX
        'DataColumn2
        Me.DataColumn2.ColumnName = "Column1"
        'DataColumn3
        Me.DataColumn3.ColumnName = "Column2"
        'DataColumn4
        Me.DataColumn4.ColumnName = "Column3"
        'DataColumn5
        Me.DataColumn5.ColumnName = "Column4"
        'DataColumn6
        Me.DataColumn6.ColumnName = "Column5"
        'DataColumn7
        Me.DataColumn7.ColumnName = "Column6"
        'DataColumn8
        Me.DataColumn8.ColumnName = "Column7"
        'DataColumn9
        Me.DataColumn9.ColumnName = "Column8"
        'DataColumn10
        Me.DataColumn10.ColumnName = "Column9"
        'DataColumn11
        Me.DataColumn11.ColumnName = "Column10"
        'DataColumn12
        Me.DataColumn12.ColumnName = "Column11"
        'DataColumn13
        Me.DataColumn13.ColumnName = "Column12"
        'DataColumn14
        Me.DataColumn14.ColumnName = "Column13"
        'DataColumn15
        Me.DataColumn15.ColumnName = "Column14"
        'DataColumn16
        Me.DataColumn16.ColumnName = "Column15"
        'DataColumn17
        Me.DataColumn17.ColumnName = "Column16"
        'DataColumn18
        Me.DataColumn18.ColumnName = "Column17"
        'DataColumn19
        Me.DataColumn19.ColumnName = "Column18"
        'DataColumn20
        Me.DataColumn20.ColumnName = "Column19"
        'DataColumn21
        Me.DataColumn21.ColumnName = "Column20"
        'DataColumn22
        Me.DataColumn22.ColumnName = "Column21"
        'DataColumn23
        Me.DataColumn23.ColumnName = "Column22"
        'DataColumn24
        Me.DataColumn24.ColumnName = "Column23"
        'DataColumn25
        Me.DataColumn25.ColumnName = "Column24"
        'DataColumn26
        Me.DataColumn26.ColumnName = "Column25"
        'DataColumn27
        Me.DataColumn27.ColumnName = "Column26"
        'DataColumn28
        Me.DataColumn28.ColumnName = "Column27"
        'DataColumn29
        Me.DataColumn29.ColumnName = "Column28"
        'DataColumn30
        Me.DataColumn30.ColumnName = "Column29"
        'DataColumn31
        Me.DataColumn31.ColumnName = "Column30"
        'FrmV7TradeTelephoneForNorritro
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(970, 658)
        Me.Controls.Add(Me.ctlPanel)
        Me.Controls.Add(Me.ToolBar5)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar4)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7TradeTelephoneForNorritro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "電話/FAX受注入力"
        Me.ctlPanel.ResumeLayout(False)
        Me.grpDetails.ResumeLayout(False)
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpOptionItem.ResumeLayout(False)
        Me.grpCenterInfo.ResumeLayout(False)
        Me.grpCenterInfo.PerformLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
