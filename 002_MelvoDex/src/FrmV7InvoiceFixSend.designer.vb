Partial Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7InvoiceFixSend))
        Me.grpRpt = New System.Windows.Forms.GroupBox()
        Me.chkRpt2 = New System.Windows.Forms.CheckBox()
        Me.chkRpt1 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblWarn = New System.Windows.Forms.Label()
        Me.lblWarnTitle = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblTypeTitle = New System.Windows.Forms.Label()
        Me.lblConfirm1 = New System.Windows.Forms.Label()
        Me.chkConfirm = New System.Windows.Forms.CheckBox()
        Me.grpTransMode = New System.Windows.Forms.GroupBox()
        Me.txtInvoiceNo = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblInvoiceNo = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.lblTargetStartDate = New System.Windows.Forms.Label()
        Me.txtTargetStartDate = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblInfo2 = New System.Windows.Forms.Label()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lblClaimDay = New System.Windows.Forms.Label()
        Me.lblPayer = New System.Windows.Forms.Label()
        Me.cboWhere2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboWhere1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.btnConfirm = New System.Windows.Forms.Button()
        Me.GrpInvoiceSumList = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GcMRSeikyuList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.DataSet3 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn_Ke1 = New System.Data.DataColumn()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.MrTeml_SeikyuList = New MelvoDex.mrTemp_SeikyuList()
        Me.txtColA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblColA = New System.Windows.Forms.Label()
        Me.txtColC = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblColC = New System.Windows.Forms.Label()
        Me.lblColB = New System.Windows.Forms.Label()
        Me.btnSend = New System.Windows.Forms.Button()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblTest = New System.Windows.Forms.Label()
        Me.cboInvoiceNo = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.grpRpt.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpTransMode.SuspendLayout()
        Me.GrpInvoiceSumList.SuspendLayout()
        CType(Me.GcMRSeikyuList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpRpt
        '
        Me.grpRpt.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpRpt.Controls.Add(Me.chkRpt2)
        Me.grpRpt.Controls.Add(Me.chkRpt1)
        Me.grpRpt.Location = New System.Drawing.Point(24, 298)
        Me.grpRpt.Name = "grpRpt"
        Me.grpRpt.Size = New System.Drawing.Size(569, 72)
        Me.grpRpt.TabIndex = 0
        Me.grpRpt.TabStop = False
        Me.grpRpt.Text = "出力帳票"
        '
        'chkRpt2
        '
        Me.chkRpt2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt2.Location = New System.Drawing.Point(32, 43)
        Me.chkRpt2.Name = "chkRpt2"
        Me.chkRpt2.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt2.TabIndex = 1
        Me.chkRpt2.Text = "請求送信明細リスト"
        '
        'chkRpt1
        '
        Me.chkRpt1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.chkRpt1.Location = New System.Drawing.Point(32, 18)
        Me.chkRpt1.Name = "chkRpt1"
        Me.chkRpt1.Size = New System.Drawing.Size(296, 24)
        Me.chkRpt1.TabIndex = 0
        Me.chkRpt1.Text = "請求送信合計リスト"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblWarn)
        Me.Panel1.Controls.Add(Me.lblWarnTitle)
        Me.Panel1.Controls.Add(Me.lblType)
        Me.Panel1.Controls.Add(Me.lblTypeTitle)
        Me.Panel1.Controls.Add(Me.lblConfirm1)
        Me.Panel1.Controls.Add(Me.chkConfirm)
        Me.Panel1.Controls.Add(Me.grpTransMode)
        Me.Panel1.Controls.Add(Me.GrpInvoiceSumList)
        Me.Panel1.Controls.Add(Me.btnSend)
        Me.Panel1.Controls.Add(Me.grpRpt)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(621, 545)
        Me.Panel1.TabIndex = 1
        '
        'lblWarn
        '
        Me.lblWarn.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWarn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblWarn.ForeColor = System.Drawing.Color.Red
        Me.lblWarn.Location = New System.Drawing.Point(98, 465)
        Me.lblWarn.Name = "lblWarn"
        Me.lblWarn.Size = New System.Drawing.Size(495, 68)
        Me.lblWarn.TabIndex = 6
        Me.lblWarn.Text = "DEFAULT"
        '
        'lblWarnTitle
        '
        Me.lblWarnTitle.AutoSize = True
        Me.lblWarnTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWarnTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWarnTitle.ForeColor = System.Drawing.Color.Red
        Me.lblWarnTitle.Location = New System.Drawing.Point(41, 465)
        Me.lblWarnTitle.Name = "lblWarnTitle"
        Me.lblWarnTitle.Size = New System.Drawing.Size(51, 13)
        Me.lblWarnTitle.TabIndex = 5
        Me.lblWarnTitle.Text = "【注意】"
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblType.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblType.ForeColor = System.Drawing.Color.Red
        Me.lblType.Location = New System.Drawing.Point(129, 443)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(67, 13)
        Me.lblType.TabIndex = 5
        Me.lblType.Text = "DEFAULT"
        '
        'lblTypeTitle
        '
        Me.lblTypeTitle.AutoSize = True
        Me.lblTypeTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTypeTitle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTypeTitle.ForeColor = System.Drawing.Color.Red
        Me.lblTypeTitle.Location = New System.Drawing.Point(41, 443)
        Me.lblTypeTitle.Name = "lblTypeTitle"
        Me.lblTypeTitle.Size = New System.Drawing.Size(82, 13)
        Me.lblTypeTitle.TabIndex = 5
        Me.lblTypeTitle.Text = "【請求タイプ】"
        '
        'lblConfirm1
        '
        Me.lblConfirm1.AutoSize = True
        Me.lblConfirm1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblConfirm1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblConfirm1.Location = New System.Drawing.Point(42, 380)
        Me.lblConfirm1.Name = "lblConfirm1"
        Me.lblConfirm1.Size = New System.Drawing.Size(493, 13)
        Me.lblConfirm1.TabIndex = 5
        Me.lblConfirm1.Text = "上記内容で問題なければ、下記チェックボックスにチェック後、送信ボタンを押してください"
        '
        'chkConfirm
        '
        Me.chkConfirm.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.chkConfirm.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold)
        Me.chkConfirm.Location = New System.Drawing.Point(45, 407)
        Me.chkConfirm.Name = "chkConfirm"
        Me.chkConfirm.Size = New System.Drawing.Size(296, 24)
        Me.chkConfirm.TabIndex = 4
        Me.chkConfirm.Text = "請求内容を確認しました"
        Me.chkConfirm.UseVisualStyleBackColor = False
        '
        'grpTransMode
        '
        Me.grpTransMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpTransMode.Controls.Add(Me.cboInvoiceNo)
        Me.grpTransMode.Controls.Add(Me.txtInvoiceNo)
        Me.grpTransMode.Controls.Add(Me.lblInvoiceNo)
        Me.grpTransMode.Controls.Add(Me.lblInfo3)
        Me.grpTransMode.Controls.Add(Me.lblTargetStartDate)
        Me.grpTransMode.Controls.Add(Me.txtTargetStartDate)
        Me.grpTransMode.Controls.Add(Me.lblInfo2)
        Me.grpTransMode.Controls.Add(Me.lblInfo1)
        Me.grpTransMode.Controls.Add(Me.lblClaimDay)
        Me.grpTransMode.Controls.Add(Me.lblPayer)
        Me.grpTransMode.Controls.Add(Me.cboWhere2)
        Me.grpTransMode.Controls.Add(Me.cboWhere1)
        Me.grpTransMode.Controls.Add(Me.btnConfirm)
        Me.grpTransMode.Location = New System.Drawing.Point(24, 16)
        Me.grpTransMode.Name = "grpTransMode"
        Me.grpTransMode.Size = New System.Drawing.Size(569, 105)
        Me.grpTransMode.TabIndex = 3
        Me.grpTransMode.TabStop = False
        Me.grpTransMode.Text = "請求送信対象データ選択"
        '
        'txtInvoiceNo
        '
        Me.txtInvoiceNo.AllowLower = False
        Me.txtInvoiceNo.AllowNumber = False
        Me.txtInvoiceNo.AllowUpper = False
        Me.txtInvoiceNo.BackColorSet = ""
        Me.txtInvoiceNo.DecimalPlace = 0
        Me.txtInvoiceNo.FormatText = "###,###,##0"
        Me.txtInvoiceNo.FractionMode = False
        Me.txtInvoiceNo.FractionType = 1
        Me.txtInvoiceNo.HankakuOnly = False
        Me.txtInvoiceNo.HighlightText = True
        Me.txtInvoiceNo.Location = New System.Drawing.Point(308, 49)
        Me.txtInvoiceNo.MaxLength = 0
        Me.txtInvoiceNo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInvoiceNo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInvoiceNo.MustBe = False
        Me.txtInvoiceNo.Name = "txtInvoiceNo"
        Me.txtInvoiceNo.ObjectJpName = ""
        Me.txtInvoiceNo.Size = New System.Drawing.Size(80, 19)
        Me.txtInvoiceNo.TabIndex = 25
        Me.txtInvoiceNo.Tag = ""
        Me.txtInvoiceNo.Text = "0"
        Me.txtInvoiceNo.TextMode = IT2CommonLib.IT2EXCtextBox.enmTextMode.NormalString
        Me.txtInvoiceNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInvoiceNo.Visible = False
        Me.txtInvoiceNo.ZenkakuOnly = False
        '
        'lblInvoiceNo
        '
        Me.lblInvoiceNo.AutoSize = True
        Me.lblInvoiceNo.Location = New System.Drawing.Point(237, 52)
        Me.lblInvoiceNo.Name = "lblInvoiceNo"
        Me.lblInvoiceNo.Size = New System.Drawing.Size(65, 12)
        Me.lblInvoiceNo.TabIndex = 24
        Me.lblInvoiceNo.Text = "請求書番号"
        Me.lblInvoiceNo.Visible = False
        '
        'lblInfo3
        '
        Me.lblInfo3.AutoSize = True
        Me.lblInfo3.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo3.ForeColor = System.Drawing.Color.Red
        Me.lblInfo3.Location = New System.Drawing.Point(32, 80)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(275, 13)
        Me.lblInfo3.TabIndex = 23
        Me.lblInfo3.Text = "※請求データの送信は、支払法人毎に行います"
        Me.lblInfo3.Visible = False
        '
        'lblTargetStartDate
        '
        Me.lblTargetStartDate.AutoSize = True
        Me.lblTargetStartDate.Location = New System.Drawing.Point(33, 52)
        Me.lblTargetStartDate.Name = "lblTargetStartDate"
        Me.lblTargetStartDate.Size = New System.Drawing.Size(89, 12)
        Me.lblTargetStartDate.TabIndex = 22
        Me.lblTargetStartDate.Text = "対象期間開始日"
        Me.lblTargetStartDate.Visible = False
        '
        'txtTargetStartDate
        '
        Me.txtTargetStartDate.AllowLower = False
        Me.txtTargetStartDate.AllowNumber = False
        Me.txtTargetStartDate.AllowUpper = False
        Me.txtTargetStartDate.BackColorSet = ""
        Me.txtTargetStartDate.DecimalPlace = 0
        Me.txtTargetStartDate.FormatText = "###,###,##0"
        Me.txtTargetStartDate.FractionMode = False
        Me.txtTargetStartDate.FractionType = 1
        Me.txtTargetStartDate.HankakuOnly = False
        Me.txtTargetStartDate.HighlightText = True
        Me.txtTargetStartDate.Location = New System.Drawing.Point(132, 49)
        Me.txtTargetStartDate.MaxLength = 0
        Me.txtTargetStartDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTargetStartDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTargetStartDate.MustBe = False
        Me.txtTargetStartDate.Name = "txtTargetStartDate"
        Me.txtTargetStartDate.ObjectJpName = ""
        Me.txtTargetStartDate.Size = New System.Drawing.Size(90, 19)
        Me.txtTargetStartDate.TabIndex = 21
        Me.txtTargetStartDate.Tag = "txtTTLCount"
        Me.txtTargetStartDate.Text = "20110511"
        Me.txtTargetStartDate.TextMode = IT2CommonLib.IT2EXCtextBox.enmTextMode.NormalString
        Me.txtTargetStartDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTargetStartDate.Visible = False
        Me.txtTargetStartDate.ZenkakuOnly = False
        '
        'lblInfo2
        '
        Me.lblInfo2.AutoSize = True
        Me.lblInfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo2.ForeColor = System.Drawing.Color.Red
        Me.lblInfo2.Location = New System.Drawing.Point(35, 74)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(237, 13)
        Me.lblInfo2.TabIndex = 5
        Me.lblInfo2.Text = "　請求データの送信忘れにご注意ください"
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.Red
        Me.lblInfo1.Location = New System.Drawing.Point(35, 55)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(275, 13)
        Me.lblInfo1.TabIndex = 5
        Me.lblInfo1.Text = "※請求データの送信は、支払法人毎に行います"
        '
        'lblClaimDay
        '
        Me.lblClaimDay.AutoSize = True
        Me.lblClaimDay.Location = New System.Drawing.Point(284, 23)
        Me.lblClaimDay.Name = "lblClaimDay"
        Me.lblClaimDay.Size = New System.Drawing.Size(63, 12)
        Me.lblClaimDay.TabIndex = 7
        Me.lblClaimDay.Text = "請求締め日"
        '
        'lblPayer
        '
        Me.lblPayer.AutoSize = True
        Me.lblPayer.Location = New System.Drawing.Point(33, 23)
        Me.lblPayer.Name = "lblPayer"
        Me.lblPayer.Size = New System.Drawing.Size(53, 12)
        Me.lblPayer.TabIndex = 7
        Me.lblPayer.Text = "支払法人"
        '
        'cboWhere2
        '
        Me.cboWhere2.AllowLower = False
        Me.cboWhere2.AllowNumber = False
        Me.cboWhere2.AllowUpper = False
        Me.cboWhere2.BackColorSet = ""
        Me.cboWhere2.DecimalPlace = 0
        Me.cboWhere2.FormatText = ""
        Me.cboWhere2.Fraction_Mode = False
        Me.cboWhere2.FractionType = 1
        Me.cboWhere2.HankakuOnly = False
        Me.cboWhere2.HighlightText = True
        Me.cboWhere2.Location = New System.Drawing.Point(353, 20)
        Me.cboWhere2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere2.MustBe = False
        Me.cboWhere2.Name = "cboWhere2"
        Me.cboWhere2.ObjectJpName = ""
        Me.cboWhere2.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.enmPressSearchMode.NoSearch
        Me.cboWhere2.Size = New System.Drawing.Size(121, 20)
        Me.cboWhere2.SplitChr = ":"
        Me.cboWhere2.SplitMode = IT2CommonLib.IT2EXCcmbBox.enmSplitMode.NoSplit
        Me.cboWhere2.TabIndex = 1
        Me.cboWhere2.Text = "0"
        Me.cboWhere2.TextMode = IT2CommonLib.IT2EXCcmbBox.enmTextMode.NormalString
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
        Me.cboWhere1.FormatText = ""
        Me.cboWhere1.Fraction_Mode = False
        Me.cboWhere1.FractionType = 1
        Me.cboWhere1.HankakuOnly = False
        Me.cboWhere1.HighlightText = True
        Me.cboWhere1.Location = New System.Drawing.Point(92, 20)
        Me.cboWhere1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.MustBe = False
        Me.cboWhere1.Name = "cboWhere1"
        Me.cboWhere1.ObjectJpName = ""
        Me.cboWhere1.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.enmPressSearchMode.NoSearch
        Me.cboWhere1.Size = New System.Drawing.Size(172, 20)
        Me.cboWhere1.SplitChr = ":"
        Me.cboWhere1.SplitMode = IT2CommonLib.IT2EXCcmbBox.enmSplitMode.NoSplit
        Me.cboWhere1.TabIndex = 0
        Me.cboWhere1.Text = "0"
        Me.cboWhere1.TextMode = IT2CommonLib.IT2EXCcmbBox.enmTextMode.NormalString
        Me.cboWhere1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere1.ZenkakuOnly = False
        '
        'btnConfirm
        '
        Me.btnConfirm.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnConfirm.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnConfirm.Location = New System.Drawing.Point(402, 55)
        Me.btnConfirm.Name = "btnConfirm"
        Me.btnConfirm.Size = New System.Drawing.Size(109, 32)
        Me.btnConfirm.TabIndex = 2
        Me.btnConfirm.Text = "確認"
        Me.btnConfirm.UseVisualStyleBackColor = False
        '
        'GrpInvoiceSumList
        '
        Me.GrpInvoiceSumList.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.GrpInvoiceSumList.Controls.Add(Me.Label1)
        Me.GrpInvoiceSumList.Controls.Add(Me.GcMRSeikyuList)
        Me.GrpInvoiceSumList.Controls.Add(Me.txtColA)
        Me.GrpInvoiceSumList.Controls.Add(Me.lblColA)
        Me.GrpInvoiceSumList.Controls.Add(Me.txtColC)
        Me.GrpInvoiceSumList.Controls.Add(Me.txtColB)
        Me.GrpInvoiceSumList.Controls.Add(Me.lblColC)
        Me.GrpInvoiceSumList.Controls.Add(Me.lblColB)
        Me.GrpInvoiceSumList.Location = New System.Drawing.Point(24, 127)
        Me.GrpInvoiceSumList.Name = c_ID_INVOICE_SUM_LIST
        Me.GrpInvoiceSumList.Size = New System.Drawing.Size(569, 165)
        Me.GrpInvoiceSumList.TabIndex = 2
        Me.GrpInvoiceSumList.TabStop = False
        Me.GrpInvoiceSumList.Text = "請求内容"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(90, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(308, 17)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "※再送の場合は差分のみ表示されます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.Visible = False
        '
        'GcMRSeikyuList
        '
        Me.GcMRSeikyuList.AccessibleRole = System.Windows.Forms.AccessibleRole.Table
        Me.GcMRSeikyuList.AllowUserToAddRows = False
        Me.GcMRSeikyuList.AllowUserToDeleteRows = False
        Me.GcMRSeikyuList.AllowUserToResize = False
        Me.GcMRSeikyuList.AllowUserToZoom = False
        CellStyle2.BackColor = System.Drawing.Color.Khaki
        CellStyle2.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMRSeikyuList.ColumnHeadersDefaultHeaderCellStyle = CellStyle2
        Me.GcMRSeikyuList.DataMember = "Table1"
        Me.GcMRSeikyuList.DataSource = Me.DataSet3
        CellStyle1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMRSeikyuList.DefaultCellStyle = CellStyle1
        Me.GcMRSeikyuList.Location = New System.Drawing.Point(92, 56)
        Me.GcMRSeikyuList.Name = "GcMRSeikyuList"
        Me.GcMRSeikyuList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMRSeikyuList.Size = New System.Drawing.Size(360, 88)
        Me.GcMRSeikyuList.TabIndex = 24
        Me.GcMRSeikyuList.Template = Me.MrTeml_SeikyuList
        Me.GcMRSeikyuList.Text = "GcMRSeikyuList"
        Me.GcMRSeikyuList.ValidateError = False
        '
        'DataSet3
        '
        Me.DataSet3.DataSetName = "NewDataSet"
        Me.DataSet3.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn_Ke1, Me.DataColumn1, Me.DataColumn2, Me.DataColumn3})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn_Ke1
        '
        Me.DataColumn_Ke1.ColumnName = "ColKey1"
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
        'txtColA
        '
        Me.txtColA.AllowLower = False
        Me.txtColA.AllowNumber = False
        Me.txtColA.AllowUpper = False
        Me.txtColA.BackColorSet = ""
        Me.txtColA.DecimalPlace = 0
        Me.txtColA.FormatText = ""
        Me.txtColA.FractionMode = False
        Me.txtColA.FractionType = 1
        Me.txtColA.HankakuOnly = False
        Me.txtColA.HighlightText = True
        Me.txtColA.Location = New System.Drawing.Point(93, 32)
        Me.txtColA.MaxLength = 0
        Me.txtColA.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.MustBe = False
        Me.txtColA.Name = "txtColA"
        Me.txtColA.ObjectJpName = ""
        Me.txtColA.Size = New System.Drawing.Size(112, 19)
        Me.txtColA.TabIndex = 23
        Me.txtColA.Tag = "txtPayer"
        Me.txtColA.Text = "0"
        Me.txtColA.TextMode = IT2CommonLib.IT2EXCtextBox.enmTextMode.NormalString
        Me.txtColA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA.ZenkakuOnly = False
        '
        'lblColA
        '
        Me.lblColA.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColA.Location = New System.Drawing.Point(93, 16)
        Me.lblColA.Name = "lblColA"
        Me.lblColA.Size = New System.Drawing.Size(112, 16)
        Me.lblColA.TabIndex = 22
        Me.lblColA.Text = "支払法人"
        Me.lblColA.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'txtColC
        '
        Me.txtColC.AllowLower = False
        Me.txtColC.AllowNumber = False
        Me.txtColC.AllowUpper = False
        Me.txtColC.BackColorSet = ""
        Me.txtColC.DecimalPlace = 0
        Me.txtColC.FormatText = ""
        Me.txtColC.FractionMode = False
        Me.txtColC.FractionType = 1
        Me.txtColC.HankakuOnly = False
        Me.txtColC.HighlightText = True
        Me.txtColC.Location = New System.Drawing.Point(317, 32)
        Me.txtColC.MaxLength = 0
        Me.txtColC.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC.MustBe = False
        Me.txtColC.Name = "txtColC"
        Me.txtColC.ObjectJpName = ""
        Me.txtColC.Size = New System.Drawing.Size(112, 19)
        Me.txtColC.TabIndex = 21
        Me.txtColC.Tag = "txtTTLAmount"
        Me.txtColC.Text = "0"
        Me.txtColC.TextMode = IT2CommonLib.IT2EXCtextBox.enmTextMode.NormalString
        Me.txtColC.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC.ZenkakuOnly = False
        '
        'txtColB
        '
        Me.txtColB.AllowLower = False
        Me.txtColB.AllowNumber = False
        Me.txtColB.AllowUpper = False
        Me.txtColB.BackColorSet = ""
        Me.txtColB.DecimalPlace = 0
        Me.txtColB.FormatText = "###,###,##0"
        Me.txtColB.FractionMode = False
        Me.txtColB.FractionType = 1
        Me.txtColB.HankakuOnly = False
        Me.txtColB.HighlightText = True
        Me.txtColB.Location = New System.Drawing.Point(205, 32)
        Me.txtColB.MaxLength = 0
        Me.txtColB.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB.MustBe = False
        Me.txtColB.Name = "txtColB"
        Me.txtColB.ObjectJpName = ""
        Me.txtColB.Size = New System.Drawing.Size(112, 19)
        Me.txtColB.TabIndex = 20
        Me.txtColB.Tag = "txtTTLCount"
        Me.txtColB.Text = "0"
        Me.txtColB.TextMode = IT2CommonLib.IT2EXCtextBox.enmTextMode.NormalString
        Me.txtColB.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB.ZenkakuOnly = False
        '
        'lblColC
        '
        Me.lblColC.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColC.Location = New System.Drawing.Point(317, 16)
        Me.lblColC.Name = "lblColC"
        Me.lblColC.Size = New System.Drawing.Size(112, 16)
        Me.lblColC.TabIndex = 19
        Me.lblColC.Text = "請求金額合計"
        Me.lblColC.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lblColB
        '
        Me.lblColB.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColB.Location = New System.Drawing.Point(205, 16)
        Me.lblColB.Name = "lblColB"
        Me.lblColB.Size = New System.Drawing.Size(112, 16)
        Me.lblColB.TabIndex = 18
        Me.lblColB.Text = "伝票件数計"
        Me.lblColB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSend
        '
        Me.btnSend.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSend.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnSend.Location = New System.Drawing.Point(426, 407)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(109, 32)
        Me.btnSend.TabIndex = 1
        Me.btnSend.Text = "送信"
        Me.btnSend.UseVisualStyleBackColor = False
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
        Me.ToolBar1.Location = New System.Drawing.Point(555, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar1.TabIndex = 2
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる(F12)"
        Me.ToolBarButton1.ToolTipText = "画面を終了します"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'lblTest
        '
        Me.lblTest.BackColor = System.Drawing.Color.Transparent
        Me.lblTest.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTest.ForeColor = System.Drawing.Color.Red
        Me.lblTest.Location = New System.Drawing.Point(58, 16)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.Size = New System.Drawing.Size(493, 32)
        Me.lblTest.TabIndex = 3
        Me.lblTest.Text = "テストモード"
        Me.lblTest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTest.Visible = False
        '
        'cboInvoiceNo
        '
        Me.cboInvoiceNo.AllowLower = False
        Me.cboInvoiceNo.AllowNumber = False
        Me.cboInvoiceNo.AllowUpper = False
        Me.cboInvoiceNo.BackColorSet = ""
        Me.cboInvoiceNo.DecimalPlace = 0
        Me.cboInvoiceNo.FormatText = ""
        Me.cboInvoiceNo.Fraction_Mode = False
        Me.cboInvoiceNo.FractionType = 1
        Me.cboInvoiceNo.HankakuOnly = False
        Me.cboInvoiceNo.HighlightText = True
        Me.cboInvoiceNo.Location = New System.Drawing.Point(308, 49)
        Me.cboInvoiceNo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboInvoiceNo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboInvoiceNo.MustBe = False
        Me.cboInvoiceNo.Name = "cboInvoiceNo"
        Me.cboInvoiceNo.ObjectJpName = ""
        Me.cboInvoiceNo.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.enmPressSearchMode.NoSearch
        Me.cboInvoiceNo.Size = New System.Drawing.Size(80, 20)
        Me.cboInvoiceNo.SplitChr = ":"
        Me.cboInvoiceNo.SplitMode = IT2CommonLib.IT2EXCcmbBox.enmSplitMode.NoSplit
        Me.cboInvoiceNo.TabIndex = 26
        Me.cboInvoiceNo.Text = "0"
        Me.cboInvoiceNo.TextMode = IT2CommonLib.IT2EXCcmbBox.enmTextMode.NormalString
        Me.cboInvoiceNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboInvoiceNo.Visible = False
        Me.cboInvoiceNo.ZenkakuOnly = False
        '
        'FrmV7InvoiceFixSend
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.Color.SpringGreen
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(621, 600)
        Me.Controls.Add(Me.lblTest)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7InvoiceFixSend"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求確定/送信"
        Me.grpRpt.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpTransMode.ResumeLayout(False)
        Me.grpTransMode.PerformLayout()
        Me.GrpInvoiceSumList.ResumeLayout(False)
        Me.GrpInvoiceSumList.PerformLayout()
        CType(Me.GcMRSeikyuList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
