Partial Class FrmNonPackFixation
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmNonPackFixation))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.picBefore = New System.Windows.Forms.PictureBox
        Me.lblPaging = New System.Windows.Forms.Label
        Me.txtPageNow = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.picNext = New System.Windows.Forms.PictureBox
        Me.txtPageMax = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpShipmentTarget = New System.Windows.Forms.GroupBox
        Me.ScrollBar = New System.Windows.Forms.VScrollBar
        Me.txtColH12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA12 = New System.Windows.Forms.RadioButton
        Me.txtColA12 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA11 = New System.Windows.Forms.RadioButton
        Me.txtColA11 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA10 = New System.Windows.Forms.RadioButton
        Me.txtColA10 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA9 = New System.Windows.Forms.RadioButton
        Me.txtColA9 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA8 = New System.Windows.Forms.RadioButton
        Me.txtColA8 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA7 = New System.Windows.Forms.RadioButton
        Me.txtColA7 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA6 = New System.Windows.Forms.RadioButton
        Me.txtColA6 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA2 = New System.Windows.Forms.RadioButton
        Me.txtColA2 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColH1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColG1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColF1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColE1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColD1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColC1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtColB1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA1 = New System.Windows.Forms.RadioButton
        Me.lblColH = New System.Windows.Forms.Label
        Me.lblColG = New System.Windows.Forms.Label
        Me.lblColF = New System.Windows.Forms.Label
        Me.lblColE = New System.Windows.Forms.Label
        Me.lblColD = New System.Windows.Forms.Label
        Me.lblColC = New System.Windows.Forms.Label
        Me.lblColB = New System.Windows.Forms.Label
        Me.lblColA = New System.Windows.Forms.Label
        Me.txtColA1 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA3 = New System.Windows.Forms.RadioButton
        Me.txtColA3 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA4 = New System.Windows.Forms.RadioButton
        Me.txtColA4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.rdoColA5 = New System.Windows.Forms.RadioButton
        Me.txtColA5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtInfo = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.toolbtnClose = New System.Windows.Forms.ToolBar
        Me.toolbtnExit = New System.Windows.Forms.ToolBarButton
        Me.ctlToolBer = New System.Windows.Forms.ToolBar
        Me.toolbtnFix = New System.Windows.Forms.ToolBarButton
        Me.toolbtnDelete = New System.Windows.Forms.ToolBarButton
        Me.toolbtnRelease = New System.Windows.Forms.ToolBarButton
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.grpShipmentTarget.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.LightGreen
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.picBefore)
        Me.Panel1.Controls.Add(Me.lblPaging)
        Me.Panel1.Controls.Add(Me.txtPageNow)
        Me.Panel1.Controls.Add(Me.picNext)
        Me.Panel1.Controls.Add(Me.txtPageMax)
        Me.Panel1.Controls.Add(Me.grpShipmentTarget)
        Me.Panel1.Controls.Add(Me.txtInfo)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(912, 472)
        Me.Panel1.TabIndex = 0
        '
        'picBefore
        '
        Me.picBefore.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picBefore.Image = CType(resources.GetObject("picBefore.Image"), System.Drawing.Image)
        Me.picBefore.Location = New System.Drawing.Point(616, 56)
        Me.picBefore.Name = "picBefore"
        Me.picBefore.Size = New System.Drawing.Size(32, 16)
        Me.picBefore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picBefore.TabIndex = 248
        Me.picBefore.TabStop = False
        Me.picBefore.Visible = False
        '
        'lblPaging
        '
        Me.lblPaging.Location = New System.Drawing.Point(688, 56)
        Me.lblPaging.Name = "lblPaging"
        Me.lblPaging.Size = New System.Drawing.Size(16, 19)
        Me.lblPaging.TabIndex = 247
        Me.lblPaging.Text = "／"
        Me.lblPaging.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPaging.Visible = False
        '
        'txtPageNow
        '
        Me.txtPageNow.AllowLower = False
        Me.txtPageNow.AllowNumber = False
        Me.txtPageNow.AllowUpper = False
        Me.txtPageNow.DecimalPlace = 0
        Me.txtPageNow.FormatText = ""
        Me.txtPageNow.FractionMode = False
        Me.txtPageNow.FractionType = 1
        Me.txtPageNow.HankakuOnly = False
        Me.txtPageNow.HighlightText = True
        Me.txtPageNow.Location = New System.Drawing.Point(656, 56)
        Me.txtPageNow.MaxLength = 100
        Me.txtPageNow.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtPageNow.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPageNow.MustBe = False
        Me.txtPageNow.Name = "txtPageNow"
        Me.txtPageNow.ObjectJpName = ""
        Me.txtPageNow.ReadOnly = True
        Me.txtPageNow.Size = New System.Drawing.Size(32, 19)
        Me.txtPageNow.TabIndex = 246
        Me.txtPageNow.TabStop = False
        Me.txtPageNow.Text = "1"
        Me.txtPageNow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPageNow.TextMode = 1
        Me.txtPageNow.ValueText = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPageNow.Visible = False
        Me.txtPageNow.ZenkakuOnly = False
        '
        'picNext
        '
        Me.picNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picNext.Image = CType(resources.GetObject("picNext.Image"), System.Drawing.Image)
        Me.picNext.Location = New System.Drawing.Point(744, 56)
        Me.picNext.Name = "picNext"
        Me.picNext.Size = New System.Drawing.Size(32, 16)
        Me.picNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNext.TabIndex = 245
        Me.picNext.TabStop = False
        Me.picNext.Visible = False
        '
        'txtPageMax
        '
        Me.txtPageMax.AllowLower = False
        Me.txtPageMax.AllowNumber = False
        Me.txtPageMax.AllowUpper = False
        Me.txtPageMax.DecimalPlace = 0
        Me.txtPageMax.FormatText = ""
        Me.txtPageMax.FractionMode = False
        Me.txtPageMax.FractionType = 1
        Me.txtPageMax.HankakuOnly = False
        Me.txtPageMax.HighlightText = True
        Me.txtPageMax.Location = New System.Drawing.Point(704, 56)
        Me.txtPageMax.MaxLength = 1000
        Me.txtPageMax.MaxValue = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtPageMax.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPageMax.MustBe = False
        Me.txtPageMax.Name = "txtPageMax"
        Me.txtPageMax.ObjectJpName = ""
        Me.txtPageMax.ReadOnly = True
        Me.txtPageMax.Size = New System.Drawing.Size(32, 19)
        Me.txtPageMax.TabIndex = 244
        Me.txtPageMax.TabStop = False
        Me.txtPageMax.Text = "1"
        Me.txtPageMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPageMax.TextMode = 1
        Me.txtPageMax.ValueText = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPageMax.Visible = False
        Me.txtPageMax.ZenkakuOnly = False
        '
        'grpShipmentTarget
        '
        Me.grpShipmentTarget.Controls.Add(Me.ScrollBar)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB12)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA12)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB11)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA11)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB10)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA10)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB9)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA9)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB8)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA8)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB7)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA7)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB6)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA6)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB2)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA2)
        Me.grpShipmentTarget.Controls.Add(Me.txtColH1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColG1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColF1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColE1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColD1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColC1)
        Me.grpShipmentTarget.Controls.Add(Me.txtColB1)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA1)
        Me.grpShipmentTarget.Controls.Add(Me.lblColH)
        Me.grpShipmentTarget.Controls.Add(Me.lblColG)
        Me.grpShipmentTarget.Controls.Add(Me.lblColF)
        Me.grpShipmentTarget.Controls.Add(Me.lblColE)
        Me.grpShipmentTarget.Controls.Add(Me.lblColD)
        Me.grpShipmentTarget.Controls.Add(Me.lblColC)
        Me.grpShipmentTarget.Controls.Add(Me.lblColB)
        Me.grpShipmentTarget.Controls.Add(Me.lblColA)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA1)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA3)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA3)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA4)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA4)
        Me.grpShipmentTarget.Controls.Add(Me.rdoColA5)
        Me.grpShipmentTarget.Controls.Add(Me.txtColA5)
        Me.grpShipmentTarget.Location = New System.Drawing.Point(8, 72)
        Me.grpShipmentTarget.Name = "grpShipmentTarget"
        Me.grpShipmentTarget.Size = New System.Drawing.Size(780, 296)
        Me.grpShipmentTarget.TabIndex = 1
        Me.grpShipmentTarget.TabStop = False
        Me.grpShipmentTarget.Text = "grpShipmentTarget"
        '
        'ScrollBar
        '
        Me.ScrollBar.Location = New System.Drawing.Point(748, 30)
        Me.ScrollBar.Name = "ScrollBar"
        Me.ScrollBar.Size = New System.Drawing.Size(16, 256)
        Me.ScrollBar.TabIndex = 120
        Me.ScrollBar.Visible = False
        '
        'txtColH12
        '
        Me.txtColH12.AllowLower = False
        Me.txtColH12.AllowNumber = False
        Me.txtColH12.AllowUpper = False
        Me.txtColH12.DecimalPlace = 0
        Me.txtColH12.FormatText = ""
        Me.txtColH12.FractionMode = False
        Me.txtColH12.FractionType = 1
        Me.txtColH12.HankakuOnly = False
        Me.txtColH12.HighlightText = True
        Me.txtColH12.Location = New System.Drawing.Point(652, 266)
        Me.txtColH12.MaxLength = 0
        Me.txtColH12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH12.MustBe = False
        Me.txtColH12.Name = "txtColH12"
        Me.txtColH12.ObjectJpName = ""
        Me.txtColH12.Size = New System.Drawing.Size(96, 19)
        Me.txtColH12.TabIndex = 118
        Me.txtColH12.Tag = "txtColH"
        Me.txtColH12.Text = ""
        Me.txtColH12.TextMode = 0
        Me.txtColH12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH12.ZenkakuOnly = False
        '
        'txtColG12
        '
        Me.txtColG12.AllowLower = False
        Me.txtColG12.AllowNumber = False
        Me.txtColG12.AllowUpper = False
        Me.txtColG12.DecimalPlace = 0
        Me.txtColG12.FormatText = ""
        Me.txtColG12.FractionMode = False
        Me.txtColG12.FractionType = 1
        Me.txtColG12.HankakuOnly = False
        Me.txtColG12.HighlightText = True
        Me.txtColG12.Location = New System.Drawing.Point(496, 266)
        Me.txtColG12.MaxLength = 0
        Me.txtColG12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG12.MustBe = False
        Me.txtColG12.Name = "txtColG12"
        Me.txtColG12.ObjectJpName = ""
        Me.txtColG12.Size = New System.Drawing.Size(156, 19)
        Me.txtColG12.TabIndex = 117
        Me.txtColG12.Tag = "txtColG"
        Me.txtColG12.Text = ""
        Me.txtColG12.TextMode = 0
        Me.txtColG12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG12.ZenkakuOnly = False
        '
        'txtColF12
        '
        Me.txtColF12.AllowLower = False
        Me.txtColF12.AllowNumber = False
        Me.txtColF12.AllowUpper = False
        Me.txtColF12.DecimalPlace = 0
        Me.txtColF12.FormatText = ""
        Me.txtColF12.FractionMode = False
        Me.txtColF12.FractionType = 1
        Me.txtColF12.HankakuOnly = False
        Me.txtColF12.HighlightText = True
        Me.txtColF12.Location = New System.Drawing.Point(416, 266)
        Me.txtColF12.MaxLength = 0
        Me.txtColF12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF12.MustBe = False
        Me.txtColF12.Name = "txtColF12"
        Me.txtColF12.ObjectJpName = ""
        Me.txtColF12.Size = New System.Drawing.Size(80, 19)
        Me.txtColF12.TabIndex = 116
        Me.txtColF12.Tag = "txtColF"
        Me.txtColF12.Text = ""
        Me.txtColF12.TextMode = 0
        Me.txtColF12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF12.ZenkakuOnly = False
        '
        'txtColE12
        '
        Me.txtColE12.AllowLower = False
        Me.txtColE12.AllowNumber = False
        Me.txtColE12.AllowUpper = False
        Me.txtColE12.DecimalPlace = 0
        Me.txtColE12.FormatText = ""
        Me.txtColE12.FractionMode = False
        Me.txtColE12.FractionType = 1
        Me.txtColE12.HankakuOnly = False
        Me.txtColE12.HighlightText = True
        Me.txtColE12.Location = New System.Drawing.Point(336, 266)
        Me.txtColE12.MaxLength = 0
        Me.txtColE12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE12.MustBe = False
        Me.txtColE12.Name = "txtColE12"
        Me.txtColE12.ObjectJpName = ""
        Me.txtColE12.Size = New System.Drawing.Size(80, 19)
        Me.txtColE12.TabIndex = 115
        Me.txtColE12.Tag = "txtColE"
        Me.txtColE12.Text = ""
        Me.txtColE12.TextMode = 0
        Me.txtColE12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE12.ZenkakuOnly = False
        '
        'txtColD12
        '
        Me.txtColD12.AllowLower = False
        Me.txtColD12.AllowNumber = False
        Me.txtColD12.AllowUpper = False
        Me.txtColD12.DecimalPlace = 0
        Me.txtColD12.FormatText = ""
        Me.txtColD12.FractionMode = False
        Me.txtColD12.FractionType = 1
        Me.txtColD12.HankakuOnly = False
        Me.txtColD12.HighlightText = True
        Me.txtColD12.Location = New System.Drawing.Point(236, 266)
        Me.txtColD12.MaxLength = 0
        Me.txtColD12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD12.MustBe = False
        Me.txtColD12.Name = "txtColD12"
        Me.txtColD12.ObjectJpName = ""
        Me.txtColD12.TabIndex = 114
        Me.txtColD12.Tag = "txtColD"
        Me.txtColD12.Text = ""
        Me.txtColD12.TextMode = 0
        Me.txtColD12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD12.ZenkakuOnly = False
        '
        'txtColC12
        '
        Me.txtColC12.AllowLower = False
        Me.txtColC12.AllowNumber = False
        Me.txtColC12.AllowUpper = False
        Me.txtColC12.DecimalPlace = 0
        Me.txtColC12.FormatText = ""
        Me.txtColC12.FractionMode = False
        Me.txtColC12.FractionType = 1
        Me.txtColC12.HankakuOnly = False
        Me.txtColC12.HighlightText = True
        Me.txtColC12.Location = New System.Drawing.Point(136, 266)
        Me.txtColC12.MaxLength = 0
        Me.txtColC12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC12.MustBe = False
        Me.txtColC12.Name = "txtColC12"
        Me.txtColC12.ObjectJpName = ""
        Me.txtColC12.TabIndex = 113
        Me.txtColC12.Tag = "txtColC"
        Me.txtColC12.Text = ""
        Me.txtColC12.TextMode = 0
        Me.txtColC12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC12.ZenkakuOnly = False
        '
        'txtColB12
        '
        Me.txtColB12.AllowLower = False
        Me.txtColB12.AllowNumber = False
        Me.txtColB12.AllowUpper = False
        Me.txtColB12.DecimalPlace = 0
        Me.txtColB12.FormatText = ""
        Me.txtColB12.FractionMode = False
        Me.txtColB12.FractionType = 1
        Me.txtColB12.HankakuOnly = False
        Me.txtColB12.HighlightText = True
        Me.txtColB12.Location = New System.Drawing.Point(56, 266)
        Me.txtColB12.MaxLength = 0
        Me.txtColB12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB12.MustBe = False
        Me.txtColB12.Name = "txtColB12"
        Me.txtColB12.ObjectJpName = ""
        Me.txtColB12.Size = New System.Drawing.Size(80, 19)
        Me.txtColB12.TabIndex = 112
        Me.txtColB12.Tag = "txtColB"
        Me.txtColB12.Text = ""
        Me.txtColB12.TextMode = 0
        Me.txtColB12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB12.ZenkakuOnly = False
        '
        'rdoColA12
        '
        Me.rdoColA12.BackColor = System.Drawing.Color.Beige
        Me.rdoColA12.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA12.Location = New System.Drawing.Point(16, 266)
        Me.rdoColA12.Name = "rdoColA12"
        Me.rdoColA12.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA12.TabIndex = 111
        Me.rdoColA12.Tag = "rdoColA"
        '
        'txtColA12
        '
        Me.txtColA12.AllowLower = False
        Me.txtColA12.AllowNumber = False
        Me.txtColA12.AllowUpper = False
        Me.txtColA12.DecimalPlace = 0
        Me.txtColA12.FormatText = ""
        Me.txtColA12.FractionMode = False
        Me.txtColA12.FractionType = 1
        Me.txtColA12.HankakuOnly = False
        Me.txtColA12.HighlightText = True
        Me.txtColA12.Location = New System.Drawing.Point(16, 266)
        Me.txtColA12.MaxLength = 0
        Me.txtColA12.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA12.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA12.MustBe = False
        Me.txtColA12.Name = "txtColA12"
        Me.txtColA12.ObjectJpName = ""
        Me.txtColA12.Size = New System.Drawing.Size(40, 19)
        Me.txtColA12.TabIndex = 119
        Me.txtColA12.Tag = "txtColA"
        Me.txtColA12.Text = ""
        Me.txtColA12.TextMode = 0
        Me.txtColA12.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA12.ZenkakuOnly = False
        '
        'txtColH11
        '
        Me.txtColH11.AllowLower = False
        Me.txtColH11.AllowNumber = False
        Me.txtColH11.AllowUpper = False
        Me.txtColH11.DecimalPlace = 0
        Me.txtColH11.FormatText = ""
        Me.txtColH11.FractionMode = False
        Me.txtColH11.FractionType = 1
        Me.txtColH11.HankakuOnly = False
        Me.txtColH11.HighlightText = True
        Me.txtColH11.Location = New System.Drawing.Point(652, 246)
        Me.txtColH11.MaxLength = 0
        Me.txtColH11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH11.MustBe = False
        Me.txtColH11.Name = "txtColH11"
        Me.txtColH11.ObjectJpName = ""
        Me.txtColH11.Size = New System.Drawing.Size(96, 19)
        Me.txtColH11.TabIndex = 109
        Me.txtColH11.Tag = "txtColH"
        Me.txtColH11.Text = ""
        Me.txtColH11.TextMode = 0
        Me.txtColH11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH11.ZenkakuOnly = False
        '
        'txtColG11
        '
        Me.txtColG11.AllowLower = False
        Me.txtColG11.AllowNumber = False
        Me.txtColG11.AllowUpper = False
        Me.txtColG11.DecimalPlace = 0
        Me.txtColG11.FormatText = ""
        Me.txtColG11.FractionMode = False
        Me.txtColG11.FractionType = 1
        Me.txtColG11.HankakuOnly = False
        Me.txtColG11.HighlightText = True
        Me.txtColG11.Location = New System.Drawing.Point(496, 246)
        Me.txtColG11.MaxLength = 0
        Me.txtColG11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG11.MustBe = False
        Me.txtColG11.Name = "txtColG11"
        Me.txtColG11.ObjectJpName = ""
        Me.txtColG11.Size = New System.Drawing.Size(156, 19)
        Me.txtColG11.TabIndex = 108
        Me.txtColG11.Tag = "txtColG"
        Me.txtColG11.Text = ""
        Me.txtColG11.TextMode = 0
        Me.txtColG11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG11.ZenkakuOnly = False
        '
        'txtColF11
        '
        Me.txtColF11.AllowLower = False
        Me.txtColF11.AllowNumber = False
        Me.txtColF11.AllowUpper = False
        Me.txtColF11.DecimalPlace = 0
        Me.txtColF11.FormatText = ""
        Me.txtColF11.FractionMode = False
        Me.txtColF11.FractionType = 1
        Me.txtColF11.HankakuOnly = False
        Me.txtColF11.HighlightText = True
        Me.txtColF11.Location = New System.Drawing.Point(416, 246)
        Me.txtColF11.MaxLength = 0
        Me.txtColF11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF11.MustBe = False
        Me.txtColF11.Name = "txtColF11"
        Me.txtColF11.ObjectJpName = ""
        Me.txtColF11.Size = New System.Drawing.Size(80, 19)
        Me.txtColF11.TabIndex = 107
        Me.txtColF11.Tag = "txtColF"
        Me.txtColF11.Text = ""
        Me.txtColF11.TextMode = 0
        Me.txtColF11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF11.ZenkakuOnly = False
        '
        'txtColE11
        '
        Me.txtColE11.AllowLower = False
        Me.txtColE11.AllowNumber = False
        Me.txtColE11.AllowUpper = False
        Me.txtColE11.DecimalPlace = 0
        Me.txtColE11.FormatText = ""
        Me.txtColE11.FractionMode = False
        Me.txtColE11.FractionType = 1
        Me.txtColE11.HankakuOnly = False
        Me.txtColE11.HighlightText = True
        Me.txtColE11.Location = New System.Drawing.Point(336, 246)
        Me.txtColE11.MaxLength = 0
        Me.txtColE11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE11.MustBe = False
        Me.txtColE11.Name = "txtColE11"
        Me.txtColE11.ObjectJpName = ""
        Me.txtColE11.Size = New System.Drawing.Size(80, 19)
        Me.txtColE11.TabIndex = 106
        Me.txtColE11.Tag = "txtColE"
        Me.txtColE11.Text = ""
        Me.txtColE11.TextMode = 0
        Me.txtColE11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE11.ZenkakuOnly = False
        '
        'txtColD11
        '
        Me.txtColD11.AllowLower = False
        Me.txtColD11.AllowNumber = False
        Me.txtColD11.AllowUpper = False
        Me.txtColD11.DecimalPlace = 0
        Me.txtColD11.FormatText = ""
        Me.txtColD11.FractionMode = False
        Me.txtColD11.FractionType = 1
        Me.txtColD11.HankakuOnly = False
        Me.txtColD11.HighlightText = True
        Me.txtColD11.Location = New System.Drawing.Point(236, 246)
        Me.txtColD11.MaxLength = 0
        Me.txtColD11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD11.MustBe = False
        Me.txtColD11.Name = "txtColD11"
        Me.txtColD11.ObjectJpName = ""
        Me.txtColD11.TabIndex = 105
        Me.txtColD11.Tag = "txtColD"
        Me.txtColD11.Text = ""
        Me.txtColD11.TextMode = 0
        Me.txtColD11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD11.ZenkakuOnly = False
        '
        'txtColC11
        '
        Me.txtColC11.AllowLower = False
        Me.txtColC11.AllowNumber = False
        Me.txtColC11.AllowUpper = False
        Me.txtColC11.DecimalPlace = 0
        Me.txtColC11.FormatText = ""
        Me.txtColC11.FractionMode = False
        Me.txtColC11.FractionType = 1
        Me.txtColC11.HankakuOnly = False
        Me.txtColC11.HighlightText = True
        Me.txtColC11.Location = New System.Drawing.Point(136, 246)
        Me.txtColC11.MaxLength = 0
        Me.txtColC11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC11.MustBe = False
        Me.txtColC11.Name = "txtColC11"
        Me.txtColC11.ObjectJpName = ""
        Me.txtColC11.TabIndex = 104
        Me.txtColC11.Tag = "txtColC"
        Me.txtColC11.Text = ""
        Me.txtColC11.TextMode = 0
        Me.txtColC11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC11.ZenkakuOnly = False
        '
        'txtColB11
        '
        Me.txtColB11.AllowLower = False
        Me.txtColB11.AllowNumber = False
        Me.txtColB11.AllowUpper = False
        Me.txtColB11.DecimalPlace = 0
        Me.txtColB11.FormatText = ""
        Me.txtColB11.FractionMode = False
        Me.txtColB11.FractionType = 1
        Me.txtColB11.HankakuOnly = False
        Me.txtColB11.HighlightText = True
        Me.txtColB11.Location = New System.Drawing.Point(56, 246)
        Me.txtColB11.MaxLength = 0
        Me.txtColB11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB11.MustBe = False
        Me.txtColB11.Name = "txtColB11"
        Me.txtColB11.ObjectJpName = ""
        Me.txtColB11.Size = New System.Drawing.Size(80, 19)
        Me.txtColB11.TabIndex = 103
        Me.txtColB11.Tag = "txtColB"
        Me.txtColB11.Text = ""
        Me.txtColB11.TextMode = 0
        Me.txtColB11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB11.ZenkakuOnly = False
        '
        'rdoColA11
        '
        Me.rdoColA11.BackColor = System.Drawing.Color.Beige
        Me.rdoColA11.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA11.Location = New System.Drawing.Point(16, 246)
        Me.rdoColA11.Name = "rdoColA11"
        Me.rdoColA11.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA11.TabIndex = 102
        Me.rdoColA11.Tag = "rdoColA"
        '
        'txtColA11
        '
        Me.txtColA11.AllowLower = False
        Me.txtColA11.AllowNumber = False
        Me.txtColA11.AllowUpper = False
        Me.txtColA11.DecimalPlace = 0
        Me.txtColA11.FormatText = ""
        Me.txtColA11.FractionMode = False
        Me.txtColA11.FractionType = 1
        Me.txtColA11.HankakuOnly = False
        Me.txtColA11.HighlightText = True
        Me.txtColA11.Location = New System.Drawing.Point(16, 246)
        Me.txtColA11.MaxLength = 0
        Me.txtColA11.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA11.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA11.MustBe = False
        Me.txtColA11.Name = "txtColA11"
        Me.txtColA11.ObjectJpName = ""
        Me.txtColA11.Size = New System.Drawing.Size(40, 19)
        Me.txtColA11.TabIndex = 110
        Me.txtColA11.Tag = "txtColA"
        Me.txtColA11.Text = ""
        Me.txtColA11.TextMode = 0
        Me.txtColA11.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA11.ZenkakuOnly = False
        '
        'txtColH10
        '
        Me.txtColH10.AllowLower = False
        Me.txtColH10.AllowNumber = False
        Me.txtColH10.AllowUpper = False
        Me.txtColH10.DecimalPlace = 0
        Me.txtColH10.FormatText = ""
        Me.txtColH10.FractionMode = False
        Me.txtColH10.FractionType = 1
        Me.txtColH10.HankakuOnly = False
        Me.txtColH10.HighlightText = True
        Me.txtColH10.Location = New System.Drawing.Point(652, 226)
        Me.txtColH10.MaxLength = 0
        Me.txtColH10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH10.MustBe = False
        Me.txtColH10.Name = "txtColH10"
        Me.txtColH10.ObjectJpName = ""
        Me.txtColH10.Size = New System.Drawing.Size(96, 19)
        Me.txtColH10.TabIndex = 100
        Me.txtColH10.Tag = "txtColH"
        Me.txtColH10.Text = ""
        Me.txtColH10.TextMode = 0
        Me.txtColH10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH10.ZenkakuOnly = False
        '
        'txtColG10
        '
        Me.txtColG10.AllowLower = False
        Me.txtColG10.AllowNumber = False
        Me.txtColG10.AllowUpper = False
        Me.txtColG10.DecimalPlace = 0
        Me.txtColG10.FormatText = ""
        Me.txtColG10.FractionMode = False
        Me.txtColG10.FractionType = 1
        Me.txtColG10.HankakuOnly = False
        Me.txtColG10.HighlightText = True
        Me.txtColG10.Location = New System.Drawing.Point(496, 226)
        Me.txtColG10.MaxLength = 0
        Me.txtColG10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG10.MustBe = False
        Me.txtColG10.Name = "txtColG10"
        Me.txtColG10.ObjectJpName = ""
        Me.txtColG10.Size = New System.Drawing.Size(156, 19)
        Me.txtColG10.TabIndex = 99
        Me.txtColG10.Tag = "txtColG"
        Me.txtColG10.Text = ""
        Me.txtColG10.TextMode = 0
        Me.txtColG10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG10.ZenkakuOnly = False
        '
        'txtColF10
        '
        Me.txtColF10.AllowLower = False
        Me.txtColF10.AllowNumber = False
        Me.txtColF10.AllowUpper = False
        Me.txtColF10.DecimalPlace = 0
        Me.txtColF10.FormatText = ""
        Me.txtColF10.FractionMode = False
        Me.txtColF10.FractionType = 1
        Me.txtColF10.HankakuOnly = False
        Me.txtColF10.HighlightText = True
        Me.txtColF10.Location = New System.Drawing.Point(416, 226)
        Me.txtColF10.MaxLength = 0
        Me.txtColF10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF10.MustBe = False
        Me.txtColF10.Name = "txtColF10"
        Me.txtColF10.ObjectJpName = ""
        Me.txtColF10.Size = New System.Drawing.Size(80, 19)
        Me.txtColF10.TabIndex = 98
        Me.txtColF10.Tag = "txtColF"
        Me.txtColF10.Text = ""
        Me.txtColF10.TextMode = 0
        Me.txtColF10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF10.ZenkakuOnly = False
        '
        'txtColE10
        '
        Me.txtColE10.AllowLower = False
        Me.txtColE10.AllowNumber = False
        Me.txtColE10.AllowUpper = False
        Me.txtColE10.DecimalPlace = 0
        Me.txtColE10.FormatText = ""
        Me.txtColE10.FractionMode = False
        Me.txtColE10.FractionType = 1
        Me.txtColE10.HankakuOnly = False
        Me.txtColE10.HighlightText = True
        Me.txtColE10.Location = New System.Drawing.Point(336, 226)
        Me.txtColE10.MaxLength = 0
        Me.txtColE10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE10.MustBe = False
        Me.txtColE10.Name = "txtColE10"
        Me.txtColE10.ObjectJpName = ""
        Me.txtColE10.Size = New System.Drawing.Size(80, 19)
        Me.txtColE10.TabIndex = 97
        Me.txtColE10.Tag = "txtColE"
        Me.txtColE10.Text = ""
        Me.txtColE10.TextMode = 0
        Me.txtColE10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE10.ZenkakuOnly = False
        '
        'txtColD10
        '
        Me.txtColD10.AllowLower = False
        Me.txtColD10.AllowNumber = False
        Me.txtColD10.AllowUpper = False
        Me.txtColD10.DecimalPlace = 0
        Me.txtColD10.FormatText = ""
        Me.txtColD10.FractionMode = False
        Me.txtColD10.FractionType = 1
        Me.txtColD10.HankakuOnly = False
        Me.txtColD10.HighlightText = True
        Me.txtColD10.Location = New System.Drawing.Point(236, 226)
        Me.txtColD10.MaxLength = 0
        Me.txtColD10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD10.MustBe = False
        Me.txtColD10.Name = "txtColD10"
        Me.txtColD10.ObjectJpName = ""
        Me.txtColD10.TabIndex = 96
        Me.txtColD10.Tag = "txtColD"
        Me.txtColD10.Text = ""
        Me.txtColD10.TextMode = 0
        Me.txtColD10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD10.ZenkakuOnly = False
        '
        'txtColC10
        '
        Me.txtColC10.AllowLower = False
        Me.txtColC10.AllowNumber = False
        Me.txtColC10.AllowUpper = False
        Me.txtColC10.DecimalPlace = 0
        Me.txtColC10.FormatText = ""
        Me.txtColC10.FractionMode = False
        Me.txtColC10.FractionType = 1
        Me.txtColC10.HankakuOnly = False
        Me.txtColC10.HighlightText = True
        Me.txtColC10.Location = New System.Drawing.Point(136, 226)
        Me.txtColC10.MaxLength = 0
        Me.txtColC10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC10.MustBe = False
        Me.txtColC10.Name = "txtColC10"
        Me.txtColC10.ObjectJpName = ""
        Me.txtColC10.TabIndex = 95
        Me.txtColC10.Tag = "txtColC"
        Me.txtColC10.Text = ""
        Me.txtColC10.TextMode = 0
        Me.txtColC10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC10.ZenkakuOnly = False
        '
        'txtColB10
        '
        Me.txtColB10.AllowLower = False
        Me.txtColB10.AllowNumber = False
        Me.txtColB10.AllowUpper = False
        Me.txtColB10.DecimalPlace = 0
        Me.txtColB10.FormatText = ""
        Me.txtColB10.FractionMode = False
        Me.txtColB10.FractionType = 1
        Me.txtColB10.HankakuOnly = False
        Me.txtColB10.HighlightText = True
        Me.txtColB10.Location = New System.Drawing.Point(56, 226)
        Me.txtColB10.MaxLength = 0
        Me.txtColB10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB10.MustBe = False
        Me.txtColB10.Name = "txtColB10"
        Me.txtColB10.ObjectJpName = ""
        Me.txtColB10.Size = New System.Drawing.Size(80, 19)
        Me.txtColB10.TabIndex = 94
        Me.txtColB10.Tag = "txtColB"
        Me.txtColB10.Text = ""
        Me.txtColB10.TextMode = 0
        Me.txtColB10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB10.ZenkakuOnly = False
        '
        'rdoColA10
        '
        Me.rdoColA10.BackColor = System.Drawing.Color.Beige
        Me.rdoColA10.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA10.Location = New System.Drawing.Point(16, 226)
        Me.rdoColA10.Name = "rdoColA10"
        Me.rdoColA10.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA10.TabIndex = 93
        Me.rdoColA10.Tag = "rdoColA"
        '
        'txtColA10
        '
        Me.txtColA10.AllowLower = False
        Me.txtColA10.AllowNumber = False
        Me.txtColA10.AllowUpper = False
        Me.txtColA10.DecimalPlace = 0
        Me.txtColA10.FormatText = ""
        Me.txtColA10.FractionMode = False
        Me.txtColA10.FractionType = 1
        Me.txtColA10.HankakuOnly = False
        Me.txtColA10.HighlightText = True
        Me.txtColA10.Location = New System.Drawing.Point(16, 226)
        Me.txtColA10.MaxLength = 0
        Me.txtColA10.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA10.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA10.MustBe = False
        Me.txtColA10.Name = "txtColA10"
        Me.txtColA10.ObjectJpName = ""
        Me.txtColA10.Size = New System.Drawing.Size(40, 19)
        Me.txtColA10.TabIndex = 101
        Me.txtColA10.Tag = "txtColA"
        Me.txtColA10.Text = ""
        Me.txtColA10.TextMode = 0
        Me.txtColA10.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA10.ZenkakuOnly = False
        '
        'txtColH9
        '
        Me.txtColH9.AllowLower = False
        Me.txtColH9.AllowNumber = False
        Me.txtColH9.AllowUpper = False
        Me.txtColH9.DecimalPlace = 0
        Me.txtColH9.FormatText = ""
        Me.txtColH9.FractionMode = False
        Me.txtColH9.FractionType = 1
        Me.txtColH9.HankakuOnly = False
        Me.txtColH9.HighlightText = True
        Me.txtColH9.Location = New System.Drawing.Point(652, 206)
        Me.txtColH9.MaxLength = 0
        Me.txtColH9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH9.MustBe = False
        Me.txtColH9.Name = "txtColH9"
        Me.txtColH9.ObjectJpName = ""
        Me.txtColH9.Size = New System.Drawing.Size(96, 19)
        Me.txtColH9.TabIndex = 91
        Me.txtColH9.Tag = "txtColH"
        Me.txtColH9.Text = ""
        Me.txtColH9.TextMode = 0
        Me.txtColH9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH9.ZenkakuOnly = False
        '
        'txtColG9
        '
        Me.txtColG9.AllowLower = False
        Me.txtColG9.AllowNumber = False
        Me.txtColG9.AllowUpper = False
        Me.txtColG9.DecimalPlace = 0
        Me.txtColG9.FormatText = ""
        Me.txtColG9.FractionMode = False
        Me.txtColG9.FractionType = 1
        Me.txtColG9.HankakuOnly = False
        Me.txtColG9.HighlightText = True
        Me.txtColG9.Location = New System.Drawing.Point(496, 206)
        Me.txtColG9.MaxLength = 0
        Me.txtColG9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG9.MustBe = False
        Me.txtColG9.Name = "txtColG9"
        Me.txtColG9.ObjectJpName = ""
        Me.txtColG9.Size = New System.Drawing.Size(156, 19)
        Me.txtColG9.TabIndex = 90
        Me.txtColG9.Tag = "txtColG"
        Me.txtColG9.Text = ""
        Me.txtColG9.TextMode = 0
        Me.txtColG9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG9.ZenkakuOnly = False
        '
        'txtColF9
        '
        Me.txtColF9.AllowLower = False
        Me.txtColF9.AllowNumber = False
        Me.txtColF9.AllowUpper = False
        Me.txtColF9.DecimalPlace = 0
        Me.txtColF9.FormatText = ""
        Me.txtColF9.FractionMode = False
        Me.txtColF9.FractionType = 1
        Me.txtColF9.HankakuOnly = False
        Me.txtColF9.HighlightText = True
        Me.txtColF9.Location = New System.Drawing.Point(416, 206)
        Me.txtColF9.MaxLength = 0
        Me.txtColF9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF9.MustBe = False
        Me.txtColF9.Name = "txtColF9"
        Me.txtColF9.ObjectJpName = ""
        Me.txtColF9.Size = New System.Drawing.Size(80, 19)
        Me.txtColF9.TabIndex = 89
        Me.txtColF9.Tag = "txtColF"
        Me.txtColF9.Text = ""
        Me.txtColF9.TextMode = 0
        Me.txtColF9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF9.ZenkakuOnly = False
        '
        'txtColE9
        '
        Me.txtColE9.AllowLower = False
        Me.txtColE9.AllowNumber = False
        Me.txtColE9.AllowUpper = False
        Me.txtColE9.DecimalPlace = 0
        Me.txtColE9.FormatText = ""
        Me.txtColE9.FractionMode = False
        Me.txtColE9.FractionType = 1
        Me.txtColE9.HankakuOnly = False
        Me.txtColE9.HighlightText = True
        Me.txtColE9.Location = New System.Drawing.Point(336, 206)
        Me.txtColE9.MaxLength = 0
        Me.txtColE9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE9.MustBe = False
        Me.txtColE9.Name = "txtColE9"
        Me.txtColE9.ObjectJpName = ""
        Me.txtColE9.Size = New System.Drawing.Size(80, 19)
        Me.txtColE9.TabIndex = 88
        Me.txtColE9.Tag = "txtColE"
        Me.txtColE9.Text = ""
        Me.txtColE9.TextMode = 0
        Me.txtColE9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE9.ZenkakuOnly = False
        '
        'txtColD9
        '
        Me.txtColD9.AllowLower = False
        Me.txtColD9.AllowNumber = False
        Me.txtColD9.AllowUpper = False
        Me.txtColD9.DecimalPlace = 0
        Me.txtColD9.FormatText = ""
        Me.txtColD9.FractionMode = False
        Me.txtColD9.FractionType = 1
        Me.txtColD9.HankakuOnly = False
        Me.txtColD9.HighlightText = True
        Me.txtColD9.Location = New System.Drawing.Point(236, 206)
        Me.txtColD9.MaxLength = 0
        Me.txtColD9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD9.MustBe = False
        Me.txtColD9.Name = "txtColD9"
        Me.txtColD9.ObjectJpName = ""
        Me.txtColD9.TabIndex = 87
        Me.txtColD9.Tag = "txtColD"
        Me.txtColD9.Text = ""
        Me.txtColD9.TextMode = 0
        Me.txtColD9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD9.ZenkakuOnly = False
        '
        'txtColC9
        '
        Me.txtColC9.AllowLower = False
        Me.txtColC9.AllowNumber = False
        Me.txtColC9.AllowUpper = False
        Me.txtColC9.DecimalPlace = 0
        Me.txtColC9.FormatText = ""
        Me.txtColC9.FractionMode = False
        Me.txtColC9.FractionType = 1
        Me.txtColC9.HankakuOnly = False
        Me.txtColC9.HighlightText = True
        Me.txtColC9.Location = New System.Drawing.Point(136, 206)
        Me.txtColC9.MaxLength = 0
        Me.txtColC9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC9.MustBe = False
        Me.txtColC9.Name = "txtColC9"
        Me.txtColC9.ObjectJpName = ""
        Me.txtColC9.TabIndex = 86
        Me.txtColC9.Tag = "txtColC"
        Me.txtColC9.Text = ""
        Me.txtColC9.TextMode = 0
        Me.txtColC9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC9.ZenkakuOnly = False
        '
        'txtColB9
        '
        Me.txtColB9.AllowLower = False
        Me.txtColB9.AllowNumber = False
        Me.txtColB9.AllowUpper = False
        Me.txtColB9.DecimalPlace = 0
        Me.txtColB9.FormatText = ""
        Me.txtColB9.FractionMode = False
        Me.txtColB9.FractionType = 1
        Me.txtColB9.HankakuOnly = False
        Me.txtColB9.HighlightText = True
        Me.txtColB9.Location = New System.Drawing.Point(56, 206)
        Me.txtColB9.MaxLength = 0
        Me.txtColB9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB9.MustBe = False
        Me.txtColB9.Name = "txtColB9"
        Me.txtColB9.ObjectJpName = ""
        Me.txtColB9.Size = New System.Drawing.Size(80, 19)
        Me.txtColB9.TabIndex = 85
        Me.txtColB9.Tag = "txtColB"
        Me.txtColB9.Text = ""
        Me.txtColB9.TextMode = 0
        Me.txtColB9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB9.ZenkakuOnly = False
        '
        'rdoColA9
        '
        Me.rdoColA9.BackColor = System.Drawing.Color.Beige
        Me.rdoColA9.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA9.Location = New System.Drawing.Point(16, 206)
        Me.rdoColA9.Name = "rdoColA9"
        Me.rdoColA9.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA9.TabIndex = 84
        Me.rdoColA9.Tag = "rdoColA"
        '
        'txtColA9
        '
        Me.txtColA9.AllowLower = False
        Me.txtColA9.AllowNumber = False
        Me.txtColA9.AllowUpper = False
        Me.txtColA9.DecimalPlace = 0
        Me.txtColA9.FormatText = ""
        Me.txtColA9.FractionMode = False
        Me.txtColA9.FractionType = 1
        Me.txtColA9.HankakuOnly = False
        Me.txtColA9.HighlightText = True
        Me.txtColA9.Location = New System.Drawing.Point(16, 206)
        Me.txtColA9.MaxLength = 0
        Me.txtColA9.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA9.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA9.MustBe = False
        Me.txtColA9.Name = "txtColA9"
        Me.txtColA9.ObjectJpName = ""
        Me.txtColA9.Size = New System.Drawing.Size(40, 19)
        Me.txtColA9.TabIndex = 92
        Me.txtColA9.Tag = "txtColA"
        Me.txtColA9.Text = ""
        Me.txtColA9.TextMode = 0
        Me.txtColA9.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA9.ZenkakuOnly = False
        '
        'txtColH8
        '
        Me.txtColH8.AllowLower = False
        Me.txtColH8.AllowNumber = False
        Me.txtColH8.AllowUpper = False
        Me.txtColH8.DecimalPlace = 0
        Me.txtColH8.FormatText = ""
        Me.txtColH8.FractionMode = False
        Me.txtColH8.FractionType = 1
        Me.txtColH8.HankakuOnly = False
        Me.txtColH8.HighlightText = True
        Me.txtColH8.Location = New System.Drawing.Point(652, 186)
        Me.txtColH8.MaxLength = 0
        Me.txtColH8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH8.MustBe = False
        Me.txtColH8.Name = "txtColH8"
        Me.txtColH8.ObjectJpName = ""
        Me.txtColH8.Size = New System.Drawing.Size(96, 19)
        Me.txtColH8.TabIndex = 82
        Me.txtColH8.Tag = "txtColH"
        Me.txtColH8.Text = ""
        Me.txtColH8.TextMode = 0
        Me.txtColH8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH8.ZenkakuOnly = False
        '
        'txtColG8
        '
        Me.txtColG8.AllowLower = False
        Me.txtColG8.AllowNumber = False
        Me.txtColG8.AllowUpper = False
        Me.txtColG8.DecimalPlace = 0
        Me.txtColG8.FormatText = ""
        Me.txtColG8.FractionMode = False
        Me.txtColG8.FractionType = 1
        Me.txtColG8.HankakuOnly = False
        Me.txtColG8.HighlightText = True
        Me.txtColG8.Location = New System.Drawing.Point(496, 186)
        Me.txtColG8.MaxLength = 0
        Me.txtColG8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG8.MustBe = False
        Me.txtColG8.Name = "txtColG8"
        Me.txtColG8.ObjectJpName = ""
        Me.txtColG8.Size = New System.Drawing.Size(156, 19)
        Me.txtColG8.TabIndex = 81
        Me.txtColG8.Tag = "txtColG"
        Me.txtColG8.Text = ""
        Me.txtColG8.TextMode = 0
        Me.txtColG8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG8.ZenkakuOnly = False
        '
        'txtColF8
        '
        Me.txtColF8.AllowLower = False
        Me.txtColF8.AllowNumber = False
        Me.txtColF8.AllowUpper = False
        Me.txtColF8.DecimalPlace = 0
        Me.txtColF8.FormatText = ""
        Me.txtColF8.FractionMode = False
        Me.txtColF8.FractionType = 1
        Me.txtColF8.HankakuOnly = False
        Me.txtColF8.HighlightText = True
        Me.txtColF8.Location = New System.Drawing.Point(416, 186)
        Me.txtColF8.MaxLength = 0
        Me.txtColF8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF8.MustBe = False
        Me.txtColF8.Name = "txtColF8"
        Me.txtColF8.ObjectJpName = ""
        Me.txtColF8.Size = New System.Drawing.Size(80, 19)
        Me.txtColF8.TabIndex = 80
        Me.txtColF8.Tag = "txtColF"
        Me.txtColF8.Text = ""
        Me.txtColF8.TextMode = 0
        Me.txtColF8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF8.ZenkakuOnly = False
        '
        'txtColE8
        '
        Me.txtColE8.AllowLower = False
        Me.txtColE8.AllowNumber = False
        Me.txtColE8.AllowUpper = False
        Me.txtColE8.DecimalPlace = 0
        Me.txtColE8.FormatText = ""
        Me.txtColE8.FractionMode = False
        Me.txtColE8.FractionType = 1
        Me.txtColE8.HankakuOnly = False
        Me.txtColE8.HighlightText = True
        Me.txtColE8.Location = New System.Drawing.Point(336, 186)
        Me.txtColE8.MaxLength = 0
        Me.txtColE8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE8.MustBe = False
        Me.txtColE8.Name = "txtColE8"
        Me.txtColE8.ObjectJpName = ""
        Me.txtColE8.Size = New System.Drawing.Size(80, 19)
        Me.txtColE8.TabIndex = 79
        Me.txtColE8.Tag = "txtColE"
        Me.txtColE8.Text = ""
        Me.txtColE8.TextMode = 0
        Me.txtColE8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE8.ZenkakuOnly = False
        '
        'txtColD8
        '
        Me.txtColD8.AllowLower = False
        Me.txtColD8.AllowNumber = False
        Me.txtColD8.AllowUpper = False
        Me.txtColD8.DecimalPlace = 0
        Me.txtColD8.FormatText = ""
        Me.txtColD8.FractionMode = False
        Me.txtColD8.FractionType = 1
        Me.txtColD8.HankakuOnly = False
        Me.txtColD8.HighlightText = True
        Me.txtColD8.Location = New System.Drawing.Point(236, 186)
        Me.txtColD8.MaxLength = 0
        Me.txtColD8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD8.MustBe = False
        Me.txtColD8.Name = "txtColD8"
        Me.txtColD8.ObjectJpName = ""
        Me.txtColD8.TabIndex = 78
        Me.txtColD8.Tag = "txtColD"
        Me.txtColD8.Text = ""
        Me.txtColD8.TextMode = 0
        Me.txtColD8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD8.ZenkakuOnly = False
        '
        'txtColC8
        '
        Me.txtColC8.AllowLower = False
        Me.txtColC8.AllowNumber = False
        Me.txtColC8.AllowUpper = False
        Me.txtColC8.DecimalPlace = 0
        Me.txtColC8.FormatText = ""
        Me.txtColC8.FractionMode = False
        Me.txtColC8.FractionType = 1
        Me.txtColC8.HankakuOnly = False
        Me.txtColC8.HighlightText = True
        Me.txtColC8.Location = New System.Drawing.Point(136, 186)
        Me.txtColC8.MaxLength = 0
        Me.txtColC8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC8.MustBe = False
        Me.txtColC8.Name = "txtColC8"
        Me.txtColC8.ObjectJpName = ""
        Me.txtColC8.TabIndex = 77
        Me.txtColC8.Tag = "txtColC"
        Me.txtColC8.Text = ""
        Me.txtColC8.TextMode = 0
        Me.txtColC8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC8.ZenkakuOnly = False
        '
        'txtColB8
        '
        Me.txtColB8.AllowLower = False
        Me.txtColB8.AllowNumber = False
        Me.txtColB8.AllowUpper = False
        Me.txtColB8.DecimalPlace = 0
        Me.txtColB8.FormatText = ""
        Me.txtColB8.FractionMode = False
        Me.txtColB8.FractionType = 1
        Me.txtColB8.HankakuOnly = False
        Me.txtColB8.HighlightText = True
        Me.txtColB8.Location = New System.Drawing.Point(56, 186)
        Me.txtColB8.MaxLength = 0
        Me.txtColB8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB8.MustBe = False
        Me.txtColB8.Name = "txtColB8"
        Me.txtColB8.ObjectJpName = ""
        Me.txtColB8.Size = New System.Drawing.Size(80, 19)
        Me.txtColB8.TabIndex = 76
        Me.txtColB8.Tag = "txtColB"
        Me.txtColB8.Text = ""
        Me.txtColB8.TextMode = 0
        Me.txtColB8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB8.ZenkakuOnly = False
        '
        'rdoColA8
        '
        Me.rdoColA8.BackColor = System.Drawing.Color.Beige
        Me.rdoColA8.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA8.Location = New System.Drawing.Point(16, 186)
        Me.rdoColA8.Name = "rdoColA8"
        Me.rdoColA8.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA8.TabIndex = 75
        Me.rdoColA8.Tag = "rdoColA"
        '
        'txtColA8
        '
        Me.txtColA8.AllowLower = False
        Me.txtColA8.AllowNumber = False
        Me.txtColA8.AllowUpper = False
        Me.txtColA8.DecimalPlace = 0
        Me.txtColA8.FormatText = ""
        Me.txtColA8.FractionMode = False
        Me.txtColA8.FractionType = 1
        Me.txtColA8.HankakuOnly = False
        Me.txtColA8.HighlightText = True
        Me.txtColA8.Location = New System.Drawing.Point(16, 186)
        Me.txtColA8.MaxLength = 0
        Me.txtColA8.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA8.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA8.MustBe = False
        Me.txtColA8.Name = "txtColA8"
        Me.txtColA8.ObjectJpName = ""
        Me.txtColA8.Size = New System.Drawing.Size(40, 19)
        Me.txtColA8.TabIndex = 83
        Me.txtColA8.Tag = "txtColA"
        Me.txtColA8.Text = ""
        Me.txtColA8.TextMode = 0
        Me.txtColA8.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA8.ZenkakuOnly = False
        '
        'txtColH7
        '
        Me.txtColH7.AllowLower = False
        Me.txtColH7.AllowNumber = False
        Me.txtColH7.AllowUpper = False
        Me.txtColH7.DecimalPlace = 0
        Me.txtColH7.FormatText = ""
        Me.txtColH7.FractionMode = False
        Me.txtColH7.FractionType = 1
        Me.txtColH7.HankakuOnly = False
        Me.txtColH7.HighlightText = True
        Me.txtColH7.Location = New System.Drawing.Point(652, 166)
        Me.txtColH7.MaxLength = 0
        Me.txtColH7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH7.MustBe = False
        Me.txtColH7.Name = "txtColH7"
        Me.txtColH7.ObjectJpName = ""
        Me.txtColH7.Size = New System.Drawing.Size(96, 19)
        Me.txtColH7.TabIndex = 73
        Me.txtColH7.Tag = "txtColH"
        Me.txtColH7.Text = ""
        Me.txtColH7.TextMode = 0
        Me.txtColH7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH7.ZenkakuOnly = False
        '
        'txtColG7
        '
        Me.txtColG7.AllowLower = False
        Me.txtColG7.AllowNumber = False
        Me.txtColG7.AllowUpper = False
        Me.txtColG7.DecimalPlace = 0
        Me.txtColG7.FormatText = ""
        Me.txtColG7.FractionMode = False
        Me.txtColG7.FractionType = 1
        Me.txtColG7.HankakuOnly = False
        Me.txtColG7.HighlightText = True
        Me.txtColG7.Location = New System.Drawing.Point(496, 166)
        Me.txtColG7.MaxLength = 0
        Me.txtColG7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG7.MustBe = False
        Me.txtColG7.Name = "txtColG7"
        Me.txtColG7.ObjectJpName = ""
        Me.txtColG7.Size = New System.Drawing.Size(156, 19)
        Me.txtColG7.TabIndex = 72
        Me.txtColG7.Tag = "txtColG"
        Me.txtColG7.Text = ""
        Me.txtColG7.TextMode = 0
        Me.txtColG7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG7.ZenkakuOnly = False
        '
        'txtColF7
        '
        Me.txtColF7.AllowLower = False
        Me.txtColF7.AllowNumber = False
        Me.txtColF7.AllowUpper = False
        Me.txtColF7.DecimalPlace = 0
        Me.txtColF7.FormatText = ""
        Me.txtColF7.FractionMode = False
        Me.txtColF7.FractionType = 1
        Me.txtColF7.HankakuOnly = False
        Me.txtColF7.HighlightText = True
        Me.txtColF7.Location = New System.Drawing.Point(416, 166)
        Me.txtColF7.MaxLength = 0
        Me.txtColF7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF7.MustBe = False
        Me.txtColF7.Name = "txtColF7"
        Me.txtColF7.ObjectJpName = ""
        Me.txtColF7.Size = New System.Drawing.Size(80, 19)
        Me.txtColF7.TabIndex = 71
        Me.txtColF7.Tag = "txtColF"
        Me.txtColF7.Text = ""
        Me.txtColF7.TextMode = 0
        Me.txtColF7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF7.ZenkakuOnly = False
        '
        'txtColE7
        '
        Me.txtColE7.AllowLower = False
        Me.txtColE7.AllowNumber = False
        Me.txtColE7.AllowUpper = False
        Me.txtColE7.DecimalPlace = 0
        Me.txtColE7.FormatText = ""
        Me.txtColE7.FractionMode = False
        Me.txtColE7.FractionType = 1
        Me.txtColE7.HankakuOnly = False
        Me.txtColE7.HighlightText = True
        Me.txtColE7.Location = New System.Drawing.Point(336, 166)
        Me.txtColE7.MaxLength = 0
        Me.txtColE7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE7.MustBe = False
        Me.txtColE7.Name = "txtColE7"
        Me.txtColE7.ObjectJpName = ""
        Me.txtColE7.Size = New System.Drawing.Size(80, 19)
        Me.txtColE7.TabIndex = 70
        Me.txtColE7.Tag = "txtColE"
        Me.txtColE7.Text = ""
        Me.txtColE7.TextMode = 0
        Me.txtColE7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE7.ZenkakuOnly = False
        '
        'txtColD7
        '
        Me.txtColD7.AllowLower = False
        Me.txtColD7.AllowNumber = False
        Me.txtColD7.AllowUpper = False
        Me.txtColD7.DecimalPlace = 0
        Me.txtColD7.FormatText = ""
        Me.txtColD7.FractionMode = False
        Me.txtColD7.FractionType = 1
        Me.txtColD7.HankakuOnly = False
        Me.txtColD7.HighlightText = True
        Me.txtColD7.Location = New System.Drawing.Point(236, 166)
        Me.txtColD7.MaxLength = 0
        Me.txtColD7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD7.MustBe = False
        Me.txtColD7.Name = "txtColD7"
        Me.txtColD7.ObjectJpName = ""
        Me.txtColD7.TabIndex = 69
        Me.txtColD7.Tag = "txtColD"
        Me.txtColD7.Text = ""
        Me.txtColD7.TextMode = 0
        Me.txtColD7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD7.ZenkakuOnly = False
        '
        'txtColC7
        '
        Me.txtColC7.AllowLower = False
        Me.txtColC7.AllowNumber = False
        Me.txtColC7.AllowUpper = False
        Me.txtColC7.DecimalPlace = 0
        Me.txtColC7.FormatText = ""
        Me.txtColC7.FractionMode = False
        Me.txtColC7.FractionType = 1
        Me.txtColC7.HankakuOnly = False
        Me.txtColC7.HighlightText = True
        Me.txtColC7.Location = New System.Drawing.Point(136, 166)
        Me.txtColC7.MaxLength = 0
        Me.txtColC7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC7.MustBe = False
        Me.txtColC7.Name = "txtColC7"
        Me.txtColC7.ObjectJpName = ""
        Me.txtColC7.TabIndex = 68
        Me.txtColC7.Tag = "txtColC"
        Me.txtColC7.Text = ""
        Me.txtColC7.TextMode = 0
        Me.txtColC7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC7.ZenkakuOnly = False
        '
        'txtColB7
        '
        Me.txtColB7.AllowLower = False
        Me.txtColB7.AllowNumber = False
        Me.txtColB7.AllowUpper = False
        Me.txtColB7.DecimalPlace = 0
        Me.txtColB7.FormatText = ""
        Me.txtColB7.FractionMode = False
        Me.txtColB7.FractionType = 1
        Me.txtColB7.HankakuOnly = False
        Me.txtColB7.HighlightText = True
        Me.txtColB7.Location = New System.Drawing.Point(56, 166)
        Me.txtColB7.MaxLength = 0
        Me.txtColB7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB7.MustBe = False
        Me.txtColB7.Name = "txtColB7"
        Me.txtColB7.ObjectJpName = ""
        Me.txtColB7.Size = New System.Drawing.Size(80, 19)
        Me.txtColB7.TabIndex = 67
        Me.txtColB7.Tag = "txtColB"
        Me.txtColB7.Text = ""
        Me.txtColB7.TextMode = 0
        Me.txtColB7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB7.ZenkakuOnly = False
        '
        'rdoColA7
        '
        Me.rdoColA7.BackColor = System.Drawing.Color.Beige
        Me.rdoColA7.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA7.Location = New System.Drawing.Point(16, 166)
        Me.rdoColA7.Name = "rdoColA7"
        Me.rdoColA7.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA7.TabIndex = 66
        Me.rdoColA7.Tag = "rdoColA"
        '
        'txtColA7
        '
        Me.txtColA7.AllowLower = False
        Me.txtColA7.AllowNumber = False
        Me.txtColA7.AllowUpper = False
        Me.txtColA7.DecimalPlace = 0
        Me.txtColA7.FormatText = ""
        Me.txtColA7.FractionMode = False
        Me.txtColA7.FractionType = 1
        Me.txtColA7.HankakuOnly = False
        Me.txtColA7.HighlightText = True
        Me.txtColA7.Location = New System.Drawing.Point(16, 166)
        Me.txtColA7.MaxLength = 0
        Me.txtColA7.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA7.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA7.MustBe = False
        Me.txtColA7.Name = "txtColA7"
        Me.txtColA7.ObjectJpName = ""
        Me.txtColA7.Size = New System.Drawing.Size(40, 19)
        Me.txtColA7.TabIndex = 74
        Me.txtColA7.Tag = "txtColA"
        Me.txtColA7.Text = ""
        Me.txtColA7.TextMode = 0
        Me.txtColA7.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA7.ZenkakuOnly = False
        '
        'txtColH6
        '
        Me.txtColH6.AllowLower = False
        Me.txtColH6.AllowNumber = False
        Me.txtColH6.AllowUpper = False
        Me.txtColH6.DecimalPlace = 0
        Me.txtColH6.FormatText = ""
        Me.txtColH6.FractionMode = False
        Me.txtColH6.FractionType = 1
        Me.txtColH6.HankakuOnly = False
        Me.txtColH6.HighlightText = True
        Me.txtColH6.Location = New System.Drawing.Point(652, 146)
        Me.txtColH6.MaxLength = 0
        Me.txtColH6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH6.MustBe = False
        Me.txtColH6.Name = "txtColH6"
        Me.txtColH6.ObjectJpName = ""
        Me.txtColH6.Size = New System.Drawing.Size(96, 19)
        Me.txtColH6.TabIndex = 64
        Me.txtColH6.Tag = "txtColH"
        Me.txtColH6.Text = ""
        Me.txtColH6.TextMode = 0
        Me.txtColH6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH6.ZenkakuOnly = False
        '
        'txtColG6
        '
        Me.txtColG6.AllowLower = False
        Me.txtColG6.AllowNumber = False
        Me.txtColG6.AllowUpper = False
        Me.txtColG6.DecimalPlace = 0
        Me.txtColG6.FormatText = ""
        Me.txtColG6.FractionMode = False
        Me.txtColG6.FractionType = 1
        Me.txtColG6.HankakuOnly = False
        Me.txtColG6.HighlightText = True
        Me.txtColG6.Location = New System.Drawing.Point(496, 146)
        Me.txtColG6.MaxLength = 0
        Me.txtColG6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG6.MustBe = False
        Me.txtColG6.Name = "txtColG6"
        Me.txtColG6.ObjectJpName = ""
        Me.txtColG6.Size = New System.Drawing.Size(156, 19)
        Me.txtColG6.TabIndex = 63
        Me.txtColG6.Tag = "txtColG"
        Me.txtColG6.Text = ""
        Me.txtColG6.TextMode = 0
        Me.txtColG6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG6.ZenkakuOnly = False
        '
        'txtColF6
        '
        Me.txtColF6.AllowLower = False
        Me.txtColF6.AllowNumber = False
        Me.txtColF6.AllowUpper = False
        Me.txtColF6.DecimalPlace = 0
        Me.txtColF6.FormatText = ""
        Me.txtColF6.FractionMode = False
        Me.txtColF6.FractionType = 1
        Me.txtColF6.HankakuOnly = False
        Me.txtColF6.HighlightText = True
        Me.txtColF6.Location = New System.Drawing.Point(416, 146)
        Me.txtColF6.MaxLength = 0
        Me.txtColF6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF6.MustBe = False
        Me.txtColF6.Name = "txtColF6"
        Me.txtColF6.ObjectJpName = ""
        Me.txtColF6.Size = New System.Drawing.Size(80, 19)
        Me.txtColF6.TabIndex = 62
        Me.txtColF6.Tag = "txtColF"
        Me.txtColF6.Text = ""
        Me.txtColF6.TextMode = 0
        Me.txtColF6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF6.ZenkakuOnly = False
        '
        'txtColE6
        '
        Me.txtColE6.AllowLower = False
        Me.txtColE6.AllowNumber = False
        Me.txtColE6.AllowUpper = False
        Me.txtColE6.DecimalPlace = 0
        Me.txtColE6.FormatText = ""
        Me.txtColE6.FractionMode = False
        Me.txtColE6.FractionType = 1
        Me.txtColE6.HankakuOnly = False
        Me.txtColE6.HighlightText = True
        Me.txtColE6.Location = New System.Drawing.Point(336, 146)
        Me.txtColE6.MaxLength = 0
        Me.txtColE6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE6.MustBe = False
        Me.txtColE6.Name = "txtColE6"
        Me.txtColE6.ObjectJpName = ""
        Me.txtColE6.Size = New System.Drawing.Size(80, 19)
        Me.txtColE6.TabIndex = 61
        Me.txtColE6.Tag = "txtColE"
        Me.txtColE6.Text = ""
        Me.txtColE6.TextMode = 0
        Me.txtColE6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE6.ZenkakuOnly = False
        '
        'txtColD6
        '
        Me.txtColD6.AllowLower = False
        Me.txtColD6.AllowNumber = False
        Me.txtColD6.AllowUpper = False
        Me.txtColD6.DecimalPlace = 0
        Me.txtColD6.FormatText = ""
        Me.txtColD6.FractionMode = False
        Me.txtColD6.FractionType = 1
        Me.txtColD6.HankakuOnly = False
        Me.txtColD6.HighlightText = True
        Me.txtColD6.Location = New System.Drawing.Point(236, 146)
        Me.txtColD6.MaxLength = 0
        Me.txtColD6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD6.MustBe = False
        Me.txtColD6.Name = "txtColD6"
        Me.txtColD6.ObjectJpName = ""
        Me.txtColD6.TabIndex = 60
        Me.txtColD6.Tag = "txtColD"
        Me.txtColD6.Text = ""
        Me.txtColD6.TextMode = 0
        Me.txtColD6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD6.ZenkakuOnly = False
        '
        'txtColC6
        '
        Me.txtColC6.AllowLower = False
        Me.txtColC6.AllowNumber = False
        Me.txtColC6.AllowUpper = False
        Me.txtColC6.DecimalPlace = 0
        Me.txtColC6.FormatText = ""
        Me.txtColC6.FractionMode = False
        Me.txtColC6.FractionType = 1
        Me.txtColC6.HankakuOnly = False
        Me.txtColC6.HighlightText = True
        Me.txtColC6.Location = New System.Drawing.Point(136, 146)
        Me.txtColC6.MaxLength = 0
        Me.txtColC6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC6.MustBe = False
        Me.txtColC6.Name = "txtColC6"
        Me.txtColC6.ObjectJpName = ""
        Me.txtColC6.TabIndex = 59
        Me.txtColC6.Tag = "txtColC"
        Me.txtColC6.Text = ""
        Me.txtColC6.TextMode = 0
        Me.txtColC6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC6.ZenkakuOnly = False
        '
        'txtColB6
        '
        Me.txtColB6.AllowLower = False
        Me.txtColB6.AllowNumber = False
        Me.txtColB6.AllowUpper = False
        Me.txtColB6.DecimalPlace = 0
        Me.txtColB6.FormatText = ""
        Me.txtColB6.FractionMode = False
        Me.txtColB6.FractionType = 1
        Me.txtColB6.HankakuOnly = False
        Me.txtColB6.HighlightText = True
        Me.txtColB6.Location = New System.Drawing.Point(56, 146)
        Me.txtColB6.MaxLength = 0
        Me.txtColB6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB6.MustBe = False
        Me.txtColB6.Name = "txtColB6"
        Me.txtColB6.ObjectJpName = ""
        Me.txtColB6.Size = New System.Drawing.Size(80, 19)
        Me.txtColB6.TabIndex = 58
        Me.txtColB6.Tag = "txtColB"
        Me.txtColB6.Text = ""
        Me.txtColB6.TextMode = 0
        Me.txtColB6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB6.ZenkakuOnly = False
        '
        'rdoColA6
        '
        Me.rdoColA6.BackColor = System.Drawing.Color.Beige
        Me.rdoColA6.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA6.Location = New System.Drawing.Point(16, 146)
        Me.rdoColA6.Name = "rdoColA6"
        Me.rdoColA6.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA6.TabIndex = 57
        Me.rdoColA6.Tag = "rdoColA"
        '
        'txtColA6
        '
        Me.txtColA6.AllowLower = False
        Me.txtColA6.AllowNumber = False
        Me.txtColA6.AllowUpper = False
        Me.txtColA6.DecimalPlace = 0
        Me.txtColA6.FormatText = ""
        Me.txtColA6.FractionMode = False
        Me.txtColA6.FractionType = 1
        Me.txtColA6.HankakuOnly = False
        Me.txtColA6.HighlightText = True
        Me.txtColA6.Location = New System.Drawing.Point(16, 146)
        Me.txtColA6.MaxLength = 0
        Me.txtColA6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA6.MustBe = False
        Me.txtColA6.Name = "txtColA6"
        Me.txtColA6.ObjectJpName = ""
        Me.txtColA6.Size = New System.Drawing.Size(40, 19)
        Me.txtColA6.TabIndex = 65
        Me.txtColA6.Tag = "txtColA"
        Me.txtColA6.Text = ""
        Me.txtColA6.TextMode = 0
        Me.txtColA6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA6.ZenkakuOnly = False
        '
        'txtColH5
        '
        Me.txtColH5.AllowLower = False
        Me.txtColH5.AllowNumber = False
        Me.txtColH5.AllowUpper = False
        Me.txtColH5.DecimalPlace = 0
        Me.txtColH5.FormatText = ""
        Me.txtColH5.FractionMode = False
        Me.txtColH5.FractionType = 1
        Me.txtColH5.HankakuOnly = False
        Me.txtColH5.HighlightText = True
        Me.txtColH5.Location = New System.Drawing.Point(652, 126)
        Me.txtColH5.MaxLength = 0
        Me.txtColH5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH5.MustBe = False
        Me.txtColH5.Name = "txtColH5"
        Me.txtColH5.ObjectJpName = ""
        Me.txtColH5.Size = New System.Drawing.Size(96, 19)
        Me.txtColH5.TabIndex = 55
        Me.txtColH5.Tag = "txtColH"
        Me.txtColH5.Text = ""
        Me.txtColH5.TextMode = 0
        Me.txtColH5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH5.ZenkakuOnly = False
        '
        'txtColG5
        '
        Me.txtColG5.AllowLower = False
        Me.txtColG5.AllowNumber = False
        Me.txtColG5.AllowUpper = False
        Me.txtColG5.DecimalPlace = 0
        Me.txtColG5.FormatText = ""
        Me.txtColG5.FractionMode = False
        Me.txtColG5.FractionType = 1
        Me.txtColG5.HankakuOnly = False
        Me.txtColG5.HighlightText = True
        Me.txtColG5.Location = New System.Drawing.Point(496, 126)
        Me.txtColG5.MaxLength = 0
        Me.txtColG5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG5.MustBe = False
        Me.txtColG5.Name = "txtColG5"
        Me.txtColG5.ObjectJpName = ""
        Me.txtColG5.Size = New System.Drawing.Size(156, 19)
        Me.txtColG5.TabIndex = 54
        Me.txtColG5.Tag = "txtColG"
        Me.txtColG5.Text = ""
        Me.txtColG5.TextMode = 0
        Me.txtColG5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG5.ZenkakuOnly = False
        '
        'txtColF5
        '
        Me.txtColF5.AllowLower = False
        Me.txtColF5.AllowNumber = False
        Me.txtColF5.AllowUpper = False
        Me.txtColF5.DecimalPlace = 0
        Me.txtColF5.FormatText = ""
        Me.txtColF5.FractionMode = False
        Me.txtColF5.FractionType = 1
        Me.txtColF5.HankakuOnly = False
        Me.txtColF5.HighlightText = True
        Me.txtColF5.Location = New System.Drawing.Point(416, 126)
        Me.txtColF5.MaxLength = 0
        Me.txtColF5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF5.MustBe = False
        Me.txtColF5.Name = "txtColF5"
        Me.txtColF5.ObjectJpName = ""
        Me.txtColF5.Size = New System.Drawing.Size(80, 19)
        Me.txtColF5.TabIndex = 53
        Me.txtColF5.Tag = "txtColF"
        Me.txtColF5.Text = ""
        Me.txtColF5.TextMode = 0
        Me.txtColF5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF5.ZenkakuOnly = False
        '
        'txtColE5
        '
        Me.txtColE5.AllowLower = False
        Me.txtColE5.AllowNumber = False
        Me.txtColE5.AllowUpper = False
        Me.txtColE5.DecimalPlace = 0
        Me.txtColE5.FormatText = ""
        Me.txtColE5.FractionMode = False
        Me.txtColE5.FractionType = 1
        Me.txtColE5.HankakuOnly = False
        Me.txtColE5.HighlightText = True
        Me.txtColE5.Location = New System.Drawing.Point(336, 126)
        Me.txtColE5.MaxLength = 0
        Me.txtColE5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE5.MustBe = False
        Me.txtColE5.Name = "txtColE5"
        Me.txtColE5.ObjectJpName = ""
        Me.txtColE5.Size = New System.Drawing.Size(80, 19)
        Me.txtColE5.TabIndex = 52
        Me.txtColE5.Tag = "txtColE"
        Me.txtColE5.Text = ""
        Me.txtColE5.TextMode = 0
        Me.txtColE5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE5.ZenkakuOnly = False
        '
        'txtColD5
        '
        Me.txtColD5.AllowLower = False
        Me.txtColD5.AllowNumber = False
        Me.txtColD5.AllowUpper = False
        Me.txtColD5.DecimalPlace = 0
        Me.txtColD5.FormatText = ""
        Me.txtColD5.FractionMode = False
        Me.txtColD5.FractionType = 1
        Me.txtColD5.HankakuOnly = False
        Me.txtColD5.HighlightText = True
        Me.txtColD5.Location = New System.Drawing.Point(236, 126)
        Me.txtColD5.MaxLength = 0
        Me.txtColD5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD5.MustBe = False
        Me.txtColD5.Name = "txtColD5"
        Me.txtColD5.ObjectJpName = ""
        Me.txtColD5.TabIndex = 51
        Me.txtColD5.Tag = "txtColD"
        Me.txtColD5.Text = ""
        Me.txtColD5.TextMode = 0
        Me.txtColD5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD5.ZenkakuOnly = False
        '
        'txtColC5
        '
        Me.txtColC5.AllowLower = False
        Me.txtColC5.AllowNumber = False
        Me.txtColC5.AllowUpper = False
        Me.txtColC5.DecimalPlace = 0
        Me.txtColC5.FormatText = ""
        Me.txtColC5.FractionMode = False
        Me.txtColC5.FractionType = 1
        Me.txtColC5.HankakuOnly = False
        Me.txtColC5.HighlightText = True
        Me.txtColC5.Location = New System.Drawing.Point(136, 126)
        Me.txtColC5.MaxLength = 0
        Me.txtColC5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC5.MustBe = False
        Me.txtColC5.Name = "txtColC5"
        Me.txtColC5.ObjectJpName = ""
        Me.txtColC5.TabIndex = 50
        Me.txtColC5.Tag = "txtColC"
        Me.txtColC5.Text = ""
        Me.txtColC5.TextMode = 0
        Me.txtColC5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC5.ZenkakuOnly = False
        '
        'txtColB5
        '
        Me.txtColB5.AllowLower = False
        Me.txtColB5.AllowNumber = False
        Me.txtColB5.AllowUpper = False
        Me.txtColB5.DecimalPlace = 0
        Me.txtColB5.FormatText = ""
        Me.txtColB5.FractionMode = False
        Me.txtColB5.FractionType = 1
        Me.txtColB5.HankakuOnly = False
        Me.txtColB5.HighlightText = True
        Me.txtColB5.Location = New System.Drawing.Point(56, 126)
        Me.txtColB5.MaxLength = 0
        Me.txtColB5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB5.MustBe = False
        Me.txtColB5.Name = "txtColB5"
        Me.txtColB5.ObjectJpName = ""
        Me.txtColB5.Size = New System.Drawing.Size(80, 19)
        Me.txtColB5.TabIndex = 49
        Me.txtColB5.Tag = "txtColB"
        Me.txtColB5.Text = ""
        Me.txtColB5.TextMode = 0
        Me.txtColB5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB5.ZenkakuOnly = False
        '
        'txtColH4
        '
        Me.txtColH4.AllowLower = False
        Me.txtColH4.AllowNumber = False
        Me.txtColH4.AllowUpper = False
        Me.txtColH4.DecimalPlace = 0
        Me.txtColH4.FormatText = ""
        Me.txtColH4.FractionMode = False
        Me.txtColH4.FractionType = 1
        Me.txtColH4.HankakuOnly = False
        Me.txtColH4.HighlightText = True
        Me.txtColH4.Location = New System.Drawing.Point(652, 106)
        Me.txtColH4.MaxLength = 0
        Me.txtColH4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH4.MustBe = False
        Me.txtColH4.Name = "txtColH4"
        Me.txtColH4.ObjectJpName = ""
        Me.txtColH4.Size = New System.Drawing.Size(96, 19)
        Me.txtColH4.TabIndex = 46
        Me.txtColH4.Tag = "txtColH"
        Me.txtColH4.Text = ""
        Me.txtColH4.TextMode = 0
        Me.txtColH4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH4.ZenkakuOnly = False
        '
        'txtColG4
        '
        Me.txtColG4.AllowLower = False
        Me.txtColG4.AllowNumber = False
        Me.txtColG4.AllowUpper = False
        Me.txtColG4.DecimalPlace = 0
        Me.txtColG4.FormatText = ""
        Me.txtColG4.FractionMode = False
        Me.txtColG4.FractionType = 1
        Me.txtColG4.HankakuOnly = False
        Me.txtColG4.HighlightText = True
        Me.txtColG4.Location = New System.Drawing.Point(496, 106)
        Me.txtColG4.MaxLength = 0
        Me.txtColG4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG4.MustBe = False
        Me.txtColG4.Name = "txtColG4"
        Me.txtColG4.ObjectJpName = ""
        Me.txtColG4.Size = New System.Drawing.Size(156, 19)
        Me.txtColG4.TabIndex = 45
        Me.txtColG4.Tag = "txtColG"
        Me.txtColG4.Text = ""
        Me.txtColG4.TextMode = 0
        Me.txtColG4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG4.ZenkakuOnly = False
        '
        'txtColF4
        '
        Me.txtColF4.AllowLower = False
        Me.txtColF4.AllowNumber = False
        Me.txtColF4.AllowUpper = False
        Me.txtColF4.DecimalPlace = 0
        Me.txtColF4.FormatText = ""
        Me.txtColF4.FractionMode = False
        Me.txtColF4.FractionType = 1
        Me.txtColF4.HankakuOnly = False
        Me.txtColF4.HighlightText = True
        Me.txtColF4.Location = New System.Drawing.Point(416, 106)
        Me.txtColF4.MaxLength = 0
        Me.txtColF4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF4.MustBe = False
        Me.txtColF4.Name = "txtColF4"
        Me.txtColF4.ObjectJpName = ""
        Me.txtColF4.Size = New System.Drawing.Size(80, 19)
        Me.txtColF4.TabIndex = 44
        Me.txtColF4.Tag = "txtColF"
        Me.txtColF4.Text = ""
        Me.txtColF4.TextMode = 0
        Me.txtColF4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF4.ZenkakuOnly = False
        '
        'txtColE4
        '
        Me.txtColE4.AllowLower = False
        Me.txtColE4.AllowNumber = False
        Me.txtColE4.AllowUpper = False
        Me.txtColE4.DecimalPlace = 0
        Me.txtColE4.FormatText = ""
        Me.txtColE4.FractionMode = False
        Me.txtColE4.FractionType = 1
        Me.txtColE4.HankakuOnly = False
        Me.txtColE4.HighlightText = True
        Me.txtColE4.Location = New System.Drawing.Point(336, 106)
        Me.txtColE4.MaxLength = 0
        Me.txtColE4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE4.MustBe = False
        Me.txtColE4.Name = "txtColE4"
        Me.txtColE4.ObjectJpName = ""
        Me.txtColE4.Size = New System.Drawing.Size(80, 19)
        Me.txtColE4.TabIndex = 43
        Me.txtColE4.Tag = "txtColE"
        Me.txtColE4.Text = ""
        Me.txtColE4.TextMode = 0
        Me.txtColE4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE4.ZenkakuOnly = False
        '
        'txtColD4
        '
        Me.txtColD4.AllowLower = False
        Me.txtColD4.AllowNumber = False
        Me.txtColD4.AllowUpper = False
        Me.txtColD4.DecimalPlace = 0
        Me.txtColD4.FormatText = ""
        Me.txtColD4.FractionMode = False
        Me.txtColD4.FractionType = 1
        Me.txtColD4.HankakuOnly = False
        Me.txtColD4.HighlightText = True
        Me.txtColD4.Location = New System.Drawing.Point(236, 106)
        Me.txtColD4.MaxLength = 0
        Me.txtColD4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD4.MustBe = False
        Me.txtColD4.Name = "txtColD4"
        Me.txtColD4.ObjectJpName = ""
        Me.txtColD4.TabIndex = 42
        Me.txtColD4.Tag = "txtColD"
        Me.txtColD4.Text = ""
        Me.txtColD4.TextMode = 0
        Me.txtColD4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD4.ZenkakuOnly = False
        '
        'txtColC4
        '
        Me.txtColC4.AllowLower = False
        Me.txtColC4.AllowNumber = False
        Me.txtColC4.AllowUpper = False
        Me.txtColC4.DecimalPlace = 0
        Me.txtColC4.FormatText = ""
        Me.txtColC4.FractionMode = False
        Me.txtColC4.FractionType = 1
        Me.txtColC4.HankakuOnly = False
        Me.txtColC4.HighlightText = True
        Me.txtColC4.Location = New System.Drawing.Point(136, 106)
        Me.txtColC4.MaxLength = 0
        Me.txtColC4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC4.MustBe = False
        Me.txtColC4.Name = "txtColC4"
        Me.txtColC4.ObjectJpName = ""
        Me.txtColC4.TabIndex = 41
        Me.txtColC4.Tag = "txtColC"
        Me.txtColC4.Text = ""
        Me.txtColC4.TextMode = 0
        Me.txtColC4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC4.ZenkakuOnly = False
        '
        'txtColB4
        '
        Me.txtColB4.AllowLower = False
        Me.txtColB4.AllowNumber = False
        Me.txtColB4.AllowUpper = False
        Me.txtColB4.DecimalPlace = 0
        Me.txtColB4.FormatText = ""
        Me.txtColB4.FractionMode = False
        Me.txtColB4.FractionType = 1
        Me.txtColB4.HankakuOnly = False
        Me.txtColB4.HighlightText = True
        Me.txtColB4.Location = New System.Drawing.Point(56, 106)
        Me.txtColB4.MaxLength = 0
        Me.txtColB4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB4.MustBe = False
        Me.txtColB4.Name = "txtColB4"
        Me.txtColB4.ObjectJpName = ""
        Me.txtColB4.Size = New System.Drawing.Size(80, 19)
        Me.txtColB4.TabIndex = 40
        Me.txtColB4.Tag = "txtColB"
        Me.txtColB4.Text = ""
        Me.txtColB4.TextMode = 0
        Me.txtColB4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB4.ZenkakuOnly = False
        '
        'txtColH3
        '
        Me.txtColH3.AllowLower = False
        Me.txtColH3.AllowNumber = False
        Me.txtColH3.AllowUpper = False
        Me.txtColH3.DecimalPlace = 0
        Me.txtColH3.FormatText = ""
        Me.txtColH3.FractionMode = False
        Me.txtColH3.FractionType = 1
        Me.txtColH3.HankakuOnly = False
        Me.txtColH3.HighlightText = True
        Me.txtColH3.Location = New System.Drawing.Point(652, 86)
        Me.txtColH3.MaxLength = 0
        Me.txtColH3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH3.MustBe = False
        Me.txtColH3.Name = "txtColH3"
        Me.txtColH3.ObjectJpName = ""
        Me.txtColH3.Size = New System.Drawing.Size(96, 19)
        Me.txtColH3.TabIndex = 37
        Me.txtColH3.Tag = "txtColH"
        Me.txtColH3.Text = ""
        Me.txtColH3.TextMode = 0
        Me.txtColH3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH3.ZenkakuOnly = False
        '
        'txtColG3
        '
        Me.txtColG3.AllowLower = False
        Me.txtColG3.AllowNumber = False
        Me.txtColG3.AllowUpper = False
        Me.txtColG3.DecimalPlace = 0
        Me.txtColG3.FormatText = ""
        Me.txtColG3.FractionMode = False
        Me.txtColG3.FractionType = 1
        Me.txtColG3.HankakuOnly = False
        Me.txtColG3.HighlightText = True
        Me.txtColG3.Location = New System.Drawing.Point(496, 86)
        Me.txtColG3.MaxLength = 0
        Me.txtColG3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG3.MustBe = False
        Me.txtColG3.Name = "txtColG3"
        Me.txtColG3.ObjectJpName = ""
        Me.txtColG3.Size = New System.Drawing.Size(156, 19)
        Me.txtColG3.TabIndex = 36
        Me.txtColG3.Tag = "txtColG"
        Me.txtColG3.Text = ""
        Me.txtColG3.TextMode = 0
        Me.txtColG3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG3.ZenkakuOnly = False
        '
        'txtColF3
        '
        Me.txtColF3.AllowLower = False
        Me.txtColF3.AllowNumber = False
        Me.txtColF3.AllowUpper = False
        Me.txtColF3.DecimalPlace = 0
        Me.txtColF3.FormatText = ""
        Me.txtColF3.FractionMode = False
        Me.txtColF3.FractionType = 1
        Me.txtColF3.HankakuOnly = False
        Me.txtColF3.HighlightText = True
        Me.txtColF3.Location = New System.Drawing.Point(416, 86)
        Me.txtColF3.MaxLength = 0
        Me.txtColF3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF3.MustBe = False
        Me.txtColF3.Name = "txtColF3"
        Me.txtColF3.ObjectJpName = ""
        Me.txtColF3.Size = New System.Drawing.Size(80, 19)
        Me.txtColF3.TabIndex = 35
        Me.txtColF3.Tag = "txtColF"
        Me.txtColF3.Text = ""
        Me.txtColF3.TextMode = 0
        Me.txtColF3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF3.ZenkakuOnly = False
        '
        'txtColE3
        '
        Me.txtColE3.AllowLower = False
        Me.txtColE3.AllowNumber = False
        Me.txtColE3.AllowUpper = False
        Me.txtColE3.DecimalPlace = 0
        Me.txtColE3.FormatText = ""
        Me.txtColE3.FractionMode = False
        Me.txtColE3.FractionType = 1
        Me.txtColE3.HankakuOnly = False
        Me.txtColE3.HighlightText = True
        Me.txtColE3.Location = New System.Drawing.Point(336, 86)
        Me.txtColE3.MaxLength = 0
        Me.txtColE3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE3.MustBe = False
        Me.txtColE3.Name = "txtColE3"
        Me.txtColE3.ObjectJpName = ""
        Me.txtColE3.Size = New System.Drawing.Size(80, 19)
        Me.txtColE3.TabIndex = 34
        Me.txtColE3.Tag = "txtColE"
        Me.txtColE3.Text = ""
        Me.txtColE3.TextMode = 0
        Me.txtColE3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE3.ZenkakuOnly = False
        '
        'txtColD3
        '
        Me.txtColD3.AllowLower = False
        Me.txtColD3.AllowNumber = False
        Me.txtColD3.AllowUpper = False
        Me.txtColD3.DecimalPlace = 0
        Me.txtColD3.FormatText = ""
        Me.txtColD3.FractionMode = False
        Me.txtColD3.FractionType = 1
        Me.txtColD3.HankakuOnly = False
        Me.txtColD3.HighlightText = True
        Me.txtColD3.Location = New System.Drawing.Point(236, 86)
        Me.txtColD3.MaxLength = 0
        Me.txtColD3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD3.MustBe = False
        Me.txtColD3.Name = "txtColD3"
        Me.txtColD3.ObjectJpName = ""
        Me.txtColD3.TabIndex = 33
        Me.txtColD3.Tag = "txtColD"
        Me.txtColD3.Text = ""
        Me.txtColD3.TextMode = 0
        Me.txtColD3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD3.ZenkakuOnly = False
        '
        'txtColC3
        '
        Me.txtColC3.AllowLower = False
        Me.txtColC3.AllowNumber = False
        Me.txtColC3.AllowUpper = False
        Me.txtColC3.DecimalPlace = 0
        Me.txtColC3.FormatText = ""
        Me.txtColC3.FractionMode = False
        Me.txtColC3.FractionType = 1
        Me.txtColC3.HankakuOnly = False
        Me.txtColC3.HighlightText = True
        Me.txtColC3.Location = New System.Drawing.Point(136, 86)
        Me.txtColC3.MaxLength = 0
        Me.txtColC3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC3.MustBe = False
        Me.txtColC3.Name = "txtColC3"
        Me.txtColC3.ObjectJpName = ""
        Me.txtColC3.TabIndex = 32
        Me.txtColC3.Tag = "txtColC"
        Me.txtColC3.Text = ""
        Me.txtColC3.TextMode = 0
        Me.txtColC3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC3.ZenkakuOnly = False
        '
        'txtColB3
        '
        Me.txtColB3.AllowLower = False
        Me.txtColB3.AllowNumber = False
        Me.txtColB3.AllowUpper = False
        Me.txtColB3.DecimalPlace = 0
        Me.txtColB3.FormatText = ""
        Me.txtColB3.FractionMode = False
        Me.txtColB3.FractionType = 1
        Me.txtColB3.HankakuOnly = False
        Me.txtColB3.HighlightText = True
        Me.txtColB3.Location = New System.Drawing.Point(56, 86)
        Me.txtColB3.MaxLength = 0
        Me.txtColB3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB3.MustBe = False
        Me.txtColB3.Name = "txtColB3"
        Me.txtColB3.ObjectJpName = ""
        Me.txtColB3.Size = New System.Drawing.Size(80, 19)
        Me.txtColB3.TabIndex = 31
        Me.txtColB3.Tag = "txtColB"
        Me.txtColB3.Text = ""
        Me.txtColB3.TextMode = 0
        Me.txtColB3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB3.ZenkakuOnly = False
        '
        'txtColH2
        '
        Me.txtColH2.AllowLower = False
        Me.txtColH2.AllowNumber = False
        Me.txtColH2.AllowUpper = False
        Me.txtColH2.DecimalPlace = 0
        Me.txtColH2.FormatText = ""
        Me.txtColH2.FractionMode = False
        Me.txtColH2.FractionType = 1
        Me.txtColH2.HankakuOnly = False
        Me.txtColH2.HighlightText = True
        Me.txtColH2.Location = New System.Drawing.Point(652, 66)
        Me.txtColH2.MaxLength = 0
        Me.txtColH2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH2.MustBe = False
        Me.txtColH2.Name = "txtColH2"
        Me.txtColH2.ObjectJpName = ""
        Me.txtColH2.Size = New System.Drawing.Size(96, 19)
        Me.txtColH2.TabIndex = 28
        Me.txtColH2.Tag = "txtColH"
        Me.txtColH2.Text = ""
        Me.txtColH2.TextMode = 0
        Me.txtColH2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH2.ZenkakuOnly = False
        '
        'txtColG2
        '
        Me.txtColG2.AllowLower = False
        Me.txtColG2.AllowNumber = False
        Me.txtColG2.AllowUpper = False
        Me.txtColG2.DecimalPlace = 0
        Me.txtColG2.FormatText = ""
        Me.txtColG2.FractionMode = False
        Me.txtColG2.FractionType = 1
        Me.txtColG2.HankakuOnly = False
        Me.txtColG2.HighlightText = True
        Me.txtColG2.Location = New System.Drawing.Point(496, 66)
        Me.txtColG2.MaxLength = 0
        Me.txtColG2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG2.MustBe = False
        Me.txtColG2.Name = "txtColG2"
        Me.txtColG2.ObjectJpName = ""
        Me.txtColG2.Size = New System.Drawing.Size(156, 19)
        Me.txtColG2.TabIndex = 27
        Me.txtColG2.Tag = "txtColG"
        Me.txtColG2.Text = ""
        Me.txtColG2.TextMode = 0
        Me.txtColG2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG2.ZenkakuOnly = False
        '
        'txtColF2
        '
        Me.txtColF2.AllowLower = False
        Me.txtColF2.AllowNumber = False
        Me.txtColF2.AllowUpper = False
        Me.txtColF2.DecimalPlace = 0
        Me.txtColF2.FormatText = ""
        Me.txtColF2.FractionMode = False
        Me.txtColF2.FractionType = 1
        Me.txtColF2.HankakuOnly = False
        Me.txtColF2.HighlightText = True
        Me.txtColF2.Location = New System.Drawing.Point(416, 66)
        Me.txtColF2.MaxLength = 0
        Me.txtColF2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF2.MustBe = False
        Me.txtColF2.Name = "txtColF2"
        Me.txtColF2.ObjectJpName = ""
        Me.txtColF2.Size = New System.Drawing.Size(80, 19)
        Me.txtColF2.TabIndex = 26
        Me.txtColF2.Tag = "txtColF"
        Me.txtColF2.Text = ""
        Me.txtColF2.TextMode = 0
        Me.txtColF2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF2.ZenkakuOnly = False
        '
        'txtColE2
        '
        Me.txtColE2.AllowLower = False
        Me.txtColE2.AllowNumber = False
        Me.txtColE2.AllowUpper = False
        Me.txtColE2.DecimalPlace = 0
        Me.txtColE2.FormatText = ""
        Me.txtColE2.FractionMode = False
        Me.txtColE2.FractionType = 1
        Me.txtColE2.HankakuOnly = False
        Me.txtColE2.HighlightText = True
        Me.txtColE2.Location = New System.Drawing.Point(336, 66)
        Me.txtColE2.MaxLength = 0
        Me.txtColE2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE2.MustBe = False
        Me.txtColE2.Name = "txtColE2"
        Me.txtColE2.ObjectJpName = ""
        Me.txtColE2.Size = New System.Drawing.Size(80, 19)
        Me.txtColE2.TabIndex = 25
        Me.txtColE2.Tag = "txtColE"
        Me.txtColE2.Text = ""
        Me.txtColE2.TextMode = 0
        Me.txtColE2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE2.ZenkakuOnly = False
        '
        'txtColD2
        '
        Me.txtColD2.AllowLower = False
        Me.txtColD2.AllowNumber = False
        Me.txtColD2.AllowUpper = False
        Me.txtColD2.DecimalPlace = 0
        Me.txtColD2.FormatText = ""
        Me.txtColD2.FractionMode = False
        Me.txtColD2.FractionType = 1
        Me.txtColD2.HankakuOnly = False
        Me.txtColD2.HighlightText = True
        Me.txtColD2.Location = New System.Drawing.Point(236, 66)
        Me.txtColD2.MaxLength = 0
        Me.txtColD2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD2.MustBe = False
        Me.txtColD2.Name = "txtColD2"
        Me.txtColD2.ObjectJpName = ""
        Me.txtColD2.TabIndex = 24
        Me.txtColD2.Tag = "txtColD"
        Me.txtColD2.Text = ""
        Me.txtColD2.TextMode = 0
        Me.txtColD2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD2.ZenkakuOnly = False
        '
        'txtColC2
        '
        Me.txtColC2.AllowLower = False
        Me.txtColC2.AllowNumber = False
        Me.txtColC2.AllowUpper = False
        Me.txtColC2.DecimalPlace = 0
        Me.txtColC2.FormatText = ""
        Me.txtColC2.FractionMode = False
        Me.txtColC2.FractionType = 1
        Me.txtColC2.HankakuOnly = False
        Me.txtColC2.HighlightText = True
        Me.txtColC2.Location = New System.Drawing.Point(136, 66)
        Me.txtColC2.MaxLength = 0
        Me.txtColC2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC2.MustBe = False
        Me.txtColC2.Name = "txtColC2"
        Me.txtColC2.ObjectJpName = ""
        Me.txtColC2.TabIndex = 23
        Me.txtColC2.Tag = "txtColC"
        Me.txtColC2.Text = ""
        Me.txtColC2.TextMode = 0
        Me.txtColC2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC2.ZenkakuOnly = False
        '
        'txtColB2
        '
        Me.txtColB2.AllowLower = False
        Me.txtColB2.AllowNumber = False
        Me.txtColB2.AllowUpper = False
        Me.txtColB2.DecimalPlace = 0
        Me.txtColB2.FormatText = ""
        Me.txtColB2.FractionMode = False
        Me.txtColB2.FractionType = 1
        Me.txtColB2.HankakuOnly = False
        Me.txtColB2.HighlightText = True
        Me.txtColB2.Location = New System.Drawing.Point(56, 66)
        Me.txtColB2.MaxLength = 0
        Me.txtColB2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB2.MustBe = False
        Me.txtColB2.Name = "txtColB2"
        Me.txtColB2.ObjectJpName = ""
        Me.txtColB2.Size = New System.Drawing.Size(80, 19)
        Me.txtColB2.TabIndex = 22
        Me.txtColB2.Tag = "txtColB"
        Me.txtColB2.Text = ""
        Me.txtColB2.TextMode = 0
        Me.txtColB2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB2.ZenkakuOnly = False
        '
        'rdoColA2
        '
        Me.rdoColA2.BackColor = System.Drawing.Color.Beige
        Me.rdoColA2.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA2.Location = New System.Drawing.Point(16, 66)
        Me.rdoColA2.Name = "rdoColA2"
        Me.rdoColA2.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA2.TabIndex = 21
        Me.rdoColA2.Tag = "rdoColA"
        '
        'txtColA2
        '
        Me.txtColA2.AllowLower = False
        Me.txtColA2.AllowNumber = False
        Me.txtColA2.AllowUpper = False
        Me.txtColA2.DecimalPlace = 0
        Me.txtColA2.FormatText = ""
        Me.txtColA2.FractionMode = False
        Me.txtColA2.FractionType = 1
        Me.txtColA2.HankakuOnly = False
        Me.txtColA2.HighlightText = True
        Me.txtColA2.Location = New System.Drawing.Point(16, 66)
        Me.txtColA2.MaxLength = 0
        Me.txtColA2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA2.MustBe = False
        Me.txtColA2.Name = "txtColA2"
        Me.txtColA2.ObjectJpName = ""
        Me.txtColA2.Size = New System.Drawing.Size(40, 19)
        Me.txtColA2.TabIndex = 29
        Me.txtColA2.Tag = "txtColA"
        Me.txtColA2.Text = ""
        Me.txtColA2.TextMode = 0
        Me.txtColA2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA2.ZenkakuOnly = False
        '
        'txtColH1
        '
        Me.txtColH1.AllowLower = False
        Me.txtColH1.AllowNumber = False
        Me.txtColH1.AllowUpper = False
        Me.txtColH1.DecimalPlace = 0
        Me.txtColH1.FormatText = ""
        Me.txtColH1.FractionMode = False
        Me.txtColH1.FractionType = 1
        Me.txtColH1.HankakuOnly = False
        Me.txtColH1.HighlightText = True
        Me.txtColH1.Location = New System.Drawing.Point(652, 46)
        Me.txtColH1.MaxLength = 0
        Me.txtColH1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH1.MustBe = False
        Me.txtColH1.Name = "txtColH1"
        Me.txtColH1.ObjectJpName = ""
        Me.txtColH1.Size = New System.Drawing.Size(96, 19)
        Me.txtColH1.TabIndex = 19
        Me.txtColH1.Tag = "txtColH"
        Me.txtColH1.Text = ""
        Me.txtColH1.TextMode = 0
        Me.txtColH1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColH1.ZenkakuOnly = False
        '
        'txtColG1
        '
        Me.txtColG1.AllowLower = False
        Me.txtColG1.AllowNumber = False
        Me.txtColG1.AllowUpper = False
        Me.txtColG1.DecimalPlace = 0
        Me.txtColG1.FormatText = ""
        Me.txtColG1.FractionMode = False
        Me.txtColG1.FractionType = 1
        Me.txtColG1.HankakuOnly = False
        Me.txtColG1.HighlightText = True
        Me.txtColG1.Location = New System.Drawing.Point(496, 46)
        Me.txtColG1.MaxLength = 0
        Me.txtColG1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG1.MustBe = False
        Me.txtColG1.Name = "txtColG1"
        Me.txtColG1.ObjectJpName = ""
        Me.txtColG1.Size = New System.Drawing.Size(156, 19)
        Me.txtColG1.TabIndex = 18
        Me.txtColG1.Tag = "txtColG"
        Me.txtColG1.Text = ""
        Me.txtColG1.TextMode = 0
        Me.txtColG1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColG1.ZenkakuOnly = False
        '
        'txtColF1
        '
        Me.txtColF1.AllowLower = False
        Me.txtColF1.AllowNumber = False
        Me.txtColF1.AllowUpper = False
        Me.txtColF1.DecimalPlace = 0
        Me.txtColF1.FormatText = ""
        Me.txtColF1.FractionMode = False
        Me.txtColF1.FractionType = 1
        Me.txtColF1.HankakuOnly = False
        Me.txtColF1.HighlightText = True
        Me.txtColF1.Location = New System.Drawing.Point(416, 46)
        Me.txtColF1.MaxLength = 0
        Me.txtColF1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF1.MustBe = False
        Me.txtColF1.Name = "txtColF1"
        Me.txtColF1.ObjectJpName = ""
        Me.txtColF1.Size = New System.Drawing.Size(80, 19)
        Me.txtColF1.TabIndex = 17
        Me.txtColF1.Tag = "txtColF"
        Me.txtColF1.Text = ""
        Me.txtColF1.TextMode = 0
        Me.txtColF1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColF1.ZenkakuOnly = False
        '
        'txtColE1
        '
        Me.txtColE1.AllowLower = False
        Me.txtColE1.AllowNumber = False
        Me.txtColE1.AllowUpper = False
        Me.txtColE1.DecimalPlace = 0
        Me.txtColE1.FormatText = ""
        Me.txtColE1.FractionMode = False
        Me.txtColE1.FractionType = 1
        Me.txtColE1.HankakuOnly = False
        Me.txtColE1.HighlightText = True
        Me.txtColE1.Location = New System.Drawing.Point(336, 46)
        Me.txtColE1.MaxLength = 0
        Me.txtColE1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE1.MustBe = False
        Me.txtColE1.Name = "txtColE1"
        Me.txtColE1.ObjectJpName = ""
        Me.txtColE1.Size = New System.Drawing.Size(80, 19)
        Me.txtColE1.TabIndex = 16
        Me.txtColE1.Tag = "txtColE"
        Me.txtColE1.Text = ""
        Me.txtColE1.TextMode = 0
        Me.txtColE1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColE1.ZenkakuOnly = False
        '
        'txtColD1
        '
        Me.txtColD1.AllowLower = False
        Me.txtColD1.AllowNumber = False
        Me.txtColD1.AllowUpper = False
        Me.txtColD1.DecimalPlace = 0
        Me.txtColD1.FormatText = ""
        Me.txtColD1.FractionMode = False
        Me.txtColD1.FractionType = 1
        Me.txtColD1.HankakuOnly = False
        Me.txtColD1.HighlightText = True
        Me.txtColD1.Location = New System.Drawing.Point(236, 46)
        Me.txtColD1.MaxLength = 0
        Me.txtColD1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD1.MustBe = False
        Me.txtColD1.Name = "txtColD1"
        Me.txtColD1.ObjectJpName = ""
        Me.txtColD1.TabIndex = 15
        Me.txtColD1.Tag = "txtColD"
        Me.txtColD1.Text = ""
        Me.txtColD1.TextMode = 0
        Me.txtColD1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColD1.ZenkakuOnly = False
        '
        'txtColC1
        '
        Me.txtColC1.AllowLower = False
        Me.txtColC1.AllowNumber = False
        Me.txtColC1.AllowUpper = False
        Me.txtColC1.DecimalPlace = 0
        Me.txtColC1.FormatText = ""
        Me.txtColC1.FractionMode = False
        Me.txtColC1.FractionType = 1
        Me.txtColC1.HankakuOnly = False
        Me.txtColC1.HighlightText = True
        Me.txtColC1.Location = New System.Drawing.Point(136, 46)
        Me.txtColC1.MaxLength = 0
        Me.txtColC1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC1.MustBe = False
        Me.txtColC1.Name = "txtColC1"
        Me.txtColC1.ObjectJpName = ""
        Me.txtColC1.TabIndex = 14
        Me.txtColC1.Tag = "txtColC"
        Me.txtColC1.Text = ""
        Me.txtColC1.TextMode = 0
        Me.txtColC1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColC1.ZenkakuOnly = False
        '
        'txtColB1
        '
        Me.txtColB1.AllowLower = False
        Me.txtColB1.AllowNumber = False
        Me.txtColB1.AllowUpper = False
        Me.txtColB1.DecimalPlace = 0
        Me.txtColB1.FormatText = ""
        Me.txtColB1.FractionMode = False
        Me.txtColB1.FractionType = 1
        Me.txtColB1.HankakuOnly = False
        Me.txtColB1.HighlightText = True
        Me.txtColB1.Location = New System.Drawing.Point(56, 46)
        Me.txtColB1.MaxLength = 0
        Me.txtColB1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB1.MustBe = False
        Me.txtColB1.Name = "txtColB1"
        Me.txtColB1.ObjectJpName = ""
        Me.txtColB1.Size = New System.Drawing.Size(80, 19)
        Me.txtColB1.TabIndex = 13
        Me.txtColB1.Tag = "txtColB"
        Me.txtColB1.Text = ""
        Me.txtColB1.TextMode = 0
        Me.txtColB1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColB1.ZenkakuOnly = False
        '
        'rdoColA1
        '
        Me.rdoColA1.BackColor = System.Drawing.Color.Beige
        Me.rdoColA1.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA1.Location = New System.Drawing.Point(16, 46)
        Me.rdoColA1.Name = "rdoColA1"
        Me.rdoColA1.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA1.TabIndex = 9
        Me.rdoColA1.Tag = "rdoColA"
        '
        'lblColH
        '
        Me.lblColH.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColH.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColH.Location = New System.Drawing.Point(652, 24)
        Me.lblColH.Name = "lblColH"
        Me.lblColH.Size = New System.Drawing.Size(96, 21)
        Me.lblColH.TabIndex = 8
        Me.lblColH.Text = "lblColH"
        '
        'lblColG
        '
        Me.lblColG.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColG.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColG.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColG.Location = New System.Drawing.Point(496, 24)
        Me.lblColG.Name = "lblColG"
        Me.lblColG.Size = New System.Drawing.Size(156, 21)
        Me.lblColG.TabIndex = 7
        Me.lblColG.Text = "lblColG"
        '
        'lblColF
        '
        Me.lblColF.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColF.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColF.Location = New System.Drawing.Point(416, 24)
        Me.lblColF.Name = "lblColF"
        Me.lblColF.Size = New System.Drawing.Size(80, 21)
        Me.lblColF.TabIndex = 6
        Me.lblColF.Text = "lblColF"
        '
        'lblColE
        '
        Me.lblColE.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColE.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColE.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColE.Location = New System.Drawing.Point(336, 24)
        Me.lblColE.Name = "lblColE"
        Me.lblColE.Size = New System.Drawing.Size(80, 21)
        Me.lblColE.TabIndex = 5
        Me.lblColE.Text = "lblColE"
        '
        'lblColD
        '
        Me.lblColD.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColD.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColD.Location = New System.Drawing.Point(236, 24)
        Me.lblColD.Name = "lblColD"
        Me.lblColD.Size = New System.Drawing.Size(100, 21)
        Me.lblColD.TabIndex = 4
        Me.lblColD.Text = "lblColD"
        '
        'lblColC
        '
        Me.lblColC.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColC.Location = New System.Drawing.Point(136, 24)
        Me.lblColC.Name = "lblColC"
        Me.lblColC.Size = New System.Drawing.Size(100, 21)
        Me.lblColC.TabIndex = 3
        Me.lblColC.Text = "lblColC"
        '
        'lblColB
        '
        Me.lblColB.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColB.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColB.Location = New System.Drawing.Point(56, 24)
        Me.lblColB.Name = "lblColB"
        Me.lblColB.Size = New System.Drawing.Size(80, 21)
        Me.lblColB.TabIndex = 2
        Me.lblColB.Text = "lblColB"
        '
        'lblColA
        '
        Me.lblColA.BackColor = System.Drawing.Color.PowderBlue
        Me.lblColA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblColA.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColA.Location = New System.Drawing.Point(16, 24)
        Me.lblColA.Name = "lblColA"
        Me.lblColA.Size = New System.Drawing.Size(40, 21)
        Me.lblColA.TabIndex = 1
        Me.lblColA.Text = "lblColA"
        Me.lblColA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtColA1
        '
        Me.txtColA1.AllowLower = False
        Me.txtColA1.AllowNumber = False
        Me.txtColA1.AllowUpper = False
        Me.txtColA1.DecimalPlace = 0
        Me.txtColA1.FormatText = ""
        Me.txtColA1.FractionMode = False
        Me.txtColA1.FractionType = 1
        Me.txtColA1.HankakuOnly = False
        Me.txtColA1.HighlightText = True
        Me.txtColA1.Location = New System.Drawing.Point(16, 46)
        Me.txtColA1.MaxLength = 0
        Me.txtColA1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA1.MustBe = False
        Me.txtColA1.Name = "txtColA1"
        Me.txtColA1.ObjectJpName = ""
        Me.txtColA1.Size = New System.Drawing.Size(40, 19)
        Me.txtColA1.TabIndex = 20
        Me.txtColA1.Tag = "txtColA"
        Me.txtColA1.Text = ""
        Me.txtColA1.TextMode = 0
        Me.txtColA1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA1.ZenkakuOnly = False
        '
        'rdoColA3
        '
        Me.rdoColA3.BackColor = System.Drawing.Color.Beige
        Me.rdoColA3.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA3.Location = New System.Drawing.Point(16, 86)
        Me.rdoColA3.Name = "rdoColA3"
        Me.rdoColA3.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA3.TabIndex = 30
        Me.rdoColA3.Tag = "rdoColA"
        '
        'txtColA3
        '
        Me.txtColA3.AllowLower = False
        Me.txtColA3.AllowNumber = False
        Me.txtColA3.AllowUpper = False
        Me.txtColA3.DecimalPlace = 0
        Me.txtColA3.FormatText = ""
        Me.txtColA3.FractionMode = False
        Me.txtColA3.FractionType = 1
        Me.txtColA3.HankakuOnly = False
        Me.txtColA3.HighlightText = True
        Me.txtColA3.Location = New System.Drawing.Point(16, 86)
        Me.txtColA3.MaxLength = 0
        Me.txtColA3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA3.MustBe = False
        Me.txtColA3.Name = "txtColA3"
        Me.txtColA3.ObjectJpName = ""
        Me.txtColA3.Size = New System.Drawing.Size(40, 19)
        Me.txtColA3.TabIndex = 38
        Me.txtColA3.Tag = "txtColA"
        Me.txtColA3.Text = ""
        Me.txtColA3.TextMode = 0
        Me.txtColA3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA3.ZenkakuOnly = False
        '
        'rdoColA4
        '
        Me.rdoColA4.BackColor = System.Drawing.Color.Beige
        Me.rdoColA4.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA4.Location = New System.Drawing.Point(16, 106)
        Me.rdoColA4.Name = "rdoColA4"
        Me.rdoColA4.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA4.TabIndex = 39
        Me.rdoColA4.Tag = "rdoColA"
        '
        'txtColA4
        '
        Me.txtColA4.AllowLower = False
        Me.txtColA4.AllowNumber = False
        Me.txtColA4.AllowUpper = False
        Me.txtColA4.DecimalPlace = 0
        Me.txtColA4.FormatText = ""
        Me.txtColA4.FractionMode = False
        Me.txtColA4.FractionType = 1
        Me.txtColA4.HankakuOnly = False
        Me.txtColA4.HighlightText = True
        Me.txtColA4.Location = New System.Drawing.Point(16, 106)
        Me.txtColA4.MaxLength = 0
        Me.txtColA4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA4.MustBe = False
        Me.txtColA4.Name = "txtColA4"
        Me.txtColA4.ObjectJpName = ""
        Me.txtColA4.Size = New System.Drawing.Size(40, 19)
        Me.txtColA4.TabIndex = 47
        Me.txtColA4.Tag = "txtColA"
        Me.txtColA4.Text = ""
        Me.txtColA4.TextMode = 0
        Me.txtColA4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA4.ZenkakuOnly = False
        '
        'rdoColA5
        '
        Me.rdoColA5.BackColor = System.Drawing.Color.Beige
        Me.rdoColA5.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdoColA5.Location = New System.Drawing.Point(16, 126)
        Me.rdoColA5.Name = "rdoColA5"
        Me.rdoColA5.Size = New System.Drawing.Size(40, 19)
        Me.rdoColA5.TabIndex = 48
        Me.rdoColA5.Tag = "rdoColA"
        '
        'txtColA5
        '
        Me.txtColA5.AllowLower = False
        Me.txtColA5.AllowNumber = False
        Me.txtColA5.AllowUpper = False
        Me.txtColA5.DecimalPlace = 0
        Me.txtColA5.FormatText = ""
        Me.txtColA5.FractionMode = False
        Me.txtColA5.FractionType = 1
        Me.txtColA5.HankakuOnly = False
        Me.txtColA5.HighlightText = True
        Me.txtColA5.Location = New System.Drawing.Point(16, 126)
        Me.txtColA5.MaxLength = 0
        Me.txtColA5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA5.MustBe = False
        Me.txtColA5.Name = "txtColA5"
        Me.txtColA5.ObjectJpName = ""
        Me.txtColA5.Size = New System.Drawing.Size(40, 19)
        Me.txtColA5.TabIndex = 56
        Me.txtColA5.Tag = "txtColA"
        Me.txtColA5.Text = ""
        Me.txtColA5.TextMode = 0
        Me.txtColA5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtColA5.ZenkakuOnly = False
        '
        'txtInfo
        '
        Me.txtInfo.AllowLower = False
        Me.txtInfo.AllowNumber = False
        Me.txtInfo.AllowUpper = False
        Me.txtInfo.DecimalPlace = 0
        Me.txtInfo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInfo.FormatText = ""
        Me.txtInfo.FractionMode = False
        Me.txtInfo.FractionType = 1
        Me.txtInfo.HankakuOnly = False
        Me.txtInfo.HighlightText = True
        Me.txtInfo.Location = New System.Drawing.Point(632, 16)
        Me.txtInfo.MaxLength = 0
        Me.txtInfo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInfo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInfo.MustBe = False
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.ObjectJpName = ""
        Me.txtInfo.ReadOnly = True
        Me.txtInfo.Size = New System.Drawing.Size(144, 23)
        Me.txtInfo.TabIndex = 0
        Me.txtInfo.TabStop = False
        Me.txtInfo.Text = "txtInfo"
        Me.txtInfo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtInfo.TextMode = 0
        Me.txtInfo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtInfo.ZenkakuOnly = False
        '
        'toolbtnClose
        '
        Me.toolbtnClose.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnClose.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnExit})
        Me.toolbtnClose.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnClose.Divider = False
        Me.toolbtnClose.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnClose.DropDownArrows = True
        Me.toolbtnClose.ImageList = Me.ImageList1
        Me.toolbtnClose.Location = New System.Drawing.Point(748, 0)
        Me.toolbtnClose.Name = "toolbtnClose"
        Me.toolbtnClose.ShowToolTips = True
        Me.toolbtnClose.Size = New System.Drawing.Size(50, 55)
        Me.toolbtnClose.TabIndex = 7
        '
        'toolbtnExit
        '
        Me.toolbtnExit.ImageIndex = 2
        Me.toolbtnExit.Text = "閉じる"
        Me.toolbtnExit.ToolTipText = "画面を終了します"
        '
        'ctlToolBer
        '
        Me.ctlToolBer.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnFix, Me.toolbtnDelete, Me.toolbtnRelease})
        Me.ctlToolBer.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer.Divider = False
        Me.ctlToolBer.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer.DropDownArrows = True
        Me.ctlToolBer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBer.ImageList = Me.ImageList1
        Me.ctlToolBer.Location = New System.Drawing.Point(24, 0)
        Me.ctlToolBer.Name = "ctlToolBer"
        Me.ctlToolBer.ShowToolTips = True
        Me.ctlToolBer.Size = New System.Drawing.Size(144, 55)
        Me.ctlToolBer.TabIndex = 15
        '
        'toolbtnFix
        '
        Me.toolbtnFix.ImageIndex = 0
        Me.toolbtnFix.Text = "確定"
        Me.toolbtnFix.ToolTipText = "確定します"
        '
        'toolbtnDelete
        '
        Me.toolbtnDelete.ImageIndex = 3
        Me.toolbtnDelete.Text = "削除"
        Me.toolbtnDelete.ToolTipText = "削除します"
        '
        'toolbtnRelease
        '
        Me.toolbtnRelease.ImageIndex = 1
        Me.toolbtnRelease.Text = "取消"
        Me.toolbtnRelease.ToolTipText = "取消します"
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmNonPackFixation
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 444)
        Me.Controls.Add(Me.ctlToolBer)
        Me.Controls.Add(Me.toolbtnClose)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmNonPackFixation"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmNonPackFixation"
        Me.Panel1.ResumeLayout(False)
        Me.grpShipmentTarget.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
