<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7ShipPackageStyle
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7ShipPackageStyle))
        Dim cellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim cellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ctlGamen = New System.Windows.Forms.Panel()
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.txtTotalQuant = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.btnAddRow = New System.Windows.Forms.Button()
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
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
        Me.MrTmpl_PackStyle1 = New JaldaTo.mrTmpl_PackStyle()
        Me.lblTotal1 = New System.Windows.Forms.Label()
        Me.grpDetailData = New System.Windows.Forms.GroupBox()
        Me.txtListColI = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColH = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColG = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColF = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColE = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColD = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColC = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblListColI = New System.Windows.Forms.Label()
        Me.lblListColH = New System.Windows.Forms.Label()
        Me.lblListColG = New System.Windows.Forms.Label()
        Me.lblListColF = New System.Windows.Forms.Label()
        Me.lblListColE = New System.Windows.Forms.Label()
        Me.lblListColD = New System.Windows.Forms.Label()
        Me.lblListColC = New System.Windows.Forms.Label()
        Me.lblListColB = New System.Windows.Forms.Label()
        Me.lblListColA = New System.Windows.Forms.Label()
        Me.txtListColB = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtListColA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.toolbtnCancel = New System.Windows.Forms.ToolBar()
        Me.ToolBar2 = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBer_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnRec = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlGamen.SuspendLayout()
        Me.grpList.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetailData.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlGamen
        '
        Me.ctlGamen.BackColor = System.Drawing.Color.Transparent
        Me.ctlGamen.BackgroundImage = CType(resources.GetObject("ctlGamen.BackgroundImage"), System.Drawing.Image)
        Me.ctlGamen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlGamen.Controls.Add(Me.grpList)
        Me.ctlGamen.Controls.Add(Me.grpDetailData)
        Me.ctlGamen.Location = New System.Drawing.Point(0, 56)
        Me.ctlGamen.Name = "ctlGamen"
        Me.ctlGamen.Size = New System.Drawing.Size(780, 570)
        Me.ctlGamen.TabIndex = 12
        '
        'grpList
        '
        Me.grpList.BackColor = System.Drawing.Color.Transparent
        Me.grpList.Controls.Add(Me.txtTotalQuant)
        Me.grpList.Controls.Add(Me.btnAddRow)
        Me.grpList.Controls.Add(Me.GcMultiRow1)
        Me.grpList.Controls.Add(Me.lblTotal1)
        Me.grpList.Enabled = False
        Me.grpList.Location = New System.Drawing.Point(10, 129)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(750, 423)
        Me.grpList.TabIndex = 236
        Me.grpList.TabStop = False
        Me.grpList.Text = "荷姿情報"
        '
        'txtTotalQuant
        '
        Me.txtTotalQuant.AllowLower = False
        Me.txtTotalQuant.AllowNumber = False
        Me.txtTotalQuant.AllowUpper = False
        Me.txtTotalQuant.BackColorSet = ""
        Me.txtTotalQuant.DecimalPlace = 0
        Me.txtTotalQuant.FormatText = "###,###.#"
        Me.txtTotalQuant.FractionMode = False
        Me.txtTotalQuant.FractionType = 1
        Me.txtTotalQuant.HankakuOnly = False
        Me.txtTotalQuant.HighlightText = True
        Me.txtTotalQuant.Location = New System.Drawing.Point(380, 392)
        Me.txtTotalQuant.MaxLength = 20
        Me.txtTotalQuant.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotalQuant.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotalQuant.MustBe = False
        Me.txtTotalQuant.Name = "txtTotalQuant"
        Me.txtTotalQuant.ObjectJpName = ""
        Me.txtTotalQuant.Size = New System.Drawing.Size(75, 19)
        Me.txtTotalQuant.TabIndex = 253
        Me.txtTotalQuant.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtTotalQuant.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotalQuant.ZenkakuOnly = False
        '
        'btnAddRow
        '
        Me.btnAddRow.BackColor = System.Drawing.SystemColors.Control
        Me.btnAddRow.Location = New System.Drawing.Point(10, 390)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(80, 23)
        Me.btnAddRow.TabIndex = 252
        Me.btnAddRow.Text = "行追加"
        Me.btnAddRow.UseVisualStyleBackColor = False
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.AllowUserToAddRows = False
        Me.GcMultiRow1.AllowUserToDeleteRows = False
        Me.GcMultiRow1.AllowUserToResize = False
        Me.GcMultiRow1.AllowUserToZoom = False
        cellStyle1.BackColor = System.Drawing.Color.Khaki
        cellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMultiRow1.ColumnHeadersDefaultHeaderCellStyle = cellStyle1
        Me.GcMultiRow1.DataMember = "Table1"
        Me.GcMultiRow1.DataSource = Me.DataSet1
        cellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        cellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        cellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMultiRow1.DefaultCellStyle = cellStyle2
        Me.GcMultiRow1.Location = New System.Drawing.Point(8, 27)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(734, 357)
        Me.GcMultiRow1.TabIndex = 0
        Me.GcMultiRow1.Template = Me.MrTmpl_PackStyle1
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
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11})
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
        'lblTotal1
        '
        Me.lblTotal1.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal1.Location = New System.Drawing.Point(297, 391)
        Me.lblTotal1.Name = "lblTotal1"
        Me.lblTotal1.Size = New System.Drawing.Size(100, 23)
        Me.lblTotal1.TabIndex = 531
        Me.lblTotal1.Text = "入力出荷数量"
        Me.lblTotal1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpDetailData
        '
        Me.grpDetailData.Controls.Add(Me.txtListColI)
        Me.grpDetailData.Controls.Add(Me.txtListColH)
        Me.grpDetailData.Controls.Add(Me.txtListColG)
        Me.grpDetailData.Controls.Add(Me.txtListColF)
        Me.grpDetailData.Controls.Add(Me.txtListColE)
        Me.grpDetailData.Controls.Add(Me.txtListColD)
        Me.grpDetailData.Controls.Add(Me.txtListColC)
        Me.grpDetailData.Controls.Add(Me.lblListColI)
        Me.grpDetailData.Controls.Add(Me.lblListColH)
        Me.grpDetailData.Controls.Add(Me.lblListColG)
        Me.grpDetailData.Controls.Add(Me.lblListColF)
        Me.grpDetailData.Controls.Add(Me.lblListColE)
        Me.grpDetailData.Controls.Add(Me.lblListColD)
        Me.grpDetailData.Controls.Add(Me.lblListColC)
        Me.grpDetailData.Controls.Add(Me.lblListColB)
        Me.grpDetailData.Controls.Add(Me.lblListColA)
        Me.grpDetailData.Controls.Add(Me.txtListColB)
        Me.grpDetailData.Controls.Add(Me.txtListColA)
        Me.grpDetailData.Location = New System.Drawing.Point(10, 13)
        Me.grpDetailData.Name = "grpDetailData"
        Me.grpDetailData.Size = New System.Drawing.Size(750, 110)
        Me.grpDetailData.TabIndex = 235
        Me.grpDetailData.TabStop = False
        Me.grpDetailData.Text = "取引情報"
        '
        'txtListColI
        '
        Me.txtListColI.AllowLower = False
        Me.txtListColI.AllowNumber = False
        Me.txtListColI.AllowUpper = False
        Me.txtListColI.BackColorSet = ""
        Me.txtListColI.DecimalPlace = 0
        Me.txtListColI.FormatText = "###,###,###.#"
        Me.txtListColI.FractionMode = False
        Me.txtListColI.FractionType = 1
        Me.txtListColI.HankakuOnly = False
        Me.txtListColI.HighlightText = True
        Me.txtListColI.Location = New System.Drawing.Point(578, 83)
        Me.txtListColI.MaxLength = 20
        Me.txtListColI.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColI.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColI.MustBe = False
        Me.txtListColI.Name = "txtListColI"
        Me.txtListColI.ObjectJpName = ""
        Me.txtListColI.Size = New System.Drawing.Size(142, 19)
        Me.txtListColI.TabIndex = 69
        Me.txtListColI.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColI.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColI.ZenkakuOnly = False
        '
        'txtListColH
        '
        Me.txtListColH.AllowLower = False
        Me.txtListColH.AllowNumber = False
        Me.txtListColH.AllowUpper = False
        Me.txtListColH.BackColorSet = ""
        Me.txtListColH.DecimalPlace = 0
        Me.txtListColH.FormatText = "###,###,###.#"
        Me.txtListColH.FractionMode = False
        Me.txtListColH.FractionType = 1
        Me.txtListColH.HankakuOnly = False
        Me.txtListColH.HighlightText = True
        Me.txtListColH.Location = New System.Drawing.Point(578, 63)
        Me.txtListColH.MaxLength = 20
        Me.txtListColH.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColH.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColH.MustBe = False
        Me.txtListColH.Name = "txtListColH"
        Me.txtListColH.ObjectJpName = ""
        Me.txtListColH.Size = New System.Drawing.Size(142, 19)
        Me.txtListColH.TabIndex = 68
        Me.txtListColH.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColH.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColH.ZenkakuOnly = False
        '
        'txtListColG
        '
        Me.txtListColG.AllowLower = False
        Me.txtListColG.AllowNumber = False
        Me.txtListColG.AllowUpper = False
        Me.txtListColG.BackColorSet = ""
        Me.txtListColG.DecimalPlace = 0
        Me.txtListColG.FormatText = "###,###"
        Me.txtListColG.FractionMode = False
        Me.txtListColG.FractionType = 1
        Me.txtListColG.HankakuOnly = False
        Me.txtListColG.HighlightText = True
        Me.txtListColG.Location = New System.Drawing.Point(436, 83)
        Me.txtListColG.MaxLength = 20
        Me.txtListColG.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColG.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColG.MustBe = False
        Me.txtListColG.Name = "txtListColG"
        Me.txtListColG.ObjectJpName = ""
        Me.txtListColG.Size = New System.Drawing.Size(142, 19)
        Me.txtListColG.TabIndex = 67
        Me.txtListColG.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColG.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColG.ZenkakuOnly = False
        '
        'txtListColF
        '
        Me.txtListColF.AllowLower = False
        Me.txtListColF.AllowNumber = False
        Me.txtListColF.AllowUpper = False
        Me.txtListColF.BackColorSet = ""
        Me.txtListColF.DecimalPlace = 0
        Me.txtListColF.FormatText = "###,###"
        Me.txtListColF.FractionMode = False
        Me.txtListColF.FractionType = 1
        Me.txtListColF.HankakuOnly = False
        Me.txtListColF.HighlightText = True
        Me.txtListColF.Location = New System.Drawing.Point(436, 63)
        Me.txtListColF.MaxLength = 20
        Me.txtListColF.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColF.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColF.MustBe = False
        Me.txtListColF.Name = "txtListColF"
        Me.txtListColF.ObjectJpName = ""
        Me.txtListColF.Size = New System.Drawing.Size(142, 19)
        Me.txtListColF.TabIndex = 66
        Me.txtListColF.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColF.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColF.ZenkakuOnly = False
        '
        'txtListColE
        '
        Me.txtListColE.AllowLower = False
        Me.txtListColE.AllowNumber = False
        Me.txtListColE.AllowUpper = False
        Me.txtListColE.BackColorSet = ""
        Me.txtListColE.DecimalPlace = 0
        Me.txtListColE.FormatText = ""
        Me.txtListColE.FractionMode = False
        Me.txtListColE.FractionType = 1
        Me.txtListColE.HankakuOnly = False
        Me.txtListColE.HighlightText = True
        Me.txtListColE.Location = New System.Drawing.Point(152, 83)
        Me.txtListColE.MaxLength = 20
        Me.txtListColE.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColE.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColE.MustBe = False
        Me.txtListColE.Name = "txtListColE"
        Me.txtListColE.ObjectJpName = ""
        Me.txtListColE.Size = New System.Drawing.Size(284, 19)
        Me.txtListColE.TabIndex = 65
        Me.txtListColE.Text = "0"
        Me.txtListColE.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColE.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColE.ZenkakuOnly = False
        '
        'txtListColD
        '
        Me.txtListColD.AllowLower = False
        Me.txtListColD.AllowNumber = False
        Me.txtListColD.AllowUpper = False
        Me.txtListColD.BackColorSet = ""
        Me.txtListColD.DecimalPlace = 0
        Me.txtListColD.FormatText = ""
        Me.txtListColD.FractionMode = False
        Me.txtListColD.FractionType = 1
        Me.txtListColD.HankakuOnly = False
        Me.txtListColD.HighlightText = True
        Me.txtListColD.Location = New System.Drawing.Point(294, 63)
        Me.txtListColD.MaxLength = 20
        Me.txtListColD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColD.MustBe = False
        Me.txtListColD.Name = "txtListColD"
        Me.txtListColD.ObjectJpName = ""
        Me.txtListColD.Size = New System.Drawing.Size(142, 19)
        Me.txtListColD.TabIndex = 64
        Me.txtListColD.Text = "0"
        Me.txtListColD.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColD.ZenkakuOnly = False
        '
        'txtListColC
        '
        Me.txtListColC.AllowLower = False
        Me.txtListColC.AllowNumber = False
        Me.txtListColC.AllowUpper = False
        Me.txtListColC.BackColorSet = ""
        Me.txtListColC.DecimalPlace = 0
        Me.txtListColC.FormatText = ""
        Me.txtListColC.FractionMode = False
        Me.txtListColC.FractionType = 1
        Me.txtListColC.HankakuOnly = False
        Me.txtListColC.HighlightText = True
        Me.txtListColC.Location = New System.Drawing.Point(152, 63)
        Me.txtListColC.MaxLength = 20
        Me.txtListColC.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColC.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColC.MustBe = False
        Me.txtListColC.Name = "txtListColC"
        Me.txtListColC.ObjectJpName = ""
        Me.txtListColC.Size = New System.Drawing.Size(142, 19)
        Me.txtListColC.TabIndex = 63
        Me.txtListColC.Text = "0"
        Me.txtListColC.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColC.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColC.ZenkakuOnly = False
        '
        'lblListColI
        '
        Me.lblListColI.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColI.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColI.Location = New System.Drawing.Point(578, 44)
        Me.lblListColI.Name = "lblListColI"
        Me.lblListColI.Size = New System.Drawing.Size(142, 19)
        Me.lblListColI.TabIndex = 62
        Me.lblListColI.Text = "出荷数量"
        Me.lblListColI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColH
        '
        Me.lblListColH.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColH.Location = New System.Drawing.Point(578, 25)
        Me.lblListColH.Name = "lblListColH"
        Me.lblListColH.Size = New System.Drawing.Size(142, 19)
        Me.lblListColH.TabIndex = 61
        Me.lblListColH.Text = "発注数量"
        Me.lblListColH.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColG
        '
        Me.lblListColG.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColG.Location = New System.Drawing.Point(436, 44)
        Me.lblListColG.Name = "lblListColG"
        Me.lblListColG.Size = New System.Drawing.Size(142, 19)
        Me.lblListColG.TabIndex = 60
        Me.lblListColG.Text = "発注単位数"
        Me.lblListColG.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColF
        '
        Me.lblListColF.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColF.Location = New System.Drawing.Point(436, 25)
        Me.lblListColF.Name = "lblListColF"
        Me.lblListColF.Size = New System.Drawing.Size(142, 19)
        Me.lblListColF.TabIndex = 59
        Me.lblListColF.Text = "発注単位"
        Me.lblListColF.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColE
        '
        Me.lblListColE.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColE.Location = New System.Drawing.Point(152, 44)
        Me.lblListColE.Name = "lblListColE"
        Me.lblListColE.Size = New System.Drawing.Size(284, 19)
        Me.lblListColE.TabIndex = 58
        Me.lblListColE.Text = "商品名称"
        Me.lblListColE.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColD
        '
        Me.lblListColD.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColD.Location = New System.Drawing.Point(294, 25)
        Me.lblListColD.Name = "lblListColD"
        Me.lblListColD.Size = New System.Drawing.Size(142, 19)
        Me.lblListColD.TabIndex = 57
        Me.lblListColD.Text = "発注者商品コード"
        Me.lblListColD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColC
        '
        Me.lblListColC.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColC.Location = New System.Drawing.Point(152, 25)
        Me.lblListColC.Name = "lblListColC"
        Me.lblListColC.Size = New System.Drawing.Size(142, 19)
        Me.lblListColC.TabIndex = 56
        Me.lblListColC.Text = "GTINコード"
        Me.lblListColC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColB
        '
        Me.lblListColB.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColB.Location = New System.Drawing.Point(10, 44)
        Me.lblListColB.Name = "lblListColB"
        Me.lblListColB.Size = New System.Drawing.Size(142, 19)
        Me.lblListColB.TabIndex = 55
        Me.lblListColB.Text = "明細行"
        Me.lblListColB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblListColA
        '
        Me.lblListColA.BackColor = System.Drawing.Color.PowderBlue
        Me.lblListColA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblListColA.Location = New System.Drawing.Point(10, 25)
        Me.lblListColA.Name = "lblListColA"
        Me.lblListColA.Size = New System.Drawing.Size(142, 19)
        Me.lblListColA.TabIndex = 54
        Me.lblListColA.Text = "取引番号"
        Me.lblListColA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtListColB
        '
        Me.txtListColB.AllowLower = False
        Me.txtListColB.AllowNumber = False
        Me.txtListColB.AllowUpper = False
        Me.txtListColB.BackColorSet = ""
        Me.txtListColB.DecimalPlace = 0
        Me.txtListColB.FormatText = ""
        Me.txtListColB.FractionMode = False
        Me.txtListColB.FractionType = 1
        Me.txtListColB.HankakuOnly = False
        Me.txtListColB.HighlightText = True
        Me.txtListColB.Location = New System.Drawing.Point(10, 83)
        Me.txtListColB.MaxLength = 20
        Me.txtListColB.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColB.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColB.MustBe = False
        Me.txtListColB.Name = "txtListColB"
        Me.txtListColB.ObjectJpName = ""
        Me.txtListColB.Size = New System.Drawing.Size(142, 19)
        Me.txtListColB.TabIndex = 53
        Me.txtListColB.Text = "0"
        Me.txtListColB.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColB.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColB.ZenkakuOnly = False
        '
        'txtListColA
        '
        Me.txtListColA.AllowLower = False
        Me.txtListColA.AllowNumber = False
        Me.txtListColA.AllowUpper = False
        Me.txtListColA.BackColorSet = ""
        Me.txtListColA.DecimalPlace = 0
        Me.txtListColA.FormatText = ""
        Me.txtListColA.FractionMode = False
        Me.txtListColA.FractionType = 1
        Me.txtListColA.HankakuOnly = False
        Me.txtListColA.HighlightText = True
        Me.txtListColA.Location = New System.Drawing.Point(10, 63)
        Me.txtListColA.MaxLength = 20
        Me.txtListColA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtListColA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtListColA.MustBe = False
        Me.txtListColA.Name = "txtListColA"
        Me.txtListColA.ObjectJpName = ""
        Me.txtListColA.Size = New System.Drawing.Size(142, 19)
        Me.txtListColA.TabIndex = 52
        Me.txtListColA.Text = "0"
        Me.txtListColA.TextMode = IT2CommonLib.eTextMode.Text
        Me.txtListColA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtListColA.ZenkakuOnly = False
        '
        'toolbtnCancel
        '
        Me.toolbtnCancel.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnCancel.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBar2})
        Me.toolbtnCancel.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnCancel.Divider = False
        Me.toolbtnCancel.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnCancel.DropDownArrows = True
        Me.toolbtnCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolbtnCancel.ImageList = Me.ctlImageList
        Me.toolbtnCancel.Location = New System.Drawing.Point(5, 0)
        Me.toolbtnCancel.Name = "toolbtnCancel"
        Me.toolbtnCancel.ShowToolTips = True
        Me.toolbtnCancel.Size = New System.Drawing.Size(60, 55)
        Me.toolbtnCancel.TabIndex = 20
        '
        'ToolBar2
        '
        Me.ToolBar2.ImageIndex = 1
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Text = "取消（F9)"
        Me.ToolBar2.ToolTipText = "取り消します"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "33_保存.gif")
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBer_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer_Exit.Divider = False
        Me.ctlToolBer_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer_Exit.DropDownArrows = True
        Me.ctlToolBer_Exit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBer_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBer_Exit.Location = New System.Drawing.Point(703, 0)
        Me.ctlToolBer_Exit.Name = "ctlToolBer_Exit"
        Me.ctlToolBer_Exit.ShowToolTips = True
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBer_Exit.TabIndex = 21
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 0
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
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
        Me.toolbtnRec.Location = New System.Drawing.Point(75, 0)
        Me.toolbtnRec.Name = "toolbtnRec"
        Me.toolbtnRec.ShowToolTips = True
        Me.toolbtnRec.Size = New System.Drawing.Size(60, 55)
        Me.toolbtnRec.TabIndex = 22
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 2
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "保存(F4)"
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'FrmV7ShipPackageStyle
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(772, 622)
        Me.Controls.Add(Me.toolbtnRec)
        Me.Controls.Add(Me.ctlToolBer_Exit)
        Me.Controls.Add(Me.toolbtnCancel)
        Me.Controls.Add(Me.ctlGamen)
        Me.MaximizeBox = False
        Me.Name = "FrmV7ShipPackageStyle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FrmV7ShipPackageStyle"
        Me.ctlGamen.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetailData.ResumeLayout(False)
        Me.grpDetailData.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ctlGamen As System.Windows.Forms.Panel
    Public WithEvents grpList As System.Windows.Forms.GroupBox
    Public GcMultiRow1 As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Public WithEvents grpDetailData As System.Windows.Forms.GroupBox
    Friend WithEvents lblListColB As System.Windows.Forms.Label
    Friend WithEvents lblListColA As System.Windows.Forms.Label
    Friend WithEvents txtListColB As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtListColA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblListColI As System.Windows.Forms.Label
    Friend WithEvents lblListColH As System.Windows.Forms.Label
    Friend WithEvents lblListColG As System.Windows.Forms.Label
    Friend WithEvents lblListColF As System.Windows.Forms.Label
    Friend WithEvents lblListColE As System.Windows.Forms.Label
    Friend WithEvents lblListColD As System.Windows.Forms.Label
    Friend WithEvents lblListColC As System.Windows.Forms.Label
    Friend WithEvents txtListColD As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtListColC As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtListColE As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents MrTmpl_PackStyle1 As JaldaTo.mrTmpl_PackStyle
    Friend WithEvents toolbtnCancel As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBarButton
    Public WithEvents ctlImageList As System.Windows.Forms.ImageList
    Public WithEvents ctlToolBer_Exit As System.Windows.Forms.ToolBar
    Public WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtListColH As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtListColG As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtListColF As IT2CommonLib.IT2EXCtextBox
    Public WithEvents toolbtnRec As System.Windows.Forms.ToolBar
    Public WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtListColI As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTotalQuant As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Public WithEvents lblTotal1 As System.Windows.Forms.Label
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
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
    Friend WithEvents DataSet1 As System.Data.DataSet
End Class
