<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7ShipmentDataCreate
    Inherits IT2ScreenCtl.frmBaseListMR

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7ShipmentDataCreate))
        Me.ToolBar5 = New System.Windows.Forms.ToolBar
        Me.tbbPrint = New System.Windows.Forms.ToolBarButton
        Me.tbbPreview = New System.Windows.Forms.ToolBarButton
        Me.ToolBar3 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbtnNew2 = New System.Windows.Forms.ToolBarButton
        Me.toolbtnCor = New System.Windows.Forms.ToolBarButton
        Me.toolbtnDel = New System.Windows.Forms.ToolBarButton
        Me.ToolBar4 = New System.Windows.Forms.ToolBar
        Me.ToolBar2 = New System.Windows.Forms.ToolBarButton
        Me.toolbtnAllCheck = New System.Windows.Forms.ToolBarButton
        Me.toolbtnAllClear = New System.Windows.Forms.ToolBarButton
        Me.GrpTarget = New System.Windows.Forms.GroupBox
        Me.cboTarget3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblTarget3 = New System.Windows.Forms.Label
        Me.cboTarget4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboTarget2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboTarget1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblTarget1 = New System.Windows.Forms.Label
        Me.lblTarget4 = New System.Windows.Forms.Label
        Me.lblTarget2 = New System.Windows.Forms.Label
        Me.GrpInputArea = New System.Windows.Forms.GroupBox
        Me.txtCenterNo = New System.Windows.Forms.TextBox
        Me.btnPackQuant = New System.Windows.Forms.Button
        Me.txtInput4 = New System.Windows.Forms.TextBox
        Me.lblInput4 = New System.Windows.Forms.Label
        Me.txtInput3 = New System.Windows.Forms.TextBox
        Me.txtInput2 = New System.Windows.Forms.TextBox
        Me.txtInput1 = New System.Windows.Forms.TextBox
        Me.lblInput1 = New System.Windows.Forms.Label
        Me.lblInput2 = New System.Windows.Forms.Label
        Me.lblInput3 = New System.Windows.Forms.Label
        Me.ctlToolBar2 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.GrpCenterNo = New System.Windows.Forms.GroupBox
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlGamen.SuspendLayout()
        Me.GrpWhereAdd.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.GrpWhereDate.SuspendLayout()
        Me.GrpTarget.SuspendLayout()
        Me.GrpInputArea.SuspendLayout()
        Me.GrpCenterNo.SuspendLayout()
        Me.SuspendLayout()
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.Location = New System.Drawing.Point(15, 18)
        Me.GcMultiRow1.Size = New System.Drawing.Size(962, 292)
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "10_新規作成これだ.gif")
        Me.ctlImageList.Images.SetKeyName(2, "変更これだ.gif")
        Me.ctlImageList.Images.SetKeyName(3, "ばつ付削除.gif")
        Me.ctlImageList.Images.SetKeyName(4, "21_全チェックこれだ.GIF")
        Me.ctlImageList.Images.SetKeyName(5, "20_全チェッククリアこれだ.GIF")
        Me.ctlImageList.Images.SetKeyName(6, "33_保存.gif")
        Me.ctlImageList.Images.SetKeyName(7, "取消これだ.gif")
        Me.ctlImageList.Images.SetKeyName(8, "00_ぷりんたこれだ.gif")
        Me.ctlImageList.Images.SetKeyName(9, "01_プレビューこれだ.gif")
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        '
        'ctlGamen
        '
        Me.ctlGamen.Controls.Add(Me.GrpInputArea)
        Me.ctlGamen.Controls.Add(Me.GrpTarget)
        Me.ctlGamen.Location = New System.Drawing.Point(-6, 54)
        Me.ctlGamen.Size = New System.Drawing.Size(1022, 570)
        Me.ctlGamen.Controls.SetChildIndex(Me.GrpWhereAdd, 0)
        Me.ctlGamen.Controls.SetChildIndex(Me.grpList, 0)
        Me.ctlGamen.Controls.SetChildIndex(Me.GrpTarget, 0)
        Me.ctlGamen.Controls.SetChildIndex(Me.GrpWhereDate, 0)
        Me.ctlGamen.Controls.SetChildIndex(Me.GrpInputArea, 0)
        '
        'GrpWhereAdd
        '
        Me.GrpWhereAdd.Location = New System.Drawing.Point(10, 160)
        Me.GrpWhereAdd.Size = New System.Drawing.Size(990, 71)
        '
        'lblWhere1
        '
        Me.lblWhere1.Location = New System.Drawing.Point(30, 16)
        '
        'cboWhere1
        '
        Me.cboWhere1.Location = New System.Drawing.Point(29, 40)
        Me.cboWhere1.Size = New System.Drawing.Size(165, 20)
        '
        'lblWhere5
        '
        Me.lblWhere5.Location = New System.Drawing.Point(795, 16)
        '
        'cboWhere5
        '
        Me.cboWhere5.Location = New System.Drawing.Point(797, 40)
        Me.cboWhere5.Size = New System.Drawing.Size(165, 20)
        '
        'lblWhere4
        '
        Me.lblWhere4.Location = New System.Drawing.Point(603, 16)
        '
        'cboWhere4
        '
        Me.cboWhere4.Location = New System.Drawing.Point(605, 40)
        Me.cboWhere4.Size = New System.Drawing.Size(165, 20)
        '
        'lblWhere3
        '
        Me.lblWhere3.Location = New System.Drawing.Point(411, 16)
        '
        'cboWhere3
        '
        Me.cboWhere3.Location = New System.Drawing.Point(413, 40)
        Me.cboWhere3.Size = New System.Drawing.Size(165, 20)
        '
        'lblWhere2
        '
        Me.lblWhere2.Location = New System.Drawing.Point(219, 16)
        '
        'cboWhere2
        '
        Me.cboWhere2.Location = New System.Drawing.Point(221, 40)
        Me.cboWhere2.Size = New System.Drawing.Size(165, 20)
        '
        'grpList
        '
        Me.grpList.Location = New System.Drawing.Point(10, 237)
        Me.grpList.Size = New System.Drawing.Size(992, 317)
        '
        'GrpWhereDate
        '
        Me.GrpWhereDate.Location = New System.Drawing.Point(16, 600)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'ToolBar5
        '
        Me.ToolBar5.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar5.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbPrint, Me.tbbPreview})
        Me.ToolBar5.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar5.Divider = False
        Me.ToolBar5.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar5.DropDownArrows = True
        Me.ToolBar5.ImageList = Me.ctlImageList
        Me.ToolBar5.Location = New System.Drawing.Point(689, 1)
        Me.ToolBar5.Name = "ToolBar5"
        Me.ToolBar5.ShowToolTips = True
        Me.ToolBar5.Size = New System.Drawing.Size(150, 55)
        Me.ToolBar5.TabIndex = 30
        '
        'tbbPrint
        '
        Me.tbbPrint.ImageIndex = 8
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.Text = "印刷(F5)"
        '
        'tbbPreview
        '
        Me.tbbPreview.ImageIndex = 9
        Me.tbbPreview.Name = "tbbPreview"
        Me.tbbPreview.Text = "プレビュー(F6)"
        '
        'ToolBar3
        '
        Me.ToolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2})
        Me.ToolBar3.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar3.Divider = False
        Me.ToolBar3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar3.DropDownArrows = True
        Me.ToolBar3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar3.ImageList = Me.ctlImageList
        Me.ToolBar3.Location = New System.Drawing.Point(496, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar3.TabIndex = 29
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 6
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Text = "保存(F4)"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNew2, Me.toolbtnCor, Me.toolbtnDel})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(4, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(170, 55)
        Me.ToolBar1.TabIndex = 28
        '
        'toolbtnNew2
        '
        Me.toolbtnNew2.ImageIndex = 1
        Me.toolbtnNew2.Name = "toolbtnNew2"
        Me.toolbtnNew2.Text = "新規(F2)"
        Me.toolbtnNew2.ToolTipText = "新規作成します"
        '
        'toolbtnCor
        '
        Me.toolbtnCor.ImageIndex = 2
        Me.toolbtnCor.Name = "toolbtnCor"
        Me.toolbtnCor.Text = "変更(F3)"
        Me.toolbtnCor.ToolTipText = "変更します"
        '
        'toolbtnDel
        '
        Me.toolbtnDel.ImageKey = "ばつ付削除.gif"
        Me.toolbtnDel.Name = "toolbtnDel"
        Me.toolbtnDel.Text = "削除(F8)"
        Me.toolbtnDel.ToolTipText = "削除します"
        '
        'ToolBar4
        '
        Me.ToolBar4.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBar2})
        Me.ToolBar4.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar4.Divider = False
        Me.ToolBar4.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar4.DropDownArrows = True
        Me.ToolBar4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar4.ImageList = Me.ctlImageList
        Me.ToolBar4.Location = New System.Drawing.Point(562, 1)
        Me.ToolBar4.Name = "ToolBar4"
        Me.ToolBar4.ShowToolTips = True
        Me.ToolBar4.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar4.TabIndex = 27
        '
        'ToolBar2
        '
        Me.ToolBar2.ImageIndex = 7
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Text = "取消（F9)"
        Me.ToolBar2.ToolTipText = "取り消します"
        '
        'toolbtnAllCheck
        '
        Me.toolbtnAllCheck.ImageIndex = 4
        Me.toolbtnAllCheck.Name = "toolbtnAllCheck"
        Me.toolbtnAllCheck.Text = "全選択（F10)"
        Me.toolbtnAllCheck.ToolTipText = "全選択します"
        '
        'toolbtnAllClear
        '
        Me.toolbtnAllClear.ImageIndex = 5
        Me.toolbtnAllClear.Name = "toolbtnAllClear"
        Me.toolbtnAllClear.Text = "選択解除（F11)"
        Me.toolbtnAllClear.ToolTipText = "選択解除します"
        '
        'GrpTarget
        '
        Me.GrpTarget.Controls.Add(Me.cboTarget3)
        Me.GrpTarget.Controls.Add(Me.lblTarget3)
        Me.GrpTarget.Controls.Add(Me.cboTarget4)
        Me.GrpTarget.Controls.Add(Me.cboTarget2)
        Me.GrpTarget.Controls.Add(Me.cboTarget1)
        Me.GrpTarget.Controls.Add(Me.lblTarget1)
        Me.GrpTarget.Controls.Add(Me.lblTarget4)
        Me.GrpTarget.Controls.Add(Me.lblTarget2)
        Me.GrpTarget.Location = New System.Drawing.Point(8, 10)
        Me.GrpTarget.Name = "GrpTarget"
        Me.GrpTarget.Size = New System.Drawing.Size(992, 58)
        Me.GrpTarget.TabIndex = 240
        Me.GrpTarget.TabStop = False
        Me.GrpTarget.Text = "対象"
        '
        'cboTarget3
        '
        Me.cboTarget3.AllowLower = False
        Me.cboTarget3.AllowNumber = False
        Me.cboTarget3.AllowUpper = False
        Me.cboTarget3.BackColorSet = ""
        Me.cboTarget3.DecimalPlace = 0
        Me.cboTarget3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget3.FormatText = "###,###,###.##"
        Me.cboTarget3.Fraction_Mode = False
        Me.cboTarget3.FractionType = 1
        Me.cboTarget3.HankakuOnly = False
        Me.cboTarget3.HighlightText = True
        Me.cboTarget3.Location = New System.Drawing.Point(570, 26)
        Me.cboTarget3.MaxLength = 256
        Me.cboTarget3.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboTarget3.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboTarget3.MustBe = False
        Me.cboTarget3.Name = "cboTarget3"
        Me.cboTarget3.ObjectJpName = ""
        Me.cboTarget3.PressSearchMode = 0
        Me.cboTarget3.Size = New System.Drawing.Size(140, 20)
        Me.cboTarget3.SplitChr = ":"
        Me.cboTarget3.SplitMode = 0
        Me.cboTarget3.TabIndex = 10
        Me.cboTarget3.TextMode = 0
        Me.cboTarget3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTarget3.ZenkakuOnly = False
        '
        'lblTarget3
        '
        Me.lblTarget3.Location = New System.Drawing.Point(507, 24)
        Me.lblTarget3.Name = "lblTarget3"
        Me.lblTarget3.Size = New System.Drawing.Size(57, 23)
        Me.lblTarget3.TabIndex = 9
        Me.lblTarget3.Text = "発注者"
        Me.lblTarget3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTarget4
        '
        Me.cboTarget4.AllowLower = False
        Me.cboTarget4.AllowNumber = False
        Me.cboTarget4.AllowUpper = False
        Me.cboTarget4.BackColorSet = ""
        Me.cboTarget4.DecimalPlace = 0
        Me.cboTarget4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget4.FormatText = "###,###,###.##"
        Me.cboTarget4.Fraction_Mode = False
        Me.cboTarget4.FractionType = 1
        Me.cboTarget4.HankakuOnly = False
        Me.cboTarget4.HighlightText = True
        Me.cboTarget4.Location = New System.Drawing.Point(811, 26)
        Me.cboTarget4.MaxLength = 256
        Me.cboTarget4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboTarget4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboTarget4.MustBe = False
        Me.cboTarget4.Name = "cboTarget4"
        Me.cboTarget4.ObjectJpName = ""
        Me.cboTarget4.PressSearchMode = 0
        Me.cboTarget4.Size = New System.Drawing.Size(140, 20)
        Me.cboTarget4.SplitChr = ":"
        Me.cboTarget4.SplitMode = 0
        Me.cboTarget4.TabIndex = 8
        Me.cboTarget4.TextMode = 0
        Me.cboTarget4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTarget4.ZenkakuOnly = False
        '
        'cboTarget2
        '
        Me.cboTarget2.AllowLower = False
        Me.cboTarget2.AllowNumber = False
        Me.cboTarget2.AllowUpper = False
        Me.cboTarget2.BackColorSet = ""
        Me.cboTarget2.DecimalPlace = 0
        Me.cboTarget2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget2.FormatText = "###,###,###.##"
        Me.cboTarget2.Fraction_Mode = False
        Me.cboTarget2.FractionType = 1
        Me.cboTarget2.HankakuOnly = False
        Me.cboTarget2.HighlightText = True
        Me.cboTarget2.Location = New System.Drawing.Point(334, 26)
        Me.cboTarget2.MaxLength = 256
        Me.cboTarget2.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboTarget2.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboTarget2.MustBe = False
        Me.cboTarget2.Name = "cboTarget2"
        Me.cboTarget2.ObjectJpName = ""
        Me.cboTarget2.PressSearchMode = 0
        Me.cboTarget2.Size = New System.Drawing.Size(140, 20)
        Me.cboTarget2.SplitChr = ":"
        Me.cboTarget2.SplitMode = 0
        Me.cboTarget2.TabIndex = 7
        Me.cboTarget2.TextMode = 0
        Me.cboTarget2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTarget2.ZenkakuOnly = False
        '
        'cboTarget1
        '
        Me.cboTarget1.AllowLower = False
        Me.cboTarget1.AllowNumber = False
        Me.cboTarget1.AllowUpper = False
        Me.cboTarget1.BackColorSet = ""
        Me.cboTarget1.DecimalPlace = 0
        Me.cboTarget1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget1.FormatText = "###,###,###.##"
        Me.cboTarget1.Fraction_Mode = False
        Me.cboTarget1.FractionType = 1
        Me.cboTarget1.HankakuOnly = False
        Me.cboTarget1.HighlightText = True
        Me.cboTarget1.Location = New System.Drawing.Point(93, 26)
        Me.cboTarget1.MaxLength = 256
        Me.cboTarget1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cboTarget1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cboTarget1.MustBe = False
        Me.cboTarget1.Name = "cboTarget1"
        Me.cboTarget1.ObjectJpName = ""
        Me.cboTarget1.PressSearchMode = 0
        Me.cboTarget1.Size = New System.Drawing.Size(140, 20)
        Me.cboTarget1.SplitChr = ":"
        Me.cboTarget1.SplitMode = 0
        Me.cboTarget1.TabIndex = 6
        Me.cboTarget1.TextMode = 0
        Me.cboTarget1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboTarget1.ZenkakuOnly = False
        '
        'lblTarget1
        '
        Me.lblTarget1.Location = New System.Drawing.Point(26, 24)
        Me.lblTarget1.Name = "lblTarget1"
        Me.lblTarget1.Size = New System.Drawing.Size(74, 23)
        Me.lblTarget1.TabIndex = 1
        Me.lblTarget1.Text = "納品日"
        Me.lblTarget1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTarget4
        '
        Me.lblTarget4.Location = New System.Drawing.Point(736, 24)
        Me.lblTarget4.Name = "lblTarget4"
        Me.lblTarget4.Size = New System.Drawing.Size(69, 23)
        Me.lblTarget4.TabIndex = 5
        Me.lblTarget4.Text = "作成日時"
        Me.lblTarget4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTarget2
        '
        Me.lblTarget2.Location = New System.Drawing.Point(267, 24)
        Me.lblTarget2.Name = "lblTarget2"
        Me.lblTarget2.Size = New System.Drawing.Size(61, 23)
        Me.lblTarget2.TabIndex = 3
        Me.lblTarget2.Text = "センター"
        Me.lblTarget2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GrpInputArea
        '
        Me.GrpInputArea.Controls.Add(Me.GrpCenterNo)
        Me.GrpInputArea.Controls.Add(Me.btnPackQuant)
        Me.GrpInputArea.Controls.Add(Me.txtInput4)
        Me.GrpInputArea.Controls.Add(Me.lblInput4)
        Me.GrpInputArea.Controls.Add(Me.txtInput3)
        Me.GrpInputArea.Controls.Add(Me.txtInput2)
        Me.GrpInputArea.Controls.Add(Me.txtInput1)
        Me.GrpInputArea.Controls.Add(Me.lblInput1)
        Me.GrpInputArea.Controls.Add(Me.lblInput2)
        Me.GrpInputArea.Controls.Add(Me.lblInput3)
        Me.GrpInputArea.Enabled = False
        Me.GrpInputArea.Location = New System.Drawing.Point(8, 74)
        Me.GrpInputArea.Name = "GrpInputArea"
        Me.GrpInputArea.Size = New System.Drawing.Size(992, 80)
        Me.GrpInputArea.TabIndex = 2004
        Me.GrpInputArea.TabStop = False
        Me.GrpInputArea.Text = "任意入力項目"
        '
        'txtCenterNo
        '
        Me.txtCenterNo.Location = New System.Drawing.Point(14, 23)
        Me.txtCenterNo.Name = "txtCenterNo"
        Me.txtCenterNo.Size = New System.Drawing.Size(152, 19)
        Me.txtCenterNo.TabIndex = 13
        '
        'btnPackQuant
        '
        Me.btnPackQuant.BackColor = System.Drawing.Color.Blue
        Me.btnPackQuant.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPackQuant.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPackQuant.ForeColor = System.Drawing.Color.White
        Me.btnPackQuant.Location = New System.Drawing.Point(592, 18)
        Me.btnPackQuant.Name = "btnPackQuant"
        Me.btnPackQuant.Size = New System.Drawing.Size(169, 51)
        Me.btnPackQuant.TabIndex = 11
        Me.btnPackQuant.Text = "梱包個数入力／確認"
        Me.btnPackQuant.UseVisualStyleBackColor = False
        '
        'txtInput4
        '
        Me.txtInput4.Location = New System.Drawing.Point(444, 50)
        Me.txtInput4.Name = "txtInput4"
        Me.txtInput4.Size = New System.Drawing.Size(120, 19)
        Me.txtInput4.TabIndex = 10
        '
        'lblInput4
        '
        Me.lblInput4.Location = New System.Drawing.Point(337, 48)
        Me.lblInput4.Name = "lblInput4"
        Me.lblInput4.Size = New System.Drawing.Size(118, 23)
        Me.lblInput4.TabIndex = 9
        Me.lblInput4.Text = "送り状No"
        Me.lblInput4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInput3
        '
        Me.txtInput3.Location = New System.Drawing.Point(150, 50)
        Me.txtInput3.Name = "txtInput3"
        Me.txtInput3.Size = New System.Drawing.Size(120, 19)
        Me.txtInput3.TabIndex = 8
        '
        'txtInput2
        '
        Me.txtInput2.Location = New System.Drawing.Point(444, 20)
        Me.txtInput2.Name = "txtInput2"
        Me.txtInput2.Size = New System.Drawing.Size(120, 19)
        Me.txtInput2.TabIndex = 7
        '
        'txtInput1
        '
        Me.txtInput1.Location = New System.Drawing.Point(150, 20)
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.Size = New System.Drawing.Size(120, 19)
        Me.txtInput1.TabIndex = 6
        '
        'lblInput1
        '
        Me.lblInput1.Location = New System.Drawing.Point(26, 18)
        Me.lblInput1.Name = "lblInput1"
        Me.lblInput1.Size = New System.Drawing.Size(118, 23)
        Me.lblInput1.TabIndex = 1
        Me.lblInput1.Text = "問合わせ先"
        Me.lblInput1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput2
        '
        Me.lblInput2.Location = New System.Drawing.Point(337, 18)
        Me.lblInput2.Name = "lblInput2"
        Me.lblInput2.Size = New System.Drawing.Size(111, 23)
        Me.lblInput2.TabIndex = 5
        Me.lblInput2.Text = "担当者"
        Me.lblInput2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInput3
        '
        Me.lblInput3.Location = New System.Drawing.Point(26, 48)
        Me.lblInput3.Name = "lblInput3"
        Me.lblInput3.Size = New System.Drawing.Size(92, 23)
        Me.lblInput3.TabIndex = 3
        Me.lblInput3.Text = "納入責任者"
        Me.lblInput3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlToolBar2
        '
        Me.ctlToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton3})
        Me.ctlToolBar2.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar2.Divider = False
        Me.ctlToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar2.DropDownArrows = True
        Me.ctlToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBar2.ImageList = Me.ctlImageList
        Me.ctlToolBar2.Location = New System.Drawing.Point(246, 1)
        Me.ctlToolBar2.Name = "ctlToolBar2"
        Me.ctlToolBar2.ShowToolTips = True
        Me.ctlToolBar2.Size = New System.Drawing.Size(168, 55)
        Me.ctlToolBar2.TabIndex = 31
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 4
        Me.ToolBarButton1.Name = "toolbtnAllCheck"
        Me.ToolBarButton1.Text = "全選択（F10)"
        Me.ToolBarButton1.ToolTipText = "全選択します"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 5
        Me.ToolBarButton3.Name = "toolbtnAllClear"
        Me.ToolBarButton3.Text = "選択解除（F11)"
        Me.ToolBarButton3.ToolTipText = "選択解除します"
        '
        'GrpCenterNo
        '
        Me.GrpCenterNo.Controls.Add(Me.txtCenterNo)
        Me.GrpCenterNo.Location = New System.Drawing.Point(785, 18)
        Me.GrpCenterNo.Name = "GrpCenterNo"
        Me.GrpCenterNo.Size = New System.Drawing.Size(179, 51)
        Me.GrpCenterNo.TabIndex = 14
        Me.GrpCenterNo.TabStop = False
        Me.GrpCenterNo.Text = "センター納品書番号"
        '
        'FrmV7ShipmentDataCreate
        '
        Me.ClientSize = New System.Drawing.Size(1006, 612)
        Me.Controls.Add(Me.ToolBar5)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.ToolBar4)
        Me.Controls.Add(Me.ctlToolBar2)
        Me.Name = "FrmV7ShipmentDataCreate"
        Me.Text = "出荷データ作成画面"
        Me.Controls.SetChildIndex(Me.ctlToolBar2, 0)
        Me.Controls.SetChildIndex(Me.ToolBar4, 0)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.Controls.SetChildIndex(Me.ToolBar3, 0)
        Me.Controls.SetChildIndex(Me.ToolBar5, 0)
        Me.Controls.SetChildIndex(Me.ctlToolBer_Exit, 0)
        Me.Controls.SetChildIndex(Me.ctlGamen, 0)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlGamen.ResumeLayout(False)
        Me.GrpWhereAdd.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.GrpWhereDate.ResumeLayout(False)
        Me.GrpWhereDate.PerformLayout()
        Me.GrpTarget.ResumeLayout(False)
        Me.GrpInputArea.ResumeLayout(False)
        Me.GrpInputArea.PerformLayout()
        Me.GrpCenterNo.ResumeLayout(False)
        Me.GrpCenterNo.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ToolBar5 As System.Windows.Forms.ToolBar
    Public WithEvents toolbtnPrint As System.Windows.Forms.ToolBarButton
    Public WithEvents toolbtnPreview As System.Windows.Forms.ToolBarButton
    Public WithEvents ToolBar3 As System.Windows.Forms.ToolBar
    Public WithEvents toolbtnSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar4 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAllCheck As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbAllClear As System.Windows.Forms.ToolBarButton
    Public WithEvents GrpTarget As System.Windows.Forms.GroupBox
    Public WithEvents lblTarget1 As System.Windows.Forms.Label
    Public WithEvents lblTarget4 As System.Windows.Forms.Label
    Public WithEvents lblTarget2 As System.Windows.Forms.Label
    Public WithEvents GrpInputArea As System.Windows.Forms.GroupBox
    Friend WithEvents txtInput3 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput1 As System.Windows.Forms.TextBox
    Public WithEvents lblInput1 As System.Windows.Forms.Label
    Public WithEvents lblInput2 As System.Windows.Forms.Label
    Public WithEvents lblInput3 As System.Windows.Forms.Label
    Friend WithEvents btnPackQuant As System.Windows.Forms.Button
    Friend WithEvents txtInput4 As System.Windows.Forms.TextBox
    Public WithEvents lblInput4 As System.Windows.Forms.Label
    Public WithEvents tbbPrint As System.Windows.Forms.ToolBarButton
    Public WithEvents tbbPreview As System.Windows.Forms.ToolBarButton
    Public WithEvents tbbSave As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbEdit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbClear As System.Windows.Forms.ToolBarButton
    Public WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnNew2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCor As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnDel As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnAllCheck As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnAllClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents cboTarget4 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboTarget2 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboTarget1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboTarget3 As IT2CommonLib.IT2EXCcmbBox
    Public WithEvents lblTarget3 As System.Windows.Forms.Label
    Friend WithEvents txtCenterNo As System.Windows.Forms.TextBox
    Friend WithEvents GrpCenterNo As System.Windows.Forms.GroupBox
End Class
