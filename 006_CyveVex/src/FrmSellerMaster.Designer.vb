<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSellerMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblClaimCd As System.Windows.Forms.Label
    Friend WithEvents lblClaimGln As System.Windows.Forms.Label
    Friend WithEvents lblClaimName As System.Windows.Forms.Label
    Friend WithEvents lblClaimKANA As System.Windows.Forms.Label
    Friend WithEvents lblShipCd As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents lblUpdate_DT As System.Windows.Forms.Label
    Friend WithEvents lblCreate_DT As System.Windows.Forms.Label
    Friend WithEvents lblTrdGln As System.Windows.Forms.Label
    Friend WithEvents lblTrdName As System.Windows.Forms.Label
    Friend WithEvents lblTrdCd As System.Windows.Forms.Label
    Friend WithEvents lblTrdKANA As System.Windows.Forms.Label
    Friend WithEvents grpMulti As System.Windows.Forms.GroupBox
    Friend WithEvents cmbClaimCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtClaimGln As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtClaimNAME As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtShipCd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrdBranch As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrdKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrdNAME As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrdGln As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrdCd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblTrdBranch As System.Windows.Forms.Label
    Friend WithEvents txtClaimKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents chbMultiFlg As System.Windows.Forms.CheckBox
    Friend WithEvents grpTargetData As System.Windows.Forms.GroupBox
    Friend WithEvents dgdTrdCd As System.Windows.Forms.DataGrid
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents txtPersonName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPersonKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTEL As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtFAX As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblPersonName As System.Windows.Forms.Label
    Friend WithEvents lblPersonKANA As System.Windows.Forms.Label
    Friend WithEvents lblTEL As System.Windows.Forms.Label
    Friend WithEvents lblFAX As System.Windows.Forms.Label
    Friend WithEvents grp1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbla As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtChain_SBDH As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUser_SBDH As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents chbUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents lblChain_Issue As System.Windows.Forms.Label
    Friend WithEvents lblUser_Issue As System.Windows.Forms.Label
    Friend WithEvents cmbChain_Issue As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbUser_Issue As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSellerMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.cmbClaimCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblClaimCd = New System.Windows.Forms.Label
        Me.lblClaimGln = New System.Windows.Forms.Label
        Me.lblClaimName = New System.Windows.Forms.Label
        Me.lblClaimKANA = New System.Windows.Forms.Label
        Me.txtClaimGln = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtClaimNAME = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.chbMultiFlg = New System.Windows.Forms.CheckBox
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate_DT = New System.Windows.Forms.Label
        Me.lblCreate_DT = New System.Windows.Forms.Label
        Me.txtClaimKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpMulti = New System.Windows.Forms.GroupBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.grpTargetData = New System.Windows.Forms.GroupBox
        Me.lblFAX = New System.Windows.Forms.Label
        Me.lblTEL = New System.Windows.Forms.Label
        Me.lblPersonKANA = New System.Windows.Forms.Label
        Me.lblPersonName = New System.Windows.Forms.Label
        Me.txtFAX = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTEL = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtPersonKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtPersonName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTrdCd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTrdCd = New System.Windows.Forms.Label
        Me.lblTrdGln = New System.Windows.Forms.Label
        Me.lblTrdName = New System.Windows.Forms.Label
        Me.lblTrdKANA = New System.Windows.Forms.Label
        Me.lblTrdBranch = New System.Windows.Forms.Label
        Me.lblShipCd = New System.Windows.Forms.Label
        Me.txtTrdGln = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTrdNAME = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTrdKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTrdBranch = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtShipCd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnInsert = New System.Windows.Forms.Button
        Me.dgdTrdCd = New System.Windows.Forms.DataGrid
        Me.chbUpdate = New System.Windows.Forms.CheckBox
        Me.grp1 = New System.Windows.Forms.GroupBox
        Me.lblUser_Issue = New System.Windows.Forms.Label
        Me.lblChain_Issue = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lbla = New System.Windows.Forms.Label
        Me.txtUser_SBDH = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cmbChain_Issue = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbUser_Issue = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtChain_SBDH = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlKeyPanel.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
        Me.grpMulti.SuspendLayout()
        Me.grpTargetData.SuspendLayout()
        CType(Me.dgdTrdCd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grp1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ctlToolBar.Location = New System.Drawing.Point(10, 1)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(200, 55)
        Me.ctlToolBar.TabIndex = 0
        '
        'tbbHome
        '
        Me.tbbHome.ImageIndex = 1
        Me.tbbHome.Text = "取消"
        Me.tbbHome.ToolTipText = "入力の取り消しを行います"
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Text = "新規"
        Me.tbbNew.ToolTipText = "新しい情報を登録します"
        '
        'tbbUpdate
        '
        Me.tbbUpdate.ImageIndex = 4
        Me.tbbUpdate.Text = "変更"
        Me.tbbUpdate.ToolTipText = "既存の情報を更新します"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 5
        Me.tbbDelete.Text = "削除"
        Me.tbbDelete.ToolTipText = "既存の情報を削除します"
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Text = "保存"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(876, 1)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(50, 55)
        Me.ctlToolBar_Exit.TabIndex = 1
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 2
        Me.tbbExit.Text = "閉じる"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlKeyPanel.BackgroundImage = CType(resources.GetObject("ctlKeyPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbClaimCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblClaimCd)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(-8, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(936, 65)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbClaimCd
        '
        Me.cmbClaimCd.AllowLower = False
        Me.cmbClaimCd.AllowNumber = False
        Me.cmbClaimCd.AllowUpper = False
        Me.cmbClaimCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbClaimCd.DecimalPlace = 0
        Me.cmbClaimCd.FormatText = "###,###,###.##"
        Me.cmbClaimCd.Fraction_Mode = False
        Me.cmbClaimCd.FractionType = 1
        Me.cmbClaimCd.HankakuOnly = False
        Me.cmbClaimCd.HighlightText = True
        Me.cmbClaimCd.Location = New System.Drawing.Point(176, 24)
        Me.cmbClaimCd.MaxLength = 20
        Me.cmbClaimCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbClaimCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbClaimCd.MustBe = True
        Me.cmbClaimCd.Name = "cmbClaimCd"
        Me.cmbClaimCd.ObjectJpName = "請求取引先コード"
        Me.cmbClaimCd.PressSearchMode = 0
        Me.cmbClaimCd.Size = New System.Drawing.Size(272, 20)
        Me.cmbClaimCd.SplitChr = ":"
        Me.cmbClaimCd.SplitMode = 1
        Me.cmbClaimCd.TabIndex = 1
        Me.cmbClaimCd.TextMode = 0
        Me.cmbClaimCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbClaimCd.ZenkakuOnly = False
        '
        'lblClaimCd
        '
        Me.lblClaimCd.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimCd.Location = New System.Drawing.Point(32, 24)
        Me.lblClaimCd.Name = "lblClaimCd"
        Me.lblClaimCd.Size = New System.Drawing.Size(144, 23)
        Me.lblClaimCd.TabIndex = 2
        Me.lblClaimCd.Text = "請求取引先コード"
        Me.lblClaimCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimGln
        '
        Me.lblClaimGln.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimGln.Location = New System.Drawing.Point(32, 16)
        Me.lblClaimGln.Name = "lblClaimGln"
        Me.lblClaimGln.Size = New System.Drawing.Size(136, 23)
        Me.lblClaimGln.TabIndex = 4
        Me.lblClaimGln.Text = "請求取引先GLN"
        Me.lblClaimGln.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimName
        '
        Me.lblClaimName.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimName.Location = New System.Drawing.Point(32, 48)
        Me.lblClaimName.Name = "lblClaimName"
        Me.lblClaimName.Size = New System.Drawing.Size(144, 23)
        Me.lblClaimName.TabIndex = 5
        Me.lblClaimName.Text = "請求取引名（漢字）"
        Me.lblClaimName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimKANA
        '
        Me.lblClaimKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimKANA.Location = New System.Drawing.Point(32, 80)
        Me.lblClaimKANA.Name = "lblClaimKANA"
        Me.lblClaimKANA.Size = New System.Drawing.Size(120, 23)
        Me.lblClaimKANA.TabIndex = 6
        Me.lblClaimKANA.Text = "請求取引名（カナ）"
        Me.lblClaimKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimGln
        '
        Me.txtClaimGln.AllowLower = False
        Me.txtClaimGln.AllowNumber = False
        Me.txtClaimGln.AllowUpper = False
        Me.txtClaimGln.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtClaimGln.DecimalPlace = 0
        Me.txtClaimGln.FormatText = "###,###,###.##"
        Me.txtClaimGln.FractionMode = False
        Me.txtClaimGln.FractionType = 1
        Me.txtClaimGln.HankakuOnly = False
        Me.txtClaimGln.HighlightText = True
        Me.txtClaimGln.Location = New System.Drawing.Point(176, 16)
        Me.txtClaimGln.MaxLength = 20
        Me.txtClaimGln.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimGln.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimGln.MustBe = True
        Me.txtClaimGln.Name = "txtClaimGln"
        Me.txtClaimGln.ObjectJpName = "請求取引先GLN"
        Me.txtClaimGln.Size = New System.Drawing.Size(272, 19)
        Me.txtClaimGln.TabIndex = 2
        Me.txtClaimGln.Text = ""
        Me.txtClaimGln.TextMode = 0
        Me.txtClaimGln.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimGln.ZenkakuOnly = False
        '
        'txtClaimNAME
        '
        Me.txtClaimNAME.AllowLower = False
        Me.txtClaimNAME.AllowNumber = False
        Me.txtClaimNAME.AllowUpper = False
        Me.txtClaimNAME.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtClaimNAME.DecimalPlace = 0
        Me.txtClaimNAME.FormatText = "###,###,###.##"
        Me.txtClaimNAME.FractionMode = False
        Me.txtClaimNAME.FractionType = 1
        Me.txtClaimNAME.HankakuOnly = False
        Me.txtClaimNAME.HighlightText = True
        Me.txtClaimNAME.Location = New System.Drawing.Point(176, 48)
        Me.txtClaimNAME.MaxLength = 20
        Me.txtClaimNAME.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimNAME.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimNAME.MustBe = True
        Me.txtClaimNAME.Name = "txtClaimNAME"
        Me.txtClaimNAME.ObjectJpName = "請求取引先名（漢字）"
        Me.txtClaimNAME.Size = New System.Drawing.Size(272, 19)
        Me.txtClaimNAME.TabIndex = 3
        Me.txtClaimNAME.Text = ""
        Me.txtClaimNAME.TextMode = 0
        Me.txtClaimNAME.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimNAME.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlDataPanel.BackgroundImage = CType(resources.GetObject("ctlDataPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.chbMultiFlg)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimGln)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimName)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimGln)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimNAME)
        Me.ctlDataPanel.Controls.Add(Me.grpMulti)
        Me.ctlDataPanel.Controls.Add(Me.chbUpdate)
        Me.ctlDataPanel.Controls.Add(Me.grp1)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-8, 120)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(936, 528)
        Me.ctlDataPanel.TabIndex = 3
        '
        'chbMultiFlg
        '
        Me.chbMultiFlg.BackColor = System.Drawing.Color.Transparent
        Me.chbMultiFlg.Location = New System.Drawing.Point(24, 128)
        Me.chbMultiFlg.Name = "chbMultiFlg"
        Me.chbMultiFlg.Size = New System.Drawing.Size(240, 24)
        Me.chbMultiFlg.TabIndex = 5
        Me.chbMultiFlg.Text = "複数取引先コード設定"
        '
        'txtUpdate_DT
        '
        Me.txtUpdate_DT.AllowLower = False
        Me.txtUpdate_DT.AllowNumber = False
        Me.txtUpdate_DT.AllowUpper = False
        Me.txtUpdate_DT.DecimalPlace = 0
        Me.txtUpdate_DT.FormatText = "###,###,###.##"
        Me.txtUpdate_DT.FractionMode = False
        Me.txtUpdate_DT.FractionType = 1
        Me.txtUpdate_DT.HankakuOnly = False
        Me.txtUpdate_DT.HighlightText = True
        Me.txtUpdate_DT.Location = New System.Drawing.Point(680, 488)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(144, 19)
        Me.txtUpdate_DT.TabIndex = 44
        Me.txtUpdate_DT.TabStop = False
        Me.txtUpdate_DT.Text = ""
        Me.txtUpdate_DT.TextMode = 0
        Me.txtUpdate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUpdate_DT.ZenkakuOnly = False
        '
        'txtCreate_DT
        '
        Me.txtCreate_DT.AllowLower = False
        Me.txtCreate_DT.AllowNumber = False
        Me.txtCreate_DT.AllowUpper = False
        Me.txtCreate_DT.DecimalPlace = 0
        Me.txtCreate_DT.FormatText = "###,###,###.##"
        Me.txtCreate_DT.FractionMode = False
        Me.txtCreate_DT.FractionType = 1
        Me.txtCreate_DT.HankakuOnly = False
        Me.txtCreate_DT.HighlightText = True
        Me.txtCreate_DT.Location = New System.Drawing.Point(472, 488)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtCreate_DT.TabIndex = 43
        Me.txtCreate_DT.TabStop = False
        Me.txtCreate_DT.Text = ""
        Me.txtCreate_DT.TextMode = 0
        Me.txtCreate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate_DT
        '
        Me.lblUpdate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate_DT.Location = New System.Drawing.Point(624, 488)
        Me.lblUpdate_DT.Name = "lblUpdate_DT"
        Me.lblUpdate_DT.Size = New System.Drawing.Size(48, 23)
        Me.lblUpdate_DT.TabIndex = 42
        Me.lblUpdate_DT.Text = "更新日"
        Me.lblUpdate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate_DT
        '
        Me.lblCreate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblCreate_DT.Location = New System.Drawing.Point(408, 488)
        Me.lblCreate_DT.Name = "lblCreate_DT"
        Me.lblCreate_DT.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate_DT.TabIndex = 41
        Me.lblCreate_DT.Text = "作成日"
        Me.lblCreate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimKANA
        '
        Me.txtClaimKANA.AllowLower = False
        Me.txtClaimKANA.AllowNumber = False
        Me.txtClaimKANA.AllowUpper = False
        Me.txtClaimKANA.DecimalPlace = 0
        Me.txtClaimKANA.FormatText = "###,###,###.##"
        Me.txtClaimKANA.FractionMode = False
        Me.txtClaimKANA.FractionType = 1
        Me.txtClaimKANA.HankakuOnly = False
        Me.txtClaimKANA.HighlightText = True
        Me.txtClaimKANA.Location = New System.Drawing.Point(176, 80)
        Me.txtClaimKANA.MaxLength = 20
        Me.txtClaimKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimKANA.MustBe = False
        Me.txtClaimKANA.Name = "txtClaimKANA"
        Me.txtClaimKANA.ObjectJpName = "請求取引先名（カナ）"
        Me.txtClaimKANA.Size = New System.Drawing.Size(272, 19)
        Me.txtClaimKANA.TabIndex = 4
        Me.txtClaimKANA.Text = ""
        Me.txtClaimKANA.TextMode = 0
        Me.txtClaimKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimKANA.ZenkakuOnly = False
        '
        'grpMulti
        '
        Me.grpMulti.BackColor = System.Drawing.Color.Transparent
        Me.grpMulti.Controls.Add(Me.btnUpdate)
        Me.grpMulti.Controls.Add(Me.grpTargetData)
        Me.grpMulti.Controls.Add(Me.btnDelete)
        Me.grpMulti.Controls.Add(Me.btnInsert)
        Me.grpMulti.Controls.Add(Me.dgdTrdCd)
        Me.grpMulti.ForeColor = System.Drawing.Color.Black
        Me.grpMulti.Location = New System.Drawing.Point(16, 152)
        Me.grpMulti.Name = "grpMulti"
        Me.grpMulti.Size = New System.Drawing.Size(904, 328)
        Me.grpMulti.TabIndex = 51
        Me.grpMulti.TabStop = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnUpdate.Location = New System.Drawing.Point(360, 136)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(128, 23)
        Me.btnUpdate.TabIndex = 13
        Me.btnUpdate.Text = "変更データを選択"
        '
        'grpTargetData
        '
        Me.grpTargetData.BackColor = System.Drawing.Color.Transparent
        Me.grpTargetData.Controls.Add(Me.lblFAX)
        Me.grpTargetData.Controls.Add(Me.lblTEL)
        Me.grpTargetData.Controls.Add(Me.lblPersonKANA)
        Me.grpTargetData.Controls.Add(Me.lblPersonName)
        Me.grpTargetData.Controls.Add(Me.txtFAX)
        Me.grpTargetData.Controls.Add(Me.txtTEL)
        Me.grpTargetData.Controls.Add(Me.txtPersonKANA)
        Me.grpTargetData.Controls.Add(Me.txtPersonName)
        Me.grpTargetData.Controls.Add(Me.txtTrdCd)
        Me.grpTargetData.Controls.Add(Me.lblTrdCd)
        Me.grpTargetData.Controls.Add(Me.lblTrdGln)
        Me.grpTargetData.Controls.Add(Me.lblTrdName)
        Me.grpTargetData.Controls.Add(Me.lblTrdKANA)
        Me.grpTargetData.Controls.Add(Me.lblTrdBranch)
        Me.grpTargetData.Controls.Add(Me.lblShipCd)
        Me.grpTargetData.Controls.Add(Me.txtTrdGln)
        Me.grpTargetData.Controls.Add(Me.txtTrdNAME)
        Me.grpTargetData.Controls.Add(Me.txtTrdKANA)
        Me.grpTargetData.Controls.Add(Me.txtTrdBranch)
        Me.grpTargetData.Controls.Add(Me.txtShipCd)
        Me.grpTargetData.Location = New System.Drawing.Point(8, 168)
        Me.grpTargetData.Name = "grpTargetData"
        Me.grpTargetData.Size = New System.Drawing.Size(848, 152)
        Me.grpTargetData.TabIndex = 0
        Me.grpTargetData.TabStop = False
        Me.grpTargetData.Text = "対象データ"
        '
        'lblFAX
        '
        Me.lblFAX.BackColor = System.Drawing.Color.Transparent
        Me.lblFAX.Location = New System.Drawing.Point(424, 120)
        Me.lblFAX.Name = "lblFAX"
        Me.lblFAX.Size = New System.Drawing.Size(112, 23)
        Me.lblFAX.TabIndex = 53
        Me.lblFAX.Text = "FAX"
        Me.lblFAX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTEL
        '
        Me.lblTEL.BackColor = System.Drawing.Color.Transparent
        Me.lblTEL.Location = New System.Drawing.Point(16, 120)
        Me.lblTEL.Name = "lblTEL"
        Me.lblTEL.Size = New System.Drawing.Size(136, 23)
        Me.lblTEL.TabIndex = 52
        Me.lblTEL.Text = "TEL"
        Me.lblTEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPersonKANA
        '
        Me.lblPersonKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonKANA.Location = New System.Drawing.Point(424, 96)
        Me.lblPersonKANA.Name = "lblPersonKANA"
        Me.lblPersonKANA.Size = New System.Drawing.Size(112, 23)
        Me.lblPersonKANA.TabIndex = 51
        Me.lblPersonKANA.Text = "担当者（カナ）"
        Me.lblPersonKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPersonName
        '
        Me.lblPersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonName.Location = New System.Drawing.Point(16, 96)
        Me.lblPersonName.Name = "lblPersonName"
        Me.lblPersonName.Size = New System.Drawing.Size(136, 23)
        Me.lblPersonName.TabIndex = 50
        Me.lblPersonName.Text = "担当者（漢字）"
        Me.lblPersonName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFAX
        '
        Me.txtFAX.AllowLower = False
        Me.txtFAX.AllowNumber = False
        Me.txtFAX.AllowUpper = False
        Me.txtFAX.DecimalPlace = 0
        Me.txtFAX.FormatText = "####.##"
        Me.txtFAX.FractionMode = False
        Me.txtFAX.FractionType = 1
        Me.txtFAX.HankakuOnly = True
        Me.txtFAX.HighlightText = True
        Me.txtFAX.Location = New System.Drawing.Point(544, 120)
        Me.txtFAX.MaxLength = 20
        Me.txtFAX.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtFAX.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtFAX.MustBe = False
        Me.txtFAX.Name = "txtFAX"
        Me.txtFAX.ObjectJpName = "枝番"
        Me.txtFAX.Size = New System.Drawing.Size(240, 19)
        Me.txtFAX.TabIndex = 15
        Me.txtFAX.Text = ""
        Me.txtFAX.TextMode = 0
        Me.txtFAX.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFAX.ZenkakuOnly = False
        '
        'txtTEL
        '
        Me.txtTEL.AllowLower = False
        Me.txtTEL.AllowNumber = False
        Me.txtTEL.AllowUpper = False
        Me.txtTEL.DecimalPlace = 0
        Me.txtTEL.FormatText = "####.##"
        Me.txtTEL.FractionMode = False
        Me.txtTEL.FractionType = 1
        Me.txtTEL.HankakuOnly = True
        Me.txtTEL.HighlightText = True
        Me.txtTEL.Location = New System.Drawing.Point(168, 120)
        Me.txtTEL.MaxLength = 20
        Me.txtTEL.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTEL.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTEL.MustBe = False
        Me.txtTEL.Name = "txtTEL"
        Me.txtTEL.ObjectJpName = "枝番"
        Me.txtTEL.Size = New System.Drawing.Size(240, 19)
        Me.txtTEL.TabIndex = 14
        Me.txtTEL.Text = ""
        Me.txtTEL.TextMode = 0
        Me.txtTEL.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTEL.ZenkakuOnly = False
        '
        'txtPersonKANA
        '
        Me.txtPersonKANA.AllowLower = False
        Me.txtPersonKANA.AllowNumber = False
        Me.txtPersonKANA.AllowUpper = False
        Me.txtPersonKANA.DecimalPlace = 0
        Me.txtPersonKANA.FormatText = "####.##"
        Me.txtPersonKANA.FractionMode = False
        Me.txtPersonKANA.FractionType = 1
        Me.txtPersonKANA.HankakuOnly = True
        Me.txtPersonKANA.HighlightText = True
        Me.txtPersonKANA.Location = New System.Drawing.Point(544, 96)
        Me.txtPersonKANA.MaxLength = 20
        Me.txtPersonKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtPersonKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtPersonKANA.MustBe = False
        Me.txtPersonKANA.Name = "txtPersonKANA"
        Me.txtPersonKANA.ObjectJpName = "枝番"
        Me.txtPersonKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtPersonKANA.TabIndex = 13
        Me.txtPersonKANA.Text = ""
        Me.txtPersonKANA.TextMode = 0
        Me.txtPersonKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonKANA.ZenkakuOnly = False
        '
        'txtPersonName
        '
        Me.txtPersonName.AllowLower = False
        Me.txtPersonName.AllowNumber = False
        Me.txtPersonName.AllowUpper = False
        Me.txtPersonName.DecimalPlace = 0
        Me.txtPersonName.FormatText = "####.##"
        Me.txtPersonName.FractionMode = False
        Me.txtPersonName.FractionType = 1
        Me.txtPersonName.HankakuOnly = False
        Me.txtPersonName.HighlightText = True
        Me.txtPersonName.Location = New System.Drawing.Point(168, 96)
        Me.txtPersonName.MaxLength = 20
        Me.txtPersonName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtPersonName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtPersonName.MustBe = False
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.ObjectJpName = "担当者（漢字）"
        Me.txtPersonName.Size = New System.Drawing.Size(240, 19)
        Me.txtPersonName.TabIndex = 12
        Me.txtPersonName.Text = ""
        Me.txtPersonName.TextMode = 0
        Me.txtPersonName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPersonName.ZenkakuOnly = True
        '
        'txtTrdCd
        '
        Me.txtTrdCd.AllowLower = False
        Me.txtTrdCd.AllowNumber = False
        Me.txtTrdCd.AllowUpper = False
        Me.txtTrdCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtTrdCd.DecimalPlace = 0
        Me.txtTrdCd.FormatText = "###,###,###.##"
        Me.txtTrdCd.FractionMode = False
        Me.txtTrdCd.FractionType = 1
        Me.txtTrdCd.HankakuOnly = False
        Me.txtTrdCd.HighlightText = True
        Me.txtTrdCd.Location = New System.Drawing.Point(168, 24)
        Me.txtTrdCd.MaxLength = 20
        Me.txtTrdCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrdCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrdCd.MustBe = True
        Me.txtTrdCd.Name = "txtTrdCd"
        Me.txtTrdCd.ObjectJpName = "取引先コード"
        Me.txtTrdCd.Size = New System.Drawing.Size(240, 19)
        Me.txtTrdCd.TabIndex = 6
        Me.txtTrdCd.Text = ""
        Me.txtTrdCd.TextMode = 0
        Me.txtTrdCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrdCd.ZenkakuOnly = False
        '
        'lblTrdCd
        '
        Me.lblTrdCd.BackColor = System.Drawing.Color.Transparent
        Me.lblTrdCd.Location = New System.Drawing.Point(16, 24)
        Me.lblTrdCd.Name = "lblTrdCd"
        Me.lblTrdCd.Size = New System.Drawing.Size(88, 23)
        Me.lblTrdCd.TabIndex = 21
        Me.lblTrdCd.Text = "取引先コード"
        Me.lblTrdCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrdGln
        '
        Me.lblTrdGln.BackColor = System.Drawing.Color.Transparent
        Me.lblTrdGln.Location = New System.Drawing.Point(424, 24)
        Me.lblTrdGln.Name = "lblTrdGln"
        Me.lblTrdGln.Size = New System.Drawing.Size(112, 23)
        Me.lblTrdGln.TabIndex = 23
        Me.lblTrdGln.Text = "取引先GLN"
        Me.lblTrdGln.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrdName
        '
        Me.lblTrdName.BackColor = System.Drawing.Color.Transparent
        Me.lblTrdName.Location = New System.Drawing.Point(16, 48)
        Me.lblTrdName.Name = "lblTrdName"
        Me.lblTrdName.Size = New System.Drawing.Size(120, 23)
        Me.lblTrdName.TabIndex = 22
        Me.lblTrdName.Text = "取引先名（漢字）"
        Me.lblTrdName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrdKANA
        '
        Me.lblTrdKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblTrdKANA.Location = New System.Drawing.Point(424, 48)
        Me.lblTrdKANA.Name = "lblTrdKANA"
        Me.lblTrdKANA.Size = New System.Drawing.Size(120, 23)
        Me.lblTrdKANA.TabIndex = 20
        Me.lblTrdKANA.Text = "取引先名（カナ）"
        Me.lblTrdKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrdBranch
        '
        Me.lblTrdBranch.BackColor = System.Drawing.Color.Transparent
        Me.lblTrdBranch.Location = New System.Drawing.Point(16, 72)
        Me.lblTrdBranch.Name = "lblTrdBranch"
        Me.lblTrdBranch.Size = New System.Drawing.Size(88, 23)
        Me.lblTrdBranch.TabIndex = 24
        Me.lblTrdBranch.Text = "枝番"
        Me.lblTrdBranch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblShipCd
        '
        Me.lblShipCd.BackColor = System.Drawing.Color.Transparent
        Me.lblShipCd.Location = New System.Drawing.Point(424, 72)
        Me.lblShipCd.Name = "lblShipCd"
        Me.lblShipCd.Size = New System.Drawing.Size(104, 23)
        Me.lblShipCd.TabIndex = 49
        Me.lblShipCd.Text = "出荷コード"
        Me.lblShipCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTrdGln
        '
        Me.txtTrdGln.AllowLower = False
        Me.txtTrdGln.AllowNumber = False
        Me.txtTrdGln.AllowUpper = False
        Me.txtTrdGln.DecimalPlace = 0
        Me.txtTrdGln.FormatText = "###,###,###.##"
        Me.txtTrdGln.FractionMode = False
        Me.txtTrdGln.FractionType = 1
        Me.txtTrdGln.HankakuOnly = False
        Me.txtTrdGln.HighlightText = True
        Me.txtTrdGln.Location = New System.Drawing.Point(544, 24)
        Me.txtTrdGln.MaxLength = 20
        Me.txtTrdGln.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrdGln.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrdGln.MustBe = False
        Me.txtTrdGln.Name = "txtTrdGln"
        Me.txtTrdGln.ObjectJpName = "取引先GLN"
        Me.txtTrdGln.Size = New System.Drawing.Size(240, 19)
        Me.txtTrdGln.TabIndex = 7
        Me.txtTrdGln.Text = ""
        Me.txtTrdGln.TextMode = 0
        Me.txtTrdGln.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrdGln.ZenkakuOnly = False
        '
        'txtTrdNAME
        '
        Me.txtTrdNAME.AllowLower = False
        Me.txtTrdNAME.AllowNumber = False
        Me.txtTrdNAME.AllowUpper = False
        Me.txtTrdNAME.DecimalPlace = 0
        Me.txtTrdNAME.FormatText = "###,###,###.##"
        Me.txtTrdNAME.FractionMode = False
        Me.txtTrdNAME.FractionType = 1
        Me.txtTrdNAME.HankakuOnly = False
        Me.txtTrdNAME.HighlightText = True
        Me.txtTrdNAME.Location = New System.Drawing.Point(168, 48)
        Me.txtTrdNAME.MaxLength = 20
        Me.txtTrdNAME.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrdNAME.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrdNAME.MustBe = False
        Me.txtTrdNAME.Name = "txtTrdNAME"
        Me.txtTrdNAME.ObjectJpName = "取引先名（漢字）"
        Me.txtTrdNAME.Size = New System.Drawing.Size(240, 19)
        Me.txtTrdNAME.TabIndex = 8
        Me.txtTrdNAME.Text = ""
        Me.txtTrdNAME.TextMode = 0
        Me.txtTrdNAME.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrdNAME.ZenkakuOnly = False
        '
        'txtTrdKANA
        '
        Me.txtTrdKANA.AllowLower = False
        Me.txtTrdKANA.AllowNumber = False
        Me.txtTrdKANA.AllowUpper = False
        Me.txtTrdKANA.DecimalPlace = 0
        Me.txtTrdKANA.FormatText = "###,###,###.##"
        Me.txtTrdKANA.FractionMode = False
        Me.txtTrdKANA.FractionType = 1
        Me.txtTrdKANA.HankakuOnly = False
        Me.txtTrdKANA.HighlightText = True
        Me.txtTrdKANA.Location = New System.Drawing.Point(544, 48)
        Me.txtTrdKANA.MaxLength = 20
        Me.txtTrdKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrdKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrdKANA.MustBe = False
        Me.txtTrdKANA.Name = "txtTrdKANA"
        Me.txtTrdKANA.ObjectJpName = "取引先名（カナ）"
        Me.txtTrdKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtTrdKANA.TabIndex = 9
        Me.txtTrdKANA.Text = ""
        Me.txtTrdKANA.TextMode = 0
        Me.txtTrdKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrdKANA.ZenkakuOnly = False
        '
        'txtTrdBranch
        '
        Me.txtTrdBranch.AllowLower = False
        Me.txtTrdBranch.AllowNumber = False
        Me.txtTrdBranch.AllowUpper = False
        Me.txtTrdBranch.DecimalPlace = 0
        Me.txtTrdBranch.FormatText = "####.##"
        Me.txtTrdBranch.FractionMode = False
        Me.txtTrdBranch.FractionType = 1
        Me.txtTrdBranch.HankakuOnly = True
        Me.txtTrdBranch.HighlightText = True
        Me.txtTrdBranch.Location = New System.Drawing.Point(168, 72)
        Me.txtTrdBranch.MaxLength = 20
        Me.txtTrdBranch.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrdBranch.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrdBranch.MustBe = False
        Me.txtTrdBranch.Name = "txtTrdBranch"
        Me.txtTrdBranch.ObjectJpName = "枝番"
        Me.txtTrdBranch.Size = New System.Drawing.Size(240, 19)
        Me.txtTrdBranch.TabIndex = 10
        Me.txtTrdBranch.Text = ""
        Me.txtTrdBranch.TextMode = 0
        Me.txtTrdBranch.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrdBranch.ZenkakuOnly = False
        '
        'txtShipCd
        '
        Me.txtShipCd.AllowLower = False
        Me.txtShipCd.AllowNumber = False
        Me.txtShipCd.AllowUpper = False
        Me.txtShipCd.DecimalPlace = 0
        Me.txtShipCd.FormatText = "####.##"
        Me.txtShipCd.FractionMode = False
        Me.txtShipCd.FractionType = 1
        Me.txtShipCd.HankakuOnly = True
        Me.txtShipCd.HighlightText = True
        Me.txtShipCd.Location = New System.Drawing.Point(544, 72)
        Me.txtShipCd.MaxLength = 20
        Me.txtShipCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtShipCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtShipCd.MustBe = False
        Me.txtShipCd.Name = "txtShipCd"
        Me.txtShipCd.ObjectJpName = "出荷コード"
        Me.txtShipCd.Size = New System.Drawing.Size(240, 19)
        Me.txtShipCd.TabIndex = 11
        Me.txtShipCd.Text = ""
        Me.txtShipCd.TextMode = 0
        Me.txtShipCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipCd.ZenkakuOnly = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnDelete.Location = New System.Drawing.Point(536, 136)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(104, 23)
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "削除　"
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnInsert.Location = New System.Drawing.Point(200, 136)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(112, 23)
        Me.btnInsert.TabIndex = 12
        Me.btnInsert.Text = "↑新規追加↑"
        '
        'dgdTrdCd
        '
        Me.dgdTrdCd.AllowSorting = False
        Me.dgdTrdCd.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgdTrdCd.BackColor = System.Drawing.Color.OldLace
        Me.dgdTrdCd.BackgroundColor = System.Drawing.Color.Tan
        Me.dgdTrdCd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgdTrdCd.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgdTrdCd.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgdTrdCd.DataMember = ""
        Me.dgdTrdCd.FlatMode = True
        Me.dgdTrdCd.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgdTrdCd.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdTrdCd.GridLineColor = System.Drawing.Color.Tan
        Me.dgdTrdCd.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgdTrdCd.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgdTrdCd.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgdTrdCd.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgdTrdCd.Location = New System.Drawing.Point(8, 16)
        Me.dgdTrdCd.Name = "dgdTrdCd"
        Me.dgdTrdCd.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgdTrdCd.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdTrdCd.ReadOnly = True
        Me.dgdTrdCd.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgdTrdCd.SelectionForeColor = System.Drawing.Color.White
        Me.dgdTrdCd.Size = New System.Drawing.Size(887, 112)
        Me.dgdTrdCd.TabIndex = 46
        Me.dgdTrdCd.TabStop = False
        '
        'chbUpdate
        '
        Me.chbUpdate.BackColor = System.Drawing.Color.Transparent
        Me.chbUpdate.Location = New System.Drawing.Point(512, 8)
        Me.chbUpdate.Name = "chbUpdate"
        Me.chbUpdate.Size = New System.Drawing.Size(104, 16)
        Me.chbUpdate.TabIndex = 16
        Me.chbUpdate.TabStop = False
        Me.chbUpdate.Text = "内容を修正する"
        '
        'grp1
        '
        Me.grp1.BackColor = System.Drawing.Color.Transparent
        Me.grp1.Controls.Add(Me.lblUser_Issue)
        Me.grp1.Controls.Add(Me.lblChain_Issue)
        Me.grp1.Controls.Add(Me.Label1)
        Me.grp1.Controls.Add(Me.lbla)
        Me.grp1.Controls.Add(Me.txtUser_SBDH)
        Me.grp1.Controls.Add(Me.cmbChain_Issue)
        Me.grp1.Controls.Add(Me.cmbUser_Issue)
        Me.grp1.Controls.Add(Me.txtChain_SBDH)
        Me.grp1.Enabled = False
        Me.grp1.Location = New System.Drawing.Point(512, 24)
        Me.grp1.Name = "grp1"
        Me.grp1.Size = New System.Drawing.Size(408, 120)
        Me.grp1.TabIndex = 52
        Me.grp1.TabStop = False
        '
        'lblUser_Issue
        '
        Me.lblUser_Issue.Location = New System.Drawing.Point(16, 64)
        Me.lblUser_Issue.Name = "lblUser_Issue"
        Me.lblUser_Issue.Size = New System.Drawing.Size(80, 16)
        Me.lblUser_Issue.TabIndex = 8
        Me.lblUser_Issue.Text = "当方ID発行元"
        Me.lblUser_Issue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblChain_Issue
        '
        Me.lblChain_Issue.Location = New System.Drawing.Point(16, 16)
        Me.lblChain_Issue.Name = "lblChain_Issue"
        Me.lblChain_Issue.Size = New System.Drawing.Size(100, 16)
        Me.lblChain_Issue.TabIndex = 7
        Me.lblChain_Issue.Text = "相手先ID発行元"
        Me.lblChain_Issue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "当方ID"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbla
        '
        Me.lbla.Location = New System.Drawing.Point(16, 40)
        Me.lbla.Name = "lbla"
        Me.lbla.Size = New System.Drawing.Size(80, 16)
        Me.lbla.TabIndex = 1
        Me.lbla.Text = "相手先ID"
        Me.lbla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUser_SBDH
        '
        Me.txtUser_SBDH.AllowLower = False
        Me.txtUser_SBDH.AllowNumber = False
        Me.txtUser_SBDH.AllowUpper = False
        Me.txtUser_SBDH.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtUser_SBDH.DecimalPlace = 0
        Me.txtUser_SBDH.FormatText = "###,###,###.##"
        Me.txtUser_SBDH.FractionMode = False
        Me.txtUser_SBDH.FractionType = 1
        Me.txtUser_SBDH.HankakuOnly = False
        Me.txtUser_SBDH.HighlightText = True
        Me.txtUser_SBDH.Location = New System.Drawing.Point(120, 88)
        Me.txtUser_SBDH.MaxLength = 20
        Me.txtUser_SBDH.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUser_SBDH.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUser_SBDH.MustBe = True
        Me.txtUser_SBDH.Name = "txtUser_SBDH"
        Me.txtUser_SBDH.ObjectJpName = "当方ID"
        Me.txtUser_SBDH.Size = New System.Drawing.Size(248, 19)
        Me.txtUser_SBDH.TabIndex = 20
        Me.txtUser_SBDH.Text = ""
        Me.txtUser_SBDH.TextMode = 0
        Me.txtUser_SBDH.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUser_SBDH.ZenkakuOnly = False
        '
        'cmbChain_Issue
        '
        Me.cmbChain_Issue.AllowLower = False
        Me.cmbChain_Issue.AllowNumber = False
        Me.cmbChain_Issue.AllowUpper = False
        Me.cmbChain_Issue.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbChain_Issue.DecimalPlace = 0
        Me.cmbChain_Issue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbChain_Issue.FormatText = "###,###,###.##"
        Me.cmbChain_Issue.Fraction_Mode = False
        Me.cmbChain_Issue.FractionType = 1
        Me.cmbChain_Issue.HankakuOnly = False
        Me.cmbChain_Issue.HighlightText = True
        Me.cmbChain_Issue.Items.AddRange(New Object() {"CODE", "GLN"})
        Me.cmbChain_Issue.Location = New System.Drawing.Point(120, 16)
        Me.cmbChain_Issue.MaxLength = 20
        Me.cmbChain_Issue.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbChain_Issue.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbChain_Issue.MustBe = True
        Me.cmbChain_Issue.Name = "cmbChain_Issue"
        Me.cmbChain_Issue.ObjectJpName = "相手先ID発行元"
        Me.cmbChain_Issue.PressSearchMode = 0
        Me.cmbChain_Issue.Size = New System.Drawing.Size(104, 20)
        Me.cmbChain_Issue.SplitChr = ":"
        Me.cmbChain_Issue.SplitMode = 1
        Me.cmbChain_Issue.TabIndex = 17
        Me.cmbChain_Issue.TextMode = 0
        Me.cmbChain_Issue.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbChain_Issue.ZenkakuOnly = False
        '
        'cmbUser_Issue
        '
        Me.cmbUser_Issue.AllowLower = False
        Me.cmbUser_Issue.AllowNumber = False
        Me.cmbUser_Issue.AllowUpper = False
        Me.cmbUser_Issue.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbUser_Issue.DecimalPlace = 0
        Me.cmbUser_Issue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbUser_Issue.FormatText = "###,###,###.##"
        Me.cmbUser_Issue.Fraction_Mode = False
        Me.cmbUser_Issue.FractionType = 1
        Me.cmbUser_Issue.HankakuOnly = False
        Me.cmbUser_Issue.HighlightText = True
        Me.cmbUser_Issue.Items.AddRange(New Object() {"CODE", "GLN"})
        Me.cmbUser_Issue.Location = New System.Drawing.Point(120, 64)
        Me.cmbUser_Issue.MaxLength = 20
        Me.cmbUser_Issue.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbUser_Issue.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbUser_Issue.MustBe = True
        Me.cmbUser_Issue.Name = "cmbUser_Issue"
        Me.cmbUser_Issue.ObjectJpName = "当方ID発行元"
        Me.cmbUser_Issue.PressSearchMode = 0
        Me.cmbUser_Issue.Size = New System.Drawing.Size(104, 20)
        Me.cmbUser_Issue.SplitChr = ":"
        Me.cmbUser_Issue.SplitMode = 1
        Me.cmbUser_Issue.TabIndex = 19
        Me.cmbUser_Issue.TextMode = 0
        Me.cmbUser_Issue.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbUser_Issue.ZenkakuOnly = False
        '
        'txtChain_SBDH
        '
        Me.txtChain_SBDH.AllowLower = False
        Me.txtChain_SBDH.AllowNumber = False
        Me.txtChain_SBDH.AllowUpper = False
        Me.txtChain_SBDH.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtChain_SBDH.DecimalPlace = 0
        Me.txtChain_SBDH.FormatText = "###,###,###.##"
        Me.txtChain_SBDH.FractionMode = False
        Me.txtChain_SBDH.FractionType = 1
        Me.txtChain_SBDH.HankakuOnly = False
        Me.txtChain_SBDH.HighlightText = True
        Me.txtChain_SBDH.Location = New System.Drawing.Point(120, 40)
        Me.txtChain_SBDH.MaxLength = 20
        Me.txtChain_SBDH.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtChain_SBDH.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtChain_SBDH.MustBe = True
        Me.txtChain_SBDH.Name = "txtChain_SBDH"
        Me.txtChain_SBDH.ObjectJpName = "相手先ID"
        Me.txtChain_SBDH.Size = New System.Drawing.Size(248, 19)
        Me.txtChain_SBDH.TabIndex = 18
        Me.txtChain_SBDH.Text = ""
        Me.txtChain_SBDH.TextMode = 0
        Me.txtChain_SBDH.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtChain_SBDH.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmSellerMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(926, 643)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmSellerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引先管理マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.grpMulti.ResumeLayout(False)
        Me.grpTargetData.ResumeLayout(False)
        CType(Me.dgdTrdCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grp1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
