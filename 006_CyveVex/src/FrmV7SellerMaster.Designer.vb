<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7SellerMaster
	Inherits System.Windows.Forms.Form

    '提供されるコンポーネント一覧をクリーンアップするために Dispose がオーバーライドされます。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

	Friend WithEvents lblSellerGLN As System.Windows.Forms.Label
	Friend WithEvents lblSellerNM As System.Windows.Forms.Label
    Friend WithEvents lblSellerKANA As System.Windows.Forms.Label
	Friend WithEvents lblUpdate As System.Windows.Forms.Label
	Friend WithEvents lblCreate As System.Windows.Forms.Label
	Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
	Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
	Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
	Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbSellerCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtSellerNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSellerKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbGLNCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents btnSellerSet As System.Windows.Forms.Button
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents txtSellerCTL As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTel As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtJusho As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblTel As System.Windows.Forms.Label
    Friend WithEvents lblJusho As System.Windows.Forms.Label
    Friend WithEvents txtOP2 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblOP2 As System.Windows.Forms.Label
    Friend WithEvents txtOP1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblOP1 As System.Windows.Forms.Label
    Friend WithEvents lblSellerCD As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7SellerMaster))
        Me.ctlKeyPanel = New System.Windows.Forms.Panel()
        Me.cmbGLNCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbSellerCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblSellerCD = New System.Windows.Forms.Label()
        Me.lblSellerGLN = New System.Windows.Forms.Label()
        Me.lblSellerNM = New System.Windows.Forms.Label()
        Me.lblSellerKANA = New System.Windows.Forms.Label()
        Me.txtSellerNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel()
        Me.txtTel = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtJusho = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTel = New System.Windows.Forms.Label()
        Me.lblJusho = New System.Windows.Forms.Label()
        Me.txtSellerCTL = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.btnSellerSet = New System.Windows.Forms.Button()
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate = New System.Windows.Forms.Label()
        Me.lblCreate = New System.Windows.Forms.Label()
        Me.txtSellerKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar = New System.Windows.Forms.ToolBar()
        Me.tbbHome = New System.Windows.Forms.ToolBarButton()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton()
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton()
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.txtOP1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblOP1 = New System.Windows.Forms.Label()
        Me.txtOP2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblOP2 = New System.Windows.Forms.Label()
        Me.ctlKeyPanel.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbGLNCd)
        Me.ctlKeyPanel.Controls.Add(Me.cmbSellerCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblSellerCD)
        Me.ctlKeyPanel.Controls.Add(Me.lblSellerGLN)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(432, 112)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbGLNCd
        '
        Me.cmbGLNCd.AllowLower = False
        Me.cmbGLNCd.AllowNumber = False
        Me.cmbGLNCd.AllowUpper = False
        Me.cmbGLNCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbGLNCd.BackColorSet = ""
        Me.cmbGLNCd.DecimalPlace = 0
        Me.cmbGLNCd.FormatText = "###,###,###.##"
        Me.cmbGLNCd.Fraction_Mode = False
        Me.cmbGLNCd.FractionType = 1
        Me.cmbGLNCd.HankakuOnly = False
        Me.cmbGLNCd.HighlightText = True
        Me.cmbGLNCd.Location = New System.Drawing.Point(160, 51)
        Me.cmbGLNCd.MaxLength = 13
        Me.cmbGLNCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbGLNCd.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbGLNCd.MustBe = True
        Me.cmbGLNCd.Name = "cmbGLNCd"
        Me.cmbGLNCd.ObjectJpName = "請求取引先GLN"
        Me.cmbGLNCd.PressSearchMode = 0
        Me.cmbGLNCd.Size = New System.Drawing.Size(161, 20)
        Me.cmbGLNCd.SplitChr = ":"
        Me.cmbGLNCd.SplitMode = 1
        Me.cmbGLNCd.TabIndex = 1
        Me.cmbGLNCd.Text = "0"
        Me.cmbGLNCd.TextMode = 0
        Me.cmbGLNCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbGLNCd.ZenkakuOnly = False
        '
        'cmbSellerCd
        '
        Me.cmbSellerCd.AllowLower = False
        Me.cmbSellerCd.AllowNumber = False
        Me.cmbSellerCd.AllowUpper = False
        Me.cmbSellerCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbSellerCd.BackColorSet = ""
        Me.cmbSellerCd.DecimalPlace = 0
        Me.cmbSellerCd.FormatText = "###,###,###.##"
        Me.cmbSellerCd.Fraction_Mode = False
        Me.cmbSellerCd.FractionType = 1
        Me.cmbSellerCd.HankakuOnly = False
        Me.cmbSellerCd.HighlightText = True
        Me.cmbSellerCd.Location = New System.Drawing.Point(160, 19)
        Me.cmbSellerCd.MaxLength = 13
        Me.cmbSellerCd.MaxValue = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.cmbSellerCd.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbSellerCd.MustBe = True
        Me.cmbSellerCd.Name = "cmbSellerCd"
        Me.cmbSellerCd.ObjectJpName = "請求取引先コード"
        Me.cmbSellerCd.PressSearchMode = 0
        Me.cmbSellerCd.Size = New System.Drawing.Size(161, 20)
        Me.cmbSellerCd.SplitChr = ":"
        Me.cmbSellerCd.SplitMode = 1
        Me.cmbSellerCd.TabIndex = 0
        Me.cmbSellerCd.Text = "0"
        Me.cmbSellerCd.TextMode = 0
        Me.cmbSellerCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbSellerCd.ZenkakuOnly = False
        '
        'lblSellerCD
        '
        Me.lblSellerCD.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblSellerCD.Location = New System.Drawing.Point(16, 19)
        Me.lblSellerCD.Name = "lblSellerCD"
        Me.lblSellerCD.Size = New System.Drawing.Size(144, 23)
        Me.lblSellerCD.TabIndex = 0
        Me.lblSellerCD.Text = "請求取引先コード"
        Me.lblSellerCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellerGLN
        '
        Me.lblSellerGLN.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblSellerGLN.Location = New System.Drawing.Point(16, 51)
        Me.lblSellerGLN.Name = "lblSellerGLN"
        Me.lblSellerGLN.Size = New System.Drawing.Size(136, 23)
        Me.lblSellerGLN.TabIndex = 0
        Me.lblSellerGLN.Text = "請求取引先GLN"
        Me.lblSellerGLN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellerNM
        '
        Me.lblSellerNM.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblSellerNM.Location = New System.Drawing.Point(16, 19)
        Me.lblSellerNM.Name = "lblSellerNM"
        Me.lblSellerNM.Size = New System.Drawing.Size(144, 23)
        Me.lblSellerNM.TabIndex = 0
        Me.lblSellerNM.Text = "請求取引先名（漢字）"
        Me.lblSellerNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellerKANA
        '
        Me.lblSellerKANA.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblSellerKANA.Location = New System.Drawing.Point(16, 51)
        Me.lblSellerKANA.Name = "lblSellerKANA"
        Me.lblSellerKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblSellerKANA.TabIndex = 0
        Me.lblSellerKANA.Text = "請求取引先名（カナ）"
        Me.lblSellerKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSellerNM
        '
        Me.txtSellerNM.AllowLower = False
        Me.txtSellerNM.AllowNumber = False
        Me.txtSellerNM.AllowUpper = False
        Me.txtSellerNM.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtSellerNM.BackColorSet = ""
        Me.txtSellerNM.DecimalPlace = 0
        Me.txtSellerNM.FormatText = "###,###,###.##"
        Me.txtSellerNM.FractionMode = False
        Me.txtSellerNM.FractionType = 1
        Me.txtSellerNM.HankakuOnly = False
        Me.txtSellerNM.HighlightText = True
        Me.txtSellerNM.Location = New System.Drawing.Point(160, 19)
        Me.txtSellerNM.MaxLength = 20
        Me.txtSellerNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellerNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellerNM.MustBe = True
        Me.txtSellerNM.Name = "txtSellerNM"
        Me.txtSellerNM.ObjectJpName = "請求取引先名(漢字)"
        Me.txtSellerNM.Size = New System.Drawing.Size(240, 19)
        Me.txtSellerNM.TabIndex = 3
        Me.txtSellerNM.TextMode = 0
        Me.txtSellerNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerNM.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.txtOP2)
        Me.ctlDataPanel.Controls.Add(Me.lblOP2)
        Me.ctlDataPanel.Controls.Add(Me.txtOP1)
        Me.ctlDataPanel.Controls.Add(Me.lblOP1)
        Me.ctlDataPanel.Controls.Add(Me.txtTel)
        Me.ctlDataPanel.Controls.Add(Me.txtJusho)
        Me.ctlDataPanel.Controls.Add(Me.lblTel)
        Me.ctlDataPanel.Controls.Add(Me.lblJusho)
        Me.ctlDataPanel.Controls.Add(Me.txtSellerCTL)
        Me.ctlDataPanel.Controls.Add(Me.btnSellerSet)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate)
        Me.ctlDataPanel.Controls.Add(Me.txtSellerKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblSellerNM)
        Me.ctlDataPanel.Controls.Add(Me.lblSellerKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtSellerNM)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 168)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(432, 276)
        Me.ctlDataPanel.TabIndex = 3
        '
        'txtTel
        '
        Me.txtTel.AllowLower = False
        Me.txtTel.AllowNumber = False
        Me.txtTel.AllowUpper = False
        Me.txtTel.BackColorSet = ""
        Me.txtTel.DecimalPlace = 0
        Me.txtTel.FormatText = "###,###,###.##"
        Me.txtTel.FractionMode = False
        Me.txtTel.FractionType = 1
        Me.txtTel.HankakuOnly = False
        Me.txtTel.HighlightText = True
        Me.txtTel.Location = New System.Drawing.Point(160, 160)
        Me.txtTel.MaxLength = 20
        Me.txtTel.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTel.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTel.MustBe = False
        Me.txtTel.Name = "txtTel"
        Me.txtTel.ObjectJpName = "電話番号"
        Me.txtTel.Size = New System.Drawing.Size(240, 19)
        Me.txtTel.TabIndex = 6
        Me.txtTel.TextMode = 0
        Me.txtTel.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTel.Visible = False
        Me.txtTel.ZenkakuOnly = False
        '
        'txtJusho
        '
        Me.txtJusho.AllowLower = False
        Me.txtJusho.AllowNumber = False
        Me.txtJusho.AllowUpper = False
        Me.txtJusho.BackColorSet = ""
        Me.txtJusho.DecimalPlace = 0
        Me.txtJusho.FormatText = "###,###,###.##"
        Me.txtJusho.FractionMode = False
        Me.txtJusho.FractionType = 1
        Me.txtJusho.HankakuOnly = False
        Me.txtJusho.HighlightText = True
        Me.txtJusho.Location = New System.Drawing.Point(160, 134)
        Me.txtJusho.MaxLength = 500
        Me.txtJusho.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtJusho.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtJusho.MustBe = False
        Me.txtJusho.Name = "txtJusho"
        Me.txtJusho.ObjectJpName = "住所"
        Me.txtJusho.Size = New System.Drawing.Size(240, 19)
        Me.txtJusho.TabIndex = 5
        Me.txtJusho.TextMode = 0
        Me.txtJusho.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtJusho.Visible = False
        Me.txtJusho.ZenkakuOnly = False
        '
        'lblTel
        '
        Me.lblTel.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblTel.Location = New System.Drawing.Point(16, 160)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(144, 23)
        Me.lblTel.TabIndex = 13
        Me.lblTel.Text = "電話番号"
        Me.lblTel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTel.Visible = False
        '
        'lblJusho
        '
        Me.lblJusho.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblJusho.Location = New System.Drawing.Point(16, 134)
        Me.lblJusho.Name = "lblJusho"
        Me.lblJusho.Size = New System.Drawing.Size(144, 23)
        Me.lblJusho.TabIndex = 12
        Me.lblJusho.Text = "住所"
        Me.lblJusho.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblJusho.Visible = False
        '
        'txtSellerCTL
        '
        Me.txtSellerCTL.AllowLower = False
        Me.txtSellerCTL.AllowNumber = False
        Me.txtSellerCTL.AllowUpper = False
        Me.txtSellerCTL.BackColorSet = ""
        Me.txtSellerCTL.DecimalPlace = 0
        Me.txtSellerCTL.FormatText = "###,###,###.##"
        Me.txtSellerCTL.FractionMode = False
        Me.txtSellerCTL.FractionType = 1
        Me.txtSellerCTL.HankakuOnly = False
        Me.txtSellerCTL.HighlightText = True
        Me.txtSellerCTL.Location = New System.Drawing.Point(160, 77)
        Me.txtSellerCTL.MaxLength = 20
        Me.txtSellerCTL.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellerCTL.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellerCTL.MustBe = False
        Me.txtSellerCTL.Name = "txtSellerCTL"
        Me.txtSellerCTL.ObjectJpName = "請求取引先制御"
        Me.txtSellerCTL.Size = New System.Drawing.Size(240, 19)
        Me.txtSellerCTL.TabIndex = 5
        Me.txtSellerCTL.TextMode = 0
        Me.txtSellerCTL.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerCTL.ZenkakuOnly = False
        '
        'btnSellerSet
        '
        Me.btnSellerSet.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSellerSet.Location = New System.Drawing.Point(18, 105)
        Me.btnSellerSet.Name = "btnSellerSet"
        Me.btnSellerSet.Size = New System.Drawing.Size(142, 23)
        Me.btnSellerSet.TabIndex = 7
        Me.btnSellerSet.Text = "複数取引先コード設定"
        Me.btnSellerSet.UseVisualStyleBackColor = False
        '
        'txtUpdate_DT
        '
        Me.txtUpdate_DT.AllowLower = False
        Me.txtUpdate_DT.AllowNumber = False
        Me.txtUpdate_DT.AllowUpper = False
        Me.txtUpdate_DT.BackColorSet = ""
        Me.txtUpdate_DT.DecimalPlace = 0
        Me.txtUpdate_DT.FormatText = "###,###,###.##"
        Me.txtUpdate_DT.FractionMode = False
        Me.txtUpdate_DT.FractionType = 1
        Me.txtUpdate_DT.HankakuOnly = False
        Me.txtUpdate_DT.HighlightText = False
        Me.txtUpdate_DT.Location = New System.Drawing.Point(264, 244)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtUpdate_DT.TabIndex = 8
        Me.txtUpdate_DT.TabStop = False
        Me.txtUpdate_DT.TextMode = 0
        Me.txtUpdate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUpdate_DT.ZenkakuOnly = False
        '
        'txtCreate_DT
        '
        Me.txtCreate_DT.AllowLower = False
        Me.txtCreate_DT.AllowNumber = False
        Me.txtCreate_DT.AllowUpper = False
        Me.txtCreate_DT.BackColorSet = ""
        Me.txtCreate_DT.DecimalPlace = 0
        Me.txtCreate_DT.FormatText = "###,###,###.##"
        Me.txtCreate_DT.FractionMode = False
        Me.txtCreate_DT.FractionType = 1
        Me.txtCreate_DT.HankakuOnly = False
        Me.txtCreate_DT.HighlightText = False
        Me.txtCreate_DT.Location = New System.Drawing.Point(72, 244)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(120, 19)
        Me.txtCreate_DT.TabIndex = 7
        Me.txtCreate_DT.TabStop = False
        Me.txtCreate_DT.TextMode = 0
        Me.txtCreate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblUpdate.Location = New System.Drawing.Point(208, 244)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(64, 23)
        Me.lblUpdate.TabIndex = 11
        Me.lblUpdate.Text = "更新日"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate
        '
        Me.lblCreate.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblCreate.Location = New System.Drawing.Point(16, 244)
        Me.lblCreate.Name = "lblCreate"
        Me.lblCreate.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate.TabIndex = 10
        Me.lblCreate.Text = "作成日"
        Me.lblCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSellerKANA
        '
        Me.txtSellerKANA.AllowLower = False
        Me.txtSellerKANA.AllowNumber = False
        Me.txtSellerKANA.AllowUpper = False
        Me.txtSellerKANA.BackColorSet = ""
        Me.txtSellerKANA.DecimalPlace = 0
        Me.txtSellerKANA.FormatText = "###,###,###.##"
        Me.txtSellerKANA.FractionMode = False
        Me.txtSellerKANA.FractionType = 1
        Me.txtSellerKANA.HankakuOnly = False
        Me.txtSellerKANA.HighlightText = True
        Me.txtSellerKANA.Location = New System.Drawing.Point(160, 51)
        Me.txtSellerKANA.MaxLength = 20
        Me.txtSellerKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellerKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellerKANA.MustBe = False
        Me.txtSellerKANA.Name = "txtSellerKANA"
        Me.txtSellerKANA.ObjectJpName = "請求取引先名（カナ）"
        Me.txtSellerKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtSellerKANA.TabIndex = 4
        Me.txtSellerKANA.TextMode = 0
        Me.txtSellerKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerKANA.ZenkakuOnly = False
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
        'ctlToolBar
        '
        Me.ctlToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbHome, Me.tbbNew, Me.tbbUpdate, Me.tbbDelete, Me.tbbCommit})
        Me.ctlToolBar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar.Divider = False
        Me.ctlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar.DropDownArrows = True
        Me.ctlToolBar.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBar.ImageList = Me.ctlImageList
        Me.ctlToolBar.Location = New System.Drawing.Point(7, 0)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(270, 55)
        Me.ctlToolBar.TabIndex = 4
        '
        'tbbHome
        '
        Me.tbbHome.ImageIndex = 1
        Me.tbbHome.Name = "tbbHome"
        Me.tbbHome.Text = "取消(F9)"
        Me.tbbHome.ToolTipText = "入力の取り消しを行います"
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Name = "tbbNew"
        Me.tbbNew.Text = "新規(F2)"
        Me.tbbNew.ToolTipText = "新しい情報を登録します"
        '
        'tbbUpdate
        '
        Me.tbbUpdate.ImageIndex = 4
        Me.tbbUpdate.Name = "tbbUpdate"
        Me.tbbUpdate.Text = "変更(F3)"
        Me.tbbUpdate.ToolTipText = "既存の情報を更新します"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 5
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Text = "削除(F8)"
        Me.tbbDelete.ToolTipText = "既存の情報を削除します"
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(359, 0)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 5
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 2
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'txtOP1
        '
        Me.txtOP1.AllowLower = False
        Me.txtOP1.AllowNumber = False
        Me.txtOP1.AllowUpper = False
        Me.txtOP1.BackColorSet = ""
        Me.txtOP1.DecimalPlace = 0
        Me.txtOP1.FormatText = "###,###,###.##"
        Me.txtOP1.FractionMode = False
        Me.txtOP1.FractionType = 1
        Me.txtOP1.HankakuOnly = False
        Me.txtOP1.HighlightText = True
        Me.txtOP1.Location = New System.Drawing.Point(160, 186)
        Me.txtOP1.MaxLength = 500
        Me.txtOP1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOP1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOP1.MustBe = False
        Me.txtOP1.Name = "txtOP1"
        Me.txtOP1.ObjectJpName = "住所"
        Me.txtOP1.Size = New System.Drawing.Size(240, 19)
        Me.txtOP1.TabIndex = 14
        Me.txtOP1.TextMode = 0
        Me.txtOP1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOP1.Visible = False
        Me.txtOP1.ZenkakuOnly = False
        '
        'lblOP1
        '
        Me.lblOP1.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblOP1.Location = New System.Drawing.Point(16, 186)
        Me.lblOP1.Name = "lblOP1"
        Me.lblOP1.Size = New System.Drawing.Size(144, 23)
        Me.lblOP1.TabIndex = 15
        Me.lblOP1.Text = "共通取引先コード"
        Me.lblOP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOP1.Visible = False
        '
        'txtOP2
        '
        Me.txtOP2.AllowLower = False
        Me.txtOP2.AllowNumber = False
        Me.txtOP2.AllowUpper = False
        Me.txtOP2.BackColorSet = ""
        Me.txtOP2.DecimalPlace = 0
        Me.txtOP2.FormatText = "###,###,###.##"
        Me.txtOP2.FractionMode = False
        Me.txtOP2.FractionType = 1
        Me.txtOP2.HankakuOnly = False
        Me.txtOP2.HighlightText = True
        Me.txtOP2.Location = New System.Drawing.Point(160, 212)
        Me.txtOP2.MaxLength = 500
        Me.txtOP2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOP2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOP2.MustBe = False
        Me.txtOP2.Name = "txtOP2"
        Me.txtOP2.ObjectJpName = "住所"
        Me.txtOP2.Size = New System.Drawing.Size(240, 19)
        Me.txtOP2.TabIndex = 16
        Me.txtOP2.TextMode = 0
        Me.txtOP2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOP2.Visible = False
        Me.txtOP2.ZenkakuOnly = False
        '
        'lblOP2
        '
        Me.lblOP2.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblOP2.Location = New System.Drawing.Point(16, 212)
        Me.lblOP2.Name = "lblOP2"
        Me.lblOP2.Size = New System.Drawing.Size(144, 23)
        Me.lblOP2.TabIndex = 17
        Me.lblOP2.Text = "ステーションアドレス"
        Me.lblOP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblOP2.Visible = False
        '
        'FrmV7SellerMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(426, 443)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmV7SellerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "利用会社マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
