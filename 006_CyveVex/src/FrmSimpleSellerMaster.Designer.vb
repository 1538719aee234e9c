Imports Microsoft.VisualBasic
Imports System
Partial Class FrmSimpleSellerMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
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
    Friend WithEvents lblUpdate_DT As System.Windows.Forms.Label
    Friend WithEvents lblCreate_DT As System.Windows.Forms.Label
    Friend WithEvents cmbClaimCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents lblTEL As System.Windows.Forms.Label
    Friend WithEvents txtAddress As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTel As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblAddress As System.Windows.Forms.Label
    Friend WithEvents lblPersonName As System.Windows.Forms.Label
    Friend WithEvents txtPersonName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblClaimName As System.Windows.Forms.Label
    Friend WithEvents lblClaimKANA As System.Windows.Forms.Label
    Friend WithEvents txtClaimName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtClaimKANA As IT2CommonLib.IT2EXCtextBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーでの変更を使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmSimpleSellerMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar()
        Me.tbbHome = New System.Windows.Forms.ToolBarButton()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton()
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlKeyPanel = New System.Windows.Forms.Panel()
        Me.cmbClaimCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblClaimCd = New System.Windows.Forms.Label()
        Me.lblClaimName = New System.Windows.Forms.Label()
        Me.lblClaimKANA = New System.Windows.Forms.Label()
        Me.lblTEL = New System.Windows.Forms.Label()
        Me.txtClaimName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtClaimKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel()
        Me.lblAddress = New System.Windows.Forms.Label()
        Me.lblPersonName = New System.Windows.Forms.Label()
        Me.txtAddress = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTel = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate_DT = New System.Windows.Forms.Label()
        Me.lblCreate_DT = New System.Windows.Forms.Label()
        Me.txtPersonName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlKeyPanel.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(416, 1)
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
        Me.ctlKeyPanel.Size = New System.Drawing.Size(480, 65)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbClaimCd
        '
        Me.cmbClaimCd.AllowLower = False
        Me.cmbClaimCd.AllowNumber = False
        Me.cmbClaimCd.AllowUpper = False
        Me.cmbClaimCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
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
        Me.cmbClaimCd.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.SearchMode.ALL
        Me.cmbClaimCd.Size = New System.Drawing.Size(272, 20)
        Me.cmbClaimCd.SplitChr = Global.Microsoft.VisualBasic.ChrW(58)
        Me.cmbClaimCd.SplitMode = IT2CommonLib.IT2EXCcmbBox.SelMode.BOTH
        Me.cmbClaimCd.TabIndex = 1
        Me.cmbClaimCd.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.cmbClaimCd.ValueText = New Decimal(0)
        Me.cmbClaimCd.ZenkakuOnly = False
        '
        'lblClaimCd
        '
        Me.lblClaimCd.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimCd.Location = New System.Drawing.Point(32, 24)
        Me.lblClaimCd.Name = "lblClaimCd"
        Me.lblClaimCd.Size = New System.Drawing.Size(144, 23)
        Me.lblClaimCd.TabIndex = 2
        Me.lblClaimCd.Text = "利用会社コード"
        Me.lblClaimCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimName
        '
        Me.lblClaimName.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimName.Location = New System.Drawing.Point(32, 16)
        Me.lblClaimName.Name = "lblClaimName"
        Me.lblClaimName.Size = New System.Drawing.Size(136, 23)
        Me.lblClaimName.TabIndex = 4
        Me.lblClaimName.Text = "利用会社名称（漢字）"
        Me.lblClaimName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimKANA
        '
        Me.lblClaimKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblClaimKANA.Location = New System.Drawing.Point(32, 48)
        Me.lblClaimKANA.Name = "lblClaimKANA"
        Me.lblClaimKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblClaimKANA.TabIndex = 5
        Me.lblClaimKANA.Text = "利用会社名称（カナ）"
        Me.lblClaimKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTEL
        '
        Me.lblTEL.BackColor = System.Drawing.Color.Transparent
        Me.lblTEL.Location = New System.Drawing.Point(32, 112)
        Me.lblTEL.Name = "lblTEL"
        Me.lblTEL.Size = New System.Drawing.Size(120, 23)
        Me.lblTEL.TabIndex = 6
        Me.lblTEL.Text = "電話番号"
        Me.lblTEL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimName
        '
        Me.txtClaimName.AllowLower = False
        Me.txtClaimName.AllowNumber = False
        Me.txtClaimName.AllowUpper = False
        Me.txtClaimName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtClaimName.DecimalPlace = 0
        Me.txtClaimName.FormatText = "###,###,###.##"
        Me.txtClaimName.FractionMode = False
        Me.txtClaimName.FractionType = 1
        Me.txtClaimName.HankakuOnly = False
        Me.txtClaimName.HighlightText = True
        Me.txtClaimName.Location = New System.Drawing.Point(176, 16)
        Me.txtClaimName.MaxLength = 20
        Me.txtClaimName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimName.MustBe = True
        Me.txtClaimName.Name = "txtClaimName"
        Me.txtClaimName.ObjectJpName = "請求取引先GLN"
        Me.txtClaimName.Size = New System.Drawing.Size(272, 19)
        Me.txtClaimName.TabIndex = 2
        Me.txtClaimName.Text = ""
        Me.txtClaimName.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtClaimName.ValueText = New Decimal(0)
        Me.txtClaimName.ZenkakuOnly = False
        '
        'txtClaimKANA
        '
        Me.txtClaimKANA.AllowLower = False
        Me.txtClaimKANA.AllowNumber = False
        Me.txtClaimKANA.AllowUpper = False
        Me.txtClaimKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtClaimKANA.DecimalPlace = 0
        Me.txtClaimKANA.FormatText = "###,###,###.##"
        Me.txtClaimKANA.FractionMode = False
        Me.txtClaimKANA.FractionType = 1
        Me.txtClaimKANA.HankakuOnly = False
        Me.txtClaimKANA.HighlightText = True
        Me.txtClaimKANA.Location = New System.Drawing.Point(176, 48)
        Me.txtClaimKANA.MaxLength = 20
        Me.txtClaimKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimKANA.MustBe = True
        Me.txtClaimKANA.Name = "txtClaimKANA"
        Me.txtClaimKANA.ObjectJpName = "請求取引先名（漢字）"
        Me.txtClaimKANA.Size = New System.Drawing.Size(272, 19)
        Me.txtClaimKANA.TabIndex = 3
        Me.txtClaimKANA.Text = ""
        Me.txtClaimKANA.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtClaimKANA.ValueText = New Decimal(0)
        Me.txtClaimKANA.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlDataPanel.BackgroundImage = CType(resources.GetObject("ctlDataPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.lblAddress)
        Me.ctlDataPanel.Controls.Add(Me.lblPersonName)
        Me.ctlDataPanel.Controls.Add(Me.txtAddress)
        Me.ctlDataPanel.Controls.Add(Me.txtTel)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtPersonName)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimName)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblTEL)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimName)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimKANA)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-8, 120)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(480, 240)
        Me.ctlDataPanel.TabIndex = 3
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Location = New System.Drawing.Point(32, 144)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(120, 23)
        Me.lblAddress.TabIndex = 48
        Me.lblAddress.Text = "住所"
        Me.lblAddress.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPersonName
        '
        Me.lblPersonName.BackColor = System.Drawing.Color.Transparent
        Me.lblPersonName.Location = New System.Drawing.Point(32, 80)
        Me.lblPersonName.Name = "lblPersonName"
        Me.lblPersonName.Size = New System.Drawing.Size(120, 23)
        Me.lblPersonName.TabIndex = 47
        Me.lblPersonName.Text = "担当者"
        Me.lblPersonName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAddress
        '
        Me.txtAddress.AllowLower = False
        Me.txtAddress.AllowNumber = False
        Me.txtAddress.AllowUpper = False
        Me.txtAddress.DecimalPlace = 0
        Me.txtAddress.FormatText = "###,###,###.##"
        Me.txtAddress.FractionMode = False
        Me.txtAddress.FractionType = 1
        Me.txtAddress.HankakuOnly = False
        Me.txtAddress.HighlightText = True
        Me.txtAddress.Location = New System.Drawing.Point(176, 144)
        Me.txtAddress.MaxLength = 20
        Me.txtAddress.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtAddress.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtAddress.Multiline = True
        Me.txtAddress.MustBe = False
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ObjectJpName = "請求取引先名（カナ）"
        Me.txtAddress.Size = New System.Drawing.Size(272, 40)
        Me.txtAddress.TabIndex = 46
        Me.txtAddress.Text = ""
        Me.txtAddress.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtAddress.ValueText = New Decimal(0)
        Me.txtAddress.ZenkakuOnly = False
        '
        'txtTel
        '
        Me.txtTel.AllowLower = False
        Me.txtTel.AllowNumber = False
        Me.txtTel.AllowUpper = False
        Me.txtTel.DecimalPlace = 0
        Me.txtTel.FormatText = "###,###,###.##"
        Me.txtTel.FractionMode = False
        Me.txtTel.FractionType = 1
        Me.txtTel.HankakuOnly = False
        Me.txtTel.HighlightText = True
        Me.txtTel.Location = New System.Drawing.Point(176, 112)
        Me.txtTel.MaxLength = 20
        Me.txtTel.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTel.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTel.MustBe = False
        Me.txtTel.Name = "txtTel"
        Me.txtTel.ObjectJpName = "請求取引先名（カナ）"
        Me.txtTel.Size = New System.Drawing.Size(272, 19)
        Me.txtTel.TabIndex = 45
        Me.txtTel.Text = ""
        Me.txtTel.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtTel.ValueText = New Decimal(0)
        Me.txtTel.ZenkakuOnly = False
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
        Me.txtUpdate_DT.Location = New System.Drawing.Point(280, 200)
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
        Me.txtUpdate_DT.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtUpdate_DT.ValueText = New Decimal(0)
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
        Me.txtCreate_DT.Location = New System.Drawing.Point(80, 200)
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
        Me.txtCreate_DT.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtCreate_DT.ValueText = New Decimal(0)
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate_DT
        '
        Me.lblUpdate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate_DT.Location = New System.Drawing.Point(232, 200)
        Me.lblUpdate_DT.Name = "lblUpdate_DT"
        Me.lblUpdate_DT.Size = New System.Drawing.Size(48, 23)
        Me.lblUpdate_DT.TabIndex = 42
        Me.lblUpdate_DT.Text = "更新日"
        Me.lblUpdate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate_DT
        '
        Me.lblCreate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblCreate_DT.Location = New System.Drawing.Point(32, 200)
        Me.lblCreate_DT.Name = "lblCreate_DT"
        Me.lblCreate_DT.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate_DT.TabIndex = 41
        Me.lblCreate_DT.Text = "作成日"
        Me.lblCreate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPersonName
        '
        Me.txtPersonName.AllowLower = False
        Me.txtPersonName.AllowNumber = False
        Me.txtPersonName.AllowUpper = False
        Me.txtPersonName.DecimalPlace = 0
        Me.txtPersonName.FormatText = "###,###,###.##"
        Me.txtPersonName.FractionMode = False
        Me.txtPersonName.FractionType = 1
        Me.txtPersonName.HankakuOnly = False
        Me.txtPersonName.HighlightText = True
        Me.txtPersonName.Location = New System.Drawing.Point(176, 80)
        Me.txtPersonName.MaxLength = 20
        Me.txtPersonName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtPersonName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtPersonName.MustBe = False
        Me.txtPersonName.Name = "txtPersonName"
        Me.txtPersonName.ObjectJpName = "請求取引先名（カナ）"
        Me.txtPersonName.Size = New System.Drawing.Size(272, 19)
        Me.txtPersonName.TabIndex = 4
        Me.txtPersonName.Text = ""
        Me.txtPersonName.TextMode = IT2CommonLib.IT2EXTextBox.InputMode.AllMode
        Me.txtPersonName.ValueText = New Decimal(0)
        Me.txtPersonName.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmSimpleSellerMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(470, 356)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmSimpleSellerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "取引先管理マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
