<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7InvoiceOptionFixSend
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
        Me.components = New System.ComponentModel.Container()
        Dim CellStyle3 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle4 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7InvoiceOptionFixSend))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpInput = New System.Windows.Forms.GroupBox()
        Me.lblInput1 = New System.Windows.Forms.Label()
        Me.txtInput1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpList = New System.Windows.Forms.GroupBox()
        Me.GcMRInvoiceList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.MrTmpl_InvoiceOptionList1 = New MelvoDex.mrTmpl_InvoiceOptionList()
        Me.grpWhere = New System.Windows.Forms.GroupBox()
        Me.btnWhere = New System.Windows.Forms.Button()
        Me.lblWhere3 = New System.Windows.Forms.Label()
        Me.cboWhere3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere2 = New System.Windows.Forms.Label()
        Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblWhere1 = New System.Windows.Forms.Label()
        Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblTest = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn21 = New System.Data.DataColumn()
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
        Me.Panel1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.grpList.SuspendLayout()
        CType(Me.GcMRInvoiceList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWhere.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpInput)
        Me.Panel1.Controls.Add(Me.grpList)
        Me.Panel1.Controls.Add(Me.grpWhere)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1011, 524)
        Me.Panel1.TabIndex = 2
        '
        'grpInput
        '
        Me.grpInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpInput.Controls.Add(Me.lblInput1)
        Me.grpInput.Controls.Add(Me.txtInput1)
        Me.grpInput.Location = New System.Drawing.Point(11, 418)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(962, 73)
        Me.grpInput.TabIndex = 1
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "請求鑑データ付随情報入力"
        '
        'lblInput1
        '
        Me.lblInput1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInput1.Location = New System.Drawing.Point(19, 30)
        Me.lblInput1.Name = "lblInput1"
        Me.lblInput1.Size = New System.Drawing.Size(200, 21)
        Me.lblInput1.TabIndex = 14
        Me.lblInput1.Text = "適格請求書発行事業者登録番号"
        Me.lblInput1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInput1
        '
        Me.txtInput1.AllowLower = False
        Me.txtInput1.AllowNumber = False
        Me.txtInput1.AllowUpper = False
        Me.txtInput1.BackColorSet = ""
        Me.txtInput1.DecimalPlace = 0
        Me.txtInput1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput1.FormatText = "###,###,##0"
        Me.txtInput1.FractionMode = False
        Me.txtInput1.FractionType = 1
        Me.txtInput1.HankakuOnly = False
        Me.txtInput1.HighlightText = True
        Me.txtInput1.Location = New System.Drawing.Point(225, 31)
        Me.txtInput1.MaxLength = 256
        Me.txtInput1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInput1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInput1.MustBe = False
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.ObjectJpName = ""
        Me.txtInput1.Size = New System.Drawing.Size(120, 20)
        Me.txtInput1.TabIndex = 22
        Me.txtInput1.Tag = "txtInput1"
        Me.txtInput1.Text = "0"
        Me.txtInput1.TextMode = 0
        Me.txtInput1.ValueText = CType(0, Decimal)
        Me.txtInput1.ZenkakuOnly = False
        '
        'grpList
        '
        Me.grpList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpList.Controls.Add(Me.GcMRInvoiceList)
        Me.grpList.Location = New System.Drawing.Point(11, 100)
        Me.grpList.Name = "grpList"
        Me.grpList.Size = New System.Drawing.Size(962, 312)
        Me.grpList.TabIndex = 1
        Me.grpList.TabStop = False
        Me.grpList.Text = "請求鑑データ一覧"
        '
        'GcMRInvoiceList
        '
        Me.GcMRInvoiceList.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMRInvoiceList.AllowUserToAddRows = False
        Me.GcMRInvoiceList.AllowUserToDeleteRows = False
        Me.GcMRInvoiceList.AllowUserToResize = False
        Me.GcMRInvoiceList.AllowUserToZoom = False
        CellStyle3.BackColor = System.Drawing.Color.Khaki
        CellStyle3.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRInvoiceList.ColumnHeadersDefaultHeaderCellStyle = CellStyle3
        Me.GcMRInvoiceList.DataMember = "Table1"
        CellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRInvoiceList.DefaultCellStyle = CellStyle4
        Me.GcMRInvoiceList.Location = New System.Drawing.Point(12, 26)
        Me.GcMRInvoiceList.Name = "GcMRInvoiceList"
        Me.GcMRInvoiceList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRInvoiceList.Size = New System.Drawing.Size(940, 272)
        Me.GcMRInvoiceList.TabIndex = 36
        Me.GcMRInvoiceList.Template = Me.MrTmpl_InvoiceOptionList1
        Me.GcMRInvoiceList.Text = "GcMRInvoiceList"
        Me.GcMRInvoiceList.ValidateError = False
        '
        'grpWhere
        '
        Me.grpWhere.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpWhere.Controls.Add(Me.btnWhere)
        Me.grpWhere.Controls.Add(Me.lblWhere3)
        Me.grpWhere.Controls.Add(Me.cboWhere3)
        Me.grpWhere.Controls.Add(Me.lblWhere2)
        Me.grpWhere.Controls.Add(Me.cboWhere2)
        Me.grpWhere.Controls.Add(Me.lblWhere1)
        Me.grpWhere.Controls.Add(Me.cboWhere1)
        Me.grpWhere.Location = New System.Drawing.Point(11, 18)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(962, 76)
        Me.grpWhere.TabIndex = 0
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "検索条件"
        '
        'btnWhere
        '
        Me.btnWhere.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnWhere.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnWhere.Location = New System.Drawing.Point(832, 22)
        Me.btnWhere.Name = "btnWhere"
        Me.btnWhere.Size = New System.Drawing.Size(109, 38)
        Me.btnWhere.TabIndex = 13
        Me.btnWhere.Text = "検索"
        Me.btnWhere.UseVisualStyleBackColor = False
        '
        'lblWhere3
        '
        Me.lblWhere3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWhere3.Location = New System.Drawing.Point(554, 32)
        Me.lblWhere3.Name = "lblWhere3"
        Me.lblWhere3.Size = New System.Drawing.Size(122, 21)
        Me.lblWhere3.TabIndex = 12
        Me.lblWhere3.Text = "対象期間終了"
        Me.lblWhere3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWhere3
        '
        Me.cboWhere3.AllowLower = False
        Me.cboWhere3.AllowNumber = False
        Me.cboWhere3.AllowUpper = False
        Me.cboWhere3.BackColorSet = ""
        Me.cboWhere3.DecimalPlace = 0
        Me.cboWhere3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere3.FormatText = ""
        Me.cboWhere3.Fraction_Mode = False
        Me.cboWhere3.FractionType = 1
        Me.cboWhere3.HankakuOnly = False
        Me.cboWhere3.HighlightText = True
        Me.cboWhere3.Location = New System.Drawing.Point(687, 32)
        Me.cboWhere3.MaxLength = 256
        Me.cboWhere3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere3.MustBe = False
        Me.cboWhere3.Name = "cboWhere3"
        Me.cboWhere3.ObjectJpName = ""
        Me.cboWhere3.PressSearchMode = 0
        Me.cboWhere3.Size = New System.Drawing.Size(121, 21)
        Me.cboWhere3.SplitChr = ":"
        Me.cboWhere3.SplitMode = 0
        Me.cboWhere3.TabIndex = 11
        Me.cboWhere3.Text = "0"
        Me.cboWhere3.TextMode = 0
        Me.cboWhere3.ValueText = CType(0, Decimal)
        Me.cboWhere3.ZenkakuOnly = False
        '
        'lblWhere2
        '
        Me.lblWhere2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWhere2.Location = New System.Drawing.Point(281, 32)
        Me.lblWhere2.Name = "lblWhere2"
        Me.lblWhere2.Size = New System.Drawing.Size(122, 21)
        Me.lblWhere2.TabIndex = 10
        Me.lblWhere2.Text = "支払法人"
        Me.lblWhere2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWhere2
        '
        Me.cboWhere2.AllowLower = False
        Me.cboWhere2.AllowNumber = False
        Me.cboWhere2.AllowUpper = False
        Me.cboWhere2.BackColorSet = ""
        Me.cboWhere2.DecimalPlace = 0
        Me.cboWhere2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere2.FormatText = ""
        Me.cboWhere2.Fraction_Mode = False
        Me.cboWhere2.FractionType = 1
        Me.cboWhere2.HankakuOnly = False
        Me.cboWhere2.HighlightText = True
        Me.cboWhere2.Location = New System.Drawing.Point(415, 32)
        Me.cboWhere2.MaxLength = 256
        Me.cboWhere2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MustBe = False
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.ObjectJpName = ""
        Me.cboWhere2.PressSearchMode = 0
        Me.cboWhere2.Size = New System.Drawing.Size(121, 21)
        Me.cboWhere2.SplitChr = ":"
        Me.cboWhere2.SplitMode = 0
        Me.cboWhere2.TabIndex = 9
        Me.cboWhere2.Text = "0"
        Me.cboWhere2.TextMode = 0
        Me.cboWhere2.ValueText = CType(0, Decimal)
        Me.cboWhere2.ZenkakuOnly = False
        '
        'lblWhere1
        '
        Me.lblWhere1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWhere1.Location = New System.Drawing.Point(14, 32)
        Me.lblWhere1.Name = "lblWhere1"
        Me.lblWhere1.Size = New System.Drawing.Size(122, 21)
        Me.lblWhere1.TabIndex = 8
        Me.lblWhere1.Text = "送信状態"
        Me.lblWhere1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboWhere1
        '
        Me.cboWhere1.AllowLower = False
        Me.cboWhere1.AllowNumber = False
        Me.cboWhere1.AllowUpper = False
        Me.cboWhere1.BackColorSet = ""
        Me.cboWhere1.DecimalPlace = 0
        Me.cboWhere1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboWhere1.FormatText = ""
        Me.cboWhere1.Fraction_Mode = False
        Me.cboWhere1.FractionType = 1
        Me.cboWhere1.HankakuOnly = False
        Me.cboWhere1.HighlightText = True
        Me.cboWhere1.Location = New System.Drawing.Point(147, 33)
        Me.cboWhere1.MaxLength = 256
        Me.cboWhere1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MustBe = False
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.ObjectJpName = ""
        Me.cboWhere1.PressSearchMode = 0
        Me.cboWhere1.Size = New System.Drawing.Size(121, 21)
        Me.cboWhere1.SplitChr = ":"
        Me.cboWhere1.SplitMode = 0
        Me.cboWhere1.TabIndex = 2
        Me.cboWhere1.Text = "0"
        Me.cboWhere1.TextMode = 0
        Me.cboWhere1.ValueText = CType(0, Decimal)
        Me.cboWhere1.ZenkakuOnly = False
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Red
        Me.lblTest.Location = New System.Drawing.Point(234, 9)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(493, 32)
        Me.lblTest.TabIndex = 5
        Me.lblTest.Text = "テストモード"
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTest.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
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
        Me.ToolBar1.Location = New System.Drawing.Point(915, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar1.TabIndex = 6
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる(F12)"
        Me.ToolBarButton1.ToolTipText = "画面を終了します"
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn21, Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "ColKey1"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "Column1"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Column2"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Column3"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Column4"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Column5"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Column6"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "Column7"
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "Column8"
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "Column9"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "Column10"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "Column11"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "Column12"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "Column13"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "Column14"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "Column15"
        '
        'FrmV7InvoiceOptionFixSend
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(980, 558)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.lblTest)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmV7InvoiceOptionFixSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求鑑データ送信"
        Me.Panel1.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.grpList.ResumeLayout(False)
        CType(Me.GcMRInvoiceList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWhere.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    Friend WithEvents lblTest As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents grpList As System.Windows.Forms.GroupBox
    Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblWhere1 As System.Windows.Forms.Label
    Friend WithEvents lblWhere3 As System.Windows.Forms.Label
    Friend WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblWhere2 As System.Windows.Forms.Label
    Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents btnWhere As System.Windows.Forms.Button
    Friend WithEvents lblInput1 As System.Windows.Forms.Label
    Friend WithEvents txtInput1 As IT2CommonLib.IT2EXCtextBox
    Private MrTmpl_InvoiceOptionList1 As mrTmpl_InvoiceOptionList
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn21 As System.Data.DataColumn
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
    Friend WithEvents GcMRInvoiceList As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow

End Class
