Partial Class FrmV7StoreMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblStoreGLN As System.Windows.Forms.Label
    Friend WithEvents lblStoreNM As System.Windows.Forms.Label
    Friend WithEvents lblStoreKANA As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblCreate As System.Windows.Forms.Label
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbStoreCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtStoreNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtStoreKANA As IT2CommonLib.IT2EXCtextBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    Friend WithEvents cmbGLNCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cmbTypeCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblStoreType As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblStoreCD As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7StoreMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.cmbGLNCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cmbStoreCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblStoreCD = New System.Windows.Forms.Label
        Me.lblStoreGLN = New System.Windows.Forms.Label
        Me.lblStoreNM = New System.Windows.Forms.Label
        Me.lblStoreKANA = New System.Windows.Forms.Label
        Me.txtStoreNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.cmbTypeCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblStoreType = New System.Windows.Forms.Label
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblCreate = New System.Windows.Forms.Label
        Me.txtStoreKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label
        Me.ctlKeyPanel.SuspendLayout()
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
        Me.ctlToolBar.Size = New System.Drawing.Size(250, 55)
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(359, 1)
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
        Me.ctlKeyPanel.Controls.Add(Me.lblMsg)
        Me.ctlKeyPanel.Controls.Add(Me.cmbGLNCd)
        Me.ctlKeyPanel.Controls.Add(Me.cmbStoreCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblStoreCD)
        Me.ctlKeyPanel.Controls.Add(Me.lblStoreGLN)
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
        Me.cmbGLNCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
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
        Me.cmbGLNCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbGLNCd.MustBe = True
        Me.cmbGLNCd.Name = "cmbGLNCd"
        Me.cmbGLNCd.ObjectJpName = "店舗／センターGLN"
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
        'cmbStoreCd
        '
        Me.cmbStoreCd.AllowLower = False
        Me.cmbStoreCd.AllowNumber = False
        Me.cmbStoreCd.AllowUpper = False
        Me.cmbStoreCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbStoreCd.BackColorSet = ""
        Me.cmbStoreCd.DecimalPlace = 0
        Me.cmbStoreCd.FormatText = "###,###,###.##"
        Me.cmbStoreCd.Fraction_Mode = False
        Me.cmbStoreCd.FractionType = 1
        Me.cmbStoreCd.HankakuOnly = False
        Me.cmbStoreCd.HighlightText = True
        Me.cmbStoreCd.Location = New System.Drawing.Point(160, 19)
        Me.cmbStoreCd.MaxLength = 13
        Me.cmbStoreCd.MaxValue = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.cmbStoreCd.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbStoreCd.MustBe = True
        Me.cmbStoreCd.Name = "cmbStoreCd"
        Me.cmbStoreCd.ObjectJpName = "店舗／センターコード"
        Me.cmbStoreCd.PressSearchMode = 0
        Me.cmbStoreCd.Size = New System.Drawing.Size(161, 20)
        Me.cmbStoreCd.SplitChr = ":"
        Me.cmbStoreCd.SplitMode = 1
        Me.cmbStoreCd.TabIndex = 0
        Me.cmbStoreCd.Text = "0"
        Me.cmbStoreCd.TextMode = 0
        Me.cmbStoreCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbStoreCd.ZenkakuOnly = False
        '
        'lblStoreCD
        '
        Me.lblStoreCD.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblStoreCD.Location = New System.Drawing.Point(16, 19)
        Me.lblStoreCD.Name = "lblStoreCD"
        Me.lblStoreCD.Size = New System.Drawing.Size(144, 23)
        Me.lblStoreCD.TabIndex = 0
        Me.lblStoreCD.Text = "店舗／センターコード"
        Me.lblStoreCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStoreGLN
        '
        Me.lblStoreGLN.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblStoreGLN.Location = New System.Drawing.Point(16, 51)
        Me.lblStoreGLN.Name = "lblStoreGLN"
        Me.lblStoreGLN.Size = New System.Drawing.Size(136, 23)
        Me.lblStoreGLN.TabIndex = 0
        Me.lblStoreGLN.Text = "店舗／センターGLN"
        Me.lblStoreGLN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStoreNM
        '
        Me.lblStoreNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblStoreNM.Location = New System.Drawing.Point(16, 56)
        Me.lblStoreNM.Name = "lblStoreNM"
        Me.lblStoreNM.Size = New System.Drawing.Size(144, 23)
        Me.lblStoreNM.TabIndex = 0
        Me.lblStoreNM.Text = "店舗／センター名（漢字）"
        Me.lblStoreNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStoreKANA
        '
        Me.lblStoreKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblStoreKANA.Location = New System.Drawing.Point(16, 88)
        Me.lblStoreKANA.Name = "lblStoreKANA"
        Me.lblStoreKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblStoreKANA.TabIndex = 0
        Me.lblStoreKANA.Text = "店舗／センター名（カナ）"
        Me.lblStoreKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStoreNM
        '
        Me.txtStoreNM.AllowLower = False
        Me.txtStoreNM.AllowNumber = False
        Me.txtStoreNM.AllowUpper = False
        Me.txtStoreNM.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtStoreNM.BackColorSet = ""
        Me.txtStoreNM.DecimalPlace = 0
        Me.txtStoreNM.FormatText = "###,###,###.##"
        Me.txtStoreNM.FractionMode = False
        Me.txtStoreNM.FractionType = 1
        Me.txtStoreNM.HankakuOnly = False
        Me.txtStoreNM.HighlightText = True
        Me.txtStoreNM.Location = New System.Drawing.Point(160, 56)
        Me.txtStoreNM.MaxLength = 20
        Me.txtStoreNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtStoreNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtStoreNM.MustBe = True
        Me.txtStoreNM.Name = "txtStoreNM"
        Me.txtStoreNM.ObjectJpName = "店舗センター名(漢字)"
        Me.txtStoreNM.Size = New System.Drawing.Size(240, 19)
        Me.txtStoreNM.TabIndex = 3
        Me.txtStoreNM.TextMode = 0
        Me.txtStoreNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStoreNM.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.cmbTypeCd)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreType)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate)
        Me.ctlDataPanel.Controls.Add(Me.txtStoreKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreNM)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtStoreNM)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 168)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(432, 232)
        Me.ctlDataPanel.TabIndex = 3
        '
        'cmbTypeCd
        '
        Me.cmbTypeCd.AllowLower = False
        Me.cmbTypeCd.AllowNumber = False
        Me.cmbTypeCd.AllowUpper = False
        Me.cmbTypeCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbTypeCd.BackColorSet = ""
        Me.cmbTypeCd.DecimalPlace = 0
        Me.cmbTypeCd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbTypeCd.FormatText = "###,###,###.##"
        Me.cmbTypeCd.Fraction_Mode = False
        Me.cmbTypeCd.FractionType = 1
        Me.cmbTypeCd.HankakuOnly = False
        Me.cmbTypeCd.HighlightText = True
        Me.cmbTypeCd.Location = New System.Drawing.Point(160, 22)
        Me.cmbTypeCd.MaxLength = 20
        Me.cmbTypeCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbTypeCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbTypeCd.MustBe = True
        Me.cmbTypeCd.Name = "cmbTypeCd"
        Me.cmbTypeCd.ObjectJpName = "種類"
        Me.cmbTypeCd.PressSearchMode = 0
        Me.cmbTypeCd.Size = New System.Drawing.Size(78, 20)
        Me.cmbTypeCd.SplitChr = ":"
        Me.cmbTypeCd.SplitMode = 1
        Me.cmbTypeCd.TabIndex = 2
        Me.cmbTypeCd.Text = "0"
        Me.cmbTypeCd.TextMode = 0
        Me.cmbTypeCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbTypeCd.ZenkakuOnly = False
        '
        'lblStoreType
        '
        Me.lblStoreType.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblStoreType.Location = New System.Drawing.Point(18, 22)
        Me.lblStoreType.Name = "lblStoreType"
        Me.lblStoreType.Size = New System.Drawing.Size(136, 23)
        Me.lblStoreType.TabIndex = 2
        Me.lblStoreType.Text = "種類"
        Me.lblStoreType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.txtUpdate_DT.Location = New System.Drawing.Point(264, 168)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtUpdate_DT.TabIndex = 13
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
        Me.txtCreate_DT.Location = New System.Drawing.Point(72, 168)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(120, 19)
        Me.txtCreate_DT.TabIndex = 12
        Me.txtCreate_DT.TabStop = False
        Me.txtCreate_DT.TextMode = 0
        Me.txtCreate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUpdate.Location = New System.Drawing.Point(208, 168)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(64, 23)
        Me.lblUpdate.TabIndex = 11
        Me.lblUpdate.Text = "更新日"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate
        '
        Me.lblCreate.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblCreate.Location = New System.Drawing.Point(16, 168)
        Me.lblCreate.Name = "lblCreate"
        Me.lblCreate.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate.TabIndex = 10
        Me.lblCreate.Text = "作成日"
        Me.lblCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStoreKANA
        '
        Me.txtStoreKANA.AllowLower = False
        Me.txtStoreKANA.AllowNumber = False
        Me.txtStoreKANA.AllowUpper = False
        Me.txtStoreKANA.BackColorSet = ""
        Me.txtStoreKANA.DecimalPlace = 0
        Me.txtStoreKANA.FormatText = "###,###,###.##"
        Me.txtStoreKANA.FractionMode = False
        Me.txtStoreKANA.FractionType = 1
        Me.txtStoreKANA.HankakuOnly = False
        Me.txtStoreKANA.HighlightText = True
        Me.txtStoreKANA.Location = New System.Drawing.Point(160, 88)
        Me.txtStoreKANA.MaxLength = 20
        Me.txtStoreKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtStoreKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtStoreKANA.MustBe = False
        Me.txtStoreKANA.Name = "txtStoreKANA"
        Me.txtStoreKANA.ObjectJpName = "店舗／センター名（カナ）"
        Me.txtStoreKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtStoreKANA.TabIndex = 4
        Me.txtStoreKANA.TextMode = 0
        Me.txtStoreKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStoreKANA.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(16, 74)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(396, 33)
        Me.lblMsg.TabIndex = 2
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblMsg.Visible = False
        '
        'FrmV7StoreMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(426, 399)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "FrmV7StoreMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "納品先マスタ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
