Partial Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTradeTelephone))
        Me.cboListColA = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColB = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColC = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColD = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColE = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColF = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColG = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColH = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColI = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColJ = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColK = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColL = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColM = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColN = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColO = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColP = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColQ = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColR = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColS = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColT = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColU = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboListColV = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA2 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA3 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA4 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA5 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboDetailA6 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbtnNew = New System.Windows.Forms.ToolBarButton
        Me.toolbtnCorrect = New System.Windows.Forms.ToolBarButton
        Me.toolbtnDel = New System.Windows.Forms.ToolBarButton
        Me.toolbtnCancel = New System.Windows.Forms.ToolBar
        Me.ToolBar2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar3 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpList.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.Pfix6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.ctlImageList.Images.SetKeyName(9, "")
        '
        'cboWhere3
        '
        Me.cboWhere3.DropDownWidth = 121
        '
        'cboWhere2
        '
        Me.cboWhere2.DropDownWidth = 121
        '
        'cboWhere1
        '
        Me.cboWhere1.DropDownWidth = 121
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ToolTipText = "保存します"
        '
        'txtDetailC1
        '
        Me.txtDetailC1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        '
        'lblDetailF
        '
        Me.lblDetailF.Text = ""
        '
        'lblDetailE
        '
        Me.lblDetailE.Text = "商品分類細"
        '
        'lblDetailG
        '
        Me.lblDetailG.Text = "単位コード"
        '
        'cboDetailH1
        '
        Me.cboDetailH1.SplitMode = 1
        '
        'cboDetailH2
        '
        Me.cboDetailH2.SplitMode = 1
        '
        'cboDetailH3
        '
        Me.cboDetailH3.SplitMode = 1
        '
        'cboDetailH5
        '
        Me.cboDetailH5.SplitMode = 1
        '
        'cboDetailH4
        '
        Me.cboDetailH4.SplitMode = 1
        '
        'cboDetailH6
        '
        Me.cboDetailH6.SplitMode = 1
        '
        'cboWhere4
        '
        Me.cboWhere4.DropDownWidth = 121
        '
        'cboKeyNo
        '
        Me.cboKeyNo.AllowNumber = True
        Me.cboKeyNo.HankakuOnly = True
        Me.cboKeyNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.cboKeyNo.PressSearchMode = 0
        Me.cboKeyNo.Text = ""
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.cboListColV)
        Me.grpList.Controls.Add(Me.cboListColU)
        Me.grpList.Controls.Add(Me.cboListColT)
        Me.grpList.Controls.Add(Me.cboListColS)
        Me.grpList.Controls.Add(Me.cboListColR)
        Me.grpList.Controls.Add(Me.cboListColQ)
        Me.grpList.Controls.Add(Me.cboListColP)
        Me.grpList.Controls.Add(Me.cboListColO)
        Me.grpList.Controls.Add(Me.cboListColN)
        Me.grpList.Controls.Add(Me.cboListColM)
        Me.grpList.Controls.Add(Me.cboListColL)
        Me.grpList.Controls.Add(Me.cboListColK)
        Me.grpList.Controls.Add(Me.cboListColJ)
        Me.grpList.Controls.Add(Me.cboListColI)
        Me.grpList.Controls.Add(Me.cboListColH)
        Me.grpList.Controls.Add(Me.cboListColG)
        Me.grpList.Controls.Add(Me.cboListColF)
        Me.grpList.Controls.Add(Me.cboListColE)
        Me.grpList.Controls.Add(Me.cboListColD)
        Me.grpList.Controls.Add(Me.cboListColC)
        Me.grpList.Controls.Add(Me.cboListColB)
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
        Me.grpList.Controls.SetChildIndex(Me.cboListColB, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColD, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColF, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColG, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColH, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColL, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColN, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColP, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColS, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColT, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColU, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColV, 0)
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.cboDetailA6)
        Me.grpDetails.Controls.Add(Me.cboDetailA5)
        Me.grpDetails.Controls.Add(Me.cboDetailA4)
        Me.grpDetails.Controls.Add(Me.cboDetailA3)
        Me.grpDetails.Controls.Add(Me.cboDetailA2)
        Me.grpDetails.Controls.Add(Me.cboDetailA1)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.Pfix1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailS1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailT2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailR1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailQ1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailH1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailF1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailE1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailG1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailT2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailQ1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailR1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailS1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailM2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailN1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailI1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailJ1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailK1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailL1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailO1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailP1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailH1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailG1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailE1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailF1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtNo6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailC1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailA3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC6, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailC1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailB1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtDetailD1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailA, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailD, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailG, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailO, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailP, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailQ, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailR, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailB, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailC, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailE, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailI, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailK, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailS, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailF, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailH, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailT, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailJ, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailL, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.ScrollBar, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblNo, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailM, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblDetailN, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.cboDetailA6, 0)
        '
        'cboListCol8
        '
        Me.cboListCol8.MaxLength = 100
        '
        'cboListColW
        '
        Me.cboListColW.MaxLength = 100
        '
        'cboListColX
        '
        Me.cboListColX.MaxLength = 100
        '
        'cboListCol2
        '
        Me.cboListCol2.MaxLength = 100
        '
        'cboListCol7
        '
        Me.cboListCol7.MaxLength = 100
        '
        'cboListCol6
        '
        Me.cboListCol6.MaxLength = 100
        '
        'cboListCol5
        '
        Me.cboListCol5.MaxLength = 100
        '
        'cboListCol4
        '
        Me.cboListCol4.MaxLength = 100
        '
        'cboListCol3
        '
        Me.cboListCol3.MaxLength = 100
        '
        'cboListCol1
        '
        Me.cboListCol1.MaxLength = 100
        '
        'cboListColZ
        '
        Me.cboListColZ.MaxLength = 100
        '
        'cboListColY
        '
        Me.cboListColY.MaxLength = 100
        '
        'toolbtnB
        '
        Me.toolbtnB.Enabled = False
        Me.toolbtnB.Size = New System.Drawing.Size(112, 55)
        Me.toolbtnB.Visible = False
        '
        'toolbtnRec
        '
        Me.toolbtnRec.Location = New System.Drawing.Point(456, 1)
        Me.toolbtnRec.Size = New System.Drawing.Size(50, 55)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'cboListColA
        '
        Me.cboListColA.AllowLower = False
        Me.cboListColA.AllowNumber = False
        Me.cboListColA.AllowUpper = False
        Me.cboListColA.DecimalPlace = 0
        Me.cboListColA.DropDownWidth = 100
        Me.cboListColA.FormatText = "###,###,###.##"
        Me.cboListColA.Fraction_Mode = False
        Me.cboListColA.FractionType = 1
        Me.cboListColA.HankakuOnly = False
        Me.cboListColA.HighlightText = True
        Me.cboListColA.Location = New System.Drawing.Point(10, 62)
        Me.cboListColA.MaxLength = 100
        Me.cboListColA.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.MustBe = False
        Me.cboListColA.Name = "cboListColA"
        Me.cboListColA.ObjectJpName = ""
        Me.cboListColA.PressSearchMode = 0
        Me.cboListColA.Size = New System.Drawing.Size(100, 20)
        Me.cboListColA.SplitChr = ":"
        Me.cboListColA.SplitMode = 0
        Me.cboListColA.TabIndex = 12
        Me.cboListColA.TextMode = 0
        Me.cboListColA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColA.ZenkakuOnly = False
        '
        'cboListColB
        '
        Me.cboListColB.AllowLower = False
        Me.cboListColB.AllowNumber = False
        Me.cboListColB.AllowUpper = False
        Me.cboListColB.DecimalPlace = 0
        Me.cboListColB.FormatText = "###,###,###.##"
        Me.cboListColB.Fraction_Mode = False
        Me.cboListColB.FractionType = 1
        Me.cboListColB.HankakuOnly = False
        Me.cboListColB.HighlightText = True
        Me.cboListColB.Location = New System.Drawing.Point(10, 82)
        Me.cboListColB.MaxLength = 100
        Me.cboListColB.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColB.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColB.MustBe = False
        Me.cboListColB.Name = "cboListColB"
        Me.cboListColB.ObjectJpName = ""
        Me.cboListColB.PressSearchMode = 0
        Me.cboListColB.Size = New System.Drawing.Size(100, 20)
        Me.cboListColB.SplitChr = ":"
        Me.cboListColB.SplitMode = 0
        Me.cboListColB.TabIndex = 14
        Me.cboListColB.TextMode = 0
        Me.cboListColB.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColB.ZenkakuOnly = False
        '
        'cboListColC
        '
        Me.cboListColC.AllowLower = False
        Me.cboListColC.AllowNumber = False
        Me.cboListColC.AllowUpper = False
        Me.cboListColC.DecimalPlace = 0
        Me.cboListColC.FormatText = "###,###,###.##"
        Me.cboListColC.Fraction_Mode = False
        Me.cboListColC.FractionType = 1
        Me.cboListColC.HankakuOnly = False
        Me.cboListColC.HighlightText = True
        Me.cboListColC.Location = New System.Drawing.Point(110, 62)
        Me.cboListColC.MaxLength = 100
        Me.cboListColC.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MustBe = False
        Me.cboListColC.Name = "cboListColC"
        Me.cboListColC.ObjectJpName = ""
        Me.cboListColC.PressSearchMode = 0
        Me.cboListColC.Size = New System.Drawing.Size(100, 20)
        Me.cboListColC.SplitChr = ":"
        Me.cboListColC.SplitMode = 0
        Me.cboListColC.TabIndex = 16
        Me.cboListColC.TextMode = 0
        Me.cboListColC.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.ZenkakuOnly = False
        '
        'cboListColD
        '
        Me.cboListColD.AllowLower = False
        Me.cboListColD.AllowNumber = False
        Me.cboListColD.AllowUpper = False
        Me.cboListColD.DecimalPlace = 0
        Me.cboListColD.FormatText = "###,###,###.##"
        Me.cboListColD.Fraction_Mode = False
        Me.cboListColD.FractionType = 1
        Me.cboListColD.HankakuOnly = False
        Me.cboListColD.HighlightText = True
        Me.cboListColD.Location = New System.Drawing.Point(110, 82)
        Me.cboListColD.MaxLength = 100
        Me.cboListColD.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColD.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColD.MustBe = False
        Me.cboListColD.Name = "cboListColD"
        Me.cboListColD.ObjectJpName = ""
        Me.cboListColD.PressSearchMode = 0
        Me.cboListColD.Size = New System.Drawing.Size(100, 20)
        Me.cboListColD.SplitChr = ":"
        Me.cboListColD.SplitMode = 0
        Me.cboListColD.TabIndex = 18
        Me.cboListColD.TextMode = 0
        Me.cboListColD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColD.ZenkakuOnly = False
        '
        'cboListColE
        '
        Me.cboListColE.AllowLower = False
        Me.cboListColE.AllowNumber = False
        Me.cboListColE.AllowUpper = False
        Me.cboListColE.DecimalPlace = 0
        Me.cboListColE.DropDownWidth = 100
        Me.cboListColE.FormatText = "###,###,###.##"
        Me.cboListColE.Fraction_Mode = False
        Me.cboListColE.FractionType = 1
        Me.cboListColE.HankakuOnly = False
        Me.cboListColE.HighlightText = True
        Me.cboListColE.Location = New System.Drawing.Point(210, 62)
        Me.cboListColE.MaxLength = 100
        Me.cboListColE.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.MustBe = False
        Me.cboListColE.Name = "cboListColE"
        Me.cboListColE.ObjectJpName = ""
        Me.cboListColE.PressSearchMode = 0
        Me.cboListColE.Size = New System.Drawing.Size(100, 20)
        Me.cboListColE.SplitChr = ":"
        Me.cboListColE.SplitMode = 0
        Me.cboListColE.TabIndex = 20
        Me.cboListColE.Text = "0"
        Me.cboListColE.TextMode = 0
        Me.cboListColE.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColE.ZenkakuOnly = False
        '
        'cboListColF
        '
        Me.cboListColF.AllowLower = False
        Me.cboListColF.AllowNumber = False
        Me.cboListColF.AllowUpper = False
        Me.cboListColF.DecimalPlace = 0
        Me.cboListColF.FormatText = "###,###,###.##"
        Me.cboListColF.Fraction_Mode = False
        Me.cboListColF.FractionType = 1
        Me.cboListColF.HankakuOnly = False
        Me.cboListColF.HighlightText = True
        Me.cboListColF.Location = New System.Drawing.Point(210, 82)
        Me.cboListColF.MaxLength = 100
        Me.cboListColF.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColF.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColF.MustBe = False
        Me.cboListColF.Name = "cboListColF"
        Me.cboListColF.ObjectJpName = ""
        Me.cboListColF.PressSearchMode = 0
        Me.cboListColF.Size = New System.Drawing.Size(100, 20)
        Me.cboListColF.SplitChr = ":"
        Me.cboListColF.SplitMode = 0
        Me.cboListColF.TabIndex = 22
        Me.cboListColF.Text = "0"
        Me.cboListColF.TextMode = 0
        Me.cboListColF.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColF.ZenkakuOnly = False
        '
        'cboListColG
        '
        Me.cboListColG.AllowLower = False
        Me.cboListColG.AllowNumber = False
        Me.cboListColG.AllowUpper = False
        Me.cboListColG.DecimalPlace = 0
        Me.cboListColG.DropDownWidth = 100
        Me.cboListColG.FormatText = "###,###,###.##"
        Me.cboListColG.Fraction_Mode = False
        Me.cboListColG.FractionType = 1
        Me.cboListColG.HankakuOnly = False
        Me.cboListColG.HighlightText = True
        Me.cboListColG.Location = New System.Drawing.Point(310, 62)
        Me.cboListColG.MaxLength = 100
        Me.cboListColG.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColG.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColG.MustBe = False
        Me.cboListColG.Name = "cboListColG"
        Me.cboListColG.ObjectJpName = ""
        Me.cboListColG.PressSearchMode = 0
        Me.cboListColG.Size = New System.Drawing.Size(100, 20)
        Me.cboListColG.SplitChr = ":"
        Me.cboListColG.SplitMode = 0
        Me.cboListColG.TabIndex = 24
        Me.cboListColG.Text = "0"
        Me.cboListColG.TextMode = 0
        Me.cboListColG.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColG.ZenkakuOnly = False
        '
        'cboListColH
        '
        Me.cboListColH.AllowLower = False
        Me.cboListColH.AllowNumber = False
        Me.cboListColH.AllowUpper = False
        Me.cboListColH.DecimalPlace = 0
        Me.cboListColH.FormatText = "###,###,###.##"
        Me.cboListColH.Fraction_Mode = False
        Me.cboListColH.FractionType = 1
        Me.cboListColH.HankakuOnly = False
        Me.cboListColH.HighlightText = True
        Me.cboListColH.Location = New System.Drawing.Point(310, 82)
        Me.cboListColH.MaxLength = 100
        Me.cboListColH.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColH.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColH.MustBe = False
        Me.cboListColH.Name = "cboListColH"
        Me.cboListColH.ObjectJpName = ""
        Me.cboListColH.PressSearchMode = 0
        Me.cboListColH.Size = New System.Drawing.Size(100, 20)
        Me.cboListColH.SplitChr = ":"
        Me.cboListColH.SplitMode = 0
        Me.cboListColH.TabIndex = 26
        Me.cboListColH.Text = "0"
        Me.cboListColH.TextMode = 0
        Me.cboListColH.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColH.ZenkakuOnly = False
        '
        'cboListColI
        '
        Me.cboListColI.AllowLower = False
        Me.cboListColI.AllowNumber = False
        Me.cboListColI.AllowUpper = False
        Me.cboListColI.DecimalPlace = 0
        Me.cboListColI.FormatText = "###,###,###.##"
        Me.cboListColI.Fraction_Mode = False
        Me.cboListColI.FractionType = 1
        Me.cboListColI.HankakuOnly = False
        Me.cboListColI.HighlightText = True
        Me.cboListColI.Location = New System.Drawing.Point(410, 62)
        Me.cboListColI.MaxLength = 100
        Me.cboListColI.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColI.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColI.MustBe = False
        Me.cboListColI.Name = "cboListColI"
        Me.cboListColI.ObjectJpName = ""
        Me.cboListColI.PressSearchMode = 0
        Me.cboListColI.Size = New System.Drawing.Size(100, 20)
        Me.cboListColI.SplitChr = ":"
        Me.cboListColI.SplitMode = 0
        Me.cboListColI.TabIndex = 28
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
        Me.cboListColJ.DecimalPlace = 0
        Me.cboListColJ.FormatText = "###,###,###.##"
        Me.cboListColJ.Fraction_Mode = False
        Me.cboListColJ.FractionType = 1
        Me.cboListColJ.HankakuOnly = False
        Me.cboListColJ.HighlightText = True
        Me.cboListColJ.Location = New System.Drawing.Point(410, 82)
        Me.cboListColJ.MaxLength = 100
        Me.cboListColJ.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColJ.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColJ.MustBe = False
        Me.cboListColJ.Name = "cboListColJ"
        Me.cboListColJ.ObjectJpName = ""
        Me.cboListColJ.PressSearchMode = 0
        Me.cboListColJ.Size = New System.Drawing.Size(100, 20)
        Me.cboListColJ.SplitChr = ":"
        Me.cboListColJ.SplitMode = 0
        Me.cboListColJ.TabIndex = 30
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
        Me.cboListColK.DecimalPlace = 0
        Me.cboListColK.DropDownWidth = 120
        Me.cboListColK.FormatText = "###,###,###.##"
        Me.cboListColK.Fraction_Mode = False
        Me.cboListColK.FractionType = 1
        Me.cboListColK.HankakuOnly = False
        Me.cboListColK.HighlightText = True
        Me.cboListColK.Location = New System.Drawing.Point(510, 62)
        Me.cboListColK.MaxLength = 100
        Me.cboListColK.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.MustBe = False
        Me.cboListColK.Name = "cboListColK"
        Me.cboListColK.ObjectJpName = ""
        Me.cboListColK.PressSearchMode = 0
        Me.cboListColK.Size = New System.Drawing.Size(120, 20)
        Me.cboListColK.SplitChr = ":"
        Me.cboListColK.SplitMode = 0
        Me.cboListColK.TabIndex = 32
        Me.cboListColK.Text = "0"
        Me.cboListColK.TextMode = 0
        Me.cboListColK.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColK.ZenkakuOnly = False
        '
        'cboListColL
        '
        Me.cboListColL.AllowLower = False
        Me.cboListColL.AllowNumber = False
        Me.cboListColL.AllowUpper = False
        Me.cboListColL.DecimalPlace = 0
        Me.cboListColL.FormatText = "###,###,###.##"
        Me.cboListColL.Fraction_Mode = False
        Me.cboListColL.FractionType = 1
        Me.cboListColL.HankakuOnly = False
        Me.cboListColL.HighlightText = True
        Me.cboListColL.Location = New System.Drawing.Point(510, 82)
        Me.cboListColL.MaxLength = 100
        Me.cboListColL.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColL.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColL.MustBe = False
        Me.cboListColL.Name = "cboListColL"
        Me.cboListColL.ObjectJpName = ""
        Me.cboListColL.PressSearchMode = 0
        Me.cboListColL.Size = New System.Drawing.Size(120, 20)
        Me.cboListColL.SplitChr = ":"
        Me.cboListColL.SplitMode = 0
        Me.cboListColL.TabIndex = 34
        Me.cboListColL.Text = "0"
        Me.cboListColL.TextMode = 0
        Me.cboListColL.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColL.ZenkakuOnly = False
        '
        'cboListColM
        '
        Me.cboListColM.AllowLower = False
        Me.cboListColM.AllowNumber = False
        Me.cboListColM.AllowUpper = False
        Me.cboListColM.DecimalPlace = 0
        Me.cboListColM.DropDownWidth = 120
        Me.cboListColM.FormatText = "###,###,###.##"
        Me.cboListColM.Fraction_Mode = False
        Me.cboListColM.FractionType = 1
        Me.cboListColM.HankakuOnly = False
        Me.cboListColM.HighlightText = True
        Me.cboListColM.Location = New System.Drawing.Point(630, 62)
        Me.cboListColM.MaxLength = 100
        Me.cboListColM.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.MustBe = False
        Me.cboListColM.Name = "cboListColM"
        Me.cboListColM.ObjectJpName = ""
        Me.cboListColM.PressSearchMode = 0
        Me.cboListColM.Size = New System.Drawing.Size(120, 20)
        Me.cboListColM.SplitChr = ":"
        Me.cboListColM.SplitMode = 0
        Me.cboListColM.TabIndex = 36
        Me.cboListColM.Text = "0"
        Me.cboListColM.TextMode = 0
        Me.cboListColM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColM.ZenkakuOnly = False
        '
        'cboListColN
        '
        Me.cboListColN.AllowLower = False
        Me.cboListColN.AllowNumber = False
        Me.cboListColN.AllowUpper = False
        Me.cboListColN.DecimalPlace = 0
        Me.cboListColN.FormatText = "###,###,###.##"
        Me.cboListColN.Fraction_Mode = False
        Me.cboListColN.FractionType = 1
        Me.cboListColN.HankakuOnly = False
        Me.cboListColN.HighlightText = True
        Me.cboListColN.Location = New System.Drawing.Point(630, 82)
        Me.cboListColN.MaxLength = 100
        Me.cboListColN.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColN.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColN.MustBe = False
        Me.cboListColN.Name = "cboListColN"
        Me.cboListColN.ObjectJpName = ""
        Me.cboListColN.PressSearchMode = 0
        Me.cboListColN.Size = New System.Drawing.Size(120, 20)
        Me.cboListColN.SplitChr = ":"
        Me.cboListColN.SplitMode = 0
        Me.cboListColN.TabIndex = 38
        Me.cboListColN.Text = "0"
        Me.cboListColN.TextMode = 0
        Me.cboListColN.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColN.ZenkakuOnly = False
        '
        'cboListColO
        '
        Me.cboListColO.AllowLower = False
        Me.cboListColO.AllowNumber = False
        Me.cboListColO.AllowUpper = False
        Me.cboListColO.DecimalPlace = 0
        Me.cboListColO.DropDownWidth = 120
        Me.cboListColO.FormatText = "###,###,###.##"
        Me.cboListColO.Fraction_Mode = False
        Me.cboListColO.FractionType = 1
        Me.cboListColO.HankakuOnly = False
        Me.cboListColO.HighlightText = True
        Me.cboListColO.Location = New System.Drawing.Point(750, 62)
        Me.cboListColO.MaxLength = 100
        Me.cboListColO.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.MustBe = False
        Me.cboListColO.Name = "cboListColO"
        Me.cboListColO.ObjectJpName = ""
        Me.cboListColO.PressSearchMode = 0
        Me.cboListColO.Size = New System.Drawing.Size(110, 20)
        Me.cboListColO.SplitChr = ":"
        Me.cboListColO.SplitMode = 0
        Me.cboListColO.TabIndex = 40
        Me.cboListColO.Text = "0"
        Me.cboListColO.TextMode = 0
        Me.cboListColO.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColO.ZenkakuOnly = False
        '
        'cboListColP
        '
        Me.cboListColP.AllowLower = False
        Me.cboListColP.AllowNumber = False
        Me.cboListColP.AllowUpper = False
        Me.cboListColP.DecimalPlace = 0
        Me.cboListColP.FormatText = "###,###,###.##"
        Me.cboListColP.Fraction_Mode = False
        Me.cboListColP.FractionType = 1
        Me.cboListColP.HankakuOnly = False
        Me.cboListColP.HighlightText = True
        Me.cboListColP.Location = New System.Drawing.Point(750, 82)
        Me.cboListColP.MaxLength = 100
        Me.cboListColP.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColP.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColP.MustBe = False
        Me.cboListColP.Name = "cboListColP"
        Me.cboListColP.ObjectJpName = ""
        Me.cboListColP.PressSearchMode = 0
        Me.cboListColP.Size = New System.Drawing.Size(110, 20)
        Me.cboListColP.SplitChr = ":"
        Me.cboListColP.SplitMode = 0
        Me.cboListColP.TabIndex = 42
        Me.cboListColP.Text = "0"
        Me.cboListColP.TextMode = 0
        Me.cboListColP.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColP.ZenkakuOnly = False
        '
        'cboListColQ
        '
        Me.cboListColQ.AllowLower = False
        Me.cboListColQ.AllowNumber = False
        Me.cboListColQ.AllowUpper = False
        Me.cboListColQ.DecimalPlace = 0
        Me.cboListColQ.FormatText = "###,###,###.##"
        Me.cboListColQ.Fraction_Mode = False
        Me.cboListColQ.FractionType = 1
        Me.cboListColQ.HankakuOnly = False
        Me.cboListColQ.HighlightText = True
        Me.cboListColQ.Location = New System.Drawing.Point(860, 62)
        Me.cboListColQ.MaxLength = 100
        Me.cboListColQ.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColQ.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColQ.MustBe = False
        Me.cboListColQ.Name = "cboListColQ"
        Me.cboListColQ.ObjectJpName = ""
        Me.cboListColQ.PressSearchMode = 0
        Me.cboListColQ.Size = New System.Drawing.Size(100, 20)
        Me.cboListColQ.SplitChr = ":"
        Me.cboListColQ.SplitMode = 0
        Me.cboListColQ.TabIndex = 44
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
        Me.cboListColR.DecimalPlace = 0
        Me.cboListColR.FormatText = "###,###,###.##"
        Me.cboListColR.Fraction_Mode = False
        Me.cboListColR.FractionType = 1
        Me.cboListColR.HankakuOnly = False
        Me.cboListColR.HighlightText = True
        Me.cboListColR.Location = New System.Drawing.Point(860, 82)
        Me.cboListColR.MaxLength = 100
        Me.cboListColR.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.MustBe = False
        Me.cboListColR.Name = "cboListColR"
        Me.cboListColR.ObjectJpName = ""
        Me.cboListColR.PressSearchMode = 0
        Me.cboListColR.Size = New System.Drawing.Size(100, 20)
        Me.cboListColR.SplitChr = ":"
        Me.cboListColR.SplitMode = 0
        Me.cboListColR.TabIndex = 46
        Me.cboListColR.Text = "0"
        Me.cboListColR.TextMode = 0
        Me.cboListColR.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColR.ZenkakuOnly = False
        '
        'cboListColS
        '
        Me.cboListColS.AllowLower = False
        Me.cboListColS.AllowNumber = False
        Me.cboListColS.AllowUpper = False
        Me.cboListColS.DecimalPlace = 0
        Me.cboListColS.FormatText = "###,###,###.##"
        Me.cboListColS.Fraction_Mode = False
        Me.cboListColS.FractionType = 1
        Me.cboListColS.HankakuOnly = False
        Me.cboListColS.HighlightText = True
        Me.cboListColS.Location = New System.Drawing.Point(10, 140)
        Me.cboListColS.MaxLength = 100
        Me.cboListColS.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColS.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColS.MustBe = False
        Me.cboListColS.Name = "cboListColS"
        Me.cboListColS.ObjectJpName = ""
        Me.cboListColS.PressSearchMode = 0
        Me.cboListColS.Size = New System.Drawing.Size(100, 20)
        Me.cboListColS.SplitChr = ":"
        Me.cboListColS.SplitMode = 0
        Me.cboListColS.TabIndex = 48
        Me.cboListColS.Text = "0"
        Me.cboListColS.TextMode = 0
        Me.cboListColS.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColS.ZenkakuOnly = False
        '
        'cboListColT
        '
        Me.cboListColT.AllowLower = False
        Me.cboListColT.AllowNumber = False
        Me.cboListColT.AllowUpper = False
        Me.cboListColT.DecimalPlace = 0
        Me.cboListColT.FormatText = "###,###,###.##"
        Me.cboListColT.Fraction_Mode = False
        Me.cboListColT.FractionType = 1
        Me.cboListColT.HankakuOnly = False
        Me.cboListColT.HighlightText = True
        Me.cboListColT.Location = New System.Drawing.Point(10, 160)
        Me.cboListColT.MaxLength = 100
        Me.cboListColT.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColT.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColT.MustBe = False
        Me.cboListColT.Name = "cboListColT"
        Me.cboListColT.ObjectJpName = ""
        Me.cboListColT.PressSearchMode = 0
        Me.cboListColT.Size = New System.Drawing.Size(100, 20)
        Me.cboListColT.SplitChr = ":"
        Me.cboListColT.SplitMode = 0
        Me.cboListColT.TabIndex = 50
        Me.cboListColT.Text = "0"
        Me.cboListColT.TextMode = 0
        Me.cboListColT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColT.ZenkakuOnly = False
        '
        'cboListColU
        '
        Me.cboListColU.AllowLower = False
        Me.cboListColU.AllowNumber = False
        Me.cboListColU.AllowUpper = False
        Me.cboListColU.DecimalPlace = 0
        Me.cboListColU.FormatText = "###,###,###.##"
        Me.cboListColU.Fraction_Mode = False
        Me.cboListColU.FractionType = 1
        Me.cboListColU.HankakuOnly = False
        Me.cboListColU.HighlightText = True
        Me.cboListColU.Location = New System.Drawing.Point(110, 140)
        Me.cboListColU.MaxLength = 100
        Me.cboListColU.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColU.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColU.MustBe = False
        Me.cboListColU.Name = "cboListColU"
        Me.cboListColU.ObjectJpName = ""
        Me.cboListColU.PressSearchMode = 0
        Me.cboListColU.Size = New System.Drawing.Size(100, 20)
        Me.cboListColU.SplitChr = ":"
        Me.cboListColU.SplitMode = 0
        Me.cboListColU.TabIndex = 52
        Me.cboListColU.Text = "0"
        Me.cboListColU.TextMode = 0
        Me.cboListColU.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColU.ZenkakuOnly = False
        '
        'cboListColV
        '
        Me.cboListColV.AllowLower = False
        Me.cboListColV.AllowNumber = False
        Me.cboListColV.AllowUpper = False
        Me.cboListColV.DecimalPlace = 0
        Me.cboListColV.FormatText = "###,###,###.##"
        Me.cboListColV.Fraction_Mode = False
        Me.cboListColV.FractionType = 1
        Me.cboListColV.HankakuOnly = False
        Me.cboListColV.HighlightText = True
        Me.cboListColV.Location = New System.Drawing.Point(110, 160)
        Me.cboListColV.MaxLength = 100
        Me.cboListColV.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColV.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColV.MustBe = False
        Me.cboListColV.Name = "cboListColV"
        Me.cboListColV.ObjectJpName = ""
        Me.cboListColV.PressSearchMode = 0
        Me.cboListColV.Size = New System.Drawing.Size(100, 20)
        Me.cboListColV.SplitChr = ":"
        Me.cboListColV.SplitMode = 0
        Me.cboListColV.TabIndex = 54
        Me.cboListColV.Text = "0"
        Me.cboListColV.TextMode = 0
        Me.cboListColV.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColV.ZenkakuOnly = False
        '
        'cboDetailA1
        '
        Me.cboDetailA1.AllowLower = False
        Me.cboDetailA1.AllowNumber = False
        Me.cboDetailA1.AllowUpper = False
        Me.cboDetailA1.DecimalPlace = 0
        Me.cboDetailA1.DropDownWidth = 200
        Me.cboDetailA1.FormatText = "###,###,###.##"
        Me.cboDetailA1.Fraction_Mode = False
        Me.cboDetailA1.FractionType = 1
        Me.cboDetailA1.HankakuOnly = False
        Me.cboDetailA1.HighlightText = True
        Me.cboDetailA1.Location = New System.Drawing.Point(12, 62)
        Me.cboDetailA1.MaxLength = 20
        Me.cboDetailA1.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA1.MustBe = False
        Me.cboDetailA1.Name = "cboDetailA1"
        Me.cboDetailA1.ObjectJpName = ""
        Me.cboDetailA1.PressSearchMode = 1
        Me.cboDetailA1.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA1.SplitChr = ":"
        Me.cboDetailA1.SplitMode = 0
        Me.cboDetailA1.TabIndex = 102
        Me.cboDetailA1.Tag = "cboDetailA"
        Me.cboDetailA1.Text = "0"
        Me.cboDetailA1.TextMode = 0
        Me.cboDetailA1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA1.ZenkakuOnly = False
        '
        'cboDetailA2
        '
        Me.cboDetailA2.AllowLower = False
        Me.cboDetailA2.AllowNumber = False
        Me.cboDetailA2.AllowUpper = False
        Me.cboDetailA2.DecimalPlace = 0
        Me.cboDetailA2.DropDownWidth = 200
        Me.cboDetailA2.FormatText = "###,###,###.##"
        Me.cboDetailA2.Fraction_Mode = False
        Me.cboDetailA2.FractionType = 1
        Me.cboDetailA2.HankakuOnly = False
        Me.cboDetailA2.HighlightText = True
        Me.cboDetailA2.Location = New System.Drawing.Point(12, 104)
        Me.cboDetailA2.MaxLength = 20
        Me.cboDetailA2.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA2.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA2.MustBe = False
        Me.cboDetailA2.Name = "cboDetailA2"
        Me.cboDetailA2.ObjectJpName = ""
        Me.cboDetailA2.PressSearchMode = 1
        Me.cboDetailA2.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA2.SplitChr = ":"
        Me.cboDetailA2.SplitMode = 0
        Me.cboDetailA2.TabIndex = 202
        Me.cboDetailA2.Tag = "cboDetailA"
        Me.cboDetailA2.Text = "0"
        Me.cboDetailA2.TextMode = 0
        Me.cboDetailA2.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA2.ZenkakuOnly = False
        '
        'cboDetailA3
        '
        Me.cboDetailA3.AllowLower = False
        Me.cboDetailA3.AllowNumber = False
        Me.cboDetailA3.AllowUpper = False
        Me.cboDetailA3.DecimalPlace = 0
        Me.cboDetailA3.DropDownWidth = 200
        Me.cboDetailA3.FormatText = "###,###,###.##"
        Me.cboDetailA3.Fraction_Mode = False
        Me.cboDetailA3.FractionType = 1
        Me.cboDetailA3.HankakuOnly = False
        Me.cboDetailA3.HighlightText = True
        Me.cboDetailA3.Location = New System.Drawing.Point(12, 146)
        Me.cboDetailA3.MaxLength = 20
        Me.cboDetailA3.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA3.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA3.MustBe = False
        Me.cboDetailA3.Name = "cboDetailA3"
        Me.cboDetailA3.ObjectJpName = ""
        Me.cboDetailA3.PressSearchMode = 1
        Me.cboDetailA3.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA3.SplitChr = ":"
        Me.cboDetailA3.SplitMode = 0
        Me.cboDetailA3.TabIndex = 302
        Me.cboDetailA3.Tag = "cboDetailA"
        Me.cboDetailA3.Text = "0"
        Me.cboDetailA3.TextMode = 0
        Me.cboDetailA3.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA3.ZenkakuOnly = False
        '
        'cboDetailA4
        '
        Me.cboDetailA4.AllowLower = False
        Me.cboDetailA4.AllowNumber = False
        Me.cboDetailA4.AllowUpper = False
        Me.cboDetailA4.DecimalPlace = 0
        Me.cboDetailA4.DropDownWidth = 200
        Me.cboDetailA4.FormatText = "###,###,###.##"
        Me.cboDetailA4.Fraction_Mode = False
        Me.cboDetailA4.FractionType = 1
        Me.cboDetailA4.HankakuOnly = False
        Me.cboDetailA4.HighlightText = True
        Me.cboDetailA4.Location = New System.Drawing.Point(12, 188)
        Me.cboDetailA4.MaxLength = 20
        Me.cboDetailA4.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA4.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA4.MustBe = False
        Me.cboDetailA4.Name = "cboDetailA4"
        Me.cboDetailA4.ObjectJpName = ""
        Me.cboDetailA4.PressSearchMode = 1
        Me.cboDetailA4.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA4.SplitChr = ":"
        Me.cboDetailA4.SplitMode = 0
        Me.cboDetailA4.TabIndex = 402
        Me.cboDetailA4.Tag = "cboDetailA"
        Me.cboDetailA4.Text = "0"
        Me.cboDetailA4.TextMode = 0
        Me.cboDetailA4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA4.ZenkakuOnly = False
        '
        'cboDetailA5
        '
        Me.cboDetailA5.AllowLower = False
        Me.cboDetailA5.AllowNumber = False
        Me.cboDetailA5.AllowUpper = False
        Me.cboDetailA5.DecimalPlace = 0
        Me.cboDetailA5.DropDownWidth = 200
        Me.cboDetailA5.FormatText = "###,###,###.##"
        Me.cboDetailA5.Fraction_Mode = False
        Me.cboDetailA5.FractionType = 1
        Me.cboDetailA5.HankakuOnly = False
        Me.cboDetailA5.HighlightText = True
        Me.cboDetailA5.Location = New System.Drawing.Point(12, 230)
        Me.cboDetailA5.MaxLength = 20
        Me.cboDetailA5.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA5.MustBe = False
        Me.cboDetailA5.Name = "cboDetailA5"
        Me.cboDetailA5.ObjectJpName = ""
        Me.cboDetailA5.PressSearchMode = 1
        Me.cboDetailA5.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA5.SplitChr = ":"
        Me.cboDetailA5.SplitMode = 0
        Me.cboDetailA5.TabIndex = 502
        Me.cboDetailA5.Tag = "cboDetailA"
        Me.cboDetailA5.Text = "0"
        Me.cboDetailA5.TextMode = 0
        Me.cboDetailA5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA5.ZenkakuOnly = False
        '
        'cboDetailA6
        '
        Me.cboDetailA6.AllowLower = False
        Me.cboDetailA6.AllowNumber = False
        Me.cboDetailA6.AllowUpper = False
        Me.cboDetailA6.DecimalPlace = 0
        Me.cboDetailA6.DropDownWidth = 200
        Me.cboDetailA6.FormatText = "###,###,###.##"
        Me.cboDetailA6.Fraction_Mode = False
        Me.cboDetailA6.FractionType = 1
        Me.cboDetailA6.HankakuOnly = False
        Me.cboDetailA6.HighlightText = True
        Me.cboDetailA6.Location = New System.Drawing.Point(12, 272)
        Me.cboDetailA6.MaxLength = 20
        Me.cboDetailA6.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA6.MustBe = False
        Me.cboDetailA6.Name = "cboDetailA6"
        Me.cboDetailA6.ObjectJpName = ""
        Me.cboDetailA6.PressSearchMode = 1
        Me.cboDetailA6.Size = New System.Drawing.Size(109, 20)
        Me.cboDetailA6.SplitChr = ":"
        Me.cboDetailA6.SplitMode = 0
        Me.cboDetailA6.TabIndex = 602
        Me.cboDetailA6.Tag = "cboDetailA"
        Me.cboDetailA6.Text = "0"
        Me.cboDetailA6.TextMode = 0
        Me.cboDetailA6.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDetailA6.ZenkakuOnly = False
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNew, Me.toolbtnCorrect, Me.toolbtnDel})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolBar1.ImageList = Me.ctlImageList
        Me.ToolBar1.Location = New System.Drawing.Point(10, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(120, 55)
        Me.ToolBar1.TabIndex = 16
        '
        'toolbtnNew
        '
        Me.toolbtnNew.ImageIndex = 3
        Me.toolbtnNew.Name = "toolbtnNew"
        Me.toolbtnNew.Text = "新規"
        Me.toolbtnNew.ToolTipText = "新規作成します"
        '
        'toolbtnCorrect
        '
        Me.toolbtnCorrect.ImageIndex = 4
        Me.toolbtnCorrect.Name = "toolbtnCorrect"
        Me.toolbtnCorrect.Text = "変更"
        Me.toolbtnCorrect.ToolTipText = "変更します"
        '
        'toolbtnDel
        '
        Me.toolbtnDel.ImageIndex = 9
        Me.toolbtnDel.Name = "toolbtnDel"
        Me.toolbtnDel.Text = "削除"
        Me.toolbtnDel.ToolTipText = "削除します"
        '
        'toolbtnCancel
        '
        Me.toolbtnCancel.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnCancel.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBar2})
        Me.toolbtnCancel.ButtonSize = New System.Drawing.Size(32, 50)
        Me.toolbtnCancel.Divider = False
        Me.toolbtnCancel.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnCancel.DropDownArrows = True
        Me.toolbtnCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolbtnCancel.ImageList = Me.ctlImageList
        Me.toolbtnCancel.Location = New System.Drawing.Point(512, 1)
        Me.toolbtnCancel.Name = "toolbtnCancel"
        Me.toolbtnCancel.ShowToolTips = True
        Me.toolbtnCancel.Size = New System.Drawing.Size(50, 55)
        Me.toolbtnCancel.TabIndex = 17
        '
        'ToolBar2
        '
        Me.ToolBar2.ImageIndex = 6
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Text = "取消"
        Me.ToolBar2.ToolTipText = "取り消します"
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
        Me.ToolBar3.Location = New System.Drawing.Point(624, 1)
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.ShowToolTips = True
        Me.ToolBar3.Size = New System.Drawing.Size(64, 55)
        Me.ToolBar3.TabIndex = 18
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "商品マスタ"
        Me.ToolBarButton1.ToolTipText = "商品マスタメンテナンス画面を開きます"
        '
        'FrmTradeTelephone
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Controls.Add(Me.ToolBar3)
        Me.Controls.Add(Me.toolbtnCancel)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmTradeTelephone"
        Me.Text = "電話受注入力"
        Me.Controls.SetChildIndex(Me.ctlPanel, 0)
        Me.Controls.SetChildIndex(Me.toolBtn1, 0)
        Me.Controls.SetChildIndex(Me.toolbtnB, 0)
        Me.Controls.SetChildIndex(Me.toolbtnRec, 0)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.Controls.SetChildIndex(Me.toolbtnCancel, 0)
        Me.Controls.SetChildIndex(Me.ToolBar3, 0)
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.Pfix6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
