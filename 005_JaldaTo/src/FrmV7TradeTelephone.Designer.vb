Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2CommonLib
Imports IT2DBEngine

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7TradeTelephone))
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbtnNew1 = New System.Windows.Forms.ToolBarButton
        Me.toolbtnNew2 = New System.Windows.Forms.ToolBarButton
        Me.toolbtnCor = New System.Windows.Forms.ToolBarButton
        Me.toolbtnDel = New System.Windows.Forms.ToolBarButton
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.toolbtnCan = New System.Windows.Forms.ToolBarButton
        Me.ToolBar3 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.cboListColA = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColC = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColE = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColI = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColJ = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColK = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColM = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColO = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColQ = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColR = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.btnInputChange = New System.Windows.Forms.Button
        Me.btnRowAdd = New System.Windows.Forms.Button
        Me.btnBuyerChange = New System.Windows.Forms.Button
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcMultiRow1.Template = New mrTmpl_OrderCorrect
        Me.SuspendLayout()
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.TabIndex = 34
        '
        'txtKeyNo
        '
        Me.txtKeyNo.TabIndex = 0
        '
        'ctlPanel
        '
        Me.ctlPanel.Controls.Add(Me.btnRowAdd)
        Me.ctlPanel.Controls.Add(Me.btnInputChange)
        Me.ctlPanel.Controls.Add(Me.btnSwitch)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpWhere, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpDetails, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpList, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.lblKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.cboKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtPageMax, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.picNext, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtPageNow, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.lblPaging, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.picBefore, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.btnSwitch, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.btnInputChange, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.btnRowAdd, 0)
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        Me.ctlImageList.Images.SetKeyName(6, "")
        Me.ctlImageList.Images.SetKeyName(7, "")
        Me.ctlImageList.Images.SetKeyName(8, "")
        Me.ctlImageList.Images.SetKeyName(9, "ばつ付削除.gif")
        '
        'grpWhere
        '
        Me.grpWhere.Location = New System.Drawing.Point(202, 73)
        Me.grpWhere.Visible = False
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.btnBuyerChange)
        Me.grpList.Controls.Add(Me.cboListColR)
        Me.grpList.Controls.Add(Me.cboListColQ)
        Me.grpList.Controls.Add(Me.cboListColO)
        Me.grpList.Controls.Add(Me.cboListColM)
        Me.grpList.Controls.Add(Me.cboListColK)
        Me.grpList.Controls.Add(Me.cboListColJ)
        Me.grpList.Controls.Add(Me.cboListColI)
        Me.grpList.Controls.Add(Me.cboListColE)
        Me.grpList.Controls.Add(Me.cboListColC)
        Me.grpList.Controls.Add(Me.cboListColA)
        Me.grpList.Controls.SetChildIndex(Me.txtDetailKey, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColV, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColT, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColU, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColS, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColL, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColN, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColP, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColH, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColG, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColF, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColA, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColD, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColB, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColA, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColB, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColD, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColL, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColN, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColP, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColF, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColS, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColT, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColU, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColV, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColG, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColH, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColA, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.btnBuyerChange, 0)
        '
        'txtListColB
        '
        Me.txtListColB.TabIndex = 2
        '
        'txtListColC
        '
        Me.txtListColC.TabIndex = 3
        '
        'txtListColD
        '
        Me.txtListColD.TabIndex = 4
        '
        'txtListColA
        '
        Me.txtListColA.TabIndex = 1
        '
        'txtListCol6
        '
        Me.txtListCol6.TabIndex = 32
        '
        'txtListCol5
        '
        Me.txtListCol5.TabIndex = 31
        '
        'txtListCol7
        '
        Me.txtListCol7.TabIndex = 33
        '
        'txtListCol8
        '
        Me.txtListCol8.TabIndex = 34
        '
        'txtListCol2
        '
        Me.txtListCol2.TabIndex = 28
        '
        'txtListColS
        '
        Me.txtListColS.TabIndex = 19
        '
        'txtListColU
        '
        Me.txtListColU.TabIndex = 21
        '
        'txtListColW
        '
        Me.txtListColW.TabIndex = 23
        '
        'txtListColT
        '
        Me.txtListColT.TabIndex = 20
        '
        'txtListColV
        '
        Me.txtListColV.TabIndex = 22
        '
        'txtListColX
        '
        Me.txtListColX.TabIndex = 24
        '
        'txtListColZ
        '
        Me.txtListColZ.TabIndex = 26
        '
        'txtListCol1
        '
        Me.txtListCol1.TabIndex = 27
        '
        'txtListCol3
        '
        Me.txtListCol3.TabIndex = 29
        '
        'txtListCol4
        '
        Me.txtListCol4.TabIndex = 30
        '
        'txtListColY
        '
        Me.txtListColY.TabIndex = 25
        '
        'txtListColR
        '
        Me.txtListColR.TabIndex = 18
        '
        'txtListColQ
        '
        Me.txtListColQ.TabIndex = 17
        '
        'txtListColE
        '
        Me.txtListColE.TabIndex = 5
        '
        'txtListColF
        '
        Me.txtListColF.TabIndex = 6
        '
        'txtListColG
        '
        Me.txtListColG.TabIndex = 7
        '
        'txtListColH
        '
        Me.txtListColH.TabIndex = 8
        '
        'txtListColP
        '
        Me.txtListColP.TabIndex = 16
        '
        'txtListColN
        '
        Me.txtListColN.TabIndex = 14
        '
        'txtListColL
        '
        Me.txtListColL.TabIndex = 12
        '
        'txtListColI
        '
        Me.txtListColI.TabIndex = 9
        '
        'txtListColJ
        '
        Me.txtListColJ.TabIndex = 10
        '
        'txtListColK
        '
        Me.txtListColK.TabIndex = 11
        '
        'txtListColM
        '
        Me.txtListColM.TabIndex = 13
        '
        'txtListColO
        '
        Me.txtListColO.TabIndex = 15
        '
        'cboListCol8
        '
        Me.cboListCol8.TabIndex = 34
        '
        'cboListColW
        '
        Me.cboListColW.TabIndex = 23
        '
        'cboListColX
        '
        Me.cboListColX.TabIndex = 24
        '
        'cboListCol2
        '
        Me.cboListCol2.TabIndex = 28
        '
        'cboListCol7
        '
        Me.cboListCol7.TabIndex = 33
        '
        'cboListCol6
        '
        Me.cboListCol6.TabIndex = 32
        '
        'cboListCol5
        '
        Me.cboListCol5.TabIndex = 31
        '
        'cboListCol4
        '
        Me.cboListCol4.TabIndex = 30
        '
        'cboListCol3
        '
        Me.cboListCol3.TabIndex = 29
        '
        'cboListCol1
        '
        Me.cboListCol1.TabIndex = 27
        '
        'cboListColZ
        '
        Me.cboListColZ.TabIndex = 26
        '
        'cboListColY
        '
        Me.cboListColY.TabIndex = 25
        '
        'toolbtnB
        '
        Me.toolbtnB.Size = New System.Drawing.Size(120, 55)
        Me.toolbtnB.Visible = False
        '
        'toolbtnRec
        '
        Me.toolbtnRec.Location = New System.Drawing.Point(449, 1)
        Me.toolbtnRec.Size = New System.Drawing.Size(100, 55)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNew1, Me.toolbtnNew2, Me.toolbtnCor, Me.toolbtnDel})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(7, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(380, 55)
        Me.ToolBar1.TabIndex = 17
        '
        'toolbtnNew1
        '
        Me.toolbtnNew1.ImageIndex = 3
        Me.toolbtnNew1.Name = "toolbtnNew1"
        Me.toolbtnNew1.Text = "自動採番(F6)"
        Me.toolbtnNew1.ToolTipText = "取引番号を自動採番して新規作成します"
        '
        'toolbtnNew2
        '
        Me.toolbtnNew2.ImageIndex = 3
        Me.toolbtnNew2.Name = "toolbtnNew2"
        Me.toolbtnNew2.Text = "新規(F2)"
        Me.toolbtnNew2.ToolTipText = "新規作成します"
        '
        'toolbtnCor
        '
        Me.toolbtnCor.ImageIndex = 4
        Me.toolbtnCor.Name = "toolbtnCor"
        Me.toolbtnCor.Text = "変更(F3)"
        Me.toolbtnCor.ToolTipText = "変更します"
        '
        'toolbtnDel
        '
        Me.toolbtnDel.ImageIndex = 9
        Me.toolbtnDel.Name = "toolbtnDel"
        Me.toolbtnDel.Text = "削除(F8)"
        Me.toolbtnDel.ToolTipText = "削除します"
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnCan})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar2.ImageList = Me.ctlImageList
        Me.ToolBar2.Location = New System.Drawing.Point(556, 1)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar2.TabIndex = 18
        '
        'toolbtnCan
        '
        Me.toolbtnCan.ImageIndex = 6
        Me.toolbtnCan.Name = "toolbtnCan"
        Me.toolbtnCan.Text = "取消(F9)"
        Me.toolbtnCan.ToolTipText = "全ての作業を取り消します"
        '
        'ToolBar3
        '
        Me.ToolBar3.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar3.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar3.Divider = False
        Me.ToolBar3.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar3.DropDownArrows = True
        Me.ToolBar3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar3.ImageList = Me.ctlImageList
        Me.ToolBar3.Location = New System.Drawing.Point(640, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(85, 55)
        Me.ToolBar3.TabIndex = 19
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "商品マスタ(F10)"
        Me.ToolBarButton1.ToolTipText = "商品マスタメンテ画面を開きます"
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSwitch.Enabled = False
        Me.btnSwitch.Location = New System.Drawing.Point(340, 268)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(151, 23)
        Me.btnSwitch.TabIndex = 250
        Me.btnSwitch.Text = "明細表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = False
        '
        'cboListColA
        '
        Me.cboListColA.AllowLower = False
        Me.cboListColA.AllowNumber = False
        Me.cboListColA.AllowUpper = False
        Me.cboListColA.BackColorSet = ""
        Me.cboListColA.DecimalPlace = 0
        Me.cboListColA.FormatText = "###,###,###.##"
        Me.cboListColA.Fraction_Mode = False
        Me.cboListColA.FractionType = 1
        Me.cboListColA.HankakuOnly = False
        Me.cboListColA.HighlightText = True
        Me.cboListColA.Location = New System.Drawing.Point(10, 62)
        Me.cboListColA.MaxLength = 20
        Me.cboListColA.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.MustBe = False
        Me.cboListColA.Name = "cboListColA"
        Me.cboListColA.ObjectJpName = ""
        Me.cboListColA.PressSearchMode = 0
        Me.cboListColA.Size = New System.Drawing.Size(100, 20)
        Me.cboListColA.SplitChr = ":"
        Me.cboListColA.SplitMode = 0
        Me.cboListColA.TabIndex = 1
        Me.cboListColA.Text = "0"
        Me.cboListColA.TextMode = 0
        Me.cboListColA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.ZenkakuOnly = False
        '
        'cboListColC
        '
        Me.cboListColC.AllowLower = False
        Me.cboListColC.AllowNumber = False
        Me.cboListColC.AllowUpper = False
        Me.cboListColC.BackColorSet = ""
        Me.cboListColC.DecimalPlace = 0
        Me.cboListColC.FormatText = "###,###,###.##"
        Me.cboListColC.Fraction_Mode = False
        Me.cboListColC.FractionType = 1
        Me.cboListColC.HankakuOnly = False
        Me.cboListColC.HighlightText = True
        Me.cboListColC.Location = New System.Drawing.Point(110, 62)
        Me.cboListColC.MaxLength = 20
        Me.cboListColC.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MustBe = False
        Me.cboListColC.Name = "cboListColC"
        Me.cboListColC.ObjectJpName = ""
        Me.cboListColC.PressSearchMode = 0
        Me.cboListColC.Size = New System.Drawing.Size(100, 20)
        Me.cboListColC.SplitChr = ":"
        Me.cboListColC.SplitMode = 0
        Me.cboListColC.TabIndex = 3
        Me.cboListColC.Text = "0"
        Me.cboListColC.TextMode = 0
        Me.cboListColC.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.ZenkakuOnly = False
        '
        'cboListColE
        '
        Me.cboListColE.AllowLower = False
        Me.cboListColE.AllowNumber = False
        Me.cboListColE.AllowUpper = False
        Me.cboListColE.BackColorSet = ""
        Me.cboListColE.DecimalPlace = 0
        Me.cboListColE.FormatText = "###,###,###.##"
        Me.cboListColE.Fraction_Mode = False
        Me.cboListColE.FractionType = 1
        Me.cboListColE.HankakuOnly = False
        Me.cboListColE.HighlightText = True
        Me.cboListColE.Location = New System.Drawing.Point(210, 62)
        Me.cboListColE.MaxLength = 20
        Me.cboListColE.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.MustBe = False
        Me.cboListColE.Name = "cboListColE"
        Me.cboListColE.ObjectJpName = ""
        Me.cboListColE.PressSearchMode = 0
        Me.cboListColE.Size = New System.Drawing.Size(100, 20)
        Me.cboListColE.SplitChr = ":"
        Me.cboListColE.SplitMode = 0
        Me.cboListColE.TabIndex = 5
        Me.cboListColE.Text = "0"
        Me.cboListColE.TextMode = 0
        Me.cboListColE.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.ZenkakuOnly = False
        '
        'cboListColI
        '
        Me.cboListColI.AllowLower = False
        Me.cboListColI.AllowNumber = False
        Me.cboListColI.AllowUpper = False
        Me.cboListColI.BackColorSet = ""
        Me.cboListColI.DecimalPlace = 0
        Me.cboListColI.FormatText = "###,###,###.##"
        Me.cboListColI.Fraction_Mode = False
        Me.cboListColI.FractionType = 1
        Me.cboListColI.HankakuOnly = False
        Me.cboListColI.HighlightText = True
        Me.cboListColI.Location = New System.Drawing.Point(410, 62)
        Me.cboListColI.MaxLength = 20
        Me.cboListColI.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColI.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColI.MustBe = False
        Me.cboListColI.Name = "cboListColI"
        Me.cboListColI.ObjectJpName = ""
        Me.cboListColI.PressSearchMode = 0
        Me.cboListColI.Size = New System.Drawing.Size(100, 20)
        Me.cboListColI.SplitChr = ":"
        Me.cboListColI.SplitMode = 0
        Me.cboListColI.TabIndex = 9
        Me.cboListColI.Text = "0"
        Me.cboListColI.TextMode = 0
        Me.cboListColI.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColI.ZenkakuOnly = False
        '
        'cboListColJ
        '
        Me.cboListColJ.AllowLower = False
        Me.cboListColJ.AllowNumber = False
        Me.cboListColJ.AllowUpper = False
        Me.cboListColJ.BackColorSet = ""
        Me.cboListColJ.DecimalPlace = 0
        Me.cboListColJ.FormatText = "###,###,###.##"
        Me.cboListColJ.Fraction_Mode = False
        Me.cboListColJ.FractionType = 1
        Me.cboListColJ.HankakuOnly = False
        Me.cboListColJ.HighlightText = True
        Me.cboListColJ.Location = New System.Drawing.Point(410, 82)
        Me.cboListColJ.MaxLength = 20
        Me.cboListColJ.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColJ.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColJ.MustBe = False
        Me.cboListColJ.Name = "cboListColJ"
        Me.cboListColJ.ObjectJpName = ""
        Me.cboListColJ.PressSearchMode = 0
        Me.cboListColJ.Size = New System.Drawing.Size(100, 20)
        Me.cboListColJ.SplitChr = ":"
        Me.cboListColJ.SplitMode = 0
        Me.cboListColJ.TabIndex = 10
        Me.cboListColJ.Text = "0"
        Me.cboListColJ.TextMode = 0
        Me.cboListColJ.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColJ.ZenkakuOnly = False
        '
        'cboListColK
        '
        Me.cboListColK.AllowLower = False
        Me.cboListColK.AllowNumber = False
        Me.cboListColK.AllowUpper = False
        Me.cboListColK.BackColorSet = ""
        Me.cboListColK.DecimalPlace = 0
        Me.cboListColK.FormatText = "###,###,###.##"
        Me.cboListColK.Fraction_Mode = False
        Me.cboListColK.FractionType = 1
        Me.cboListColK.HankakuOnly = False
        Me.cboListColK.HighlightText = True
        Me.cboListColK.Location = New System.Drawing.Point(510, 62)
        Me.cboListColK.MaxLength = 20
        Me.cboListColK.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.MustBe = False
        Me.cboListColK.Name = "cboListColK"
        Me.cboListColK.ObjectJpName = ""
        Me.cboListColK.PressSearchMode = 0
        Me.cboListColK.Size = New System.Drawing.Size(120, 20)
        Me.cboListColK.SplitChr = ":"
        Me.cboListColK.SplitMode = 0
        Me.cboListColK.TabIndex = 11
        Me.cboListColK.Text = "0"
        Me.cboListColK.TextMode = 0
        Me.cboListColK.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.ZenkakuOnly = False
        '
        'cboListColM
        '
        Me.cboListColM.AllowLower = False
        Me.cboListColM.AllowNumber = False
        Me.cboListColM.AllowUpper = False
        Me.cboListColM.BackColorSet = ""
        Me.cboListColM.DecimalPlace = 0
        Me.cboListColM.FormatText = "###,###,###.##"
        Me.cboListColM.Fraction_Mode = False
        Me.cboListColM.FractionType = 1
        Me.cboListColM.HankakuOnly = False
        Me.cboListColM.HighlightText = True
        Me.cboListColM.Location = New System.Drawing.Point(630, 62)
        Me.cboListColM.MaxLength = 20
        Me.cboListColM.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.MustBe = False
        Me.cboListColM.Name = "cboListColM"
        Me.cboListColM.ObjectJpName = ""
        Me.cboListColM.PressSearchMode = 0
        Me.cboListColM.Size = New System.Drawing.Size(120, 20)
        Me.cboListColM.SplitChr = ":"
        Me.cboListColM.SplitMode = 0
        Me.cboListColM.TabIndex = 13
        Me.cboListColM.Text = "0"
        Me.cboListColM.TextMode = 0
        Me.cboListColM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.ZenkakuOnly = False
        '
        'cboListColO
        '
        Me.cboListColO.AllowLower = False
        Me.cboListColO.AllowNumber = False
        Me.cboListColO.AllowUpper = False
        Me.cboListColO.BackColorSet = ""
        Me.cboListColO.DecimalPlace = 0
        Me.cboListColO.FormatText = "###,###,###.##"
        Me.cboListColO.Fraction_Mode = False
        Me.cboListColO.FractionType = 1
        Me.cboListColO.HankakuOnly = False
        Me.cboListColO.HighlightText = True
        Me.cboListColO.Location = New System.Drawing.Point(752, 62)
        Me.cboListColO.MaxLength = 20
        Me.cboListColO.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.MustBe = False
        Me.cboListColO.Name = "cboListColO"
        Me.cboListColO.ObjectJpName = ""
        Me.cboListColO.PressSearchMode = 0
        Me.cboListColO.Size = New System.Drawing.Size(108, 20)
        Me.cboListColO.SplitChr = ":"
        Me.cboListColO.SplitMode = 0
        Me.cboListColO.TabIndex = 15
        Me.cboListColO.Text = "0"
        Me.cboListColO.TextMode = 0
        Me.cboListColO.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.ZenkakuOnly = False
        '
        'cboListColQ
        '
        Me.cboListColQ.AllowLower = False
        Me.cboListColQ.AllowNumber = False
        Me.cboListColQ.AllowUpper = False
        Me.cboListColQ.BackColorSet = ""
        Me.cboListColQ.DecimalPlace = 0
        Me.cboListColQ.FormatText = "###,###,###.##"
        Me.cboListColQ.Fraction_Mode = False
        Me.cboListColQ.FractionType = 1
        Me.cboListColQ.HankakuOnly = False
        Me.cboListColQ.HighlightText = True
        Me.cboListColQ.Location = New System.Drawing.Point(860, 62)
        Me.cboListColQ.MaxLength = 20
        Me.cboListColQ.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColQ.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColQ.MustBe = False
        Me.cboListColQ.Name = "cboListColQ"
        Me.cboListColQ.ObjectJpName = ""
        Me.cboListColQ.PressSearchMode = 0
        Me.cboListColQ.Size = New System.Drawing.Size(100, 20)
        Me.cboListColQ.SplitChr = ":"
        Me.cboListColQ.SplitMode = 0
        Me.cboListColQ.TabIndex = 17
        Me.cboListColQ.Text = "0"
        Me.cboListColQ.TextMode = 0
        Me.cboListColQ.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColQ.ZenkakuOnly = False
        '
        'cboListColR
        '
        Me.cboListColR.AllowLower = False
        Me.cboListColR.AllowNumber = False
        Me.cboListColR.AllowUpper = False
        Me.cboListColR.BackColorSet = ""
        Me.cboListColR.DecimalPlace = 0
        Me.cboListColR.FormatText = "###,###,###.##"
        Me.cboListColR.Fraction_Mode = False
        Me.cboListColR.FractionType = 1
        Me.cboListColR.HankakuOnly = False
        Me.cboListColR.HighlightText = True
        Me.cboListColR.Location = New System.Drawing.Point(860, 82)
        Me.cboListColR.MaxLength = 20
        Me.cboListColR.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.MustBe = False
        Me.cboListColR.Name = "cboListColR"
        Me.cboListColR.ObjectJpName = ""
        Me.cboListColR.PressSearchMode = 0
        Me.cboListColR.Size = New System.Drawing.Size(100, 20)
        Me.cboListColR.SplitChr = ":"
        Me.cboListColR.SplitMode = 0
        Me.cboListColR.TabIndex = 18
        Me.cboListColR.Text = "0"
        Me.cboListColR.TextMode = 0
        Me.cboListColR.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.ZenkakuOnly = False
        '
        'btnInputChange
        '
        Me.btnInputChange.BackColor = System.Drawing.Color.Blue
        Me.btnInputChange.ForeColor = System.Drawing.Color.White
        Me.btnInputChange.Location = New System.Drawing.Point(694, 16)
        Me.btnInputChange.Name = "btnInputChange"
        Me.btnInputChange.Size = New System.Drawing.Size(120, 45)
        Me.btnInputChange.TabIndex = 251
        Me.btnInputChange.Text = "明細入力"
        Me.btnInputChange.UseVisualStyleBackColor = False
        '
        'btnRowAdd
        '
        Me.btnRowAdd.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnRowAdd.Enabled = False
        Me.btnRowAdd.Location = New System.Drawing.Point(587, 268)
        Me.btnRowAdd.Name = "btnRowAdd"
        Me.btnRowAdd.Size = New System.Drawing.Size(151, 23)
        Me.btnRowAdd.TabIndex = 252
        Me.btnRowAdd.Text = "行追加"
        Me.btnRowAdd.UseVisualStyleBackColor = False
        '
        'btnBuyerChange
        '
        Me.btnBuyerChange.BackColor = System.Drawing.Color.Gold
        Me.btnBuyerChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBuyerChange.Location = New System.Drawing.Point(510, 23)
        Me.btnBuyerChange.Name = "btnBuyerChange"
        Me.btnBuyerChange.Size = New System.Drawing.Size(120, 20)
        Me.btnBuyerChange.TabIndex = 253
        Me.btnBuyerChange.Text = "発注者コード変更"
        Me.btnBuyerChange.UseVisualStyleBackColor = False
        Me.btnBuyerChange.Visible = False
        '
        'FrmV7TradeTelephone
        '
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Name = "FrmV7TradeTelephone"
        Me.Text = "電話受注入力"
        Me.Controls.SetChildIndex(Me.toolbtnB, 0)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.Controls.SetChildIndex(Me.ToolBar2, 0)
        Me.Controls.SetChildIndex(Me.ToolBar3, 0)
        Me.Controls.SetChildIndex(Me.toolbtnRec, 0)
        Me.Controls.SetChildIndex(Me.ctlPanel, 0)
        Me.Controls.SetChildIndex(Me.toolBtn1, 0)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        '日付・税率・計上日は 2 段目に置く
        Me.lblListColU.SetBounds(10, 110, 80, 20)
        Me.txtListColU.SetBounds(92, 110, 108, 20)
        Me.lblListColV.SetBounds(230, 110, 80, 20)
        Me.txtListColV.SetBounds(312, 110, 108, 20)
        Me.lblListCol2.SetBounds(450, 110, 80, 20)
        Me.txtListCol2.SetBounds(532, 110, 108, 20)
        Me.lblListColW.SetBounds(670, 110, 80, 20)
        Me.txtListColW.SetBounds(752, 110, 108, 20)
        '陳列場所コード・発注区分・税区分は 3 段目に置く
        Me.lblListCol5.SetBounds(10, 140, 80, 20)
        Me.txtListCol5.SetBounds(92, 140, 108, 20)
        Me.lblListCol3.SetBounds(230, 140, 80, 20)
        Me.cboListCol3.SetBounds(312, 140, 108, 20)
        Me.lblListCol4.SetBounds(450, 140, 80, 20)
        Me.cboListCol4.SetBounds(532, 140, 108, 20)
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
