Partial Public Class FrmV7PaymentList
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        scr = Nothing
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャーは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PaymentList))
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle5 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle6 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle7 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle8 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ctlPanel = New System.Windows.Forms.Panel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.grpPayDataList = New System.Windows.Forms.GroupBox()
        Me.DataSet4 = New System.Data.DataSet()
        Me.DataTable4 = New System.Data.DataTable()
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
        Me.DataColumn32 = New System.Data.DataColumn()
        Me.DataColumn33 = New System.Data.DataColumn()
        Me.DataColumn34 = New System.Data.DataColumn()
        Me.DataColumn35 = New System.Data.DataColumn()
        Me.DataColumn36 = New System.Data.DataColumn()
        Me.DataColumn37 = New System.Data.DataColumn()
        Me.DataColumn39 = New System.Data.DataColumn()
        Me.grpWhereAdd = New System.Windows.Forms.GroupBox()
        Me.cmbPayContent = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblHyphen4 = New System.Windows.Forms.Label()
        Me.lblHyphen3 = New System.Windows.Forms.Label()
        Me.cmbToriCDTo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbToriCDFrom = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbKeijyoTo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbKeijyoFrom = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbKeijyoBusyo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbHojin = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblHojin = New System.Windows.Forms.Label()
        Me.lblTorihiki = New System.Windows.Forms.Label()
        Me.lblKeijoDT = New System.Windows.Forms.Label()
        Me.lblKeijyo = New System.Windows.Forms.Label()
        Me.lblPayContent = New System.Windows.Forms.Label()
        Me.pnlHead = New System.Windows.Forms.Panel()
        Me.grpPaySumData = New System.Windows.Forms.GroupBox()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.DataColumn38 = New System.Data.DataColumn()
        Me.grpTarget = New System.Windows.Forms.GroupBox()
        Me.btnSearch = New System.Windows.Forms.Button()
        Me.lblHyphen2 = New System.Windows.Forms.Label()
        Me.cmbEndDateTo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbEndDateFrom = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblEndDate = New System.Windows.Forms.Label()
        Me.lblHyphen1 = New System.Windows.Forms.Label()
        Me.cmbRecvDateTo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbRecvDateFrom = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblRecvDate = New System.Windows.Forms.Label()
        Me.grpPayDetailSumData = New System.Windows.Forms.GroupBox()
        Me.txtColB = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblColB = New System.Windows.Forms.Label()
        Me.lblHojinCDNM = New System.Windows.Forms.Label()
        Me.lblHojinNM = New System.Windows.Forms.Label()
        Me.lblColA = New System.Windows.Forms.Label()
        Me.DataSet2 = New System.Data.DataSet()
        Me.DataTable2 = New System.Data.DataTable()
        Me.DataColumn6 = New System.Data.DataColumn()
        Me.DataColumn7 = New System.Data.DataColumn()
        Me.DataColumn8 = New System.Data.DataColumn()
        Me.DataColumn9 = New System.Data.DataColumn()
        Me.DataColumn10 = New System.Data.DataColumn()
        Me.DataSet3 = New System.Data.DataSet()
        Me.DataTable3 = New System.Data.DataTable()
        Me.DataColumn11 = New System.Data.DataColumn()
        Me.DataColumn12 = New System.Data.DataColumn()
        Me.DataColumn13 = New System.Data.DataColumn()
        Me.DataColumn14 = New System.Data.DataColumn()
        Me.DataColumn15 = New System.Data.DataColumn()
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.toolbtnExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.GcMRPaySumInfoList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.mrTmpl_List1 = New mrTmpl_List1()
        Me.GcMRHojinList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.mrTmpl_HojinList = New mrTmpl_HojinList()
        Me.GcMRKeizyoList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.mrTmpl_KeijyoList = New mrTmpl_KeijyoList()
        Me.GcMRPayDataList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.mrTmpl_List2 = New mrTmpl_List2()
        Me.ctlPanel.SuspendLayout()
        Me.pnlDetails.SuspendLayout()
        Me.grpPayDataList.SuspendLayout()
        CType(Me.DataSet4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWhereAdd.SuspendLayout()
        Me.pnlHead.SuspendLayout()
        Me.grpPaySumData.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTarget.SuspendLayout()
        Me.grpPayDetailSumData.SuspendLayout()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlPanel
        '
        Me.ctlPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlPanel.Controls.Add(Me.pnlDetails)
        Me.ctlPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlPanel.Name = "ctlPanel"
        Me.ctlPanel.Size = New System.Drawing.Size(1002, 648)
        Me.ctlPanel.TabIndex = 11
        '
        'pnlDetails
        '
        Me.pnlDetails.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.pnlDetails.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlDetails.Controls.Add(Me.grpPayDataList)
        Me.pnlDetails.Controls.Add(Me.grpWhereAdd)
        Me.pnlDetails.Location = New System.Drawing.Point(0, 328)
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(1002, 320)
        Me.pnlDetails.TabIndex = 239
        '
        'grpPayDataList
        '
        Me.grpPayDataList.BackColor = System.Drawing.Color.Transparent
        Me.grpPayDataList.Controls.Add(Me.GcMRPayDataList)
        Me.grpPayDataList.Location = New System.Drawing.Point(15, 77)
        Me.grpPayDataList.Name = "grpPayDataList"
        Me.grpPayDataList.Size = New System.Drawing.Size(972, 228)
        Me.grpPayDataList.TabIndex = 18
        Me.grpPayDataList.TabStop = False
        Me.grpPayDataList.Text = "支払データ一覧"
        '
        'DataSet4
        '
        Me.DataSet4.DataSetName = "NewDataSet"
        Me.DataSet4.Tables.AddRange(New System.Data.DataTable() {Me.DataTable4})
        '
        'DataTable4
        '
        Me.DataTable4.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30, Me.DataColumn31, Me.DataColumn32, Me.DataColumn33, Me.DataColumn34, Me.DataColumn35, Me.DataColumn36, Me.DataColumn37, Me.DataColumn39})
        Me.DataTable4.TableName = "Table1"
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "ColKey1"
        '
        'DataColumn17
        '
        Me.DataColumn17.ColumnName = "Column1"
        '
        'DataColumn18
        '
        Me.DataColumn18.ColumnName = "Column2"
        '
        'DataColumn19
        '
        Me.DataColumn19.ColumnName = "Column3"
        '
        'DataColumn20
        '
        Me.DataColumn20.ColumnName = "Column4"
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "Column5"
        '
        'DataColumn22
        '
        Me.DataColumn22.ColumnName = "Column6"
        '
        'DataColumn23
        '
        Me.DataColumn23.ColumnName = "Column7"
        '
        'DataColumn24
        '
        Me.DataColumn24.ColumnName = "Column8"
        '
        'DataColumn25
        '
        Me.DataColumn25.ColumnName = "Column9"
        '
        'DataColumn26
        '
        Me.DataColumn26.ColumnName = "Column10"
        '
        'DataColumn27
        '
        Me.DataColumn27.ColumnName = "Column11"
        '
        'DataColumn28
        '
        Me.DataColumn28.ColumnName = "Column12"
        '
        'DataColumn29
        '
        Me.DataColumn29.ColumnName = "Column13"
        '
        'DataColumn30
        '
        Me.DataColumn30.ColumnName = "Column14"
        '
        'DataColumn31
        '
        Me.DataColumn31.ColumnName = "Column15"
        '
        'DataColumn32
        '
        Me.DataColumn32.ColumnName = "Column16"
        '
        'DataColumn33
        '
        Me.DataColumn33.ColumnName = "Column17"
        '
        'DataColumn34
        '
        Me.DataColumn34.ColumnName = "Column18"
        '
        'DataColumn35
        '
        Me.DataColumn35.ColumnName = "Column19"
        '
        'DataColumn36
        '
        Me.DataColumn36.ColumnName = "Column20"
        '
        'DataColumn37
        '
        Me.DataColumn37.ColumnName = "Column21"
        '
        'DataColumn39
        '
        Me.DataColumn39.ColumnName = "Column22"
        '
        'grpWhereAdd
        '
        Me.grpWhereAdd.Controls.Add(Me.cmbPayContent)
        Me.grpWhereAdd.Controls.Add(Me.lblHyphen4)
        Me.grpWhereAdd.Controls.Add(Me.lblHyphen3)
        Me.grpWhereAdd.Controls.Add(Me.cmbToriCDTo)
        Me.grpWhereAdd.Controls.Add(Me.cmbToriCDFrom)
        Me.grpWhereAdd.Controls.Add(Me.cmbKeijyoTo)
        Me.grpWhereAdd.Controls.Add(Me.cmbKeijyoFrom)
        Me.grpWhereAdd.Controls.Add(Me.cmbKeijyoBusyo)
        Me.grpWhereAdd.Controls.Add(Me.cmbHojin)
        Me.grpWhereAdd.Controls.Add(Me.lblHojin)
        Me.grpWhereAdd.Controls.Add(Me.lblTorihiki)
        Me.grpWhereAdd.Controls.Add(Me.lblKeijoDT)
        Me.grpWhereAdd.Controls.Add(Me.lblKeijyo)
        Me.grpWhereAdd.Controls.Add(Me.lblPayContent)
        Me.grpWhereAdd.Location = New System.Drawing.Point(15, 12)
        Me.grpWhereAdd.Name = "grpWhereAdd"
        Me.grpWhereAdd.Size = New System.Drawing.Size(972, 56)
        Me.grpWhereAdd.TabIndex = 10
        Me.grpWhereAdd.TabStop = False
        Me.grpWhereAdd.Text = "支払データ絞込条件"
        '
        'cmbPayContent
        '
        Me.cmbPayContent.AllowLower = False
        Me.cmbPayContent.AllowNumber = False
        Me.cmbPayContent.AllowUpper = False
        Me.cmbPayContent.BackColorSet = ""
        Me.cmbPayContent.DecimalPlace = 0
        Me.cmbPayContent.FormatText = ""
        Me.cmbPayContent.FormattingEnabled = True
        Me.cmbPayContent.Fraction_Mode = False
        Me.cmbPayContent.FractionType = 1
        Me.cmbPayContent.HankakuOnly = False
        Me.cmbPayContent.HighlightText = True
        Me.cmbPayContent.Location = New System.Drawing.Point(853, 24)
        Me.cmbPayContent.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbPayContent.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbPayContent.MustBe = False
        Me.cmbPayContent.Name = "cmbPayContent"
        Me.cmbPayContent.ObjectJpName = ""
        Me.cmbPayContent.PressSearchMode = 0
        Me.cmbPayContent.Size = New System.Drawing.Size(105, 20)
        Me.cmbPayContent.SplitChr = ":"
        Me.cmbPayContent.SplitMode = 0
        Me.cmbPayContent.TabIndex = 17
        Me.cmbPayContent.Text = "0"
        Me.cmbPayContent.TextMode = 0
        Me.cmbPayContent.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbPayContent.ZenkakuOnly = False
        '
        'lblHyphen4
        '
        Me.lblHyphen4.AutoSize = True
        Me.lblHyphen4.Location = New System.Drawing.Point(694, 27)
        Me.lblHyphen4.Name = "lblHyphen4"
        Me.lblHyphen4.Size = New System.Drawing.Size(17, 12)
        Me.lblHyphen4.TabIndex = 396
        Me.lblHyphen4.Text = "～"
        '
        'lblHyphen3
        '
        Me.lblHyphen3.AutoSize = True
        Me.lblHyphen3.Location = New System.Drawing.Point(464, 27)
        Me.lblHyphen3.Name = "lblHyphen3"
        Me.lblHyphen3.Size = New System.Drawing.Size(17, 12)
        Me.lblHyphen3.TabIndex = 394
        Me.lblHyphen3.Text = "～"
        '
        'cmbToriCDTo
        '
        Me.cmbToriCDTo.AllowLower = False
        Me.cmbToriCDTo.AllowNumber = False
        Me.cmbToriCDTo.AllowUpper = False
        Me.cmbToriCDTo.BackColorSet = ""
        Me.cmbToriCDTo.DecimalPlace = 0
        Me.cmbToriCDTo.FormatText = "###,###,###.##"
        Me.cmbToriCDTo.Fraction_Mode = False
        Me.cmbToriCDTo.FractionType = 1
        Me.cmbToriCDTo.HankakuOnly = False
        Me.cmbToriCDTo.HighlightText = True
        Me.cmbToriCDTo.Location = New System.Drawing.Point(712, 24)
        Me.cmbToriCDTo.MaxLength = 13
        Me.cmbToriCDTo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDTo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDTo.MustBe = False
        Me.cmbToriCDTo.Name = "cmbToriCDTo"
        Me.cmbToriCDTo.ObjectJpName = ""
        Me.cmbToriCDTo.PressSearchMode = 0
        Me.cmbToriCDTo.Size = New System.Drawing.Size(70, 20)
        Me.cmbToriCDTo.SplitChr = ":"
        Me.cmbToriCDTo.SplitMode = 0
        Me.cmbToriCDTo.TabIndex = 16
        Me.cmbToriCDTo.Text = " "
        Me.cmbToriCDTo.TextMode = 0
        Me.cmbToriCDTo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDTo.ZenkakuOnly = False
        '
        'cmbToriCDFrom
        '
        Me.cmbToriCDFrom.AllowLower = False
        Me.cmbToriCDFrom.AllowNumber = False
        Me.cmbToriCDFrom.AllowUpper = False
        Me.cmbToriCDFrom.BackColorSet = ""
        Me.cmbToriCDFrom.DecimalPlace = 0
        Me.cmbToriCDFrom.FormatText = "###,###,###.##"
        Me.cmbToriCDFrom.Fraction_Mode = False
        Me.cmbToriCDFrom.FractionType = 1
        Me.cmbToriCDFrom.HankakuOnly = False
        Me.cmbToriCDFrom.HighlightText = True
        Me.cmbToriCDFrom.Location = New System.Drawing.Point(623, 24)
        Me.cmbToriCDFrom.MaxLength = 13
        Me.cmbToriCDFrom.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDFrom.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDFrom.MustBe = False
        Me.cmbToriCDFrom.Name = "cmbToriCDFrom"
        Me.cmbToriCDFrom.ObjectJpName = ""
        Me.cmbToriCDFrom.PressSearchMode = 0
        Me.cmbToriCDFrom.Size = New System.Drawing.Size(70, 20)
        Me.cmbToriCDFrom.SplitChr = ":"
        Me.cmbToriCDFrom.SplitMode = 0
        Me.cmbToriCDFrom.TabIndex = 15
        Me.cmbToriCDFrom.Text = " "
        Me.cmbToriCDFrom.TextMode = 0
        Me.cmbToriCDFrom.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbToriCDFrom.ZenkakuOnly = False
        '
        'cmbKeijyoTo
        '
        Me.cmbKeijyoTo.AllowLower = False
        Me.cmbKeijyoTo.AllowNumber = False
        Me.cmbKeijyoTo.AllowUpper = False
        Me.cmbKeijyoTo.BackColorSet = ""
        Me.cmbKeijyoTo.DecimalPlace = 0
        Me.cmbKeijyoTo.FormatText = ""
        Me.cmbKeijyoTo.FormattingEnabled = True
        Me.cmbKeijyoTo.Fraction_Mode = False
        Me.cmbKeijyoTo.FractionType = 1
        Me.cmbKeijyoTo.HankakuOnly = False
        Me.cmbKeijyoTo.HighlightText = True
        Me.cmbKeijyoTo.Location = New System.Drawing.Point(482, 24)
        Me.cmbKeijyoTo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoTo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoTo.MustBe = False
        Me.cmbKeijyoTo.Name = "cmbKeijyoTo"
        Me.cmbKeijyoTo.ObjectJpName = ""
        Me.cmbKeijyoTo.PressSearchMode = 0
        Me.cmbKeijyoTo.Size = New System.Drawing.Size(70, 20)
        Me.cmbKeijyoTo.SplitChr = ":"
        Me.cmbKeijyoTo.SplitMode = 0
        Me.cmbKeijyoTo.TabIndex = 14
        Me.cmbKeijyoTo.Text = "0"
        Me.cmbKeijyoTo.TextMode = 0
        Me.cmbKeijyoTo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoTo.ZenkakuOnly = False
        '
        'cmbKeijyoFrom
        '
        Me.cmbKeijyoFrom.AllowLower = False
        Me.cmbKeijyoFrom.AllowNumber = False
        Me.cmbKeijyoFrom.AllowUpper = False
        Me.cmbKeijyoFrom.BackColorSet = ""
        Me.cmbKeijyoFrom.DecimalPlace = 0
        Me.cmbKeijyoFrom.FormatText = ""
        Me.cmbKeijyoFrom.FormattingEnabled = True
        Me.cmbKeijyoFrom.Fraction_Mode = False
        Me.cmbKeijyoFrom.FractionType = 1
        Me.cmbKeijyoFrom.HankakuOnly = False
        Me.cmbKeijyoFrom.HighlightText = True
        Me.cmbKeijyoFrom.Location = New System.Drawing.Point(393, 24)
        Me.cmbKeijyoFrom.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoFrom.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoFrom.MustBe = False
        Me.cmbKeijyoFrom.Name = "cmbKeijyoFrom"
        Me.cmbKeijyoFrom.ObjectJpName = ""
        Me.cmbKeijyoFrom.PressSearchMode = 0
        Me.cmbKeijyoFrom.Size = New System.Drawing.Size(70, 20)
        Me.cmbKeijyoFrom.SplitChr = ":"
        Me.cmbKeijyoFrom.SplitMode = 0
        Me.cmbKeijyoFrom.TabIndex = 13
        Me.cmbKeijyoFrom.Text = "0"
        Me.cmbKeijyoFrom.TextMode = 0
        Me.cmbKeijyoFrom.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoFrom.ZenkakuOnly = False
        '
        'cmbKeijyoBusyo
        '
        Me.cmbKeijyoBusyo.AllowLower = False
        Me.cmbKeijyoBusyo.AllowNumber = False
        Me.cmbKeijyoBusyo.AllowUpper = False
        Me.cmbKeijyoBusyo.BackColorSet = ""
        Me.cmbKeijyoBusyo.DecimalPlace = 0
        Me.cmbKeijyoBusyo.FormatText = ""
        Me.cmbKeijyoBusyo.FormattingEnabled = True
        Me.cmbKeijyoBusyo.Fraction_Mode = False
        Me.cmbKeijyoBusyo.FractionType = 1
        Me.cmbKeijyoBusyo.HankakuOnly = False
        Me.cmbKeijyoBusyo.HighlightText = True
        Me.cmbKeijyoBusyo.Location = New System.Drawing.Point(217, 24)
        Me.cmbKeijyoBusyo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoBusyo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoBusyo.MustBe = False
        Me.cmbKeijyoBusyo.Name = "cmbKeijyoBusyo"
        Me.cmbKeijyoBusyo.ObjectJpName = ""
        Me.cmbKeijyoBusyo.PressSearchMode = 0
        Me.cmbKeijyoBusyo.Size = New System.Drawing.Size(120, 20)
        Me.cmbKeijyoBusyo.SplitChr = ":"
        Me.cmbKeijyoBusyo.SplitMode = 0
        Me.cmbKeijyoBusyo.TabIndex = 12
        Me.cmbKeijyoBusyo.Text = "0"
        Me.cmbKeijyoBusyo.TextMode = 0
        Me.cmbKeijyoBusyo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeijyoBusyo.ZenkakuOnly = False
        '
        'cmbHojin
        '
        Me.cmbHojin.AllowLower = False
        Me.cmbHojin.AllowNumber = False
        Me.cmbHojin.AllowUpper = False
        Me.cmbHojin.BackColorSet = ""
        Me.cmbHojin.DecimalPlace = 0
        Me.cmbHojin.FormatText = ""
        Me.cmbHojin.FormattingEnabled = True
        Me.cmbHojin.Fraction_Mode = False
        Me.cmbHojin.FractionType = 1
        Me.cmbHojin.HankakuOnly = False
        Me.cmbHojin.HighlightText = True
        Me.cmbHojin.Location = New System.Drawing.Point(76, 24)
        Me.cmbHojin.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbHojin.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbHojin.MustBe = False
        Me.cmbHojin.Name = "cmbHojin"
        Me.cmbHojin.ObjectJpName = ""
        Me.cmbHojin.PressSearchMode = 0
        Me.cmbHojin.Size = New System.Drawing.Size(70, 20)
        Me.cmbHojin.SplitChr = ":"
        Me.cmbHojin.SplitMode = 0
        Me.cmbHojin.TabIndex = 11
        Me.cmbHojin.Text = "0"
        Me.cmbHojin.TextMode = 0
        Me.cmbHojin.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbHojin.ZenkakuOnly = False
        '
        'lblHojin
        '
        Me.lblHojin.Location = New System.Drawing.Point(15, 27)
        Me.lblHojin.Name = "lblHojin"
        Me.lblHojin.Size = New System.Drawing.Size(60, 21)
        Me.lblHojin.TabIndex = 391
        Me.lblHojin.Text = "支払法人"
        '
        'lblTorihiki
        '
        Me.lblTorihiki.ForeColor = System.Drawing.Color.Black
        Me.lblTorihiki.Location = New System.Drawing.Point(562, 27)
        Me.lblTorihiki.Name = "lblTorihiki"
        Me.lblTorihiki.Size = New System.Drawing.Size(60, 21)
        Me.lblTorihiki.TabIndex = 395
        Me.lblTorihiki.Text = "取引番号"
        '
        'lblKeijoDT
        '
        Me.lblKeijoDT.ForeColor = System.Drawing.Color.Black
        Me.lblKeijoDT.Location = New System.Drawing.Point(340, 27)
        Me.lblKeijoDT.Name = "lblKeijoDT"
        Me.lblKeijoDT.Size = New System.Drawing.Size(60, 21)
        Me.lblKeijoDT.TabIndex = 393
        Me.lblKeijoDT.Text = "計上日"
        '
        'lblKeijyo
        '
        Me.lblKeijyo.ForeColor = System.Drawing.Color.Black
        Me.lblKeijyo.Location = New System.Drawing.Point(156, 27)
        Me.lblKeijyo.Name = "lblKeijyo"
        Me.lblKeijyo.Size = New System.Drawing.Size(60, 21)
        Me.lblKeijyo.TabIndex = 392
        Me.lblKeijyo.Text = "計上部署"
        '
        'lblPayContent
        '
        Me.lblPayContent.Location = New System.Drawing.Point(792, 27)
        Me.lblPayContent.Name = "lblPayContent"
        Me.lblPayContent.Size = New System.Drawing.Size(60, 21)
        Me.lblPayContent.TabIndex = 397
        Me.lblPayContent.Text = "支払内容"
        '
        'pnlHead
        '
        Me.pnlHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.pnlHead.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlHead.Controls.Add(Me.grpPaySumData)
        Me.pnlHead.Controls.Add(Me.grpTarget)
        Me.pnlHead.Controls.Add(Me.grpPayDetailSumData)
        Me.pnlHead.Location = New System.Drawing.Point(0, 56)
        Me.pnlHead.Name = "pnlHead"
        Me.pnlHead.Size = New System.Drawing.Size(1002, 327)
        Me.pnlHead.TabIndex = 238
        '
        'grpPaySumData
        '
        Me.grpPaySumData.Controls.Add(Me.GcMRPaySumInfoList)
        Me.grpPaySumData.Location = New System.Drawing.Point(438, 6)
        Me.grpPaySumData.Name = "grpPaySumData"
        Me.grpPaySumData.Size = New System.Drawing.Size(549, 131)
        Me.grpPaySumData.TabIndex = 6
        Me.grpPaySumData.TabStop = False
        Me.grpPaySumData.Text = "支払合計情報"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn38})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.Caption = "ColKey1"
        Me.DataColumn1.ColumnName = "ColKey1"
        '
        'DataColumn2
        '
        Me.DataColumn2.Caption = "Column1"
        Me.DataColumn2.ColumnName = "Column1"
        '
        'DataColumn3
        '
        Me.DataColumn3.Caption = "Column2"
        Me.DataColumn3.ColumnName = "Column2"
        '
        'DataColumn4
        '
        Me.DataColumn4.Caption = "Column3"
        Me.DataColumn4.ColumnName = "Column3"
        '
        'DataColumn5
        '
        Me.DataColumn5.Caption = "Column4"
        Me.DataColumn5.ColumnName = "Column4"
        '
        'DataColumn38
        '
        Me.DataColumn38.Caption = "Column5"
        Me.DataColumn38.ColumnName = "Column5"
        '
        'grpTarget
        '
        Me.grpTarget.Controls.Add(Me.btnSearch)
        Me.grpTarget.Controls.Add(Me.lblHyphen2)
        Me.grpTarget.Controls.Add(Me.cmbEndDateTo)
        Me.grpTarget.Controls.Add(Me.cmbEndDateFrom)
        Me.grpTarget.Controls.Add(Me.lblEndDate)
        Me.grpTarget.Controls.Add(Me.lblHyphen1)
        Me.grpTarget.Controls.Add(Me.cmbRecvDateTo)
        Me.grpTarget.Controls.Add(Me.cmbRecvDateFrom)
        Me.grpTarget.Controls.Add(Me.lblRecvDate)
        Me.grpTarget.Location = New System.Drawing.Point(15, 6)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(407, 93)
        Me.grpTarget.TabIndex = 0
        Me.grpTarget.TabStop = False
        Me.grpTarget.Text = "対象"
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSearch.Location = New System.Drawing.Point(340, 58)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(52, 23)
        Me.btnSearch.TabIndex = 5
        Me.btnSearch.Text = "検索"
        Me.btnSearch.UseVisualStyleBackColor = False
        '
        'lblHyphen2
        '
        Me.lblHyphen2.AutoSize = True
        Me.lblHyphen2.Location = New System.Drawing.Point(187, 61)
        Me.lblHyphen2.Name = "lblHyphen2"
        Me.lblHyphen2.Size = New System.Drawing.Size(17, 12)
        Me.lblHyphen2.TabIndex = 383
        Me.lblHyphen2.Text = "～"
        '
        'cmbEndDateTo
        '
        Me.cmbEndDateTo.AllowLower = False
        Me.cmbEndDateTo.AllowNumber = False
        Me.cmbEndDateTo.AllowUpper = False
        Me.cmbEndDateTo.BackColorSet = ""
        Me.cmbEndDateTo.DecimalPlace = 0
        Me.cmbEndDateTo.FormatText = ""
        Me.cmbEndDateTo.FormattingEnabled = True
        Me.cmbEndDateTo.Fraction_Mode = False
        Me.cmbEndDateTo.FractionType = 1
        Me.cmbEndDateTo.HankakuOnly = False
        Me.cmbEndDateTo.HighlightText = True
        Me.cmbEndDateTo.Location = New System.Drawing.Point(205, 58)
        Me.cmbEndDateTo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateTo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateTo.MustBe = False
        Me.cmbEndDateTo.Name = "cmbEndDateTo"
        Me.cmbEndDateTo.ObjectJpName = ""
        Me.cmbEndDateTo.PressSearchMode = 0
        Me.cmbEndDateTo.Size = New System.Drawing.Size(125, 20)
        Me.cmbEndDateTo.SplitChr = ":"
        Me.cmbEndDateTo.SplitMode = 0
        Me.cmbEndDateTo.TabIndex = 4
        Me.cmbEndDateTo.Text = "0"
        Me.cmbEndDateTo.TextMode = 0
        Me.cmbEndDateTo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateTo.ZenkakuOnly = False
        '
        'cmbEndDateFrom
        '
        Me.cmbEndDateFrom.AllowLower = False
        Me.cmbEndDateFrom.AllowNumber = False
        Me.cmbEndDateFrom.AllowUpper = False
        Me.cmbEndDateFrom.BackColorSet = ""
        Me.cmbEndDateFrom.DecimalPlace = 0
        Me.cmbEndDateFrom.FormatText = ""
        Me.cmbEndDateFrom.FormattingEnabled = True
        Me.cmbEndDateFrom.Fraction_Mode = False
        Me.cmbEndDateFrom.FractionType = 1
        Me.cmbEndDateFrom.HankakuOnly = False
        Me.cmbEndDateFrom.HighlightText = True
        Me.cmbEndDateFrom.Location = New System.Drawing.Point(61, 58)
        Me.cmbEndDateFrom.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateFrom.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateFrom.MustBe = False
        Me.cmbEndDateFrom.Name = "cmbEndDateFrom"
        Me.cmbEndDateFrom.ObjectJpName = ""
        Me.cmbEndDateFrom.PressSearchMode = 0
        Me.cmbEndDateFrom.Size = New System.Drawing.Size(125, 20)
        Me.cmbEndDateFrom.SplitChr = ":"
        Me.cmbEndDateFrom.SplitMode = 0
        Me.cmbEndDateFrom.TabIndex = 3
        Me.cmbEndDateFrom.Text = "0"
        Me.cmbEndDateFrom.TextMode = 0
        Me.cmbEndDateFrom.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbEndDateFrom.ZenkakuOnly = False
        '
        'lblEndDate
        '
        Me.lblEndDate.ForeColor = System.Drawing.Color.Black
        Me.lblEndDate.Location = New System.Drawing.Point(15, 61)
        Me.lblEndDate.Name = "lblEndDate"
        Me.lblEndDate.Size = New System.Drawing.Size(45, 21)
        Me.lblEndDate.TabIndex = 382
        Me.lblEndDate.Text = "締め日"
        '
        'lblHyphen1
        '
        Me.lblHyphen1.AutoSize = True
        Me.lblHyphen1.Location = New System.Drawing.Point(187, 28)
        Me.lblHyphen1.Name = "lblHyphen1"
        Me.lblHyphen1.Size = New System.Drawing.Size(17, 12)
        Me.lblHyphen1.TabIndex = 381
        Me.lblHyphen1.Text = "～"
        '
        'cmbRecvDateTo
        '
        Me.cmbRecvDateTo.AllowLower = False
        Me.cmbRecvDateTo.AllowNumber = False
        Me.cmbRecvDateTo.AllowUpper = False
        Me.cmbRecvDateTo.BackColorSet = ""
        Me.cmbRecvDateTo.DecimalPlace = 0
        Me.cmbRecvDateTo.FormatText = ""
        Me.cmbRecvDateTo.FormattingEnabled = True
        Me.cmbRecvDateTo.Fraction_Mode = False
        Me.cmbRecvDateTo.FractionType = 1
        Me.cmbRecvDateTo.HankakuOnly = False
        Me.cmbRecvDateTo.HighlightText = True
        Me.cmbRecvDateTo.Location = New System.Drawing.Point(205, 25)
        Me.cmbRecvDateTo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateTo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateTo.MustBe = False
        Me.cmbRecvDateTo.Name = "cmbRecvDateTo"
        Me.cmbRecvDateTo.ObjectJpName = ""
        Me.cmbRecvDateTo.PressSearchMode = 0
        Me.cmbRecvDateTo.Size = New System.Drawing.Size(125, 20)
        Me.cmbRecvDateTo.SplitChr = ":"
        Me.cmbRecvDateTo.SplitMode = 0
        Me.cmbRecvDateTo.TabIndex = 2
        Me.cmbRecvDateTo.Text = "0"
        Me.cmbRecvDateTo.TextMode = 0
        Me.cmbRecvDateTo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateTo.ZenkakuOnly = False
        '
        'cmbRecvDateFrom
        '
        Me.cmbRecvDateFrom.AllowLower = False
        Me.cmbRecvDateFrom.AllowNumber = False
        Me.cmbRecvDateFrom.AllowUpper = False
        Me.cmbRecvDateFrom.BackColorSet = ""
        Me.cmbRecvDateFrom.DecimalPlace = 0
        Me.cmbRecvDateFrom.FormatText = ""
        Me.cmbRecvDateFrom.FormattingEnabled = True
        Me.cmbRecvDateFrom.Fraction_Mode = False
        Me.cmbRecvDateFrom.FractionType = 1
        Me.cmbRecvDateFrom.HankakuOnly = False
        Me.cmbRecvDateFrom.HighlightText = True
        Me.cmbRecvDateFrom.Location = New System.Drawing.Point(61, 25)
        Me.cmbRecvDateFrom.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateFrom.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateFrom.MustBe = False
        Me.cmbRecvDateFrom.Name = "cmbRecvDateFrom"
        Me.cmbRecvDateFrom.ObjectJpName = ""
        Me.cmbRecvDateFrom.PressSearchMode = 0
        Me.cmbRecvDateFrom.Size = New System.Drawing.Size(125, 20)
        Me.cmbRecvDateFrom.SplitChr = ":"
        Me.cmbRecvDateFrom.SplitMode = 0
        Me.cmbRecvDateFrom.TabIndex = 1
        Me.cmbRecvDateFrom.Text = "0"
        Me.cmbRecvDateFrom.TextMode = 0
        Me.cmbRecvDateFrom.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbRecvDateFrom.ZenkakuOnly = False
        '
        'lblRecvDate
        '
        Me.lblRecvDate.ForeColor = System.Drawing.Color.Black
        Me.lblRecvDate.Location = New System.Drawing.Point(15, 28)
        Me.lblRecvDate.Name = "lblRecvDate"
        Me.lblRecvDate.Size = New System.Drawing.Size(45, 21)
        Me.lblRecvDate.TabIndex = 380
        Me.lblRecvDate.Text = "受信日"
        '
        'grpPayDetailSumData
        '
        Me.grpPayDetailSumData.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpPayDetailSumData.Controls.Add(Me.txtColB)
        Me.grpPayDetailSumData.Controls.Add(Me.txtColA)
        Me.grpPayDetailSumData.Controls.Add(Me.lblColB)
        Me.grpPayDetailSumData.Controls.Add(Me.lblHojinCDNM)
        Me.grpPayDetailSumData.Controls.Add(Me.lblHojinNM)
        Me.grpPayDetailSumData.Controls.Add(Me.lblColA)
        Me.grpPayDetailSumData.Controls.Add(Me.GcMRHojinList)
        Me.grpPayDetailSumData.Controls.Add(Me.GcMRKeizyoList)
        Me.grpPayDetailSumData.Location = New System.Drawing.Point(15, 143)
        Me.grpPayDetailSumData.Name = "grpPayDetailSumData"
        Me.grpPayDetailSumData.Size = New System.Drawing.Size(972, 167)
        Me.grpPayDetailSumData.TabIndex = 7
        Me.grpPayDetailSumData.TabStop = False
        Me.grpPayDetailSumData.Text = "支払明細サマリ情報"
        '
        'txtColB
        '
        Me.txtColB.AllowLower = False
        Me.txtColB.AllowNumber = False
        Me.txtColB.AllowUpper = False
        Me.txtColB.BackColorSet = ""
        Me.txtColB.DecimalPlace = 0
        Me.txtColB.FormatText = "##,###,###,##0"
        Me.txtColB.FractionMode = False
        Me.txtColB.FractionType = 1
        Me.txtColB.HankakuOnly = False
        Me.txtColB.HighlightText = True
        Me.txtColB.Location = New System.Drawing.Point(116, 31)
        Me.txtColB.MaxLength = 0
        Me.txtColB.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB.MinValue = New Decimal(New Integer() {1215752191, 23, 0, -2147483648})
        Me.txtColB.MustBe = False
        Me.txtColB.Name = "txtColB"
        Me.txtColB.ObjectJpName = ""
        Me.txtColB.Size = New System.Drawing.Size(101, 19)
        Me.txtColB.TabIndex = 9
        Me.txtColB.Tag = "txtColB"
        Me.txtColB.Text = "0"
        Me.txtColB.TextMode = 0
        Me.txtColB.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB.ZenkakuOnly = False
        '
        'txtColA
        '
        Me.txtColA.AllowLower = False
        Me.txtColA.AllowNumber = False
        Me.txtColA.AllowUpper = False
        Me.txtColA.BackColorSet = ""
        Me.txtColA.DecimalPlace = 0
        Me.txtColA.FormatText = "###,###,##0"
        Me.txtColA.FractionMode = False
        Me.txtColA.FractionType = 1
        Me.txtColA.HankakuOnly = False
        Me.txtColA.HighlightText = True
        Me.txtColA.Location = New System.Drawing.Point(15, 31)
        Me.txtColA.MaxLength = 0
        Me.txtColA.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.MustBe = False
        Me.txtColA.Name = "txtColA"
        Me.txtColA.ObjectJpName = ""
        Me.txtColA.Size = New System.Drawing.Size(101, 19)
        Me.txtColA.TabIndex = 8
        Me.txtColA.Tag = "txtColA"
        Me.txtColA.Text = "0"
        Me.txtColA.TextMode = 0
        Me.txtColA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.ZenkakuOnly = False
        '
        'lblColB
        '
        Me.lblColB.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColB.Location = New System.Drawing.Point(116, 15)
        Me.lblColB.Name = "lblColB"
        Me.lblColB.Size = New System.Drawing.Size(101, 16)
        Me.lblColB.TabIndex = 386
        Me.lblColB.Text = "総支払金額合計"
        Me.lblColB.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblHojinCDNM
        '
        Me.lblHojinCDNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblHojinCDNM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHojinCDNM.Location = New System.Drawing.Point(627, 31)
        Me.lblHojinCDNM.Name = "lblHojinCDNM"
        Me.lblHojinCDNM.Size = New System.Drawing.Size(334, 16)
        Me.lblHojinCDNM.TabIndex = 389
        Me.lblHojinCDNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHojinNM
        '
        Me.lblHojinNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblHojinNM.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHojinNM.Location = New System.Drawing.Point(566, 31)
        Me.lblHojinNM.Name = "lblHojinNM"
        Me.lblHojinNM.Size = New System.Drawing.Size(60, 16)
        Me.lblHojinNM.TabIndex = 388
        Me.lblHojinNM.Text = "支払法人"
        Me.lblHojinNM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblColA
        '
        Me.lblColA.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColA.Location = New System.Drawing.Point(15, 15)
        Me.lblColA.Name = "lblColA"
        Me.lblColA.Size = New System.Drawing.Size(101, 16)
        Me.lblColA.TabIndex = 385
        Me.lblColA.Text = "総伝票件数計"
        Me.lblColA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DataSet2
        '
        Me.DataSet2.DataSetName = "NewDataSet"
        Me.DataSet2.Tables.AddRange(New System.Data.DataTable() {Me.DataTable2})
        '
        'DataTable2
        '
        Me.DataTable2.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10})
        Me.DataTable2.TableName = "Table1"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "ColKey1"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "Column1"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Column2"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Column3"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Column4"
        '
        'DataSet3
        '
        Me.DataSet3.DataSetName = "NewDataSet"
        Me.DataSet3.Tables.AddRange(New System.Data.DataTable() {Me.DataTable3})
        '
        'DataTable3
        '
        Me.DataTable3.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15})
        Me.DataTable3.TableName = "Table1"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "ColKey1"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "Column1"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "Column2"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "Column3"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Column4"
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'ctlToolBar_Exit
        '
        Me.ctlToolBar_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnExit})
        Me.ctlToolBar_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar_Exit.Divider = False
        Me.ctlToolBar_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar_Exit.DropDownArrows = True
        Me.ctlToolBar_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(935, 1)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 18
        '
        'toolbtnExit
        '
        Me.toolbtnExit.ImageIndex = 1
        Me.toolbtnExit.Name = "toolbtnExit"
        Me.toolbtnExit.Text = "閉じる(F12)"
        Me.toolbtnExit.ToolTipText = "画面を終了します"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        '
        'GcMRPaySumInfoList
        '
        Me.GcMRPaySumInfoList.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMRPaySumInfoList.AllowUserToAddRows = False
        Me.GcMRPaySumInfoList.AllowUserToDeleteRows = False
        Me.GcMRPaySumInfoList.AllowUserToResize = False
        Me.GcMRPaySumInfoList.AllowUserToZoom = False
        CellStyle1.BackColor = System.Drawing.Color.Khaki
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRPaySumInfoList.ColumnHeadersDefaultHeaderCellStyle = CellStyle1
        Me.GcMRPaySumInfoList.DataMember = "Table1"
        Me.GcMRPaySumInfoList.DataSource = Me.DataSet1
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRPaySumInfoList.DefaultCellStyle = CellStyle2
        Me.GcMRPaySumInfoList.Location = New System.Drawing.Point(15, 18)
        Me.GcMRPaySumInfoList.Name = "GcMRPaySumInfoList"
        Me.GcMRPaySumInfoList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRPaySumInfoList.Size = New System.Drawing.Size(522, 106)
        Me.GcMRPaySumInfoList.TabIndex = 384
        Me.GcMRPaySumInfoList.Template = Me.mrTmpl_List1
        Me.GcMRPaySumInfoList.Text = "GcPaySumInfoList"
        Me.GcMRPaySumInfoList.ValidateError = False
        '
        'GcMRHojinList
        '
        Me.GcMRHojinList.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMRHojinList.AllowUserToAddRows = False
        Me.GcMRHojinList.AllowUserToDeleteRows = False
        Me.GcMRHojinList.AllowUserToResize = False
        Me.GcMRHojinList.AllowUserToZoom = False
        CellStyle3.BackColor = System.Drawing.Color.Khaki
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRHojinList.ColumnHeadersDefaultHeaderCellStyle = CellStyle3
        Me.GcMRHojinList.DataMember = "Table1"
        Me.GcMRHojinList.DataSource = Me.DataSet2
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRHojinList.DefaultCellStyle = CellStyle4
        Me.GcMRHojinList.Location = New System.Drawing.Point(15, 53)
        Me.GcMRHojinList.Name = "GcMRHojinList"
        Me.GcMRHojinList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRHojinList.Size = New System.Drawing.Size(392, 106)
        Me.GcMRHojinList.TabIndex = 387
        Me.GcMRHojinList.Template = Me.mrTmpl_HojinList
        Me.GcMRHojinList.Text = "GcMRHojinList"
        Me.GcMRHojinList.ValidateError = False
        '
        'GcMRKeizyoList
        '
        Me.GcMRKeizyoList.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMRKeizyoList.AllowUserToAddRows = False
        Me.GcMRKeizyoList.AllowUserToDeleteRows = False
        Me.GcMRKeizyoList.AllowUserToResize = False
        Me.GcMRKeizyoList.AllowUserToZoom = False
        CellStyle5.BackColor = System.Drawing.Color.Khaki
        CellStyle5.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRKeizyoList.ColumnHeadersDefaultHeaderCellStyle = CellStyle5
        Me.GcMRKeizyoList.DataMember = "Table1"
        Me.GcMRKeizyoList.DataSource = Me.DataSet3
        CellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRKeizyoList.DefaultCellStyle = CellStyle6
        Me.GcMRKeizyoList.Location = New System.Drawing.Point(566, 53)
        Me.GcMRKeizyoList.Name = "GcMRKeizyoList"
        Me.GcMRKeizyoList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRKeizyoList.Size = New System.Drawing.Size(392, 106)
        Me.GcMRKeizyoList.TabIndex = 390
        Me.GcMRKeizyoList.Template = Me.mrTmpl_KeijyoList
        Me.GcMRKeizyoList.Text = "GcMRKeizyoList"
        Me.GcMRKeizyoList.ValidateError = False
        '
        'GcMRPayDataList
        '
        Me.GcMRPayDataList.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMRPayDataList.AllowUserToAddRows = False
        Me.GcMRPayDataList.AllowUserToDeleteRows = False
        Me.GcMRPayDataList.AllowUserToResize = False
        Me.GcMRPayDataList.AllowUserToZoom = False
        CellStyle7.BackColor = System.Drawing.Color.Khaki
        CellStyle7.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRPayDataList.ColumnHeadersDefaultHeaderCellStyle = CellStyle7
        Me.GcMRPayDataList.DataMember = "Table1"
        Me.GcMRPayDataList.DataSource = Me.DataSet4
        CellStyle8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRPayDataList.DefaultCellStyle = CellStyle8
        Me.GcMRPayDataList.Location = New System.Drawing.Point(15, 18)
        Me.GcMRPayDataList.Name = "GcMRPayDataList"
        Me.GcMRPayDataList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRPayDataList.Size = New System.Drawing.Size(945, 196)
        Me.GcMRPayDataList.TabIndex = 398
        Me.GcMRPayDataList.Template = Me.mrTmpl_List2
        Me.GcMRPayDataList.Text = "GcMRPayDataList"
        Me.GcMRPayDataList.ValidateError = False
        '
        'FrmV7PaymentList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.pnlHead)
        Me.Controls.Add(Me.ctlPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmV7PaymentList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "支払一覧"
        Me.ctlPanel.ResumeLayout(False)
        Me.pnlDetails.ResumeLayout(False)
        Me.grpPayDataList.ResumeLayout(False)
        CType(Me.DataSet4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWhereAdd.ResumeLayout(False)
        Me.grpWhereAdd.PerformLayout()
        Me.pnlHead.ResumeLayout(False)
        Me.grpPaySumData.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTarget.ResumeLayout(False)
        Me.grpTarget.PerformLayout()
        Me.grpPayDetailSumData.ResumeLayout(False)
        Me.grpPayDetailSumData.PerformLayout()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private WithEvents oemImageList As System.Windows.Forms.ImageList
    Private WithEvents ctlImageList As System.Windows.Forms.ImageList
    Private WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Private WithEvents ctlPanel As System.Windows.Forms.Panel
    Private WithEvents pnlHead As System.Windows.Forms.Panel
    Private WithEvents pnlDetails As System.Windows.Forms.Panel
    Private WithEvents grpTarget As System.Windows.Forms.GroupBox
    Private WithEvents grpPaySumData As System.Windows.Forms.GroupBox
    Private WithEvents grpPayDetailSumData As System.Windows.Forms.GroupBox
    Private WithEvents grpWhereAdd As System.Windows.Forms.GroupBox
    Private WithEvents grpPayDataList As System.Windows.Forms.GroupBox
    Private WithEvents toolbtnExit As System.Windows.Forms.ToolBarButton
    Private WithEvents btnSearch As System.Windows.Forms.Button
    Private WithEvents GcMRPaySumInfoList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Private WithEvents GcMRHojinList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Private WithEvents GcMRKeizyoList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Private WithEvents GcMRPayDataList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Private WithEvents DataSet1 As System.Data.DataSet
    Private WithEvents DataSet2 As System.Data.DataSet
    Private WithEvents DataSet3 As System.Data.DataSet
    Private WithEvents DataSet4 As System.Data.DataSet
    Private WithEvents DataTable1 As System.Data.DataTable
    Private WithEvents DataTable2 As System.Data.DataTable
    Private WithEvents DataTable3 As System.Data.DataTable
    Private WithEvents DataTable4 As System.Data.DataTable
    Private WithEvents DataColumn1 As System.Data.DataColumn
    Private WithEvents DataColumn2 As System.Data.DataColumn
    Private WithEvents DataColumn3 As System.Data.DataColumn
    Private WithEvents DataColumn4 As System.Data.DataColumn
    Private WithEvents DataColumn5 As System.Data.DataColumn
    Private WithEvents DataColumn6 As System.Data.DataColumn
    Private WithEvents DataColumn7 As System.Data.DataColumn
    Private WithEvents DataColumn8 As System.Data.DataColumn
    Private WithEvents DataColumn9 As System.Data.DataColumn
    Private WithEvents DataColumn10 As System.Data.DataColumn
    Private WithEvents DataColumn11 As System.Data.DataColumn
    Private WithEvents DataColumn12 As System.Data.DataColumn
    Private WithEvents DataColumn13 As System.Data.DataColumn
    Private WithEvents DataColumn14 As System.Data.DataColumn
    Private WithEvents DataColumn15 As System.Data.DataColumn
    Private WithEvents DataColumn16 As System.Data.DataColumn
    Private WithEvents DataColumn17 As System.Data.DataColumn
    Private WithEvents DataColumn18 As System.Data.DataColumn
    Private WithEvents DataColumn19 As System.Data.DataColumn
    Private WithEvents DataColumn20 As System.Data.DataColumn
    Private WithEvents DataColumn21 As System.Data.DataColumn
    Private WithEvents DataColumn22 As System.Data.DataColumn
    Private WithEvents DataColumn23 As System.Data.DataColumn
    Private WithEvents DataColumn24 As System.Data.DataColumn
    Private WithEvents DataColumn25 As System.Data.DataColumn
    Private WithEvents DataColumn26 As System.Data.DataColumn
    Private WithEvents DataColumn27 As System.Data.DataColumn
    Private WithEvents DataColumn28 As System.Data.DataColumn
    Private WithEvents DataColumn29 As System.Data.DataColumn
    Private WithEvents DataColumn30 As System.Data.DataColumn
    Private WithEvents DataColumn31 As System.Data.DataColumn
    Private WithEvents DataColumn32 As System.Data.DataColumn
    Private WithEvents DataColumn33 As System.Data.DataColumn
    Private WithEvents DataColumn34 As System.Data.DataColumn
    Private WithEvents DataColumn35 As System.Data.DataColumn
    Private WithEvents DataColumn36 As System.Data.DataColumn
    Private WithEvents DataColumn37 As System.Data.DataColumn
    Private WithEvents DataColumn38 As System.Data.DataColumn
    Private WithEvents DataColumn39 As System.Data.DataColumn
    Private WithEvents mrTmpl_HojinList As mrTmpl_HojinList
    Private WithEvents mrTmpl_KeijyoList As mrTmpl_KeijyoList
    Private WithEvents mrTmpl_List1 As mrTmpl_List1
    Private WithEvents mrTmpl_List2 As mrTmpl_List2
    Private WithEvents lblHojin As System.Windows.Forms.Label               '支払法人
    Private WithEvents lblKeijyo As System.Windows.Forms.Label              '計上部所
    Private WithEvents lblKeijoDT As System.Windows.Forms.Label             '計上日
    Private WithEvents lblTorihiki As System.Windows.Forms.Label            '取引番号
    Private WithEvents lblHyphen1 As System.Windows.Forms.Label
    Private WithEvents lblHyphen2 As System.Windows.Forms.Label
    Private WithEvents lblHyphen3 As System.Windows.Forms.Label
    Private WithEvents lblHyphen4 As System.Windows.Forms.Label
    Private WithEvents lblHojinNM As System.Windows.Forms.Label             '支払法人ラベル
    Private WithEvents lblHojinCDNM As System.Windows.Forms.Label           '支払法人コードと名前
    Private WithEvents lblRecvDate As System.Windows.Forms.Label            '受信日
    Private WithEvents lblEndDate As System.Windows.Forms.Label             '締め日
    Private WithEvents lblColA As System.Windows.Forms.Label                '総伝票件数計
    Private WithEvents lblColB As System.Windows.Forms.Label                '総支払金額合計
    Private WithEvents lblPayContent As System.Windows.Forms.Label          '支払内容
    Private WithEvents txtColA As IT2CommonLib.IT2EXCtextBox                '総伝票件数計
    Private WithEvents txtColB As IT2CommonLib.IT2EXCtextBox                '総支払金額合計
    Private WithEvents cmbRecvDateFrom As IT2CommonLib.IT2EXCcmbBox         '受信日From
    Private WithEvents cmbRecvDateTo As IT2CommonLib.IT2EXCcmbBox           '受信日To
    Private WithEvents cmbEndDateFrom As IT2CommonLib.IT2EXCcmbBox          '締め日From
    Private WithEvents cmbEndDateTo As IT2CommonLib.IT2EXCcmbBox            '締め日To
    Private WithEvents cmbHojin As IT2CommonLib.IT2EXCcmbBox                '支払法人
    Private WithEvents cmbKeijyoBusyo As IT2CommonLib.IT2EXCcmbBox          '計上部所
    Private WithEvents cmbKeijyoFrom As IT2CommonLib.IT2EXCcmbBox           '計上日From
    Private WithEvents cmbKeijyoTo As IT2CommonLib.IT2EXCcmbBox             '計上日To
    Private WithEvents cmbToriCDTo As IT2CommonLib.IT2EXCcmbBox             '取引番号To
    Private WithEvents cmbToriCDFrom As IT2CommonLib.IT2EXCcmbBox           '取引番号From
    Private WithEvents cmbPayContent As IT2CommonLib.IT2EXCcmbBox           '支払内容

End Class
