<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7CoopItemMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7CoopItemMaster))
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel()
        Me.lblItemInfo3 = New System.Windows.Forms.Label()
        Me.txtItemInfo3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtUp_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUp_DT = New System.Windows.Forms.Label()
        Me.txtAdd_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblAdd_DT = New System.Windows.Forms.Label()
        Me.txtItemInfo5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtItemInfo1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblItemInfo6 = New System.Windows.Forms.Label()
        Me.lblItemInfo5 = New System.Windows.Forms.Label()
        Me.lblItemInfo4 = New System.Windows.Forms.Label()
        Me.lblItemInfo2 = New System.Windows.Forms.Label()
        Me.lblItemInfo1 = New System.Windows.Forms.Label()
        Me.txtItemInfo2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlKeyPanel = New System.Windows.Forms.Panel()
        Me.cmbKeyCode = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyCode = New System.Windows.Forms.Label()
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlToolBar = New System.Windows.Forms.ToolBar()
        Me.tbbHome = New System.Windows.Forms.ToolBarButton()
        Me.tbbNew = New System.Windows.Forms.ToolBarButton()
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton()
        Me.ctlDataPanel.SuspendLayout()
        Me.ctlKeyPanel.SuspendLayout()
        Me.SuspendLayout()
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
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo3)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo3)
        Me.ctlDataPanel.Controls.Add(Me.txtUp_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUp_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtAdd_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblAdd_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo5)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo6)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo4)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo1)
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo6)
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo5)
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo4)
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo2)
        Me.ctlDataPanel.Controls.Add(Me.lblItemInfo1)
        Me.ctlDataPanel.Controls.Add(Me.txtItemInfo2)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-1, 132)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(610, 289)
        Me.ctlDataPanel.TabIndex = 7
        '
        'lblItemInfo3
        '
        Me.lblItemInfo3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo3.Location = New System.Drawing.Point(16, 85)
        Me.lblItemInfo3.Name = "lblItemInfo3"
        Me.lblItemInfo3.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo3.TabIndex = 69
        Me.lblItemInfo3.Text = "会員商品コード"
        Me.lblItemInfo3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemInfo3
        '
        Me.txtItemInfo3.AllowLower = False
        Me.txtItemInfo3.AllowNumber = False
        Me.txtItemInfo3.AllowUpper = False
        Me.txtItemInfo3.BackColorSet = ""
        Me.txtItemInfo3.DecimalPlace = 0
        Me.txtItemInfo3.FormatText = "###,###,###.##"
        Me.txtItemInfo3.FractionMode = False
        Me.txtItemInfo3.FractionType = 1
        Me.txtItemInfo3.HankakuOnly = False
        Me.txtItemInfo3.HighlightText = True
        Me.txtItemInfo3.Location = New System.Drawing.Point(188, 85)
        Me.txtItemInfo3.MaxLength = 256
        Me.txtItemInfo3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo3.MustBe = False
        Me.txtItemInfo3.Name = "txtItemInfo3"
        Me.txtItemInfo3.ObjectJpName = ""
        Me.txtItemInfo3.Size = New System.Drawing.Size(142, 19)
        Me.txtItemInfo3.TabIndex = 4
        Me.txtItemInfo3.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtItemInfo3.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo3.ZenkakuOnly = False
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
        Me.txtUp_DT.Location = New System.Drawing.Point(442, 229)
        Me.txtUp_DT.MaxLength = 256
        Me.txtUp_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUp_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUp_DT.MustBe = False
        Me.txtUp_DT.Name = "txtUp_DT"
        Me.txtUp_DT.ObjectJpName = ""
        Me.txtUp_DT.ReadOnly = True
        Me.txtUp_DT.Size = New System.Drawing.Size(144, 19)
        Me.txtUp_DT.TabIndex = 9
        Me.txtUp_DT.TabStop = False
        Me.txtUp_DT.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtUp_DT.ValueText = New Decimal(CType(0, Long))
        Me.txtUp_DT.ZenkakuOnly = False
        '
        'lblUp_DT
        '
        Me.lblUp_DT.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUp_DT.Location = New System.Drawing.Point(352, 229)
        Me.lblUp_DT.Name = "lblUp_DT"
        Me.lblUp_DT.Size = New System.Drawing.Size(74, 23)
        Me.lblUp_DT.TabIndex = 67
        Me.lblUp_DT.Text = "更新日時"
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
        Me.txtAdd_DT.Location = New System.Drawing.Point(166, 229)
        Me.txtAdd_DT.MaxLength = 256
        Me.txtAdd_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtAdd_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtAdd_DT.MustBe = False
        Me.txtAdd_DT.Name = "txtAdd_DT"
        Me.txtAdd_DT.ObjectJpName = ""
        Me.txtAdd_DT.ReadOnly = True
        Me.txtAdd_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtAdd_DT.TabIndex = 8
        Me.txtAdd_DT.TabStop = False
        Me.txtAdd_DT.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtAdd_DT.ValueText = New Decimal(CType(0, Long))
        Me.txtAdd_DT.ZenkakuOnly = False
        '
        'lblAdd_DT
        '
        Me.lblAdd_DT.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblAdd_DT.Location = New System.Drawing.Point(96, 227)
        Me.lblAdd_DT.Name = "lblAdd_DT"
        Me.lblAdd_DT.Size = New System.Drawing.Size(64, 23)
        Me.lblAdd_DT.TabIndex = 65
        Me.lblAdd_DT.Text = "登録日時"
        Me.lblAdd_DT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemInfo5
        '
        Me.txtItemInfo5.AllowLower = False
        Me.txtItemInfo5.AllowNumber = False
        Me.txtItemInfo5.AllowUpper = False
        Me.txtItemInfo5.BackColorSet = ""
        Me.txtItemInfo5.DecimalPlace = 0
        Me.txtItemInfo5.FormatText = "###,###,##0.##"
        Me.txtItemInfo5.FractionMode = False
        Me.txtItemInfo5.FractionType = 1
        Me.txtItemInfo5.HankakuOnly = False
        Me.txtItemInfo5.HighlightText = True
        Me.txtItemInfo5.Location = New System.Drawing.Point(188, 145)
        Me.txtItemInfo5.MaxLength = 256
        Me.txtItemInfo5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItemInfo5.MustBe = False
        Me.txtItemInfo5.Name = "txtItemInfo5"
        Me.txtItemInfo5.ObjectJpName = ""
        Me.txtItemInfo5.Size = New System.Drawing.Size(106, 19)
        Me.txtItemInfo5.TabIndex = 6
        Me.txtItemInfo5.Text = "0"
        Me.txtItemInfo5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemInfo5.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.IntegerData
        Me.txtItemInfo5.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo5.ZenkakuOnly = False
        '
        'txtItemInfo6
        '
        Me.txtItemInfo6.AllowLower = False
        Me.txtItemInfo6.AllowNumber = False
        Me.txtItemInfo6.AllowUpper = False
        Me.txtItemInfo6.BackColorSet = ""
        Me.txtItemInfo6.DecimalPlace = 0
        Me.txtItemInfo6.FormatText = "###,###,##0.##"
        Me.txtItemInfo6.FractionMode = False
        Me.txtItemInfo6.FractionType = 1
        Me.txtItemInfo6.HankakuOnly = False
        Me.txtItemInfo6.HighlightText = True
        Me.txtItemInfo6.Location = New System.Drawing.Point(188, 175)
        Me.txtItemInfo6.MaxLength = 256
        Me.txtItemInfo6.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtItemInfo6.MustBe = False
        Me.txtItemInfo6.Name = "txtItemInfo6"
        Me.txtItemInfo6.ObjectJpName = ""
        Me.txtItemInfo6.Size = New System.Drawing.Size(106, 19)
        Me.txtItemInfo6.TabIndex = 7
        Me.txtItemInfo6.Text = "0"
        Me.txtItemInfo6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtItemInfo6.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.IntegerData
        Me.txtItemInfo6.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo6.ZenkakuOnly = False
        '
        'txtItemInfo4
        '
        Me.txtItemInfo4.AllowLower = False
        Me.txtItemInfo4.AllowNumber = False
        Me.txtItemInfo4.AllowUpper = False
        Me.txtItemInfo4.BackColorSet = ""
        Me.txtItemInfo4.DecimalPlace = 0
        Me.txtItemInfo4.FormatText = "###,###,###.##"
        Me.txtItemInfo4.FractionMode = False
        Me.txtItemInfo4.FractionType = 1
        Me.txtItemInfo4.HankakuOnly = False
        Me.txtItemInfo4.HighlightText = True
        Me.txtItemInfo4.Location = New System.Drawing.Point(188, 115)
        Me.txtItemInfo4.MaxLength = 256
        Me.txtItemInfo4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo4.MustBe = False
        Me.txtItemInfo4.Name = "txtItemInfo4"
        Me.txtItemInfo4.ObjectJpName = ""
        Me.txtItemInfo4.Size = New System.Drawing.Size(333, 19)
        Me.txtItemInfo4.TabIndex = 5
        Me.txtItemInfo4.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtItemInfo4.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo4.ZenkakuOnly = False
        '
        'txtItemInfo1
        '
        Me.txtItemInfo1.AllowLower = False
        Me.txtItemInfo1.AllowNumber = False
        Me.txtItemInfo1.AllowUpper = False
        Me.txtItemInfo1.BackColorSet = ""
        Me.txtItemInfo1.DecimalPlace = 0
        Me.txtItemInfo1.FormatText = "###,###,###.##"
        Me.txtItemInfo1.FractionMode = False
        Me.txtItemInfo1.FractionType = 1
        Me.txtItemInfo1.HankakuOnly = False
        Me.txtItemInfo1.HighlightText = True
        Me.txtItemInfo1.Location = New System.Drawing.Point(188, 25)
        Me.txtItemInfo1.MaxLength = 256
        Me.txtItemInfo1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo1.MustBe = False
        Me.txtItemInfo1.Name = "txtItemInfo1"
        Me.txtItemInfo1.ObjectJpName = ""
        Me.txtItemInfo1.Size = New System.Drawing.Size(142, 19)
        Me.txtItemInfo1.TabIndex = 2
        Me.txtItemInfo1.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtItemInfo1.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo1.ZenkakuOnly = False
        '
        'lblItemInfo6
        '
        Me.lblItemInfo6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo6.Location = New System.Drawing.Point(16, 175)
        Me.lblItemInfo6.Name = "lblItemInfo6"
        Me.lblItemInfo6.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo6.TabIndex = 13
        Me.lblItemInfo6.Text = "日生協原単価"
        Me.lblItemInfo6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemInfo5
        '
        Me.lblItemInfo5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo5.Location = New System.Drawing.Point(16, 145)
        Me.lblItemInfo5.Name = "lblItemInfo5"
        Me.lblItemInfo5.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo5.TabIndex = 12
        Me.lblItemInfo5.Text = "発注単位"
        Me.lblItemInfo5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemInfo4
        '
        Me.lblItemInfo4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo4.Location = New System.Drawing.Point(16, 115)
        Me.lblItemInfo4.Name = "lblItemInfo4"
        Me.lblItemInfo4.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo4.TabIndex = 11
        Me.lblItemInfo4.Text = "商品名称（カナ）"
        Me.lblItemInfo4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemInfo2
        '
        Me.lblItemInfo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo2.Location = New System.Drawing.Point(16, 55)
        Me.lblItemInfo2.Name = "lblItemInfo2"
        Me.lblItemInfo2.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo2.TabIndex = 7
        Me.lblItemInfo2.Text = "JANコード"
        Me.lblItemInfo2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblItemInfo1
        '
        Me.lblItemInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblItemInfo1.Location = New System.Drawing.Point(16, 25)
        Me.lblItemInfo1.Name = "lblItemInfo1"
        Me.lblItemInfo1.Size = New System.Drawing.Size(160, 19)
        Me.lblItemInfo1.TabIndex = 6
        Me.lblItemInfo1.Text = "基本JANコード"
        Me.lblItemInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtItemInfo2
        '
        Me.txtItemInfo2.AllowLower = False
        Me.txtItemInfo2.AllowNumber = False
        Me.txtItemInfo2.AllowUpper = False
        Me.txtItemInfo2.BackColorSet = ""
        Me.txtItemInfo2.DecimalPlace = 0
        Me.txtItemInfo2.FormatText = "###,###,###.##"
        Me.txtItemInfo2.FractionMode = False
        Me.txtItemInfo2.FractionType = 1
        Me.txtItemInfo2.HankakuOnly = False
        Me.txtItemInfo2.HighlightText = True
        Me.txtItemInfo2.Location = New System.Drawing.Point(188, 55)
        Me.txtItemInfo2.MaxLength = 256
        Me.txtItemInfo2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtItemInfo2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtItemInfo2.MustBe = False
        Me.txtItemInfo2.Name = "txtItemInfo2"
        Me.txtItemInfo2.ObjectJpName = ""
        Me.txtItemInfo2.Size = New System.Drawing.Size(142, 19)
        Me.txtItemInfo2.TabIndex = 3
        Me.txtItemInfo2.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeKbn.CharDataAll
        Me.txtItemInfo2.ValueText = New Decimal(CType(0, Long))
        Me.txtItemInfo2.ZenkakuOnly = False
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbKeyCode)
        Me.ctlKeyPanel.Controls.Add(Me.lblKeyCode)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(-1, 61)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(614, 72)
        Me.ctlKeyPanel.TabIndex = 6
        '
        'cmbKeyCode
        '
        Me.cmbKeyCode.AllowLower = False
        Me.cmbKeyCode.AllowNumber = False
        Me.cmbKeyCode.AllowUpper = False
        Me.cmbKeyCode.BackColorSet = ""
        Me.cmbKeyCode.DecimalPlace = 0
        Me.cmbKeyCode.FormatText = "###,###,###.##"
        Me.cmbKeyCode.Fraction_Mode = False
        Me.cmbKeyCode.FractionType = 1
        Me.cmbKeyCode.HankakuOnly = False
        Me.cmbKeyCode.HighlightText = True
        Me.cmbKeyCode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmbKeyCode.Location = New System.Drawing.Point(188, 27)
        Me.cmbKeyCode.MaxLength = 256
        Me.cmbKeyCode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbKeyCode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbKeyCode.MustBe = False
        Me.cmbKeyCode.Name = "cmbKeyCode"
        Me.cmbKeyCode.ObjectJpName = ""
        Me.cmbKeyCode.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.JyoutaiKbn.NORMAL
        Me.cmbKeyCode.Size = New System.Drawing.Size(186, 20)
        Me.cmbKeyCode.SplitChr = ":"
        Me.cmbKeyCode.SplitMode = CType(1, IT2CommonLib.IT2EXCcmbBox.SplitModeKbn)
        Me.cmbKeyCode.TabIndex = 1
        Me.cmbKeyCode.Text = "0"
        Me.cmbKeyCode.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModeKbn.CharDataAll
        Me.cmbKeyCode.ValueText = New Decimal(CType(0, Long))
        Me.cmbKeyCode.ZenkakuOnly = False
        '
        'lblKeyCode
        '
        Me.lblKeyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyCode.Location = New System.Drawing.Point(16, 25)
        Me.lblKeyCode.Name = "lblKeyCode"
        Me.lblKeyCode.Size = New System.Drawing.Size(160, 23)
        Me.lblKeyCode.TabIndex = 3
        Me.lblKeyCode.Text = "日生協内部商品コード"
        Me.lblKeyCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(541, 3)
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
        Me.ctlToolBar.Location = New System.Drawing.Point(5, 3)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(208, 55)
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
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
        '
        'FrmV7CoopItemMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(610, 423)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7CoopItemMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmV7CoopItemMaster"
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents txtUp_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblUp_DT As System.Windows.Forms.Label
    Friend WithEvents txtAdd_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblAdd_DT As System.Windows.Forms.Label
    Friend WithEvents txtItemInfo5 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItemInfo6 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItemInfo4 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtItemInfo1 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblItemInfo5 As System.Windows.Forms.Label
    Friend WithEvents lblItemInfo2 As System.Windows.Forms.Label
    Friend WithEvents lblItemInfo1 As System.Windows.Forms.Label
    Friend WithEvents txtItemInfo2 As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbKeyCode As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblKeyCode As System.Windows.Forms.Label
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblItemInfo6 As System.Windows.Forms.Label
    Friend WithEvents lblItemInfo4 As System.Windows.Forms.Label
    Friend WithEvents lblItemInfo3 As System.Windows.Forms.Label
    Friend WithEvents txtItemInfo3 As IT2CommonLib.IT2EXCtextBox
End Class
