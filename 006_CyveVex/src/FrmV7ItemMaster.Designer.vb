<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7ItemMaster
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
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents lblOrd_Itmcd As System.Windows.Forms.Label
    Friend WithEvents lblGtin As System.Windows.Forms.Label
    Friend WithEvents cmbOrd_Itmcd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbGtin As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbOrdcd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents grpBxRegistType As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnOrd As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCommon As System.Windows.Forms.RadioButton
    Friend WithEvents lblTrd_Itmcd As System.Windows.Forms.Label
    Friend WithEvents lblItem_Cdtype As System.Windows.Forms.Label
    Friend WithEvents lblItemNM As System.Windows.Forms.Label
    Friend WithEvents lblItemKANA As System.Windows.Forms.Label
    Friend WithEvents lblSpecNM As System.Windows.Forms.Label
    Friend WithEvents lblSpecKANA As System.Windows.Forms.Label
    Friend WithEvents lblOrgnlPrice As System.Windows.Forms.Label
    Friend WithEvents lblSellPrice As System.Windows.Forms.Label
    Friend WithEvents lblUnitNumber As System.Windows.Forms.Label
    Friend WithEvents lblUnitCD As System.Windows.Forms.Label
    Friend WithEvents txtTrd_Itmcd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbItem_Cdtype As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtItemNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItemKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSpecNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSpecKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtOrgnlPrice As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSellPrice As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUnitNumber As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbUnitCD As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblColorCD As System.Windows.Forms.Label
    Friend WithEvents lblColorNM As System.Windows.Forms.Label
    Friend WithEvents lblColorKANA As System.Windows.Forms.Label
    Friend WithEvents lblSizeCD As System.Windows.Forms.Label
    Friend WithEvents lblSizeNM As System.Windows.Forms.Label
    Friend WithEvents lblSizeKANA As System.Windows.Forms.Label
    Friend WithEvents lblMeasureCd As System.Windows.Forms.Label
    Friend WithEvents lblWeightCd As System.Windows.Forms.Label
    Friend WithEvents lblItemWeight As System.Windows.Forms.Label
    Friend WithEvents txtColorCD As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColorNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtColorKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeCD As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtSizeKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbMeasureCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbWeightCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtItemWeight As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblAdd_DT As System.Windows.Forms.Label
    Friend WithEvents txtAdd_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblUp_DT As System.Windows.Forms.Label
    Friend WithEvents txtUp_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItmKind As IT2CommonLib.IT2EXCtextBox
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7ItemMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.grpBxRegistType = New System.Windows.Forms.GroupBox
        Me.cmbOrdcd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.rbtnOrd = New System.Windows.Forms.RadioButton
        Me.rbtnCommon = New System.Windows.Forms.RadioButton
        Me.cmbGtin = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbOrd_Itmcd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblGtin = New System.Windows.Forms.Label
        Me.lblOrd_Itmcd = New System.Windows.Forms.Label
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.txtUp_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUp_DT = New System.Windows.Forms.Label
        Me.txtAdd_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblAdd_DT = New System.Windows.Forms.Label
        Me.txtItemWeight = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cmbWeightCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbMeasureCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtSizeKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSizeNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSizeCD = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColorCD = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblItemWeight = New System.Windows.Forms.Label
        Me.lblWeightCd = New System.Windows.Forms.Label
        Me.lblMeasureCd = New System.Windows.Forms.Label
        Me.lblSizeKANA = New System.Windows.Forms.Label
        Me.lblSizeNM = New System.Windows.Forms.Label
        Me.lblSizeCD = New System.Windows.Forms.Label
        Me.lblColorKANA = New System.Windows.Forms.Label
        Me.lblColorNM = New System.Windows.Forms.Label
        Me.lblColorCD = New System.Windows.Forms.Label
        Me.txtUnitNumber = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSellPrice = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtOrgnlPrice = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSpecKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtSpecNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cmbUnitCD = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtItemNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cmbItem_Cdtype = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtTrd_Itmcd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUnitCD = New System.Windows.Forms.Label
        Me.lblUnitNumber = New System.Windows.Forms.Label
        Me.lblSellPrice = New System.Windows.Forms.Label
        Me.lblOrgnlPrice = New System.Windows.Forms.Label
        Me.lblSpecKANA = New System.Windows.Forms.Label
        Me.lblSpecNM = New System.Windows.Forms.Label
        Me.lblItemKANA = New System.Windows.Forms.Label
        Me.lblItemNM = New System.Windows.Forms.Label
        Me.lblItem_Cdtype = New System.Windows.Forms.Label
        Me.lblTrd_Itmcd = New System.Windows.Forms.Label
        Me.txtItmKind = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlKeyPanel.SuspendLayout()
        Me.grpBxRegistType.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlToolBar
        '
        Me.ctlToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbHome, Me.tbbNew, Me.tbbUpdate, Me.tbbCommit})
        Me.ctlToolBar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar.Divider = False
        Me.ctlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar.DropDownArrows = True
        Me.ctlToolBar.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBar.ImageList = Me.ctlImageList
        Me.ctlToolBar.Location = New System.Drawing.Point(10, 1)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(208, 55)
        Me.ctlToolBar.TabIndex = 0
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
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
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
        'ctlToolBar_Exit
        '
        Me.ctlToolBar_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBar_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar_Exit.Divider = False
        Me.ctlToolBar_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar_Exit.DropDownArrows = True
        Me.ctlToolBar_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(663, 1)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 1
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 2
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.grpBxRegistType)
        Me.ctlKeyPanel.Controls.Add(Me.cmbGtin)
        Me.ctlKeyPanel.Controls.Add(Me.cmbOrd_Itmcd)
        Me.ctlKeyPanel.Controls.Add(Me.lblGtin)
        Me.ctlKeyPanel.Controls.Add(Me.lblOrd_Itmcd)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(736, 100)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'grpBxRegistType
        '
        Me.grpBxRegistType.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.grpBxRegistType.Controls.Add(Me.cmbOrdcd)
        Me.grpBxRegistType.Controls.Add(Me.rbtnOrd)
        Me.grpBxRegistType.Controls.Add(Me.rbtnCommon)
        Me.grpBxRegistType.Location = New System.Drawing.Point(376, 13)
        Me.grpBxRegistType.Name = "grpBxRegistType"
        Me.grpBxRegistType.Size = New System.Drawing.Size(346, 72)
        Me.grpBxRegistType.TabIndex = 5
        Me.grpBxRegistType.TabStop = False
        Me.grpBxRegistType.Text = "登録区分"
        '
        'cmbOrdcd
        '
        Me.cmbOrdcd.AllowLower = False
        Me.cmbOrdcd.AllowNumber = False
        Me.cmbOrdcd.AllowUpper = False
        Me.cmbOrdcd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbOrdcd.BackColorSet = ""
        Me.cmbOrdcd.DecimalPlace = 0
        Me.cmbOrdcd.FormatText = "###,###,###.##"
        Me.cmbOrdcd.Fraction_Mode = False
        Me.cmbOrdcd.FractionType = 1
        Me.cmbOrdcd.HankakuOnly = False
        Me.cmbOrdcd.HighlightText = True
        Me.cmbOrdcd.Location = New System.Drawing.Point(154, 39)
        Me.cmbOrdcd.MaxLength = 20
        Me.cmbOrdcd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbOrdcd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbOrdcd.MustBe = True
        Me.cmbOrdcd.Name = "cmbOrdcd"
        Me.cmbOrdcd.ObjectJpName = "発注者コード／発注者GLN"
        Me.cmbOrdcd.PressSearchMode = 0
        Me.cmbOrdcd.Size = New System.Drawing.Size(186, 20)
        Me.cmbOrdcd.SplitChr = ":"
        Me.cmbOrdcd.SplitMode = 1
        Me.cmbOrdcd.TabIndex = 11
        Me.cmbOrdcd.Text = "0"
        Me.cmbOrdcd.TextMode = 0
        Me.cmbOrdcd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbOrdcd.ZenkakuOnly = False
        '
        'rbtnOrd
        '
        Me.rbtnOrd.AutoSize = True
        Me.rbtnOrd.Location = New System.Drawing.Point(18, 42)
        Me.rbtnOrd.Name = "rbtnOrd"
        Me.rbtnOrd.Size = New System.Drawing.Size(83, 16)
        Me.rbtnOrd.TabIndex = 2
        Me.rbtnOrd.Text = "発注者指定"
        Me.rbtnOrd.UseVisualStyleBackColor = True
        '
        'rbtnCommon
        '
        Me.rbtnCommon.AutoSize = True
        Me.rbtnCommon.Checked = True
        Me.rbtnCommon.Location = New System.Drawing.Point(18, 19)
        Me.rbtnCommon.Name = "rbtnCommon"
        Me.rbtnCommon.Size = New System.Drawing.Size(95, 16)
        Me.rbtnCommon.TabIndex = 1
        Me.rbtnCommon.TabStop = True
        Me.rbtnCommon.Text = "全発注者共通"
        Me.rbtnCommon.UseVisualStyleBackColor = True
        '
        'cmbGtin
        '
        Me.cmbGtin.AllowLower = False
        Me.cmbGtin.AllowNumber = False
        Me.cmbGtin.AllowUpper = False
        Me.cmbGtin.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbGtin.BackColorSet = ""
        Me.cmbGtin.DecimalPlace = 0
        Me.cmbGtin.FormatText = "###,###,###.##"
        Me.cmbGtin.Fraction_Mode = False
        Me.cmbGtin.FractionType = 1
        Me.cmbGtin.HankakuOnly = False
        Me.cmbGtin.HighlightText = True
        Me.cmbGtin.Location = New System.Drawing.Point(160, 51)
        Me.cmbGtin.MaxLength = 20
        Me.cmbGtin.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbGtin.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbGtin.MustBe = True
        Me.cmbGtin.Name = "cmbGtin"
        Me.cmbGtin.ObjectJpName = "商品コード（GTIN）"
        Me.cmbGtin.PressSearchMode = 0
        Me.cmbGtin.Size = New System.Drawing.Size(186, 20)
        Me.cmbGtin.SplitChr = ":"
        Me.cmbGtin.SplitMode = 1
        Me.cmbGtin.TabIndex = 10
        Me.cmbGtin.Text = "0"
        Me.cmbGtin.TextMode = 0
        Me.cmbGtin.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbGtin.ZenkakuOnly = False
        '
        'cmbOrd_Itmcd
        '
        Me.cmbOrd_Itmcd.AllowLower = False
        Me.cmbOrd_Itmcd.AllowNumber = False
        Me.cmbOrd_Itmcd.AllowUpper = False
        Me.cmbOrd_Itmcd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbOrd_Itmcd.BackColorSet = ""
        Me.cmbOrd_Itmcd.DecimalPlace = 0
        Me.cmbOrd_Itmcd.FormatText = "###,###,###.##"
        Me.cmbOrd_Itmcd.Fraction_Mode = False
        Me.cmbOrd_Itmcd.FractionType = 1
        Me.cmbOrd_Itmcd.HankakuOnly = False
        Me.cmbOrd_Itmcd.HighlightText = True
        Me.cmbOrd_Itmcd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmbOrd_Itmcd.Location = New System.Drawing.Point(160, 29)
        Me.cmbOrd_Itmcd.MaxLength = 20
        Me.cmbOrd_Itmcd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbOrd_Itmcd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbOrd_Itmcd.MustBe = True
        Me.cmbOrd_Itmcd.Name = "cmbOrd_Itmcd"
        Me.cmbOrd_Itmcd.ObjectJpName = "商品コード（発注用）"
        Me.cmbOrd_Itmcd.PressSearchMode = 0
        Me.cmbOrd_Itmcd.Size = New System.Drawing.Size(186, 20)
        Me.cmbOrd_Itmcd.SplitChr = ":"
        Me.cmbOrd_Itmcd.SplitMode = 1
        Me.cmbOrd_Itmcd.TabIndex = 9
        Me.cmbOrd_Itmcd.Text = "0"
        Me.cmbOrd_Itmcd.TextMode = 0
        Me.cmbOrd_Itmcd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbOrd_Itmcd.ZenkakuOnly = False
        '
        'lblGtin
        '
        Me.lblGtin.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblGtin.Location = New System.Drawing.Point(16, 52)
        Me.lblGtin.Name = "lblGtin"
        Me.lblGtin.Size = New System.Drawing.Size(144, 23)
        Me.lblGtin.TabIndex = 5
        Me.lblGtin.Text = "GTIN／JAN"
        Me.lblGtin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrd_Itmcd
        '
        Me.lblOrd_Itmcd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblOrd_Itmcd.Location = New System.Drawing.Point(16, 29)
        Me.lblOrd_Itmcd.Name = "lblOrd_Itmcd"
        Me.lblOrd_Itmcd.Size = New System.Drawing.Size(144, 23)
        Me.lblOrd_Itmcd.TabIndex = 3
        Me.lblOrd_Itmcd.Text = "発注者商品コード"
        Me.lblOrd_Itmcd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.txtUp_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUp_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtAdd_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblAdd_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtItemWeight)
        Me.ctlDataPanel.Controls.Add(Me.cmbWeightCd)
        Me.ctlDataPanel.Controls.Add(Me.cmbMeasureCd)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeNM)
        Me.ctlDataPanel.Controls.Add(Me.txtSizeCD)
        Me.ctlDataPanel.Controls.Add(Me.txtColorKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtColorNM)
        Me.ctlDataPanel.Controls.Add(Me.txtColorCD)
        Me.ctlDataPanel.Controls.Add(Me.lblItemWeight)
        Me.ctlDataPanel.Controls.Add(Me.lblWeightCd)
        Me.ctlDataPanel.Controls.Add(Me.lblMeasureCd)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeNM)
        Me.ctlDataPanel.Controls.Add(Me.lblSizeCD)
        Me.ctlDataPanel.Controls.Add(Me.lblColorKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblColorNM)
        Me.ctlDataPanel.Controls.Add(Me.lblColorCD)
        Me.ctlDataPanel.Controls.Add(Me.txtUnitNumber)
        Me.ctlDataPanel.Controls.Add(Me.txtSellPrice)
        Me.ctlDataPanel.Controls.Add(Me.txtOrgnlPrice)
        Me.ctlDataPanel.Controls.Add(Me.txtSpecKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtSpecNM)
        Me.ctlDataPanel.Controls.Add(Me.txtItemKANA)
        Me.ctlDataPanel.Controls.Add(Me.cmbUnitCD)
        Me.ctlDataPanel.Controls.Add(Me.txtItemNM)
        Me.ctlDataPanel.Controls.Add(Me.cmbItem_Cdtype)
        Me.ctlDataPanel.Controls.Add(Me.txtTrd_Itmcd)
        Me.ctlDataPanel.Controls.Add(Me.lblUnitCD)
        Me.ctlDataPanel.Controls.Add(Me.lblUnitNumber)
        Me.ctlDataPanel.Controls.Add(Me.lblSellPrice)
        Me.ctlDataPanel.Controls.Add(Me.lblOrgnlPrice)
        Me.ctlDataPanel.Controls.Add(Me.lblSpecKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblSpecNM)
        Me.ctlDataPanel.Controls.Add(Me.lblItemKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblItemNM)
        Me.ctlDataPanel.Controls.Add(Me.lblItem_Cdtype)
        Me.ctlDataPanel.Controls.Add(Me.lblTrd_Itmcd)
        Me.ctlDataPanel.Controls.Add(Me.txtItmKind)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 156)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(736, 412)
        Me.ctlDataPanel.TabIndex = 3
        '
        'txtUp_DT
        '
        Me.txtUp_DT.AllowLower = False
        Me.txtUp_DT.AllowNumber = False
        Me.txtUp_DT.AllowUpper = False
        Me.txtUp_DT.BackColorSet = ""
        Me.txtUp_DT.DecimalPlace = 0
        Me.txtUp_DT.FormatText = "###,###,###.##"
        Me.txtUp_DT.FractionMode = False
        Me.txtUp_DT.FractionType = 1
        Me.txtUp_DT.HankakuOnly = False
        Me.txtUp_DT.HighlightText = True
        Me.txtUp_DT.Location = New System.Drawing.Point(530, 365)
        Me.txtUp_DT.MaxLength = 20
        Me.txtUp_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUp_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUp_DT.MustBe = False
        Me.txtUp_DT.Name = "txtUp_DT"
        Me.txtUp_DT.ObjectJpName = "更新日"
        Me.txtUp_DT.ReadOnly = True
        Me.txtUp_DT.Size = New System.Drawing.Size(144, 19)
        Me.txtUp_DT.TabIndex = 68
        Me.txtUp_DT.TabStop = False
        Me.txtUp_DT.TextMode = 0
        Me.txtUp_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUp_DT.ZenkakuOnly = False
        '
        'lblUp_DT
        '
        Me.lblUp_DT.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUp_DT.Location = New System.Drawing.Point(466, 365)
        Me.lblUp_DT.Name = "lblUp_DT"
        Me.lblUp_DT.Size = New System.Drawing.Size(48, 23)
        Me.lblUp_DT.TabIndex = 67
        Me.lblUp_DT.Text = "更新日"
        Me.lblUp_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAdd_DT
        '
        Me.txtAdd_DT.AllowLower = False
        Me.txtAdd_DT.AllowNumber = False
        Me.txtAdd_DT.AllowUpper = False
        Me.txtAdd_DT.BackColorSet = ""
        Me.txtAdd_DT.DecimalPlace = 0
        Me.txtAdd_DT.FormatText = "###,###,###.##"
        Me.txtAdd_DT.FractionMode = False
        Me.txtAdd_DT.FractionType = 1
        Me.txtAdd_DT.HankakuOnly = False
        Me.txtAdd_DT.HighlightText = True
        Me.txtAdd_DT.Location = New System.Drawing.Point(306, 365)
        Me.txtAdd_DT.MaxLength = 20
        Me.txtAdd_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtAdd_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtAdd_DT.MustBe = False
        Me.txtAdd_DT.Name = "txtAdd_DT"
        Me.txtAdd_DT.ObjectJpName = "作成日"
        Me.txtAdd_DT.ReadOnly = True
        Me.txtAdd_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtAdd_DT.TabIndex = 66
        Me.txtAdd_DT.TabStop = False
        Me.txtAdd_DT.TextMode = 0
        Me.txtAdd_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAdd_DT.ZenkakuOnly = False
        '
        'lblAdd_DT
        '
        Me.lblAdd_DT.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblAdd_DT.Location = New System.Drawing.Point(250, 365)
        Me.lblAdd_DT.Name = "lblAdd_DT"
        Me.lblAdd_DT.Size = New System.Drawing.Size(64, 23)
        Me.lblAdd_DT.TabIndex = 65
        Me.lblAdd_DT.Text = "作成日"
        Me.lblAdd_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemWeight
        '
        Me.txtItemWeight.AllowLower = False
        Me.txtItemWeight.AllowNumber = False
        Me.txtItemWeight.AllowUpper = False
        Me.txtItemWeight.BackColorSet = ""
        Me.txtItemWeight.DecimalPlace = 0
        Me.txtItemWeight.FormatText = "###,###,##0.##"
        Me.txtItemWeight.FractionMode = False
        Me.txtItemWeight.FractionType = 1
        Me.txtItemWeight.HankakuOnly = False
        Me.txtItemWeight.HighlightText = True
        Me.txtItemWeight.Location = New System.Drawing.Point(530, 296)
        Me.txtItemWeight.MaxLength = 20
        Me.txtItemWeight.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemWeight.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemWeight.MustBe = False
        Me.txtItemWeight.Name = "txtItemWeight"
        Me.txtItemWeight.ObjectJpName = "商品重量"
        Me.txtItemWeight.Size = New System.Drawing.Size(106, 19)
        Me.txtItemWeight.TabIndex = 64
        Me.txtItemWeight.Text = "0"
        Me.txtItemWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemWeight.TextMode = 1
        Me.txtItemWeight.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItemWeight.ZenkakuOnly = False
        '
        'cmbWeightCd
        '
        Me.cmbWeightCd.AllowLower = False
        Me.cmbWeightCd.AllowNumber = False
        Me.cmbWeightCd.AllowUpper = False
        Me.cmbWeightCd.BackColorSet = ""
        Me.cmbWeightCd.DecimalPlace = 0
        Me.cmbWeightCd.FormatText = "###,###,###.##"
        Me.cmbWeightCd.Fraction_Mode = False
        Me.cmbWeightCd.FractionType = 1
        Me.cmbWeightCd.HankakuOnly = False
        Me.cmbWeightCd.HighlightText = True
        Me.cmbWeightCd.Location = New System.Drawing.Point(530, 266)
        Me.cmbWeightCd.MaxLength = 20
        Me.cmbWeightCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbWeightCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbWeightCd.MustBe = False
        Me.cmbWeightCd.Name = "cmbWeightCd"
        Me.cmbWeightCd.ObjectJpName = "単価登録単位"
        Me.cmbWeightCd.PressSearchMode = 0
        Me.cmbWeightCd.Size = New System.Drawing.Size(106, 20)
        Me.cmbWeightCd.SplitChr = ":"
        Me.cmbWeightCd.SplitMode = 1
        Me.cmbWeightCd.TabIndex = 63
        Me.cmbWeightCd.Text = "0"
        Me.cmbWeightCd.TextMode = 0
        Me.cmbWeightCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbWeightCd.ZenkakuOnly = False
        '
        'cmbMeasureCd
        '
        Me.cmbMeasureCd.AllowLower = False
        Me.cmbMeasureCd.AllowNumber = False
        Me.cmbMeasureCd.AllowUpper = False
        Me.cmbMeasureCd.BackColorSet = ""
        Me.cmbMeasureCd.DecimalPlace = 0
        Me.cmbMeasureCd.FormatText = "###,###,###.##"
        Me.cmbMeasureCd.Fraction_Mode = False
        Me.cmbMeasureCd.FractionType = 1
        Me.cmbMeasureCd.HankakuOnly = False
        Me.cmbMeasureCd.HighlightText = True
        Me.cmbMeasureCd.ItemHeight = 12
        Me.cmbMeasureCd.Location = New System.Drawing.Point(530, 236)
        Me.cmbMeasureCd.MaxLength = 20
        Me.cmbMeasureCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbMeasureCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbMeasureCd.MustBe = False
        Me.cmbMeasureCd.Name = "cmbMeasureCd"
        Me.cmbMeasureCd.ObjectJpName = "不定貫区分"
        Me.cmbMeasureCd.PressSearchMode = 0
        Me.cmbMeasureCd.Size = New System.Drawing.Size(106, 20)
        Me.cmbMeasureCd.SplitChr = ":"
        Me.cmbMeasureCd.SplitMode = 1
        Me.cmbMeasureCd.TabIndex = 62
        Me.cmbMeasureCd.Text = "0"
        Me.cmbMeasureCd.TextMode = 0
        Me.cmbMeasureCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbMeasureCd.ZenkakuOnly = False
        '
        'txtSizeKANA
        '
        Me.txtSizeKANA.AllowLower = False
        Me.txtSizeKANA.AllowNumber = False
        Me.txtSizeKANA.AllowUpper = False
        Me.txtSizeKANA.BackColorSet = ""
        Me.txtSizeKANA.DecimalPlace = 0
        Me.txtSizeKANA.FormatText = "###,###,###.##"
        Me.txtSizeKANA.FractionMode = False
        Me.txtSizeKANA.FractionType = 1
        Me.txtSizeKANA.HankakuOnly = False
        Me.txtSizeKANA.HighlightText = True
        Me.txtSizeKANA.Location = New System.Drawing.Point(530, 176)
        Me.txtSizeKANA.MaxLength = 20
        Me.txtSizeKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeKANA.MustBe = False
        Me.txtSizeKANA.Name = "txtSizeKANA"
        Me.txtSizeKANA.ObjectJpName = "サイズ名称（カナ）"
        Me.txtSizeKANA.Size = New System.Drawing.Size(186, 19)
        Me.txtSizeKANA.TabIndex = 61
        Me.txtSizeKANA.TextMode = 0
        Me.txtSizeKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSizeKANA.ZenkakuOnly = False
        '
        'txtSizeNM
        '
        Me.txtSizeNM.AllowLower = False
        Me.txtSizeNM.AllowNumber = False
        Me.txtSizeNM.AllowUpper = False
        Me.txtSizeNM.BackColorSet = ""
        Me.txtSizeNM.DecimalPlace = 0
        Me.txtSizeNM.FormatText = "###,###,###.##"
        Me.txtSizeNM.FractionMode = False
        Me.txtSizeNM.FractionType = 1
        Me.txtSizeNM.HankakuOnly = False
        Me.txtSizeNM.HighlightText = True
        Me.txtSizeNM.Location = New System.Drawing.Point(530, 146)
        Me.txtSizeNM.MaxLength = 20
        Me.txtSizeNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeNM.MustBe = False
        Me.txtSizeNM.Name = "txtSizeNM"
        Me.txtSizeNM.ObjectJpName = "サイズ名称（漢字）"
        Me.txtSizeNM.Size = New System.Drawing.Size(186, 19)
        Me.txtSizeNM.TabIndex = 60
        Me.txtSizeNM.TextMode = 0
        Me.txtSizeNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSizeNM.ZenkakuOnly = False
        '
        'txtSizeCD
        '
        Me.txtSizeCD.AllowLower = False
        Me.txtSizeCD.AllowNumber = False
        Me.txtSizeCD.AllowUpper = False
        Me.txtSizeCD.BackColorSet = ""
        Me.txtSizeCD.DecimalPlace = 0
        Me.txtSizeCD.FormatText = "###,###,###.##"
        Me.txtSizeCD.FractionMode = False
        Me.txtSizeCD.FractionType = 1
        Me.txtSizeCD.HankakuOnly = False
        Me.txtSizeCD.HighlightText = True
        Me.txtSizeCD.Location = New System.Drawing.Point(530, 116)
        Me.txtSizeCD.MaxLength = 20
        Me.txtSizeCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSizeCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSizeCD.MustBe = False
        Me.txtSizeCD.Name = "txtSizeCD"
        Me.txtSizeCD.ObjectJpName = "サイズコード"
        Me.txtSizeCD.Size = New System.Drawing.Size(106, 19)
        Me.txtSizeCD.TabIndex = 59
        Me.txtSizeCD.TextMode = 0
        Me.txtSizeCD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSizeCD.ZenkakuOnly = False
        '
        'txtColorKANA
        '
        Me.txtColorKANA.AllowLower = False
        Me.txtColorKANA.AllowNumber = False
        Me.txtColorKANA.AllowUpper = False
        Me.txtColorKANA.BackColorSet = ""
        Me.txtColorKANA.DecimalPlace = 0
        Me.txtColorKANA.FormatText = "###,###,###.##"
        Me.txtColorKANA.FractionMode = False
        Me.txtColorKANA.FractionType = 1
        Me.txtColorKANA.HankakuOnly = False
        Me.txtColorKANA.HighlightText = True
        Me.txtColorKANA.Location = New System.Drawing.Point(530, 86)
        Me.txtColorKANA.MaxLength = 20
        Me.txtColorKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorKANA.MustBe = False
        Me.txtColorKANA.Name = "txtColorKANA"
        Me.txtColorKANA.ObjectJpName = "カラーコード名称（カナ）"
        Me.txtColorKANA.Size = New System.Drawing.Size(186, 19)
        Me.txtColorKANA.TabIndex = 58
        Me.txtColorKANA.TextMode = 0
        Me.txtColorKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColorKANA.ZenkakuOnly = False
        '
        'txtColorNM
        '
        Me.txtColorNM.AllowLower = False
        Me.txtColorNM.AllowNumber = False
        Me.txtColorNM.AllowUpper = False
        Me.txtColorNM.BackColorSet = ""
        Me.txtColorNM.DecimalPlace = 0
        Me.txtColorNM.FormatText = "###,###,###.##"
        Me.txtColorNM.FractionMode = False
        Me.txtColorNM.FractionType = 1
        Me.txtColorNM.HankakuOnly = False
        Me.txtColorNM.HighlightText = True
        Me.txtColorNM.Location = New System.Drawing.Point(530, 56)
        Me.txtColorNM.MaxLength = 20
        Me.txtColorNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorNM.MustBe = False
        Me.txtColorNM.Name = "txtColorNM"
        Me.txtColorNM.ObjectJpName = "カラーコード名称（漢字）"
        Me.txtColorNM.Size = New System.Drawing.Size(186, 19)
        Me.txtColorNM.TabIndex = 57
        Me.txtColorNM.TextMode = 0
        Me.txtColorNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColorNM.ZenkakuOnly = False
        '
        'txtColorCD
        '
        Me.txtColorCD.AllowLower = False
        Me.txtColorCD.AllowNumber = False
        Me.txtColorCD.AllowUpper = False
        Me.txtColorCD.BackColorSet = ""
        Me.txtColorCD.DecimalPlace = 0
        Me.txtColorCD.FormatText = "###,###,###.##"
        Me.txtColorCD.FractionMode = False
        Me.txtColorCD.FractionType = 1
        Me.txtColorCD.HankakuOnly = False
        Me.txtColorCD.HighlightText = True
        Me.txtColorCD.Location = New System.Drawing.Point(530, 26)
        Me.txtColorCD.MaxLength = 20
        Me.txtColorCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtColorCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtColorCD.MustBe = False
        Me.txtColorCD.Name = "txtColorCD"
        Me.txtColorCD.ObjectJpName = "カラーコード"
        Me.txtColorCD.Size = New System.Drawing.Size(106, 19)
        Me.txtColorCD.TabIndex = 56
        Me.txtColorCD.TextMode = 0
        Me.txtColorCD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColorCD.ZenkakuOnly = False
        '
        'lblItemWeight
        '
        Me.lblItemWeight.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemWeight.Location = New System.Drawing.Point(394, 296)
        Me.lblItemWeight.Name = "lblItemWeight"
        Me.lblItemWeight.Size = New System.Drawing.Size(128, 23)
        Me.lblItemWeight.TabIndex = 55
        Me.lblItemWeight.Text = "商品重量"
        Me.lblItemWeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblWeightCd
        '
        Me.lblWeightCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblWeightCd.Location = New System.Drawing.Point(394, 266)
        Me.lblWeightCd.Name = "lblWeightCd"
        Me.lblWeightCd.Size = New System.Drawing.Size(128, 23)
        Me.lblWeightCd.TabIndex = 54
        Me.lblWeightCd.Text = "単価登録単位"
        Me.lblWeightCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMeasureCd
        '
        Me.lblMeasureCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMeasureCd.Location = New System.Drawing.Point(394, 236)
        Me.lblMeasureCd.Name = "lblMeasureCd"
        Me.lblMeasureCd.Size = New System.Drawing.Size(128, 23)
        Me.lblMeasureCd.TabIndex = 53
        Me.lblMeasureCd.Text = "不定貫区分"
        Me.lblMeasureCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSizeKANA
        '
        Me.lblSizeKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSizeKANA.Location = New System.Drawing.Point(394, 176)
        Me.lblSizeKANA.Name = "lblSizeKANA"
        Me.lblSizeKANA.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeKANA.TabIndex = 48
        Me.lblSizeKANA.Text = "サイズ名称（カナ）"
        Me.lblSizeKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSizeNM
        '
        Me.lblSizeNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSizeNM.Location = New System.Drawing.Point(394, 146)
        Me.lblSizeNM.Name = "lblSizeNM"
        Me.lblSizeNM.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeNM.TabIndex = 47
        Me.lblSizeNM.Text = "サイズ名称（漢字）"
        Me.lblSizeNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSizeCD
        '
        Me.lblSizeCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSizeCD.Location = New System.Drawing.Point(394, 116)
        Me.lblSizeCD.Name = "lblSizeCD"
        Me.lblSizeCD.Size = New System.Drawing.Size(128, 23)
        Me.lblSizeCD.TabIndex = 46
        Me.lblSizeCD.Text = "サイズコード"
        Me.lblSizeCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorKANA
        '
        Me.lblColorKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblColorKANA.Location = New System.Drawing.Point(394, 86)
        Me.lblColorKANA.Name = "lblColorKANA"
        Me.lblColorKANA.Size = New System.Drawing.Size(128, 23)
        Me.lblColorKANA.TabIndex = 36
        Me.lblColorKANA.Text = "カラーコード名称（カナ）"
        Me.lblColorKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorNM
        '
        Me.lblColorNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblColorNM.Location = New System.Drawing.Point(394, 56)
        Me.lblColorNM.Name = "lblColorNM"
        Me.lblColorNM.Size = New System.Drawing.Size(128, 23)
        Me.lblColorNM.TabIndex = 35
        Me.lblColorNM.Text = "カラーコード名称（漢字）"
        Me.lblColorNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorCD
        '
        Me.lblColorCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblColorCD.Location = New System.Drawing.Point(394, 26)
        Me.lblColorCD.Name = "lblColorCD"
        Me.lblColorCD.Size = New System.Drawing.Size(128, 23)
        Me.lblColorCD.TabIndex = 34
        Me.lblColorCD.Text = "カラーコード"
        Me.lblColorCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnitNumber
        '
        Me.txtUnitNumber.AllowLower = False
        Me.txtUnitNumber.AllowNumber = False
        Me.txtUnitNumber.AllowUpper = False
        Me.txtUnitNumber.BackColorSet = ""
        Me.txtUnitNumber.DecimalPlace = 0
        Me.txtUnitNumber.FormatText = "###,###,##0.##"
        Me.txtUnitNumber.FractionMode = False
        Me.txtUnitNumber.FractionType = 1
        Me.txtUnitNumber.HankakuOnly = False
        Me.txtUnitNumber.HighlightText = True
        Me.txtUnitNumber.Location = New System.Drawing.Point(160, 266)
        Me.txtUnitNumber.MaxLength = 20
        Me.txtUnitNumber.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUnitNumber.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUnitNumber.MustBe = False
        Me.txtUnitNumber.Name = "txtUnitNumber"
        Me.txtUnitNumber.ObjectJpName = "発注単位数"
        Me.txtUnitNumber.Size = New System.Drawing.Size(106, 19)
        Me.txtUnitNumber.TabIndex = 32
        Me.txtUnitNumber.Text = "0"
        Me.txtUnitNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUnitNumber.TextMode = 1
        Me.txtUnitNumber.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUnitNumber.ZenkakuOnly = False
        '
        'txtSellPrice
        '
        Me.txtSellPrice.AllowLower = False
        Me.txtSellPrice.AllowNumber = False
        Me.txtSellPrice.AllowUpper = False
        Me.txtSellPrice.BackColorSet = ""
        Me.txtSellPrice.DecimalPlace = 0
        Me.txtSellPrice.FormatText = "###,###,##0.##"
        Me.txtSellPrice.FractionMode = False
        Me.txtSellPrice.FractionType = 1
        Me.txtSellPrice.HankakuOnly = False
        Me.txtSellPrice.HighlightText = True
        Me.txtSellPrice.Location = New System.Drawing.Point(160, 236)
        Me.txtSellPrice.MaxLength = 20
        Me.txtSellPrice.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellPrice.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellPrice.MustBe = False
        Me.txtSellPrice.Name = "txtSellPrice"
        Me.txtSellPrice.ObjectJpName = "売単価"
        Me.txtSellPrice.Size = New System.Drawing.Size(106, 19)
        Me.txtSellPrice.TabIndex = 31
        Me.txtSellPrice.Text = "0"
        Me.txtSellPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSellPrice.TextMode = 1
        Me.txtSellPrice.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellPrice.ZenkakuOnly = False
        '
        'txtOrgnlPrice
        '
        Me.txtOrgnlPrice.AllowLower = False
        Me.txtOrgnlPrice.AllowNumber = False
        Me.txtOrgnlPrice.AllowUpper = False
        Me.txtOrgnlPrice.BackColorSet = ""
        Me.txtOrgnlPrice.DecimalPlace = 0
        Me.txtOrgnlPrice.FormatText = "###,###,##0.##"
        Me.txtOrgnlPrice.FractionMode = False
        Me.txtOrgnlPrice.FractionType = 1
        Me.txtOrgnlPrice.HankakuOnly = False
        Me.txtOrgnlPrice.HighlightText = True
        Me.txtOrgnlPrice.Location = New System.Drawing.Point(160, 206)
        Me.txtOrgnlPrice.MaxLength = 20
        Me.txtOrgnlPrice.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtOrgnlPrice.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtOrgnlPrice.MustBe = False
        Me.txtOrgnlPrice.Name = "txtOrgnlPrice"
        Me.txtOrgnlPrice.ObjectJpName = "原単価"
        Me.txtOrgnlPrice.Size = New System.Drawing.Size(106, 19)
        Me.txtOrgnlPrice.TabIndex = 30
        Me.txtOrgnlPrice.Text = "0"
        Me.txtOrgnlPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtOrgnlPrice.TextMode = 1
        Me.txtOrgnlPrice.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtOrgnlPrice.ZenkakuOnly = False
        '
        'txtSpecKANA
        '
        Me.txtSpecKANA.AllowLower = False
        Me.txtSpecKANA.AllowNumber = False
        Me.txtSpecKANA.AllowUpper = False
        Me.txtSpecKANA.BackColorSet = ""
        Me.txtSpecKANA.DecimalPlace = 0
        Me.txtSpecKANA.FormatText = "###,###,###.##"
        Me.txtSpecKANA.FractionMode = False
        Me.txtSpecKANA.FractionType = 1
        Me.txtSpecKANA.HankakuOnly = False
        Me.txtSpecKANA.HighlightText = True
        Me.txtSpecKANA.Location = New System.Drawing.Point(160, 176)
        Me.txtSpecKANA.MaxLength = 20
        Me.txtSpecKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSpecKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSpecKANA.MustBe = False
        Me.txtSpecKANA.Name = "txtSpecKANA"
        Me.txtSpecKANA.ObjectJpName = "規格（カナ）"
        Me.txtSpecKANA.Size = New System.Drawing.Size(186, 19)
        Me.txtSpecKANA.TabIndex = 29
        Me.txtSpecKANA.TextMode = 0
        Me.txtSpecKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSpecKANA.ZenkakuOnly = False
        '
        'txtSpecNM
        '
        Me.txtSpecNM.AllowLower = False
        Me.txtSpecNM.AllowNumber = False
        Me.txtSpecNM.AllowUpper = False
        Me.txtSpecNM.BackColorSet = ""
        Me.txtSpecNM.DecimalPlace = 0
        Me.txtSpecNM.FormatText = "###,###,###.##"
        Me.txtSpecNM.FractionMode = False
        Me.txtSpecNM.FractionType = 1
        Me.txtSpecNM.HankakuOnly = False
        Me.txtSpecNM.HighlightText = True
        Me.txtSpecNM.Location = New System.Drawing.Point(160, 146)
        Me.txtSpecNM.MaxLength = 20
        Me.txtSpecNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSpecNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSpecNM.MustBe = False
        Me.txtSpecNM.Name = "txtSpecNM"
        Me.txtSpecNM.ObjectJpName = "規格（漢字）"
        Me.txtSpecNM.Size = New System.Drawing.Size(186, 19)
        Me.txtSpecNM.TabIndex = 28
        Me.txtSpecNM.TextMode = 0
        Me.txtSpecNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSpecNM.ZenkakuOnly = False
        '
        'txtItemKANA
        '
        Me.txtItemKANA.AllowLower = False
        Me.txtItemKANA.AllowNumber = False
        Me.txtItemKANA.AllowUpper = False
        Me.txtItemKANA.BackColorSet = ""
        Me.txtItemKANA.DecimalPlace = 0
        Me.txtItemKANA.FormatText = "###,###,###.##"
        Me.txtItemKANA.FractionMode = False
        Me.txtItemKANA.FractionType = 1
        Me.txtItemKANA.HankakuOnly = False
        Me.txtItemKANA.HighlightText = True
        Me.txtItemKANA.Location = New System.Drawing.Point(160, 116)
        Me.txtItemKANA.MaxLength = 20
        Me.txtItemKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemKANA.MustBe = False
        Me.txtItemKANA.Name = "txtItemKANA"
        Me.txtItemKANA.ObjectJpName = "商品名称（カナ）"
        Me.txtItemKANA.Size = New System.Drawing.Size(186, 19)
        Me.txtItemKANA.TabIndex = 27
        Me.txtItemKANA.TextMode = 0
        Me.txtItemKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItemKANA.ZenkakuOnly = False
        '
        'cmbUnitCD
        '
        Me.cmbUnitCD.AllowLower = False
        Me.cmbUnitCD.AllowNumber = False
        Me.cmbUnitCD.AllowUpper = False
        Me.cmbUnitCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbUnitCD.BackColorSet = ""
        Me.cmbUnitCD.DecimalPlace = 0
        Me.cmbUnitCD.FormatText = "###,###,###.##"
        Me.cmbUnitCD.Fraction_Mode = False
        Me.cmbUnitCD.FractionType = 1
        Me.cmbUnitCD.HankakuOnly = False
        Me.cmbUnitCD.HighlightText = True
        Me.cmbUnitCD.Location = New System.Drawing.Point(160, 296)
        Me.cmbUnitCD.MaxLength = 20
        Me.cmbUnitCD.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbUnitCD.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbUnitCD.MustBe = True
        Me.cmbUnitCD.Name = "cmbUnitCD"
        Me.cmbUnitCD.ObjectJpName = "発注単位コード"
        Me.cmbUnitCD.PressSearchMode = 0
        Me.cmbUnitCD.Size = New System.Drawing.Size(106, 20)
        Me.cmbUnitCD.SplitChr = ":"
        Me.cmbUnitCD.SplitMode = 1
        Me.cmbUnitCD.TabIndex = 33
        Me.cmbUnitCD.Text = "0"
        Me.cmbUnitCD.TextMode = 0
        Me.cmbUnitCD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbUnitCD.ZenkakuOnly = False
        '
        'txtItemNM
        '
        Me.txtItemNM.AllowLower = False
        Me.txtItemNM.AllowNumber = False
        Me.txtItemNM.AllowUpper = False
        Me.txtItemNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtItemNM.BackColorSet = ""
        Me.txtItemNM.DecimalPlace = 0
        Me.txtItemNM.FormatText = "###,###,###.##"
        Me.txtItemNM.FractionMode = False
        Me.txtItemNM.FractionType = 1
        Me.txtItemNM.HankakuOnly = False
        Me.txtItemNM.HighlightText = True
        Me.txtItemNM.Location = New System.Drawing.Point(160, 86)
        Me.txtItemNM.MaxLength = 20
        Me.txtItemNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemNM.MustBe = True
        Me.txtItemNM.Name = "txtItemNM"
        Me.txtItemNM.ObjectJpName = "商品名称（漢字）"
        Me.txtItemNM.Size = New System.Drawing.Size(186, 19)
        Me.txtItemNM.TabIndex = 26
        Me.txtItemNM.TextMode = 0
        Me.txtItemNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItemNM.ZenkakuOnly = False
        '
        'cmbItem_Cdtype
        '
        Me.cmbItem_Cdtype.AllowLower = False
        Me.cmbItem_Cdtype.AllowNumber = False
        Me.cmbItem_Cdtype.AllowUpper = False
        Me.cmbItem_Cdtype.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbItem_Cdtype.BackColorSet = ""
        Me.cmbItem_Cdtype.DecimalPlace = 0
        Me.cmbItem_Cdtype.FormatText = "###,###,###.##"
        Me.cmbItem_Cdtype.Fraction_Mode = False
        Me.cmbItem_Cdtype.FractionType = 1
        Me.cmbItem_Cdtype.HankakuOnly = False
        Me.cmbItem_Cdtype.HighlightText = True
        Me.cmbItem_Cdtype.Location = New System.Drawing.Point(160, 56)
        Me.cmbItem_Cdtype.MaxLength = 20
        Me.cmbItem_Cdtype.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbItem_Cdtype.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbItem_Cdtype.MustBe = True
        Me.cmbItem_Cdtype.Name = "cmbItem_Cdtype"
        Me.cmbItem_Cdtype.ObjectJpName = "商品コード区分"
        Me.cmbItem_Cdtype.PressSearchMode = 0
        Me.cmbItem_Cdtype.Size = New System.Drawing.Size(146, 20)
        Me.cmbItem_Cdtype.SplitChr = ":"
        Me.cmbItem_Cdtype.SplitMode = 1
        Me.cmbItem_Cdtype.TabIndex = 25
        Me.cmbItem_Cdtype.Text = "0"
        Me.cmbItem_Cdtype.TextMode = 0
        Me.cmbItem_Cdtype.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbItem_Cdtype.ZenkakuOnly = False
        '
        'txtTrd_Itmcd
        '
        Me.txtTrd_Itmcd.AllowLower = False
        Me.txtTrd_Itmcd.AllowNumber = False
        Me.txtTrd_Itmcd.AllowUpper = False
        Me.txtTrd_Itmcd.BackColorSet = ""
        Me.txtTrd_Itmcd.DecimalPlace = 0
        Me.txtTrd_Itmcd.FormatText = "###,###,###.##"
        Me.txtTrd_Itmcd.FractionMode = False
        Me.txtTrd_Itmcd.FractionType = 1
        Me.txtTrd_Itmcd.HankakuOnly = False
        Me.txtTrd_Itmcd.HighlightText = True
        Me.txtTrd_Itmcd.Location = New System.Drawing.Point(160, 26)
        Me.txtTrd_Itmcd.MaxLength = 20
        Me.txtTrd_Itmcd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTrd_Itmcd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTrd_Itmcd.MustBe = False
        Me.txtTrd_Itmcd.Name = "txtTrd_Itmcd"
        Me.txtTrd_Itmcd.ObjectJpName = "商品コード(取引用)"
        Me.txtTrd_Itmcd.Size = New System.Drawing.Size(186, 19)
        Me.txtTrd_Itmcd.TabIndex = 24
        Me.txtTrd_Itmcd.TextMode = 0
        Me.txtTrd_Itmcd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTrd_Itmcd.ZenkakuOnly = False
        '
        'lblUnitCD
        '
        Me.lblUnitCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUnitCD.Location = New System.Drawing.Point(16, 296)
        Me.lblUnitCD.Name = "lblUnitCD"
        Me.lblUnitCD.Size = New System.Drawing.Size(136, 23)
        Me.lblUnitCD.TabIndex = 23
        Me.lblUnitCD.Text = "発注単位コード"
        Me.lblUnitCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUnitNumber
        '
        Me.lblUnitNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUnitNumber.Location = New System.Drawing.Point(16, 266)
        Me.lblUnitNumber.Name = "lblUnitNumber"
        Me.lblUnitNumber.Size = New System.Drawing.Size(136, 23)
        Me.lblUnitNumber.TabIndex = 22
        Me.lblUnitNumber.Text = "発注単位（入数）"
        Me.lblUnitNumber.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSellPrice
        '
        Me.lblSellPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSellPrice.Location = New System.Drawing.Point(16, 236)
        Me.lblSellPrice.Name = "lblSellPrice"
        Me.lblSellPrice.Size = New System.Drawing.Size(136, 23)
        Me.lblSellPrice.TabIndex = 19
        Me.lblSellPrice.Text = "売単価"
        Me.lblSellPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblOrgnlPrice
        '
        Me.lblOrgnlPrice.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblOrgnlPrice.Location = New System.Drawing.Point(16, 206)
        Me.lblOrgnlPrice.Name = "lblOrgnlPrice"
        Me.lblOrgnlPrice.Size = New System.Drawing.Size(136, 23)
        Me.lblOrgnlPrice.TabIndex = 18
        Me.lblOrgnlPrice.Text = "原単価"
        Me.lblOrgnlPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecKANA
        '
        Me.lblSpecKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSpecKANA.Location = New System.Drawing.Point(16, 176)
        Me.lblSpecKANA.Name = "lblSpecKANA"
        Me.lblSpecKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblSpecKANA.TabIndex = 14
        Me.lblSpecKANA.Text = "規格（カナ）"
        Me.lblSpecKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSpecNM
        '
        Me.lblSpecNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSpecNM.Location = New System.Drawing.Point(16, 146)
        Me.lblSpecNM.Name = "lblSpecNM"
        Me.lblSpecNM.Size = New System.Drawing.Size(144, 23)
        Me.lblSpecNM.TabIndex = 13
        Me.lblSpecNM.Text = "規格（漢字）"
        Me.lblSpecNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemKANA
        '
        Me.lblItemKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemKANA.Location = New System.Drawing.Point(16, 116)
        Me.lblItemKANA.Name = "lblItemKANA"
        Me.lblItemKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblItemKANA.TabIndex = 12
        Me.lblItemKANA.Text = "商品名称（カナ）"
        Me.lblItemKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemNM
        '
        Me.lblItemNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemNM.Location = New System.Drawing.Point(16, 86)
        Me.lblItemNM.Name = "lblItemNM"
        Me.lblItemNM.Size = New System.Drawing.Size(144, 23)
        Me.lblItemNM.TabIndex = 11
        Me.lblItemNM.Text = "商品名称（漢字）"
        Me.lblItemNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItem_Cdtype
        '
        Me.lblItem_Cdtype.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItem_Cdtype.Location = New System.Drawing.Point(16, 56)
        Me.lblItem_Cdtype.Name = "lblItem_Cdtype"
        Me.lblItem_Cdtype.Size = New System.Drawing.Size(144, 23)
        Me.lblItem_Cdtype.TabIndex = 7
        Me.lblItem_Cdtype.Text = "商品コード区分"
        Me.lblItem_Cdtype.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrd_Itmcd
        '
        Me.lblTrd_Itmcd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblTrd_Itmcd.Location = New System.Drawing.Point(16, 26)
        Me.lblTrd_Itmcd.Name = "lblTrd_Itmcd"
        Me.lblTrd_Itmcd.Size = New System.Drawing.Size(144, 23)
        Me.lblTrd_Itmcd.TabIndex = 6
        Me.lblTrd_Itmcd.Text = "取引先商品コード"
        Me.lblTrd_Itmcd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItmKind
        '
        Me.txtItmKind.AllowLower = False
        Me.txtItmKind.AllowNumber = False
        Me.txtItmKind.AllowUpper = False
        Me.txtItmKind.BackColorSet = ""
        Me.txtItmKind.DecimalPlace = 0
        Me.txtItmKind.FormatText = "###,###,###.##"
        Me.txtItmKind.FractionMode = False
        Me.txtItmKind.FractionType = 1
        Me.txtItmKind.HankakuOnly = False
        Me.txtItmKind.HighlightText = True
        Me.txtItmKind.Location = New System.Drawing.Point(160, 56)
        Me.txtItmKind.MaxLength = 20
        Me.txtItmKind.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItmKind.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItmKind.MustBe = False
        Me.txtItmKind.Name = "txtItmKind"
        Me.txtItmKind.ObjectJpName = "商品コード区分"
        Me.txtItmKind.Size = New System.Drawing.Size(120, 19)
        Me.txtItmKind.TabIndex = 69
        Me.txtItmKind.TextMode = 0
        Me.txtItmKind.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItmKind.Visible = False
        Me.txtItmKind.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'FrmV7ItemMaster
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
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmV7ItemMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "商品マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.grpBxRegistType.ResumeLayout(False)
        Me.grpBxRegistType.PerformLayout()
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
