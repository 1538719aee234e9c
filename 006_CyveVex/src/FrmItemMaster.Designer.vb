Partial Class FrmItemMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmItemMaster))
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
        Me.cmbGtin = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblGtin = New System.Windows.Forms.Label
        Me.lblOrd_Itemcd = New System.Windows.Forms.Label
        Me.lblTrd_Itemcd = New System.Windows.Forms.Label
        Me.lblItemKind = New System.Windows.Forms.Label
        Me.txtOrd_Itmcd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtTrd_Itmcd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.cmbItemKind = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtExtra4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtExtra3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblExtra4 = New System.Windows.Forms.Label
        Me.lblExtra3 = New System.Windows.Forms.Label
        Me.txtSizeKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSizeNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSizeCD = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblSizeKANA = New System.Windows.Forms.Label
        Me.lblSizeNM = New System.Windows.Forms.Label
        Me.lblSizeCD = New System.Windows.Forms.Label
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate_DT = New System.Windows.Forms.Label
        Me.lblCreate_DT = New System.Windows.Forms.Label
        Me.cmbUnitCD = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtExtra2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtOptionPrice = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtOrderUnits = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtExtra1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtUnit = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSellPrice = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtOrgnlPrice = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorCD = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSpecKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSpecNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblExtra2 = New System.Windows.Forms.Label
        Me.lblOptionPrice = New System.Windows.Forms.Label
        Me.lblUnitCD = New System.Windows.Forms.Label
        Me.lblOrderUnits = New System.Windows.Forms.Label
        Me.lblExtra1 = New System.Windows.Forms.Label
        Me.lblUnit = New System.Windows.Forms.Label
        Me.lblSellPrice = New System.Windows.Forms.Label
        Me.lblOrgnlPrice = New System.Windows.Forms.Label
        Me.lblColorKANA = New System.Windows.Forms.Label
        Me.lblColorNM = New System.Windows.Forms.Label
        Me.lblColorCD = New System.Windows.Forms.Label
        Me.lblSpecKANA = New System.Windows.Forms.Label
        Me.lblSpecNAME = New System.Windows.Forms.Label
        Me.lblItemKANA = New System.Windows.Forms.Label
        Me.lblItemNAME = New System.Windows.Forms.Label
        Me.txtItmKind = New IT2CommonLib.IT2EXCtextBox(Me.components)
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
        Me.ctlImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(680, 1)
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
        Me.ctlKeyPanel.Controls.Add(Me.cmbGtin)
        Me.ctlKeyPanel.Controls.Add(Me.lblGtin)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(736, 65)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbGtin
        '
        Me.cmbGtin.AllowLower = False
        Me.cmbGtin.AllowNumber = False
        Me.cmbGtin.AllowUpper = False
        Me.cmbGtin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbGtin.DecimalPlace = 0
        Me.cmbGtin.FormatText = "###,###,###.##"
        Me.cmbGtin.Fraction_Mode = False
        Me.cmbGtin.FractionType = 1
        Me.cmbGtin.HankakuOnly = False
        Me.cmbGtin.HighlightText = True
        Me.cmbGtin.Location = New System.Drawing.Point(160, 24)
        Me.cmbGtin.MaxLength = 20
        Me.cmbGtin.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbGtin.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbGtin.MustBe = True
        Me.cmbGtin.Name = "cmbGtin"
        Me.cmbGtin.ObjectJpName = "GTIN/JAN"
        Me.cmbGtin.PressSearchMode = 0
        Me.cmbGtin.Size = New System.Drawing.Size(256, 20)
        Me.cmbGtin.SplitChr = ":"
        Me.cmbGtin.SplitMode = 1
        Me.cmbGtin.TabIndex = 1
        Me.cmbGtin.TextMode = 0
        Me.cmbGtin.ValueText = New Decimal(0)
        Me.cmbGtin.ZenkakuOnly = False
        '
        'lblGtin
        '
        Me.lblGtin.BackColor = System.Drawing.Color.Transparent
        Me.lblGtin.Location = New System.Drawing.Point(16, 24)
        Me.lblGtin.Name = "lblGtin"
        Me.lblGtin.Size = New System.Drawing.Size(144, 23)
        Me.lblGtin.TabIndex = 2
        Me.lblGtin.Text = "GTIN／JAN"
        Me.lblGtin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrd_Itemcd
        '
        Me.lblOrd_Itemcd.BackColor = System.Drawing.Color.Transparent
        Me.lblOrd_Itemcd.Location = New System.Drawing.Point(16, 16)
        Me.lblOrd_Itemcd.Name = "lblOrd_Itemcd"
        Me.lblOrd_Itemcd.Size = New System.Drawing.Size(136, 23)
        Me.lblOrd_Itemcd.TabIndex = 4
        Me.lblOrd_Itemcd.Text = "商品コード(発注用)"
        Me.lblOrd_Itemcd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrd_Itemcd
        '
        Me.lblTrd_Itemcd.BackColor = System.Drawing.Color.Transparent
        Me.lblTrd_Itemcd.Location = New System.Drawing.Point(16, 40)
        Me.lblTrd_Itemcd.Name = "lblTrd_Itemcd"
        Me.lblTrd_Itemcd.Size = New System.Drawing.Size(144, 23)
        Me.lblTrd_Itemcd.TabIndex = 5
        Me.lblTrd_Itemcd.Text = "商品コード（取引用）"
        Me.lblTrd_Itemcd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemKind
        '
        Me.lblItemKind.BackColor = System.Drawing.Color.Transparent
        Me.lblItemKind.Location = New System.Drawing.Point(16, 64)
        Me.lblItemKind.Name = "lblItemKind"
        Me.lblItemKind.Size = New System.Drawing.Size(144, 23)
        Me.lblItemKind.TabIndex = 6
        Me.lblItemKind.Text = "商品コード区分"
        Me.lblItemKind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtOrd_Itmcd
        '
        Me.txtOrd_Itmcd.AllowLower = False
        Me.txtOrd_Itmcd.AllowNumber = False
        Me.txtOrd_Itmcd.AllowUpper = False
        Me.txtOrd_Itmcd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtOrd_Itmcd.DecimalPlace = 0
        Me.txtOrd_Itmcd.FormatText = "###,###,###.##"
        Me.txtOrd_Itmcd.FractionMode = False
        Me.txtOrd_Itmcd.FractionType = 1
        Me.txtOrd_Itmcd.HankakuOnly = False
        Me.txtOrd_Itmcd.HighlightText = True
        Me.txtOrd_Itmcd.Location = New System.Drawing.Point(160, 16)
        Me.txtOrd_Itmcd.MaxLength = 20
        Me.txtOrd_Itmcd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOrd_Itmcd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOrd_Itmcd.MustBe = True
        Me.txtOrd_Itmcd.Name = "txtOrd_Itmcd"
        Me.txtOrd_Itmcd.ObjectJpName = "商品コード(発注用)"
        Me.txtOrd_Itmcd.Size = New System.Drawing.Size(256, 19)
        Me.txtOrd_Itmcd.TabIndex = 2
        Me.txtOrd_Itmcd.Text = ""
        Me.txtOrd_Itmcd.TextMode = 0
        Me.txtOrd_Itmcd.ValueText = New Decimal(0)
        Me.txtOrd_Itmcd.ZenkakuOnly = False
        '
        'txtTrd_Itmcd
        '
        Me.txtTrd_Itmcd.AllowLower = False
        Me.txtTrd_Itmcd.AllowNumber = False
        Me.txtTrd_Itmcd.AllowUpper = False
        Me.txtTrd_Itmcd.DecimalPlace = 0
        Me.txtTrd_Itmcd.FormatText = "###,###,###.##"
        Me.txtTrd_Itmcd.FractionMode = False
        Me.txtTrd_Itmcd.FractionType = 1
        Me.txtTrd_Itmcd.HankakuOnly = False
        Me.txtTrd_Itmcd.HighlightText = True
        Me.txtTrd_Itmcd.Location = New System.Drawing.Point(160, 40)
        Me.txtTrd_Itmcd.MaxLength = 20
        Me.txtTrd_Itmcd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrd_Itmcd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrd_Itmcd.MustBe = False
        Me.txtTrd_Itmcd.Name = "txtTrd_Itmcd"
        Me.txtTrd_Itmcd.ObjectJpName = "商品コード(取引用)"
        Me.txtTrd_Itmcd.Size = New System.Drawing.Size(256, 19)
        Me.txtTrd_Itmcd.TabIndex = 3
        Me.txtTrd_Itmcd.Text = ""
        Me.txtTrd_Itmcd.TextMode = 0
        Me.txtTrd_Itmcd.ValueText = New Decimal(0)
        Me.txtTrd_Itmcd.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlDataPanel.BackgroundImage = CType(resources.GetObject("ctlDataPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.cmbItemKind)
        Me.ctlDataPanel.Controls.Add(Me.txtExtra4)
        Me.ctlDataPanel.Controls.Add(Me.txtExtra3)
        Me.ctlDataPanel.Controls.Add(Me.lblExtra4)
        Me.ctlDataPanel.Controls.Add(Me.lblExtra3)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeNM)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeCD)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeNM)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeCD)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.cmbUnitCD)
        Me.ctlDataPanel.Controls.Add(Me.txtExtra2)
        Me.ctlDataPanel.Controls.Add(Me.txtOptionPrice)
        Me.ctlDataPanel.Controls.Add(Me.txtOrderUnits)
        Me.ctlDataPanel.Controls.Add(Me.txtExtra1)
        Me.ctlDataPanel.Controls.Add(Me.txtUnit)
        Me.ctlDataPanel.Controls.Add(Me.txtSellPrice)
        Me.ctlDataPanel.Controls.Add(Me.txtOrgnlPrice)
        Me.ctlDataPanel.Controls.Add(Me.txtColorKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtColorNM)
        Me.ctlDataPanel.Controls.Add(Me.txtColorCD)
        Me.ctlDataPanel.Controls.Add(Me.txtSpecKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtSpecNM)
        Me.ctlDataPanel.Controls.Add(Me.txtItemKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtItemNM)
        Me.ctlDataPanel.Controls.Add(Me.lblExtra2)
        Me.ctlDataPanel.Controls.Add(Me.lblOptionPrice)
        Me.ctlDataPanel.Controls.Add(Me.lblUnitCD)
        Me.ctlDataPanel.Controls.Add(Me.lblOrderUnits)
        Me.ctlDataPanel.Controls.Add(Me.lblExtra1)
        Me.ctlDataPanel.Controls.Add(Me.lblUnit)
        Me.ctlDataPanel.Controls.Add(Me.lblSellPrice)
        Me.ctlDataPanel.Controls.Add(Me.lblOrgnlPrice)
        Me.ctlDataPanel.Controls.Add(Me.lblColorKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblColorNM)
        Me.ctlDataPanel.Controls.Add(Me.lblColorCD)
        Me.ctlDataPanel.Controls.Add(Me.lblSpecKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblSpecNAME)
        Me.ctlDataPanel.Controls.Add(Me.lblItemKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblItemNAME)
        Me.ctlDataPanel.Controls.Add(Me.txtItmKind)
        Me.ctlDataPanel.Controls.Add(Me.lblOrd_Itemcd)
        Me.ctlDataPanel.Controls.Add(Me.lblTrd_Itemcd)
        Me.ctlDataPanel.Controls.Add(Me.lblItemKind)
        Me.ctlDataPanel.Controls.Add(Me.txtOrd_Itmcd)
        Me.ctlDataPanel.Controls.Add(Me.txtTrd_Itmcd)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 120)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(736, 448)
        Me.ctlDataPanel.TabIndex = 3
        '
        'cmbItemKind
        '
        Me.cmbItemKind.AllowLower = False
        Me.cmbItemKind.AllowNumber = False
        Me.cmbItemKind.AllowUpper = False
        Me.cmbItemKind.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbItemKind.DecimalPlace = 0
        Me.cmbItemKind.FormatText = "###,###,###.##"
        Me.cmbItemKind.Fraction_Mode = False
        Me.cmbItemKind.FractionType = 1
        Me.cmbItemKind.HankakuOnly = False
        Me.cmbItemKind.HighlightText = True
        Me.cmbItemKind.Location = New System.Drawing.Point(160, 64)
        Me.cmbItemKind.MaxLength = 20
        Me.cmbItemKind.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbItemKind.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbItemKind.MustBe = True
        Me.cmbItemKind.Name = "cmbItemKind"
        Me.cmbItemKind.ObjectJpName = "商品コード区分"
        Me.cmbItemKind.PressSearchMode = 0
        Me.cmbItemKind.Size = New System.Drawing.Size(160, 20)
        Me.cmbItemKind.SplitChr = ":"
        Me.cmbItemKind.SplitMode = 1
        Me.cmbItemKind.TabIndex = 4
        Me.cmbItemKind.TextMode = 0
        Me.cmbItemKind.ValueText = New Decimal(0)
        Me.cmbItemKind.ZenkakuOnly = False
        '
        'txtExtra4
        '
        Me.txtExtra4.AllowLower = False
        Me.txtExtra4.AllowNumber = False
        Me.txtExtra4.AllowUpper = False
        Me.txtExtra4.DecimalPlace = 0
        Me.txtExtra4.FormatText = "###,###,###.##"
        Me.txtExtra4.FractionMode = False
        Me.txtExtra4.FractionType = 1
        Me.txtExtra4.HankakuOnly = False
        Me.txtExtra4.HighlightText = True
        Me.txtExtra4.Location = New System.Drawing.Point(432, 360)
        Me.txtExtra4.MaxLength = 20
        Me.txtExtra4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtExtra4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtExtra4.MustBe = False
        Me.txtExtra4.Name = "txtExtra4"
        Me.txtExtra4.ObjectJpName = "予備４"
        Me.txtExtra4.Size = New System.Drawing.Size(120, 19)
        Me.txtExtra4.TabIndex = 24
        Me.txtExtra4.Text = ""
        Me.txtExtra4.TextMode = 0
        Me.txtExtra4.ValueText = New Decimal(0)
        Me.txtExtra4.ZenkakuOnly = False
        '
        'txtExtra3
        '
        Me.txtExtra3.AllowLower = False
        Me.txtExtra3.AllowNumber = False
        Me.txtExtra3.AllowUpper = False
        Me.txtExtra3.DecimalPlace = 0
        Me.txtExtra3.FormatText = "###,###,###.##"
        Me.txtExtra3.FractionMode = False
        Me.txtExtra3.FractionType = 1
        Me.txtExtra3.HankakuOnly = False
        Me.txtExtra3.HighlightText = True
        Me.txtExtra3.Location = New System.Drawing.Point(432, 336)
        Me.txtExtra3.MaxLength = 20
        Me.txtExtra3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtExtra3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtExtra3.MustBe = False
        Me.txtExtra3.Name = "txtExtra3"
        Me.txtExtra3.ObjectJpName = "予備３"
        Me.txtExtra3.Size = New System.Drawing.Size(120, 19)
        Me.txtExtra3.TabIndex = 22
        Me.txtExtra3.Text = ""
        Me.txtExtra3.TextMode = 0
        Me.txtExtra3.ValueText = New Decimal(0)
        Me.txtExtra3.ZenkakuOnly = False
        '
        'lblExtra4
        '
        Me.lblExtra4.BackColor = System.Drawing.Color.Transparent
        Me.lblExtra4.Location = New System.Drawing.Point(296, 360)
        Me.lblExtra4.Name = "lblExtra4"
        Me.lblExtra4.Size = New System.Drawing.Size(128, 23)
        Me.lblExtra4.TabIndex = 52
        Me.lblExtra4.Text = "予備４"
        Me.lblExtra4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExtra3
        '
        Me.lblExtra3.BackColor = System.Drawing.Color.Transparent
        Me.lblExtra3.Location = New System.Drawing.Point(296, 336)
        Me.lblExtra3.Name = "lblExtra3"
        Me.lblExtra3.Size = New System.Drawing.Size(128, 23)
        Me.lblExtra3.TabIndex = 51
        Me.lblExtra3.Text = "予備３"
        Me.lblExtra3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSizeKANA
        '
        Me.txtSizeKANA.AllowLower = False
        Me.txtSizeKANA.AllowNumber = False
        Me.txtSizeKANA.AllowUpper = False
        Me.txtSizeKANA.DecimalPlace = 0
        Me.txtSizeKANA.FormatText = "###,###,###.##"
        Me.txtSizeKANA.FractionMode = False
        Me.txtSizeKANA.FractionType = 1
        Me.txtSizeKANA.HankakuOnly = False
        Me.txtSizeKANA.HighlightText = True
        Me.txtSizeKANA.Location = New System.Drawing.Point(432, 312)
        Me.txtSizeKANA.MaxLength = 20
        Me.txtSizeKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeKANA.MustBe = False
        Me.txtSizeKANA.Name = "txtSizeKANA"
        Me.txtSizeKANA.ObjectJpName = "サイズ名称（カナ）"
        Me.txtSizeKANA.Size = New System.Drawing.Size(272, 19)
        Me.txtSizeKANA.TabIndex = 20
        Me.txtSizeKANA.Text = ""
        Me.txtSizeKANA.TextMode = 0
        Me.txtSizeKANA.ValueText = New Decimal(0)
        Me.txtSizeKANA.ZenkakuOnly = False
        '
        'txtSizeNM
        '
        Me.txtSizeNM.AllowLower = False
        Me.txtSizeNM.AllowNumber = False
        Me.txtSizeNM.AllowUpper = False
        Me.txtSizeNM.DecimalPlace = 0
        Me.txtSizeNM.FormatText = "###,###,###.##"
        Me.txtSizeNM.FractionMode = False
        Me.txtSizeNM.FractionType = 1
        Me.txtSizeNM.HankakuOnly = False
        Me.txtSizeNM.HighlightText = True
        Me.txtSizeNM.Location = New System.Drawing.Point(432, 288)
        Me.txtSizeNM.MaxLength = 20
        Me.txtSizeNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeNM.MustBe = False
        Me.txtSizeNM.Name = "txtSizeNM"
        Me.txtSizeNM.ObjectJpName = "サイズ名称"
        Me.txtSizeNM.Size = New System.Drawing.Size(272, 19)
        Me.txtSizeNM.TabIndex = 19
        Me.txtSizeNM.Text = ""
        Me.txtSizeNM.TextMode = 0
        Me.txtSizeNM.ValueText = New Decimal(0)
        Me.txtSizeNM.ZenkakuOnly = False
        '
        'txtSizeCD
        '
        Me.txtSizeCD.AllowLower = False
        Me.txtSizeCD.AllowNumber = False
        Me.txtSizeCD.AllowUpper = False
        Me.txtSizeCD.DecimalPlace = 0
        Me.txtSizeCD.FormatText = "###,###,###.##"
        Me.txtSizeCD.FractionMode = False
        Me.txtSizeCD.FractionType = 1
        Me.txtSizeCD.HankakuOnly = False
        Me.txtSizeCD.HighlightText = True
        Me.txtSizeCD.Location = New System.Drawing.Point(432, 264)
        Me.txtSizeCD.MaxLength = 20
        Me.txtSizeCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeCD.MustBe = False
        Me.txtSizeCD.Name = "txtSizeCD"
        Me.txtSizeCD.ObjectJpName = "サイズコード"
        Me.txtSizeCD.Size = New System.Drawing.Size(120, 19)
        Me.txtSizeCD.TabIndex = 18
        Me.txtSizeCD.Text = ""
        Me.txtSizeCD.TextMode = 0
        Me.txtSizeCD.ValueText = New Decimal(0)
        Me.txtSizeCD.ZenkakuOnly = False
        '
        'lblSizeKANA
        '
        Me.lblSizeKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblSizeKANA.Location = New System.Drawing.Point(296, 312)
        Me.lblSizeKANA.Name = "lblSizeKANA"
        Me.lblSizeKANA.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeKANA.TabIndex = 47
        Me.lblSizeKANA.Text = "サイズ名称（カナ）"
        Me.lblSizeKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSizeNM
        '
        Me.lblSizeNM.BackColor = System.Drawing.Color.Transparent
        Me.lblSizeNM.Location = New System.Drawing.Point(296, 288)
        Me.lblSizeNM.Name = "lblSizeNM"
        Me.lblSizeNM.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeNM.TabIndex = 46
        Me.lblSizeNM.Text = "サイズ名称"
        Me.lblSizeNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSizeCD
        '
        Me.lblSizeCD.BackColor = System.Drawing.Color.Transparent
        Me.lblSizeCD.Location = New System.Drawing.Point(296, 264)
        Me.lblSizeCD.Name = "lblSizeCD"
        Me.lblSizeCD.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeCD.TabIndex = 45
        Me.lblSizeCD.Text = "サイズコード"
        Me.lblSizeCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.txtUpdate_DT.Location = New System.Drawing.Point(560, 400)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(144, 19)
        Me.txtUpdate_DT.TabIndex = 26
        Me.txtUpdate_DT.TabStop = False
        Me.txtUpdate_DT.Text = ""
        Me.txtUpdate_DT.TextMode = 0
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
        Me.txtCreate_DT.Location = New System.Drawing.Point(336, 400)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtCreate_DT.TabIndex = 25
        Me.txtCreate_DT.TabStop = False
        Me.txtCreate_DT.Text = ""
        Me.txtCreate_DT.TextMode = 0
        Me.txtCreate_DT.ValueText = New Decimal(0)
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate_DT
        '
        Me.lblUpdate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate_DT.Location = New System.Drawing.Point(496, 400)
        Me.lblUpdate_DT.Name = "lblUpdate_DT"
        Me.lblUpdate_DT.Size = New System.Drawing.Size(48, 23)
        Me.lblUpdate_DT.TabIndex = 42
        Me.lblUpdate_DT.Text = "更新日"
        Me.lblUpdate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate_DT
        '
        Me.lblCreate_DT.BackColor = System.Drawing.Color.Transparent
        Me.lblCreate_DT.Location = New System.Drawing.Point(280, 400)
        Me.lblCreate_DT.Name = "lblCreate_DT"
        Me.lblCreate_DT.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate_DT.TabIndex = 41
        Me.lblCreate_DT.Text = "作成日"
        Me.lblCreate_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbUnitCD
        '
        Me.cmbUnitCD.AllowLower = False
        Me.cmbUnitCD.AllowNumber = False
        Me.cmbUnitCD.AllowUpper = False
        Me.cmbUnitCD.DecimalPlace = 0
        Me.cmbUnitCD.FormatText = "###,###,###.##"
        Me.cmbUnitCD.Fraction_Mode = False
        Me.cmbUnitCD.FractionType = 1
        Me.cmbUnitCD.HankakuOnly = False
        Me.cmbUnitCD.HighlightText = True
        Me.cmbUnitCD.Location = New System.Drawing.Point(160, 288)
        Me.cmbUnitCD.MaxLength = 20
        Me.cmbUnitCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbUnitCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbUnitCD.MustBe = False
        Me.cmbUnitCD.Name = "cmbUnitCD"
        Me.cmbUnitCD.ObjectJpName = "発注単位コード"
        Me.cmbUnitCD.PressSearchMode = 0
        Me.cmbUnitCD.Size = New System.Drawing.Size(120, 20)
        Me.cmbUnitCD.SplitChr = ":"
        Me.cmbUnitCD.SplitMode = 1
        Me.cmbUnitCD.TabIndex = 13
        Me.cmbUnitCD.TextMode = 0
        Me.cmbUnitCD.ValueText = New Decimal(0)
        Me.cmbUnitCD.ZenkakuOnly = False
        '
        'txtExtra2
        '
        Me.txtExtra2.AllowLower = False
        Me.txtExtra2.AllowNumber = False
        Me.txtExtra2.AllowUpper = False
        Me.txtExtra2.DecimalPlace = 0
        Me.txtExtra2.FormatText = "###,###,###.##"
        Me.txtExtra2.FractionMode = False
        Me.txtExtra2.FractionType = 1
        Me.txtExtra2.HankakuOnly = False
        Me.txtExtra2.HighlightText = True
        Me.txtExtra2.Location = New System.Drawing.Point(160, 360)
        Me.txtExtra2.MaxLength = 20
        Me.txtExtra2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtExtra2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtExtra2.MustBe = False
        Me.txtExtra2.Name = "txtExtra2"
        Me.txtExtra2.ObjectJpName = "予備２"
        Me.txtExtra2.Size = New System.Drawing.Size(120, 19)
        Me.txtExtra2.TabIndex = 23
        Me.txtExtra2.Text = ""
        Me.txtExtra2.TextMode = 0
        Me.txtExtra2.ValueText = New Decimal(0)
        Me.txtExtra2.ZenkakuOnly = False
        '
        'txtOptionPrice
        '
        Me.txtOptionPrice.AllowLower = False
        Me.txtOptionPrice.AllowNumber = False
        Me.txtOptionPrice.AllowUpper = False
        Me.txtOptionPrice.DecimalPlace = 0
        Me.txtOptionPrice.FormatText = "###,###,##0.##"
        Me.txtOptionPrice.FractionMode = False
        Me.txtOptionPrice.FractionType = 1
        Me.txtOptionPrice.HankakuOnly = False
        Me.txtOptionPrice.HighlightText = True
        Me.txtOptionPrice.Location = New System.Drawing.Point(160, 312)
        Me.txtOptionPrice.MaxLength = 20
        Me.txtOptionPrice.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOptionPrice.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOptionPrice.MustBe = False
        Me.txtOptionPrice.Name = "txtOptionPrice"
        Me.txtOptionPrice.ObjectJpName = "オプション単価"
        Me.txtOptionPrice.Size = New System.Drawing.Size(120, 19)
        Me.txtOptionPrice.TabIndex = 14
        Me.txtOptionPrice.Text = "0"
        Me.txtOptionPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOptionPrice.TextMode = 1
        Me.txtOptionPrice.ValueText = New Decimal(0)
        Me.txtOptionPrice.ZenkakuOnly = False
        '
        'txtOrderUnits
        '
        Me.txtOrderUnits.AllowLower = False
        Me.txtOrderUnits.AllowNumber = False
        Me.txtOrderUnits.AllowUpper = False
        Me.txtOrderUnits.DecimalPlace = 0
        Me.txtOrderUnits.FormatText = "###,###,##0.##"
        Me.txtOrderUnits.FractionMode = False
        Me.txtOrderUnits.FractionType = 1
        Me.txtOrderUnits.HankakuOnly = False
        Me.txtOrderUnits.HighlightText = True
        Me.txtOrderUnits.Location = New System.Drawing.Point(160, 264)
        Me.txtOrderUnits.MaxLength = 20
        Me.txtOrderUnits.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOrderUnits.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOrderUnits.MustBe = False
        Me.txtOrderUnits.Name = "txtOrderUnits"
        Me.txtOrderUnits.ObjectJpName = "発注単位数"
        Me.txtOrderUnits.Size = New System.Drawing.Size(120, 19)
        Me.txtOrderUnits.TabIndex = 12
        Me.txtOrderUnits.Text = "0"
        Me.txtOrderUnits.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOrderUnits.TextMode = 1
        Me.txtOrderUnits.ValueText = New Decimal(0)
        Me.txtOrderUnits.ZenkakuOnly = False
        '
        'txtExtra1
        '
        Me.txtExtra1.AllowLower = False
        Me.txtExtra1.AllowNumber = False
        Me.txtExtra1.AllowUpper = False
        Me.txtExtra1.DecimalPlace = 0
        Me.txtExtra1.FormatText = "###,###,###.##"
        Me.txtExtra1.FractionMode = False
        Me.txtExtra1.FractionType = 1
        Me.txtExtra1.HankakuOnly = False
        Me.txtExtra1.HighlightText = True
        Me.txtExtra1.Location = New System.Drawing.Point(160, 336)
        Me.txtExtra1.MaxLength = 20
        Me.txtExtra1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtExtra1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtExtra1.MustBe = False
        Me.txtExtra1.Name = "txtExtra1"
        Me.txtExtra1.ObjectJpName = "予備１"
        Me.txtExtra1.Size = New System.Drawing.Size(120, 19)
        Me.txtExtra1.TabIndex = 21
        Me.txtExtra1.Text = ""
        Me.txtExtra1.TextMode = 0
        Me.txtExtra1.ValueText = New Decimal(0)
        Me.txtExtra1.ZenkakuOnly = False
        '
        'txtUnit
        '
        Me.txtUnit.AllowLower = False
        Me.txtUnit.AllowNumber = False
        Me.txtUnit.AllowUpper = False
        Me.txtUnit.DecimalPlace = 0
        Me.txtUnit.FormatText = "###,###,##0.##"
        Me.txtUnit.FractionMode = False
        Me.txtUnit.FractionType = 1
        Me.txtUnit.HankakuOnly = False
        Me.txtUnit.HighlightText = True
        Me.txtUnit.Location = New System.Drawing.Point(160, 240)
        Me.txtUnit.MaxLength = 20
        Me.txtUnit.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUnit.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUnit.MustBe = False
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.ObjectJpName = "入数"
        Me.txtUnit.Size = New System.Drawing.Size(120, 19)
        Me.txtUnit.TabIndex = 11
        Me.txtUnit.Text = "0"
        Me.txtUnit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUnit.TextMode = 1
        Me.txtUnit.ValueText = New Decimal(0)
        Me.txtUnit.ZenkakuOnly = False
        '
        'txtSellPrice
        '
        Me.txtSellPrice.AllowLower = False
        Me.txtSellPrice.AllowNumber = False
        Me.txtSellPrice.AllowUpper = False
        Me.txtSellPrice.DecimalPlace = 0
        Me.txtSellPrice.FormatText = "###,###,##0.##"
        Me.txtSellPrice.FractionMode = False
        Me.txtSellPrice.FractionType = 1
        Me.txtSellPrice.HankakuOnly = False
        Me.txtSellPrice.HighlightText = True
        Me.txtSellPrice.Location = New System.Drawing.Point(160, 216)
        Me.txtSellPrice.MaxLength = 20
        Me.txtSellPrice.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellPrice.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellPrice.MustBe = False
        Me.txtSellPrice.Name = "txtSellPrice"
        Me.txtSellPrice.ObjectJpName = "売単価"
        Me.txtSellPrice.Size = New System.Drawing.Size(120, 19)
        Me.txtSellPrice.TabIndex = 10
        Me.txtSellPrice.Text = "0"
        Me.txtSellPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSellPrice.TextMode = 1
        Me.txtSellPrice.ValueText = New Decimal(0)
        Me.txtSellPrice.ZenkakuOnly = False
        '
        'txtOrgnlPrice
        '
        Me.txtOrgnlPrice.AllowLower = False
        Me.txtOrgnlPrice.AllowNumber = False
        Me.txtOrgnlPrice.AllowUpper = False
        Me.txtOrgnlPrice.DecimalPlace = 0
        Me.txtOrgnlPrice.FormatText = "###,###,##0.##"
        Me.txtOrgnlPrice.FractionMode = False
        Me.txtOrgnlPrice.FractionType = 1
        Me.txtOrgnlPrice.HankakuOnly = False
        Me.txtOrgnlPrice.HighlightText = True
        Me.txtOrgnlPrice.Location = New System.Drawing.Point(160, 192)
        Me.txtOrgnlPrice.MaxLength = 20
        Me.txtOrgnlPrice.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOrgnlPrice.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOrgnlPrice.MustBe = False
        Me.txtOrgnlPrice.Name = "txtOrgnlPrice"
        Me.txtOrgnlPrice.ObjectJpName = "原単価"
        Me.txtOrgnlPrice.Size = New System.Drawing.Size(120, 19)
        Me.txtOrgnlPrice.TabIndex = 9
        Me.txtOrgnlPrice.Text = "0"
        Me.txtOrgnlPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOrgnlPrice.TextMode = 1
        Me.txtOrgnlPrice.ValueText = New Decimal(0)
        Me.txtOrgnlPrice.ZenkakuOnly = False
        '
        'txtColorKANA
        '
        Me.txtColorKANA.AllowLower = False
        Me.txtColorKANA.AllowNumber = False
        Me.txtColorKANA.AllowUpper = False
        Me.txtColorKANA.DecimalPlace = 0
        Me.txtColorKANA.FormatText = "###,###,###.##"
        Me.txtColorKANA.FractionMode = False
        Me.txtColorKANA.FractionType = 1
        Me.txtColorKANA.HankakuOnly = False
        Me.txtColorKANA.HighlightText = True
        Me.txtColorKANA.Location = New System.Drawing.Point(432, 240)
        Me.txtColorKANA.MaxLength = 20
        Me.txtColorKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorKANA.MustBe = False
        Me.txtColorKANA.Name = "txtColorKANA"
        Me.txtColorKANA.ObjectJpName = "カラーコード名称（カナ）"
        Me.txtColorKANA.Size = New System.Drawing.Size(272, 19)
        Me.txtColorKANA.TabIndex = 17
        Me.txtColorKANA.Text = ""
        Me.txtColorKANA.TextMode = 0
        Me.txtColorKANA.ValueText = New Decimal(0)
        Me.txtColorKANA.ZenkakuOnly = False
        '
        'txtColorNM
        '
        Me.txtColorNM.AllowLower = False
        Me.txtColorNM.AllowNumber = False
        Me.txtColorNM.AllowUpper = False
        Me.txtColorNM.DecimalPlace = 0
        Me.txtColorNM.FormatText = "###,###,###.##"
        Me.txtColorNM.FractionMode = False
        Me.txtColorNM.FractionType = 1
        Me.txtColorNM.HankakuOnly = False
        Me.txtColorNM.HighlightText = True
        Me.txtColorNM.Location = New System.Drawing.Point(432, 216)
        Me.txtColorNM.MaxLength = 20
        Me.txtColorNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorNM.MustBe = False
        Me.txtColorNM.Name = "txtColorNM"
        Me.txtColorNM.ObjectJpName = "カラーコード名称（漢字）"
        Me.txtColorNM.Size = New System.Drawing.Size(272, 19)
        Me.txtColorNM.TabIndex = 16
        Me.txtColorNM.Text = ""
        Me.txtColorNM.TextMode = 0
        Me.txtColorNM.ValueText = New Decimal(0)
        Me.txtColorNM.ZenkakuOnly = False
        '
        'txtColorCD
        '
        Me.txtColorCD.AllowLower = False
        Me.txtColorCD.AllowNumber = False
        Me.txtColorCD.AllowUpper = False
        Me.txtColorCD.DecimalPlace = 0
        Me.txtColorCD.FormatText = "###,###,###.##"
        Me.txtColorCD.FractionMode = False
        Me.txtColorCD.FractionType = 1
        Me.txtColorCD.HankakuOnly = False
        Me.txtColorCD.HighlightText = True
        Me.txtColorCD.Location = New System.Drawing.Point(432, 192)
        Me.txtColorCD.MaxLength = 20
        Me.txtColorCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorCD.MustBe = False
        Me.txtColorCD.Name = "txtColorCD"
        Me.txtColorCD.ObjectJpName = "カラーコード"
        Me.txtColorCD.Size = New System.Drawing.Size(120, 19)
        Me.txtColorCD.TabIndex = 15
        Me.txtColorCD.Text = ""
        Me.txtColorCD.TextMode = 0
        Me.txtColorCD.ValueText = New Decimal(0)
        Me.txtColorCD.ZenkakuOnly = False
        '
        'txtSpecKANA
        '
        Me.txtSpecKANA.AllowLower = False
        Me.txtSpecKANA.AllowNumber = False
        Me.txtSpecKANA.AllowUpper = False
        Me.txtSpecKANA.DecimalPlace = 0
        Me.txtSpecKANA.FormatText = "###,###,###.##"
        Me.txtSpecKANA.FractionMode = False
        Me.txtSpecKANA.FractionType = 1
        Me.txtSpecKANA.HankakuOnly = False
        Me.txtSpecKANA.HighlightText = True
        Me.txtSpecKANA.Location = New System.Drawing.Point(160, 160)
        Me.txtSpecKANA.MaxLength = 20
        Me.txtSpecKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSpecKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSpecKANA.MustBe = False
        Me.txtSpecKANA.Name = "txtSpecKANA"
        Me.txtSpecKANA.ObjectJpName = "規格（カナ）"
        Me.txtSpecKANA.Size = New System.Drawing.Size(256, 19)
        Me.txtSpecKANA.TabIndex = 8
        Me.txtSpecKANA.Text = ""
        Me.txtSpecKANA.TextMode = 0
        Me.txtSpecKANA.ValueText = New Decimal(0)
        Me.txtSpecKANA.ZenkakuOnly = False
        '
        'txtSpecNM
        '
        Me.txtSpecNM.AllowLower = False
        Me.txtSpecNM.AllowNumber = False
        Me.txtSpecNM.AllowUpper = False
        Me.txtSpecNM.DecimalPlace = 0
        Me.txtSpecNM.FormatText = "###,###,###.##"
        Me.txtSpecNM.FractionMode = False
        Me.txtSpecNM.FractionType = 1
        Me.txtSpecNM.HankakuOnly = False
        Me.txtSpecNM.HighlightText = True
        Me.txtSpecNM.Location = New System.Drawing.Point(160, 136)
        Me.txtSpecNM.MaxLength = 20
        Me.txtSpecNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSpecNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSpecNM.MustBe = False
        Me.txtSpecNM.Name = "txtSpecNM"
        Me.txtSpecNM.ObjectJpName = "規格（漢字）"
        Me.txtSpecNM.Size = New System.Drawing.Size(256, 19)
        Me.txtSpecNM.TabIndex = 7
        Me.txtSpecNM.Text = ""
        Me.txtSpecNM.TextMode = 0
        Me.txtSpecNM.ValueText = New Decimal(0)
        Me.txtSpecNM.ZenkakuOnly = False
        '
        'txtItemKANA
        '
        Me.txtItemKANA.AllowLower = False
        Me.txtItemKANA.AllowNumber = False
        Me.txtItemKANA.AllowUpper = False
        Me.txtItemKANA.DecimalPlace = 0
        Me.txtItemKANA.FormatText = "###,###,###.##"
        Me.txtItemKANA.FractionMode = False
        Me.txtItemKANA.FractionType = 1
        Me.txtItemKANA.HankakuOnly = False
        Me.txtItemKANA.HighlightText = True
        Me.txtItemKANA.Location = New System.Drawing.Point(160, 112)
        Me.txtItemKANA.MaxLength = 20
        Me.txtItemKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemKANA.MustBe = False
        Me.txtItemKANA.Name = "txtItemKANA"
        Me.txtItemKANA.ObjectJpName = "商品名称（カナ）"
        Me.txtItemKANA.Size = New System.Drawing.Size(256, 19)
        Me.txtItemKANA.TabIndex = 6
        Me.txtItemKANA.Text = ""
        Me.txtItemKANA.TextMode = 0
        Me.txtItemKANA.ValueText = New Decimal(0)
        Me.txtItemKANA.ZenkakuOnly = False
        '
        'txtItemNM
        '
        Me.txtItemNM.AllowLower = False
        Me.txtItemNM.AllowNumber = False
        Me.txtItemNM.AllowUpper = False
        Me.txtItemNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtItemNM.DecimalPlace = 0
        Me.txtItemNM.FormatText = "###,###,###.##"
        Me.txtItemNM.FractionMode = False
        Me.txtItemNM.FractionType = 1
        Me.txtItemNM.HankakuOnly = False
        Me.txtItemNM.HighlightText = True
        Me.txtItemNM.Location = New System.Drawing.Point(160, 88)
        Me.txtItemNM.MaxLength = 20
        Me.txtItemNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemNM.MustBe = True
        Me.txtItemNM.Name = "txtItemNM"
        Me.txtItemNM.ObjectJpName = "商品名称（漢字）"
        Me.txtItemNM.Size = New System.Drawing.Size(256, 19)
        Me.txtItemNM.TabIndex = 5
        Me.txtItemNM.Text = ""
        Me.txtItemNM.TextMode = 0
        Me.txtItemNM.ValueText = New Decimal(0)
        Me.txtItemNM.ZenkakuOnly = False
        '
        'lblExtra2
        '
        Me.lblExtra2.BackColor = System.Drawing.Color.Transparent
        Me.lblExtra2.Location = New System.Drawing.Point(16, 360)
        Me.lblExtra2.Name = "lblExtra2"
        Me.lblExtra2.Size = New System.Drawing.Size(136, 23)
        Me.lblExtra2.TabIndex = 24
        Me.lblExtra2.Text = "予備２"
        Me.lblExtra2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOptionPrice
        '
        Me.lblOptionPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblOptionPrice.Location = New System.Drawing.Point(16, 312)
        Me.lblOptionPrice.Name = "lblOptionPrice"
        Me.lblOptionPrice.Size = New System.Drawing.Size(136, 23)
        Me.lblOptionPrice.TabIndex = 23
        Me.lblOptionPrice.Text = "オプション単価"
        Me.lblOptionPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitCD
        '
        Me.lblUnitCD.BackColor = System.Drawing.Color.Transparent
        Me.lblUnitCD.Location = New System.Drawing.Point(16, 288)
        Me.lblUnitCD.Name = "lblUnitCD"
        Me.lblUnitCD.Size = New System.Drawing.Size(136, 23)
        Me.lblUnitCD.TabIndex = 22
        Me.lblUnitCD.Text = "発注単位コード"
        Me.lblUnitCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrderUnits
        '
        Me.lblOrderUnits.BackColor = System.Drawing.Color.Transparent
        Me.lblOrderUnits.Location = New System.Drawing.Point(16, 264)
        Me.lblOrderUnits.Name = "lblOrderUnits"
        Me.lblOrderUnits.Size = New System.Drawing.Size(136, 23)
        Me.lblOrderUnits.TabIndex = 21
        Me.lblOrderUnits.Text = "発注単位数"
        Me.lblOrderUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblExtra1
        '
        Me.lblExtra1.BackColor = System.Drawing.Color.Transparent
        Me.lblExtra1.Location = New System.Drawing.Point(16, 336)
        Me.lblExtra1.Name = "lblExtra1"
        Me.lblExtra1.Size = New System.Drawing.Size(136, 23)
        Me.lblExtra1.TabIndex = 20
        Me.lblExtra1.Text = "予備１"
        Me.lblExtra1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnit
        '
        Me.lblUnit.BackColor = System.Drawing.Color.Transparent
        Me.lblUnit.Location = New System.Drawing.Point(16, 240)
        Me.lblUnit.Name = "lblUnit"
        Me.lblUnit.Size = New System.Drawing.Size(136, 23)
        Me.lblUnit.TabIndex = 19
        Me.lblUnit.Text = "入数"
        Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellPrice
        '
        Me.lblSellPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblSellPrice.Location = New System.Drawing.Point(16, 216)
        Me.lblSellPrice.Name = "lblSellPrice"
        Me.lblSellPrice.Size = New System.Drawing.Size(136, 23)
        Me.lblSellPrice.TabIndex = 18
        Me.lblSellPrice.Text = "売単価"
        Me.lblSellPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgnlPrice
        '
        Me.lblOrgnlPrice.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgnlPrice.Location = New System.Drawing.Point(16, 192)
        Me.lblOrgnlPrice.Name = "lblOrgnlPrice"
        Me.lblOrgnlPrice.Size = New System.Drawing.Size(136, 23)
        Me.lblOrgnlPrice.TabIndex = 17
        Me.lblOrgnlPrice.Text = "原単価"
        Me.lblOrgnlPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorKANA
        '
        Me.lblColorKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblColorKANA.Location = New System.Drawing.Point(296, 240)
        Me.lblColorKANA.Name = "lblColorKANA"
        Me.lblColorKANA.Size = New System.Drawing.Size(128, 23)
        Me.lblColorKANA.TabIndex = 16
        Me.lblColorKANA.Text = "カラーコード名称（カナ）"
        Me.lblColorKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorNM
        '
        Me.lblColorNM.BackColor = System.Drawing.Color.Transparent
        Me.lblColorNM.Location = New System.Drawing.Point(296, 216)
        Me.lblColorNM.Name = "lblColorNM"
        Me.lblColorNM.Size = New System.Drawing.Size(128, 23)
        Me.lblColorNM.TabIndex = 15
        Me.lblColorNM.Text = "カラーコード名称（漢字）"
        Me.lblColorNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorCD
        '
        Me.lblColorCD.BackColor = System.Drawing.Color.Transparent
        Me.lblColorCD.Location = New System.Drawing.Point(296, 192)
        Me.lblColorCD.Name = "lblColorCD"
        Me.lblColorCD.Size = New System.Drawing.Size(128, 23)
        Me.lblColorCD.TabIndex = 14
        Me.lblColorCD.Text = "カラーコード"
        Me.lblColorCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecKANA
        '
        Me.lblSpecKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecKANA.Location = New System.Drawing.Point(16, 160)
        Me.lblSpecKANA.Name = "lblSpecKANA"
        Me.lblSpecKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblSpecKANA.TabIndex = 13
        Me.lblSpecKANA.Text = "規格（カナ）"
        Me.lblSpecKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecNAME
        '
        Me.lblSpecNAME.BackColor = System.Drawing.Color.Transparent
        Me.lblSpecNAME.Location = New System.Drawing.Point(16, 136)
        Me.lblSpecNAME.Name = "lblSpecNAME"
        Me.lblSpecNAME.Size = New System.Drawing.Size(144, 23)
        Me.lblSpecNAME.TabIndex = 12
        Me.lblSpecNAME.Text = "規格（漢字）"
        Me.lblSpecNAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemKANA
        '
        Me.lblItemKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblItemKANA.Location = New System.Drawing.Point(16, 112)
        Me.lblItemKANA.Name = "lblItemKANA"
        Me.lblItemKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblItemKANA.TabIndex = 11
        Me.lblItemKANA.Text = "商品名称（カナ）"
        Me.lblItemKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemNAME
        '
        Me.lblItemNAME.BackColor = System.Drawing.Color.Transparent
        Me.lblItemNAME.Location = New System.Drawing.Point(16, 88)
        Me.lblItemNAME.Name = "lblItemNAME"
        Me.lblItemNAME.Size = New System.Drawing.Size(144, 23)
        Me.lblItemNAME.TabIndex = 10
        Me.lblItemNAME.Text = "商品名称（漢字）"
        Me.lblItemNAME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItmKind
        '
        Me.txtItmKind.AllowLower = False
        Me.txtItmKind.AllowNumber = False
        Me.txtItmKind.AllowUpper = False
        Me.txtItmKind.DecimalPlace = 0
        Me.txtItmKind.FormatText = "###,###,###.##"
        Me.txtItmKind.FractionMode = False
        Me.txtItmKind.FractionType = 1
        Me.txtItmKind.HankakuOnly = False
        Me.txtItmKind.HighlightText = True
        Me.txtItmKind.Location = New System.Drawing.Point(160, 64)
        Me.txtItmKind.MaxLength = 20
        Me.txtItmKind.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItmKind.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItmKind.MustBe = False
        Me.txtItmKind.Name = "txtItmKind"
        Me.txtItmKind.ObjectJpName = "商品コード区分"
        Me.txtItmKind.Size = New System.Drawing.Size(120, 19)
        Me.txtItmKind.TabIndex = 9
        Me.txtItmKind.Text = ""
        Me.txtItmKind.TextMode = 0
        Me.txtItmKind.ValueText = New Decimal(0)
        Me.txtItmKind.Visible = False
        Me.txtItmKind.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmItemMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(730, 567)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmItemMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents cmbGtin As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtItemKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItemNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItmKind As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeCD As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbUnitCD As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtExtra2 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtOptionPrice As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtOrderUnits As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtExtra1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUnit As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSellPrice As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtOrgnlPrice As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColorKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColorNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColorCD As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSpecKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSpecNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblExtra2 As System.Windows.Forms.Label
    Friend WithEvents lblExtra1 As System.Windows.Forms.Label
    Friend WithEvents lblExtra3 As System.Windows.Forms.Label
    Friend WithEvents lblExtra4 As System.Windows.Forms.Label
    Friend WithEvents txtExtra3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtExtra4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents lblGtin As System.Windows.Forms.Label
    Friend WithEvents lblItemKind As System.Windows.Forms.Label
    Friend WithEvents lblSizeCD As System.Windows.Forms.Label
    Friend WithEvents lblOptionPrice As System.Windows.Forms.Label
    Friend WithEvents lblUnitCD As System.Windows.Forms.Label
    Friend WithEvents lblOrderUnits As System.Windows.Forms.Label
    Friend WithEvents lblUnit As System.Windows.Forms.Label
    Friend WithEvents lblSellPrice As System.Windows.Forms.Label
    Friend WithEvents lblOrgnlPrice As System.Windows.Forms.Label
    Friend WithEvents lblColorKANA As System.Windows.Forms.Label
    Friend WithEvents lblColorNM As System.Windows.Forms.Label
    Friend WithEvents lblColorCD As System.Windows.Forms.Label
    Friend WithEvents lblSpecKANA As System.Windows.Forms.Label
    Friend WithEvents lblSpecNAME As System.Windows.Forms.Label
    Friend WithEvents lblItemKANA As System.Windows.Forms.Label
    Friend WithEvents lblItemNAME As System.Windows.Forms.Label
    Friend WithEvents lblSizeKANA As System.Windows.Forms.Label
    Friend WithEvents lblSizeNM As System.Windows.Forms.Label
    Friend WithEvents txtOrd_Itmcd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtTrd_Itmcd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblOrd_Itemcd As System.Windows.Forms.Label
    Friend WithEvents lblTrd_Itemcd As System.Windows.Forms.Label
    Friend WithEvents lblUpdate_DT As System.Windows.Forms.Label
    Friend WithEvents lblCreate_DT As System.Windows.Forms.Label
    Friend WithEvents cmbItemKind As IT2CommonLib.IT2EXCcmbBox
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
End Class
