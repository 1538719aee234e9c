Partial Class FrmV7PayerMaster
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PayerMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar()
        Me.tbbHome = New System.Windows.Forms.ToolBarButton()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton()
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.lblPayerName = New System.Windows.Forms.Label()
        Me.lblPayerKANA = New System.Windows.Forms.Label()
        Me.txtPayerName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel()
        Me.lblClaimDaySet = New System.Windows.Forms.Label()
        Me.grpClaimDaySet = New System.Windows.Forms.GroupBox()
        Me.lblClaimDay6 = New System.Windows.Forms.Label()
        Me.txtClaimDay6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblClaimDay5 = New System.Windows.Forms.Label()
        Me.txtClaimDay5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblClaimDay4 = New System.Windows.Forms.Label()
        Me.txtClaimDay4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblClaimDay3 = New System.Windows.Forms.Label()
        Me.txtClaimDay3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblClaimDay2 = New System.Windows.Forms.Label()
        Me.lblClaimDay1 = New System.Windows.Forms.Label()
        Me.txtClaimDay2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtClaimDay1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTip = New System.Windows.Forms.Label()
        Me.lblPayerSet = New System.Windows.Forms.Label()
        Me.grpPayerSet = New System.Windows.Forms.GroupBox()
        Me.txtPayerKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPayerGLN = New System.Windows.Forms.Label()
        Me.cmbPayerGLN = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.ctlKeyPanel = New System.Windows.Forms.Panel()
        Me.cmbPayerCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblPayerCd = New System.Windows.Forms.Label()
        Me.ctlDataPanel.SuspendLayout()
        Me.grpClaimDaySet.SuspendLayout()
        Me.grpPayerSet.SuspendLayout()
        Me.ctlKeyPanel.SuspendLayout()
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
        Me.ctlToolBar.Size = New System.Drawing.Size(270, 55)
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
        'lblPayerName
        '
        Me.lblPayerName.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblPayerName.Location = New System.Drawing.Point(6, 15)
        Me.lblPayerName.Name = "lblPayerName"
        Me.lblPayerName.Size = New System.Drawing.Size(136, 23)
        Me.lblPayerName.TabIndex = 0
        Me.lblPayerName.Text = "支払法人名（漢字）"
        Me.lblPayerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayerKANA
        '
        Me.lblPayerKANA.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblPayerKANA.Location = New System.Drawing.Point(6, 43)
        Me.lblPayerKANA.Name = "lblPayerKANA"
        Me.lblPayerKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerKANA.TabIndex = 0
        Me.lblPayerKANA.Text = "支払法人名（カナ）"
        Me.lblPayerKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayerName
        '
        Me.txtPayerName.AllowLower = False
        Me.txtPayerName.AllowNumber = False
        Me.txtPayerName.AllowUpper = False
        Me.txtPayerName.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtPayerName.BackColorSet = ""
        Me.txtPayerName.DecimalPlace = 0
        Me.txtPayerName.FormatText = "###,###,###.##"
        Me.txtPayerName.FractionMode = False
        Me.txtPayerName.FractionType = 1
        Me.txtPayerName.HankakuOnly = False
        Me.txtPayerName.HighlightText = True
        Me.txtPayerName.Location = New System.Drawing.Point(150, 15)
        Me.txtPayerName.MaxLength = 20
        Me.txtPayerName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtPayerName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtPayerName.MustBe = True
        Me.txtPayerName.Name = "txtPayerName"
        Me.txtPayerName.ObjectJpName = "支払法人名（漢字）"
        Me.txtPayerName.Size = New System.Drawing.Size(240, 19)
        Me.txtPayerName.TabIndex = 4
        Me.txtPayerName.TextMode = 0
        Me.txtPayerName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPayerName.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.lblClaimDaySet)
        Me.ctlDataPanel.Controls.Add(Me.grpClaimDaySet)
        Me.ctlDataPanel.Controls.Add(Me.lblPayerSet)
        Me.ctlDataPanel.Controls.Add(Me.grpPayerSet)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 145)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(432, 255)
        Me.ctlDataPanel.TabIndex = 3
        '
        'lblClaimDaySet
        '
        Me.lblClaimDaySet.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDaySet.Location = New System.Drawing.Point(16, 117)
        Me.lblClaimDaySet.Name = "lblClaimDaySet"
        Me.lblClaimDaySet.Size = New System.Drawing.Size(136, 23)
        Me.lblClaimDaySet.TabIndex = 9
        Me.lblClaimDaySet.Text = "請求締め日設定"
        Me.lblClaimDaySet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpClaimDaySet
        '
        Me.grpClaimDaySet.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay6)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay6)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay5)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay5)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay4)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay4)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay3)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay3)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay2)
        Me.grpClaimDaySet.Controls.Add(Me.lblClaimDay1)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay2)
        Me.grpClaimDaySet.Controls.Add(Me.txtClaimDay1)
        Me.grpClaimDaySet.Controls.Add(Me.lblTip)
        Me.grpClaimDaySet.Location = New System.Drawing.Point(10, 135)
        Me.grpClaimDaySet.Name = "grpClaimDaySet"
        Me.grpClaimDaySet.Size = New System.Drawing.Size(407, 72)
        Me.grpClaimDaySet.TabIndex = 8
        Me.grpClaimDaySet.TabStop = False
        '
        'lblClaimDay6
        '
        Me.lblClaimDay6.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay6.Location = New System.Drawing.Point(362, 15)
        Me.lblClaimDay6.Name = "lblClaimDay6"
        Me.lblClaimDay6.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay6.TabIndex = 15
        Me.lblClaimDay6.Text = "日"
        Me.lblClaimDay6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimDay6
        '
        Me.txtClaimDay6.AllowLower = False
        Me.txtClaimDay6.AllowNumber = False
        Me.txtClaimDay6.AllowUpper = False
        Me.txtClaimDay6.BackColorSet = ""
        Me.txtClaimDay6.DecimalPlace = 0
        Me.txtClaimDay6.FormatText = "###,###,###.##"
        Me.txtClaimDay6.FractionMode = False
        Me.txtClaimDay6.FractionType = 1
        Me.txtClaimDay6.HankakuOnly = False
        Me.txtClaimDay6.HighlightText = True
        Me.txtClaimDay6.Location = New System.Drawing.Point(330, 15)
        Me.txtClaimDay6.MaxLength = 20
        Me.txtClaimDay6.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay6.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay6.MustBe = False
        Me.txtClaimDay6.Name = "txtClaimDay6"
        Me.txtClaimDay6.ObjectJpName = "請求締め日"
        Me.txtClaimDay6.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay6.TabIndex = 14
        Me.txtClaimDay6.TextMode = 0
        Me.txtClaimDay6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay6.ZenkakuOnly = False
        '
        'lblClaimDay5
        '
        Me.lblClaimDay5.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay5.Location = New System.Drawing.Point(305, 15)
        Me.lblClaimDay5.Name = "lblClaimDay5"
        Me.lblClaimDay5.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay5.TabIndex = 13
        Me.lblClaimDay5.Text = "日"
        Me.lblClaimDay5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimDay5
        '
        Me.txtClaimDay5.AllowLower = False
        Me.txtClaimDay5.AllowNumber = False
        Me.txtClaimDay5.AllowUpper = False
        Me.txtClaimDay5.BackColorSet = ""
        Me.txtClaimDay5.DecimalPlace = 0
        Me.txtClaimDay5.FormatText = "###,###,###.##"
        Me.txtClaimDay5.FractionMode = False
        Me.txtClaimDay5.FractionType = 1
        Me.txtClaimDay5.HankakuOnly = False
        Me.txtClaimDay5.HighlightText = True
        Me.txtClaimDay5.Location = New System.Drawing.Point(273, 15)
        Me.txtClaimDay5.MaxLength = 20
        Me.txtClaimDay5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay5.MustBe = False
        Me.txtClaimDay5.Name = "txtClaimDay5"
        Me.txtClaimDay5.ObjectJpName = "請求締め日"
        Me.txtClaimDay5.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay5.TabIndex = 12
        Me.txtClaimDay5.TextMode = 0
        Me.txtClaimDay5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay5.ZenkakuOnly = False
        '
        'lblClaimDay4
        '
        Me.lblClaimDay4.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay4.Location = New System.Drawing.Point(248, 15)
        Me.lblClaimDay4.Name = "lblClaimDay4"
        Me.lblClaimDay4.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay4.TabIndex = 11
        Me.lblClaimDay4.Text = "日"
        Me.lblClaimDay4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimDay4
        '
        Me.txtClaimDay4.AllowLower = False
        Me.txtClaimDay4.AllowNumber = False
        Me.txtClaimDay4.AllowUpper = False
        Me.txtClaimDay4.BackColorSet = ""
        Me.txtClaimDay4.DecimalPlace = 0
        Me.txtClaimDay4.FormatText = "###,###,###.##"
        Me.txtClaimDay4.FractionMode = False
        Me.txtClaimDay4.FractionType = 1
        Me.txtClaimDay4.HankakuOnly = False
        Me.txtClaimDay4.HighlightText = True
        Me.txtClaimDay4.Location = New System.Drawing.Point(216, 15)
        Me.txtClaimDay4.MaxLength = 20
        Me.txtClaimDay4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay4.MustBe = False
        Me.txtClaimDay4.Name = "txtClaimDay4"
        Me.txtClaimDay4.ObjectJpName = "請求締め日"
        Me.txtClaimDay4.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay4.TabIndex = 10
        Me.txtClaimDay4.TextMode = 0
        Me.txtClaimDay4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay4.ZenkakuOnly = False
        '
        'lblClaimDay3
        '
        Me.lblClaimDay3.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay3.Location = New System.Drawing.Point(191, 15)
        Me.lblClaimDay3.Name = "lblClaimDay3"
        Me.lblClaimDay3.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay3.TabIndex = 9
        Me.lblClaimDay3.Text = "日"
        Me.lblClaimDay3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimDay3
        '
        Me.txtClaimDay3.AllowLower = False
        Me.txtClaimDay3.AllowNumber = False
        Me.txtClaimDay3.AllowUpper = False
        Me.txtClaimDay3.BackColorSet = ""
        Me.txtClaimDay3.DecimalPlace = 0
        Me.txtClaimDay3.FormatText = "###,###,###.##"
        Me.txtClaimDay3.FractionMode = False
        Me.txtClaimDay3.FractionType = 1
        Me.txtClaimDay3.HankakuOnly = False
        Me.txtClaimDay3.HighlightText = True
        Me.txtClaimDay3.Location = New System.Drawing.Point(159, 15)
        Me.txtClaimDay3.MaxLength = 20
        Me.txtClaimDay3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay3.MustBe = False
        Me.txtClaimDay3.Name = "txtClaimDay3"
        Me.txtClaimDay3.ObjectJpName = "請求締め日"
        Me.txtClaimDay3.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay3.TabIndex = 8
        Me.txtClaimDay3.TextMode = 0
        Me.txtClaimDay3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay3.ZenkakuOnly = False
        '
        'lblClaimDay2
        '
        Me.lblClaimDay2.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay2.Location = New System.Drawing.Point(134, 15)
        Me.lblClaimDay2.Name = "lblClaimDay2"
        Me.lblClaimDay2.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay2.TabIndex = 7
        Me.lblClaimDay2.Text = "日"
        Me.lblClaimDay2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimDay1
        '
        Me.lblClaimDay1.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblClaimDay1.Location = New System.Drawing.Point(77, 15)
        Me.lblClaimDay1.Name = "lblClaimDay1"
        Me.lblClaimDay1.Size = New System.Drawing.Size(20, 23)
        Me.lblClaimDay1.TabIndex = 0
        Me.lblClaimDay1.Text = "日"
        Me.lblClaimDay1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimDay2
        '
        Me.txtClaimDay2.AllowLower = False
        Me.txtClaimDay2.AllowNumber = False
        Me.txtClaimDay2.AllowUpper = False
        Me.txtClaimDay2.BackColorSet = ""
        Me.txtClaimDay2.DecimalPlace = 0
        Me.txtClaimDay2.FormatText = "###,###,###.##"
        Me.txtClaimDay2.FractionMode = False
        Me.txtClaimDay2.FractionType = 1
        Me.txtClaimDay2.HankakuOnly = False
        Me.txtClaimDay2.HighlightText = True
        Me.txtClaimDay2.Location = New System.Drawing.Point(102, 15)
        Me.txtClaimDay2.MaxLength = 20
        Me.txtClaimDay2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay2.MustBe = False
        Me.txtClaimDay2.Name = "txtClaimDay2"
        Me.txtClaimDay2.ObjectJpName = "請求締め日"
        Me.txtClaimDay2.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay2.TabIndex = 6
        Me.txtClaimDay2.TextMode = 0
        Me.txtClaimDay2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay2.ZenkakuOnly = False
        '
        'txtClaimDay1
        '
        Me.txtClaimDay1.AllowLower = False
        Me.txtClaimDay1.AllowNumber = False
        Me.txtClaimDay1.AllowUpper = False
        Me.txtClaimDay1.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtClaimDay1.BackColorSet = ""
        Me.txtClaimDay1.DecimalPlace = 0
        Me.txtClaimDay1.FormatText = "###,###,###.##"
        Me.txtClaimDay1.FractionMode = False
        Me.txtClaimDay1.FractionType = 1
        Me.txtClaimDay1.HankakuOnly = False
        Me.txtClaimDay1.HighlightText = True
        Me.txtClaimDay1.Location = New System.Drawing.Point(45, 15)
        Me.txtClaimDay1.MaxLength = 20
        Me.txtClaimDay1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimDay1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimDay1.MustBe = True
        Me.txtClaimDay1.Name = "txtClaimDay1"
        Me.txtClaimDay1.ObjectJpName = "請求締め日"
        Me.txtClaimDay1.Size = New System.Drawing.Size(30, 19)
        Me.txtClaimDay1.TabIndex = 4
        Me.txtClaimDay1.TextMode = 0
        Me.txtClaimDay1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimDay1.ZenkakuOnly = False
        '
        'lblTip
        '
        Me.lblTip.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblTip.Location = New System.Drawing.Point(43, 46)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(246, 23)
        Me.lblTip.TabIndex = 0
        Me.lblTip.Text = "※月末を指定する場合は""99""を入力してください"
        Me.lblTip.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayerSet
        '
        Me.lblPayerSet.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblPayerSet.Location = New System.Drawing.Point(16, 12)
        Me.lblPayerSet.Name = "lblPayerSet"
        Me.lblPayerSet.Size = New System.Drawing.Size(81, 23)
        Me.lblPayerSet.TabIndex = 7
        Me.lblPayerSet.Text = "支払法人設定"
        Me.lblPayerSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpPayerSet
        '
        Me.grpPayerSet.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.grpPayerSet.Controls.Add(Me.lblPayerName)
        Me.grpPayerSet.Controls.Add(Me.txtPayerKANA)
        Me.grpPayerSet.Controls.Add(Me.txtPayerName)
        Me.grpPayerSet.Controls.Add(Me.lblPayerKANA)
        Me.grpPayerSet.Location = New System.Drawing.Point(10, 30)
        Me.grpPayerSet.Name = "grpPayerSet"
        Me.grpPayerSet.Size = New System.Drawing.Size(407, 72)
        Me.grpPayerSet.TabIndex = 7
        Me.grpPayerSet.TabStop = False
        '
        'txtPayerKANA
        '
        Me.txtPayerKANA.AllowLower = False
        Me.txtPayerKANA.AllowNumber = False
        Me.txtPayerKANA.AllowUpper = False
        Me.txtPayerKANA.BackColorSet = ""
        Me.txtPayerKANA.DecimalPlace = 0
        Me.txtPayerKANA.FormatText = "###,###,###.##"
        Me.txtPayerKANA.FractionMode = False
        Me.txtPayerKANA.FractionType = 1
        Me.txtPayerKANA.HankakuOnly = False
        Me.txtPayerKANA.HighlightText = True
        Me.txtPayerKANA.Location = New System.Drawing.Point(150, 43)
        Me.txtPayerKANA.MaxLength = 20
        Me.txtPayerKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtPayerKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtPayerKANA.MustBe = False
        Me.txtPayerKANA.Name = "txtPayerKANA"
        Me.txtPayerKANA.ObjectJpName = "支払法人名（カナ）"
        Me.txtPayerKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtPayerKANA.TabIndex = 6
        Me.txtPayerKANA.TextMode = 0
        Me.txtPayerKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPayerKANA.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'lblPayerGLN
        '
        Me.lblPayerGLN.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblPayerGLN.Location = New System.Drawing.Point(16, 50)
        Me.lblPayerGLN.Name = "lblPayerGLN"
        Me.lblPayerGLN.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerGLN.TabIndex = 0
        Me.lblPayerGLN.Text = "支払法人GLN"
        Me.lblPayerGLN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbPayerGLN
        '
        Me.cmbPayerGLN.AllowLower = False
        Me.cmbPayerGLN.AllowNumber = False
        Me.cmbPayerGLN.AllowUpper = False
        Me.cmbPayerGLN.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbPayerGLN.BackColorSet = ""
        Me.cmbPayerGLN.DecimalPlace = 0
        Me.cmbPayerGLN.FormatText = "###,###,###.##"
        Me.cmbPayerGLN.Fraction_Mode = False
        Me.cmbPayerGLN.FractionType = 1
        Me.cmbPayerGLN.HankakuOnly = False
        Me.cmbPayerGLN.HighlightText = True
        Me.cmbPayerGLN.Location = New System.Drawing.Point(160, 52)
        Me.cmbPayerGLN.MaxLength = 20
        Me.cmbPayerGLN.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbPayerGLN.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbPayerGLN.MustBe = True
        Me.cmbPayerGLN.Name = "cmbPayerGLN"
        Me.cmbPayerGLN.ObjectJpName = "支払法人GLN"
        Me.cmbPayerGLN.PressSearchMode = 0
        Me.cmbPayerGLN.Size = New System.Drawing.Size(240, 20)
        Me.cmbPayerGLN.SplitChr = ":"
        Me.cmbPayerGLN.SplitMode = 1
        Me.cmbPayerGLN.TabIndex = 1
        Me.cmbPayerGLN.Text = "0"
        Me.cmbPayerGLN.TextMode = 0
        Me.cmbPayerGLN.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbPayerGLN.ZenkakuOnly = False
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbPayerGLN)
        Me.ctlKeyPanel.Controls.Add(Me.lblPayerGLN)
        Me.ctlKeyPanel.Controls.Add(Me.cmbPayerCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblPayerCd)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(432, 89)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbPayerCd
        '
        Me.cmbPayerCd.AllowLower = False
        Me.cmbPayerCd.AllowNumber = False
        Me.cmbPayerCd.AllowUpper = False
        Me.cmbPayerCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbPayerCd.BackColorSet = ""
        Me.cmbPayerCd.DecimalPlace = 0
        Me.cmbPayerCd.FormatText = "###,###,###.##"
        Me.cmbPayerCd.Fraction_Mode = False
        Me.cmbPayerCd.FractionType = 1
        Me.cmbPayerCd.HankakuOnly = False
        Me.cmbPayerCd.HighlightText = True
        Me.cmbPayerCd.Location = New System.Drawing.Point(160, 24)
        Me.cmbPayerCd.MaxLength = 20
        Me.cmbPayerCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbPayerCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbPayerCd.MustBe = True
        Me.cmbPayerCd.Name = "cmbPayerCd"
        Me.cmbPayerCd.ObjectJpName = "支払法人コード"
        Me.cmbPayerCd.PressSearchMode = 0
        Me.cmbPayerCd.Size = New System.Drawing.Size(240, 20)
        Me.cmbPayerCd.SplitChr = ":"
        Me.cmbPayerCd.SplitMode = 1
        Me.cmbPayerCd.TabIndex = 0
        Me.cmbPayerCd.Text = "0"
        Me.cmbPayerCd.TextMode = 0
        Me.cmbPayerCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbPayerCd.ZenkakuOnly = False
        '
        'lblPayerCd
        '
        Me.lblPayerCd.BackColor = System.Drawing.Color.FromArgb(247, 249, 249)
        Me.lblPayerCd.Location = New System.Drawing.Point(16, 24)
        Me.lblPayerCd.Name = "lblPayerCd"
        Me.lblPayerCd.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerCd.TabIndex = 1
        Me.lblPayerCd.Text = "支払法人コード"
        Me.lblPayerCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmV7PayerMaster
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
        Me.Name = "FrmV7PayerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "支払法人マスタメンテ"
        Me.ctlDataPanel.ResumeLayout(False)
        Me.grpClaimDaySet.ResumeLayout(False)
        Me.grpClaimDaySet.PerformLayout()
        Me.grpPayerSet.ResumeLayout(False)
        Me.grpPayerSet.PerformLayout()
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblPayerGLN As System.Windows.Forms.Label
    Friend WithEvents cmbPayerGLN As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbPayerCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents grpPayerSet As System.Windows.Forms.GroupBox
    Friend WithEvents lblClaimDaySet As System.Windows.Forms.Label
    Friend WithEvents grpClaimDaySet As System.Windows.Forms.GroupBox
    Friend WithEvents lblClaimDay1 As System.Windows.Forms.Label
    Friend WithEvents txtClaimDay2 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtClaimDay1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblTip As System.Windows.Forms.Label
    Friend WithEvents lblPayerSet As System.Windows.Forms.Label
    Friend WithEvents lblClaimDay3 As System.Windows.Forms.Label
    Friend WithEvents txtClaimDay3 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblClaimDay2 As System.Windows.Forms.Label
    Friend WithEvents lblClaimDay6 As System.Windows.Forms.Label
    Friend WithEvents txtClaimDay6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblClaimDay5 As System.Windows.Forms.Label
    Friend WithEvents txtClaimDay5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblClaimDay4 As System.Windows.Forms.Label
    Friend WithEvents txtClaimDay4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblPayerCd As System.Windows.Forms.Label
    Friend WithEvents lblPayerName As System.Windows.Forms.Label
    Friend WithEvents lblPayerKANA As System.Windows.Forms.Label
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents txtPayerName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPayerKANA As IT2CommonLib.IT2EXCtextBox

    Public WithEvents oemImageList As System.Windows.Forms.ImageList
End Class
