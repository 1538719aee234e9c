<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7StoreInfoInput
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7StoreInfoInput))
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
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
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.ToolBar3 = New System.Windows.Forms.ToolBar
        Me.toolbtnCan = New System.Windows.Forms.ToolBarButton
        Me.ctlPanel = New System.Windows.Forms.Panel
        Me.grpStoreInfo = New System.Windows.Forms.GroupBox
        Me.btnRowAdd = New System.Windows.Forms.Button
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
        Me.MrTmpl_StoreInfo1 = New JaldaTo.mrTmpl_StoreInfo
        Me.grpItemInfo = New System.Windows.Forms.GroupBox
        Me.txtItemInfo9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblItemInfo9 = New System.Windows.Forms.Label
        Me.lblItemInfo8 = New System.Windows.Forms.Label
        Me.lblItemInfo7 = New System.Windows.Forms.Label
        Me.lblItemInfo5 = New System.Windows.Forms.Label
        Me.lblItemInfo6 = New System.Windows.Forms.Label
        Me.lblItemInfo4 = New System.Windows.Forms.Label
        Me.lblItemInfo3 = New System.Windows.Forms.Label
        Me.lblItemInfo2 = New System.Windows.Forms.Label
        Me.txtItemInfo2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblItemInfo1 = New System.Windows.Forms.Label
        Me.grpSumInfo = New System.Windows.Forms.GroupBox
        Me.lblTotal2 = New System.Windows.Forms.Label
        Me.txtTotal2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTotal1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal1 = New System.Windows.Forms.Label
        Me.ToolBar4 = New System.Windows.Forms.ToolBar
        Me.tbbClose = New System.Windows.Forms.ToolBarButton
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlPanel.SuspendLayout()
        Me.grpStoreInfo.SuspendLayout()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpItemInfo.SuspendLayout()
        Me.grpSumInfo.SuspendLayout()
        Me.SuspendLayout()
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
        Me.DataColumn1.ColumnName = "ColKey"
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
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbDelete})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar2.ImageList = Me.ctlImageList
        Me.ToolBar2.Location = New System.Drawing.Point(62, 1)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(65, 55)
        Me.ToolBar2.TabIndex = 26
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 9
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Text = "全削除(F8)"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbSave})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(1, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(55, 55)
        Me.ToolBar1.TabIndex = 28
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 2
        Me.tbbSave.Name = "tbbSave"
        Me.tbbSave.Text = "保存(F4)"
        '
        'ToolBar3
        '
        Me.ToolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnCan})
        Me.ToolBar3.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar3.Divider = False
        Me.ToolBar3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar3.DropDownArrows = True
        Me.ToolBar3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar3.ImageList = Me.ctlImageList
        Me.ToolBar3.Location = New System.Drawing.Point(133, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(55, 55)
        Me.ToolBar3.TabIndex = 27
        '
        'toolbtnCan
        '
        Me.toolbtnCan.ImageIndex = 6
        Me.toolbtnCan.Name = "toolbtnCan"
        Me.toolbtnCan.Text = "取消(F9)"
        Me.toolbtnCan.ToolTipText = "全ての作業を取り消します"
        '
        'ctlPanel
        '
        Me.ctlPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlPanel.Controls.Add(Me.grpStoreInfo)
        Me.ctlPanel.Controls.Add(Me.grpItemInfo)
        Me.ctlPanel.Controls.Add(Me.grpSumInfo)
        Me.ctlPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlPanel.Name = "ctlPanel"
        Me.ctlPanel.Size = New System.Drawing.Size(1050, 495)
        Me.ctlPanel.TabIndex = 36
        '
        'grpStoreInfo
        '
        Me.grpStoreInfo.Controls.Add(Me.btnRowAdd)
        Me.grpStoreInfo.Controls.Add(Me.btnSwitch)
        Me.grpStoreInfo.Controls.Add(Me.GcMultiRow1)
        Me.grpStoreInfo.Location = New System.Drawing.Point(10, 127)
        Me.grpStoreInfo.Name = "grpStoreInfo"
        Me.grpStoreInfo.Size = New System.Drawing.Size(1016, 351)
        Me.grpStoreInfo.TabIndex = 60
        Me.grpStoreInfo.TabStop = False
        Me.grpStoreInfo.Text = "店舗情報"
        '
        'btnRowAdd
        '
        Me.btnRowAdd.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnRowAdd.Enabled = False
        Me.btnRowAdd.Location = New System.Drawing.Point(9, 317)
        Me.btnRowAdd.Name = "btnRowAdd"
        Me.btnRowAdd.Size = New System.Drawing.Size(151, 23)
        Me.btnRowAdd.TabIndex = 64
        Me.btnRowAdd.Text = "行追加"
        Me.btnRowAdd.UseVisualStyleBackColor = False
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSwitch.Enabled = False
        Me.btnSwitch.Location = New System.Drawing.Point(874, 10)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(131, 23)
        Me.btnSwitch.TabIndex = 63
        Me.btnSwitch.Text = "表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = False
        Me.btnSwitch.Visible = False
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.AllowUserToAddRows = False
        Me.GcMultiRow1.AllowUserToDeleteRows = False
        Me.GcMultiRow1.AllowUserToResize = False
        Me.GcMultiRow1.AllowUserToZoom = False
        CellStyle3.BackColor = System.Drawing.Color.Khaki
        CellStyle3.TextAlign = CType(32, GrapeCity.Win.MultiRow.MultiRowContentAlignment)
        Me.GcMultiRow1.ColumnHeadersDefaultHeaderCellStyle = CellStyle3
        Me.GcMultiRow1.DataMember = "Table1"
        Me.GcMultiRow1.DataSource = Me.DataSet1
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMultiRow1.DefaultCellStyle = CellStyle4
        Me.GcMultiRow1.Location = New System.Drawing.Point(9, 39)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(996, 272)
        Me.GcMultiRow1.TabIndex = 62
        Me.GcMultiRow1.Template = Me.MrTmpl_StoreInfo1
        Me.GcMultiRow1.Text = "GcMultiRow1"
        Me.GcMultiRow1.ValidateError = False
        '
        'grpItemInfo
        '
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo9)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo7)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo8)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo6)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo4)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo3)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo5)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo9)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo8)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo7)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo5)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo6)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo4)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo3)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo2)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo2)
        Me.grpItemInfo.Controls.Add(Me.txtItemInfo1)
        Me.grpItemInfo.Controls.Add(Me.lblItemInfo1)
        Me.grpItemInfo.Location = New System.Drawing.Point(303, 13)
        Me.grpItemInfo.Name = "grpItemInfo"
        Me.grpItemInfo.Size = New System.Drawing.Size(723, 106)
        Me.grpItemInfo.TabIndex = 60
        Me.grpItemInfo.TabStop = False
        Me.grpItemInfo.Text = "商品情報"
        '
        'txtItemInfo9
        '
        Me.txtItemInfo9.AllowLower = False
        Me.txtItemInfo9.AllowNumber = False
        Me.txtItemInfo9.AllowUpper = False
        Me.txtItemInfo9.BackColorSet = ""
        Me.txtItemInfo9.DecimalPlace = 0
        Me.txtItemInfo9.FormatText = "###,###,###.##"
        Me.txtItemInfo9.FractionMode = False
        Me.txtItemInfo9.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo9.HankakuOnly = False
        Me.txtItemInfo9.HighlightText = True
        Me.txtItemInfo9.Location = New System.Drawing.Point(560, 81)
        Me.txtItemInfo9.MaxLength = 20
        Me.txtItemInfo9.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo9.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo9.MustBe = False
        Me.txtItemInfo9.Name = "txtItemInfo9"
        Me.txtItemInfo9.ObjectJpName = ""
        Me.txtItemInfo9.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo9.TabIndex = 73
        Me.txtItemInfo9.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo9.ValueText = New Decimal(0)
        Me.txtItemInfo9.ZenkakuOnly = False
        '
        'txtItemInfo7
        '
        Me.txtItemInfo7.AllowLower = False
        Me.txtItemInfo7.AllowNumber = False
        Me.txtItemInfo7.AllowUpper = False
        Me.txtItemInfo7.BackColorSet = ""
        Me.txtItemInfo7.DecimalPlace = 0
        Me.txtItemInfo7.FormatText = "###,###,###.##"
        Me.txtItemInfo7.FractionMode = False
        Me.txtItemInfo7.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo7.HankakuOnly = False
        Me.txtItemInfo7.HighlightText = True
        Me.txtItemInfo7.Location = New System.Drawing.Point(451, 81)
        Me.txtItemInfo7.MaxLength = 20
        Me.txtItemInfo7.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo7.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo7.MustBe = False
        Me.txtItemInfo7.Name = "txtItemInfo7"
        Me.txtItemInfo7.ObjectJpName = ""
        Me.txtItemInfo7.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo7.TabIndex = 72
        Me.txtItemInfo7.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo7.ValueText = New Decimal(0)
        Me.txtItemInfo7.ZenkakuOnly = False
        '
        'txtItemInfo8
        '
        Me.txtItemInfo8.AllowLower = False
        Me.txtItemInfo8.AllowNumber = False
        Me.txtItemInfo8.AllowUpper = False
        Me.txtItemInfo8.BackColorSet = ""
        Me.txtItemInfo8.DecimalPlace = 0
        Me.txtItemInfo8.FormatText = "###,###,###.##"
        Me.txtItemInfo8.FractionMode = False
        Me.txtItemInfo8.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo8.HankakuOnly = False
        Me.txtItemInfo8.HighlightText = True
        Me.txtItemInfo8.Location = New System.Drawing.Point(560, 62)
        Me.txtItemInfo8.MaxLength = 20
        Me.txtItemInfo8.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo8.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo8.MustBe = False
        Me.txtItemInfo8.Name = "txtItemInfo8"
        Me.txtItemInfo8.ObjectJpName = ""
        Me.txtItemInfo8.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo8.TabIndex = 71
        Me.txtItemInfo8.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo8.ValueText = New Decimal(0)
        Me.txtItemInfo8.ZenkakuOnly = False
        '
        'txtItemInfo6
        '
        Me.txtItemInfo6.AllowLower = False
        Me.txtItemInfo6.AllowNumber = False
        Me.txtItemInfo6.AllowUpper = False
        Me.txtItemInfo6.BackColorSet = ""
        Me.txtItemInfo6.DecimalPlace = 0
        Me.txtItemInfo6.FormatText = "###,###,###.##"
        Me.txtItemInfo6.FractionMode = False
        Me.txtItemInfo6.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo6.HankakuOnly = False
        Me.txtItemInfo6.HighlightText = True
        Me.txtItemInfo6.Location = New System.Drawing.Point(451, 62)
        Me.txtItemInfo6.MaxLength = 20
        Me.txtItemInfo6.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo6.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo6.MustBe = False
        Me.txtItemInfo6.Name = "txtItemInfo6"
        Me.txtItemInfo6.ObjectJpName = ""
        Me.txtItemInfo6.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo6.TabIndex = 70
        Me.txtItemInfo6.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo6.ValueText = New Decimal(0)
        Me.txtItemInfo6.ZenkakuOnly = False
        '
        'txtItemInfo4
        '
        Me.txtItemInfo4.AllowLower = False
        Me.txtItemInfo4.AllowNumber = False
        Me.txtItemInfo4.AllowUpper = False
        Me.txtItemInfo4.BackColorSet = ""
        Me.txtItemInfo4.DecimalPlace = 0
        Me.txtItemInfo4.FormatText = "###,###,###.##"
        Me.txtItemInfo4.FractionMode = False
        Me.txtItemInfo4.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo4.HankakuOnly = False
        Me.txtItemInfo4.HighlightText = True
        Me.txtItemInfo4.Location = New System.Drawing.Point(342, 62)
        Me.txtItemInfo4.MaxLength = 20
        Me.txtItemInfo4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo4.MustBe = False
        Me.txtItemInfo4.Name = "txtItemInfo4"
        Me.txtItemInfo4.ObjectJpName = ""
        Me.txtItemInfo4.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo4.TabIndex = 69
        Me.txtItemInfo4.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo4.ValueText = New Decimal(0)
        Me.txtItemInfo4.ZenkakuOnly = False
        '
        'txtItemInfo3
        '
        Me.txtItemInfo3.AllowLower = False
        Me.txtItemInfo3.AllowNumber = False
        Me.txtItemInfo3.AllowUpper = False
        Me.txtItemInfo3.BackColorSet = ""
        Me.txtItemInfo3.DecimalPlace = 0
        Me.txtItemInfo3.FormatText = "###,###,###.##"
        Me.txtItemInfo3.FractionMode = False
        Me.txtItemInfo3.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo3.HankakuOnly = False
        Me.txtItemInfo3.HighlightText = True
        Me.txtItemInfo3.Location = New System.Drawing.Point(233, 62)
        Me.txtItemInfo3.MaxLength = 20
        Me.txtItemInfo3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo3.MustBe = False
        Me.txtItemInfo3.Name = "txtItemInfo3"
        Me.txtItemInfo3.ObjectJpName = ""
        Me.txtItemInfo3.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo3.TabIndex = 68
        Me.txtItemInfo3.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo3.ValueText = New Decimal(0)
        Me.txtItemInfo3.ZenkakuOnly = False
        '
        'txtItemInfo5
        '
        Me.txtItemInfo5.AllowLower = False
        Me.txtItemInfo5.AllowNumber = False
        Me.txtItemInfo5.AllowUpper = False
        Me.txtItemInfo5.BackColorSet = ""
        Me.txtItemInfo5.DecimalPlace = 0
        Me.txtItemInfo5.FormatText = "###,###,###.##"
        Me.txtItemInfo5.FractionMode = False
        Me.txtItemInfo5.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo5.HankakuOnly = False
        Me.txtItemInfo5.HighlightText = True
        Me.txtItemInfo5.Location = New System.Drawing.Point(15, 81)
        Me.txtItemInfo5.MaxLength = 20
        Me.txtItemInfo5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo5.MustBe = False
        Me.txtItemInfo5.Name = "txtItemInfo5"
        Me.txtItemInfo5.ObjectJpName = ""
        Me.txtItemInfo5.Size = New System.Drawing.Size(437, 19)
        Me.txtItemInfo5.TabIndex = 67
        Me.txtItemInfo5.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo5.ValueText = New Decimal(0)
        Me.txtItemInfo5.ZenkakuOnly = False
        '
        'lblItemInfo9
        '
        Me.lblItemInfo9.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo9.Location = New System.Drawing.Point(560, 43)
        Me.lblItemInfo9.Name = "lblItemInfo9"
        Me.lblItemInfo9.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo9.TabIndex = 66
        Me.lblItemInfo9.Text = "出荷数量計"
        Me.lblItemInfo9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo8
        '
        Me.lblItemInfo8.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo8.Location = New System.Drawing.Point(560, 25)
        Me.lblItemInfo8.Name = "lblItemInfo8"
        Me.lblItemInfo8.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo8.TabIndex = 65
        Me.lblItemInfo8.Text = "出荷数量計"
        Me.lblItemInfo8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo7
        '
        Me.lblItemInfo7.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo7.Location = New System.Drawing.Point(451, 43)
        Me.lblItemInfo7.Name = "lblItemInfo7"
        Me.lblItemInfo7.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo7.TabIndex = 64
        Me.lblItemInfo7.Text = "出荷数量計"
        Me.lblItemInfo7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo5
        '
        Me.lblItemInfo5.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo5.Location = New System.Drawing.Point(15, 43)
        Me.lblItemInfo5.Name = "lblItemInfo5"
        Me.lblItemInfo5.Size = New System.Drawing.Size(437, 19)
        Me.lblItemInfo5.TabIndex = 63
        Me.lblItemInfo5.Text = "商品名"
        Me.lblItemInfo5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo6
        '
        Me.lblItemInfo6.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo6.Location = New System.Drawing.Point(451, 25)
        Me.lblItemInfo6.Name = "lblItemInfo6"
        Me.lblItemInfo6.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo6.TabIndex = 62
        Me.lblItemInfo6.Text = "出荷数量計"
        Me.lblItemInfo6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo4
        '
        Me.lblItemInfo4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo4.Location = New System.Drawing.Point(342, 25)
        Me.lblItemInfo4.Name = "lblItemInfo4"
        Me.lblItemInfo4.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo4.TabIndex = 61
        Me.lblItemInfo4.Text = "入数"
        Me.lblItemInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo3
        '
        Me.lblItemInfo3.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo3.Location = New System.Drawing.Point(233, 25)
        Me.lblItemInfo3.Name = "lblItemInfo3"
        Me.lblItemInfo3.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo3.TabIndex = 60
        Me.lblItemInfo3.Text = "単位"
        Me.lblItemInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblItemInfo2
        '
        Me.lblItemInfo2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo2.Location = New System.Drawing.Point(124, 25)
        Me.lblItemInfo2.Name = "lblItemInfo2"
        Me.lblItemInfo2.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo2.TabIndex = 59
        Me.lblItemInfo2.Text = "JANコード"
        Me.lblItemInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtItemInfo2
        '
        Me.txtItemInfo2.AllowLower = False
        Me.txtItemInfo2.AllowNumber = False
        Me.txtItemInfo2.AllowUpper = False
        Me.txtItemInfo2.BackColorSet = ""
        Me.txtItemInfo2.DecimalPlace = 0
        Me.txtItemInfo2.FormatText = "###,###,###.##"
        Me.txtItemInfo2.FractionMode = False
        Me.txtItemInfo2.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo2.HankakuOnly = False
        Me.txtItemInfo2.HighlightText = True
        Me.txtItemInfo2.Location = New System.Drawing.Point(124, 62)
        Me.txtItemInfo2.MaxLength = 20
        Me.txtItemInfo2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo2.MustBe = False
        Me.txtItemInfo2.Name = "txtItemInfo2"
        Me.txtItemInfo2.ObjectJpName = ""
        Me.txtItemInfo2.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo2.TabIndex = 58
        Me.txtItemInfo2.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo2.ValueText = New Decimal(0)
        Me.txtItemInfo2.ZenkakuOnly = False
        '
        'txtItemInfo1
        '
        Me.txtItemInfo1.AllowLower = False
        Me.txtItemInfo1.AllowNumber = False
        Me.txtItemInfo1.AllowUpper = False
        Me.txtItemInfo1.BackColorSet = ""
        Me.txtItemInfo1.DecimalPlace = 0
        Me.txtItemInfo1.FormatText = "###,###,###.##"
        Me.txtItemInfo1.FractionMode = False
        Me.txtItemInfo1.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtItemInfo1.HankakuOnly = False
        Me.txtItemInfo1.HighlightText = True
        Me.txtItemInfo1.Location = New System.Drawing.Point(15, 62)
        Me.txtItemInfo1.MaxLength = 20
        Me.txtItemInfo1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo1.MustBe = False
        Me.txtItemInfo1.Name = "txtItemInfo1"
        Me.txtItemInfo1.ObjectJpName = ""
        Me.txtItemInfo1.Size = New System.Drawing.Size(110, 19)
        Me.txtItemInfo1.TabIndex = 55
        Me.txtItemInfo1.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtItemInfo1.ValueText = New Decimal(0)
        Me.txtItemInfo1.ZenkakuOnly = False
        '
        'lblItemInfo1
        '
        Me.lblItemInfo1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblItemInfo1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblItemInfo1.Location = New System.Drawing.Point(15, 25)
        Me.lblItemInfo1.Name = "lblItemInfo1"
        Me.lblItemInfo1.Size = New System.Drawing.Size(110, 19)
        Me.lblItemInfo1.TabIndex = 54
        Me.lblItemInfo1.Text = "商品コード"
        Me.lblItemInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grpSumInfo
        '
        Me.grpSumInfo.Controls.Add(Me.lblTotal2)
        Me.grpSumInfo.Controls.Add(Me.txtTotal2)
        Me.grpSumInfo.Controls.Add(Me.txtTotal1)
        Me.grpSumInfo.Controls.Add(Me.lblTotal1)
        Me.grpSumInfo.Location = New System.Drawing.Point(10, 13)
        Me.grpSumInfo.Name = "grpSumInfo"
        Me.grpSumInfo.Size = New System.Drawing.Size(258, 80)
        Me.grpSumInfo.TabIndex = 0
        Me.grpSumInfo.TabStop = False
        Me.grpSumInfo.Text = "合計情報"
        '
        'lblTotal2
        '
        Me.lblTotal2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTotal2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal2.Location = New System.Drawing.Point(124, 25)
        Me.lblTotal2.Name = "lblTotal2"
        Me.lblTotal2.Size = New System.Drawing.Size(110, 19)
        Me.lblTotal2.TabIndex = 59
        Me.lblTotal2.Text = "出荷数量計"
        Me.lblTotal2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTotal2
        '
        Me.txtTotal2.AllowLower = False
        Me.txtTotal2.AllowNumber = False
        Me.txtTotal2.AllowUpper = False
        Me.txtTotal2.BackColorSet = ""
        Me.txtTotal2.DecimalPlace = 3
        Me.txtTotal2.FormatText = "###,###,###,##0.000"
        Me.txtTotal2.FractionMode = False
        Me.txtTotal2.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtTotal2.HankakuOnly = False
        Me.txtTotal2.HighlightText = True
        Me.txtTotal2.Location = New System.Drawing.Point(124, 44)
        Me.txtTotal2.MaxLength = 20
        Me.txtTotal2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal2.MustBe = False
        Me.txtTotal2.Name = "txtTotal2"
        Me.txtTotal2.ObjectJpName = ""
        Me.txtTotal2.Size = New System.Drawing.Size(110, 19)
        Me.txtTotal2.TabIndex = 58
        Me.txtTotal2.Text = "0.000"
        Me.txtTotal2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal2.TextMode = IT2CommonLib.TextModeType.NUMERIC_ONLY
        Me.txtTotal2.ValueText = New Decimal(New Integer() {0, 0, 0, 196608})
        Me.txtTotal2.ZenkakuOnly = False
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
        Me.txtTotal1.FractionType = IT2CommonLib.FRACTION_TYPE.FLOOR
        Me.txtTotal1.HankakuOnly = False
        Me.txtTotal1.HighlightText = True
        Me.txtTotal1.Location = New System.Drawing.Point(15, 44)
        Me.txtTotal1.MaxLength = 20
        Me.txtTotal1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal1.MustBe = False
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.ObjectJpName = ""
        Me.txtTotal1.Size = New System.Drawing.Size(110, 19)
        Me.txtTotal1.TabIndex = 55
        Me.txtTotal1.Text = "0"
        Me.txtTotal1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal1.TextMode = IT2CommonLib.TextModeType.ALL
        Me.txtTotal1.ValueText = New Decimal(0)
        Me.txtTotal1.ZenkakuOnly = False
        '
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblTotal1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotal1.Location = New System.Drawing.Point(15, 25)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(110, 19)
        Me.lblTotal1.TabIndex = 54
        Me.lblTotal1.Text = "店舗数計"
        Me.lblTotal1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolBar4
        '
        Me.ToolBar4.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbClose})
        Me.ToolBar4.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar4.Divider = False
        Me.ToolBar4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar4.DropDownArrows = True
        Me.ToolBar4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar4.ImageList = Me.ctlImageList
        Me.ToolBar4.Location = New System.Drawing.Point(972, 1)
        Me.ToolBar4.Name = "ToolBar4"
        Me.ToolBar4.ShowToolTips = True
        Me.ToolBar4.Size = New System.Drawing.Size(65, 55)
        Me.ToolBar4.TabIndex = 37
        '
        'tbbClose
        '
        Me.tbbClose.ImageIndex = 5
        Me.tbbClose.Name = "tbbClose"
        Me.tbbClose.Text = "閉じる(F12)"
        '
        'FrmV7StoreInfoInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1040, 548)
        Me.Controls.Add(Me.ToolBar4)
        Me.Controls.Add(Me.ctlPanel)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.ToolBar2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7StoreInfoInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "店舗情報入力"
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlPanel.ResumeLayout(False)
        Me.grpStoreInfo.ResumeLayout(False)
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpItemInfo.ResumeLayout(False)
        Me.grpItemInfo.PerformLayout()
        Me.grpSumInfo.ResumeLayout(False)
        Me.grpSumInfo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ctlImageList As System.Windows.Forms.ImageList
    Public WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents DataColumn7 As System.Data.DataColumn
    Friend WithEvents DataColumn8 As System.Data.DataColumn
    Friend WithEvents DataColumn9 As System.Data.DataColumn
    Friend WithEvents DataColumn10 As System.Data.DataColumn
    Friend WithEvents DataColumn11 As System.Data.DataColumn
    Friend WithEvents DataColumn12 As System.Data.DataColumn
    Friend WithEvents DataColumn13 As System.Data.DataColumn
    Friend WithEvents DataColumn14 As System.Data.DataColumn
    Friend WithEvents DataColumn15 As System.Data.DataColumn
    Friend WithEvents DataColumn16 As System.Data.DataColumn
    Friend WithEvents DataColumn17 As System.Data.DataColumn
    Friend WithEvents DataColumn18 As System.Data.DataColumn
    Friend WithEvents DataColumn19 As System.Data.DataColumn
    Friend WithEvents DataColumn20 As System.Data.DataColumn
    Friend WithEvents DataColumn21 As System.Data.DataColumn
    Friend WithEvents DataColumn22 As System.Data.DataColumn
    Friend WithEvents DataColumn23 As System.Data.DataColumn
    Friend WithEvents DataColumn24 As System.Data.DataColumn
    Friend WithEvents DataColumn25 As System.Data.DataColumn
    Friend WithEvents DataColumn26 As System.Data.DataColumn
    Friend WithEvents DataColumn27 As System.Data.DataColumn
    Friend WithEvents DataColumn28 As System.Data.DataColumn
    Friend WithEvents DataColumn29 As System.Data.DataColumn
    Friend WithEvents DataColumn30 As System.Data.DataColumn
    Friend WithEvents DataColumn31 As System.Data.DataColumn
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar3 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnCan As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlPanel As System.Windows.Forms.Panel
    Friend WithEvents ToolBar4 As System.Windows.Forms.ToolBar
    Friend WithEvents tbbClose As System.Windows.Forms.ToolBarButton
    Friend WithEvents grpSumInfo As System.Windows.Forms.GroupBox
    Public WithEvents lblTotal1 As System.Windows.Forms.Label
    Public WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblTotal2 As System.Windows.Forms.Label
    Friend WithEvents grpItemInfo As System.Windows.Forms.GroupBox
    Public WithEvents lblItemInfo2 As System.Windows.Forms.Label
    Public WithEvents txtItemInfo2 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo1 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblItemInfo1 As System.Windows.Forms.Label
    Friend WithEvents grpStoreInfo As System.Windows.Forms.GroupBox
    Friend WithEvents GcMultiRow1 As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Friend WithEvents btnRowAdd As System.Windows.Forms.Button
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Public WithEvents txtItemInfo9 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo7 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo8 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo6 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo4 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo3 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents txtItemInfo5 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblItemInfo9 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo8 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo7 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo5 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo6 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo4 As System.Windows.Forms.Label
    Public WithEvents lblItemInfo3 As System.Windows.Forms.Label
    Friend MrTmpl_StoreInfo1 As JaldaTo.mrTmpl_StoreInfo
End Class
