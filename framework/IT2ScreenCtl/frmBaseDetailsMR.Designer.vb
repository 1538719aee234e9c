Namespace IT2ScreenCtl
    Partial Public Class frmBaseDetailsMR
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents grpDetails As GroupBox
        Protected Friend WithEvents tbbExit As ToolBarButton
        Protected Friend WithEvents grpList As GroupBox
        Protected Friend WithEvents grpWhere As GroupBox
        Protected Friend WithEvents GcMultiRow1 As IT2EXECMultiRow.GcMultiRow
        Protected Friend WithEvents txtDetailKey As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColA As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColB As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColC As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColD As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColE As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColF As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColG As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColH As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColI As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents cboListColW As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColX As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColY As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColZ As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents lblListColJ As Label
        Protected Friend WithEvents lblListColK As Label
        Protected Friend WithEvents lblListColL As Label
        Protected Friend WithEvents lblListColM As Label
        Protected Friend WithEvents lblListColN As Label
        Protected Friend WithEvents lblListColO As Label
        Protected Friend WithEvents lblListColP As Label
        Protected Friend WithEvents lblListColQ As Label
        Protected Friend WithEvents lblListColR As Label
        Protected Friend WithEvents lblListColS As Label
        Protected Friend WithEvents lblListColT As Label
        Protected Friend WithEvents lblListColU As Label
        Protected Friend WithEvents lblListColV As Label
        Protected Friend WithEvents lblListColW As Label
        Protected Friend WithEvents lblListColX As Label
        Protected Friend WithEvents lblListColY As Label
        Protected Friend WithEvents lblListColZ As Label
        Protected Friend WithEvents toolBtn1 As ToolBar
        Protected Friend WithEvents toolbtnB As ToolBar
        Protected Friend WithEvents txtKeyNo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColJ As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColK As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColL As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColM As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColN As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColO As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColP As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColQ As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColR As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColS As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColT As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColU As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColV As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColW As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColX As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColY As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColZ As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents cboKeyNo As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol7 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol8 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents ctlPanel As Panel
        Protected Friend WithEvents lblKeyNo As Label
        Protected Friend WithEvents lblListCol1 As Label
        Protected Friend WithEvents lblListCol2 As Label
        Protected Friend WithEvents lblListCol3 As Label
        Protected Friend WithEvents lblListCol4 As Label
        Protected Friend WithEvents lblListCol5 As Label
        Protected Friend WithEvents lblListCol6 As Label
        Protected Friend WithEvents lblListCol7 As Label
        Protected Friend WithEvents lblListCol8 As Label
        Protected Friend WithEvents lblListColA As Label
        Protected Friend WithEvents lblListColB As Label
        Protected Friend WithEvents lblListColC As Label
        Protected Friend WithEvents lblListColD As Label
        Protected Friend WithEvents lblListColE As Label
        Protected Friend WithEvents lblListColF As Label
        Protected Friend WithEvents lblListColG As Label
        Protected Friend WithEvents lblListColH As Label
        Protected Friend WithEvents lblListColI As Label
        Protected Friend WithEvents lblPaging As Label
        Protected Friend WithEvents lblTotal1 As Label
        Protected Friend WithEvents lblTotal2 As Label
        Protected Friend WithEvents lblTotal3 As Label
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents oemImageList As ImageList
        Protected Friend WithEvents picBefore As PictureBox
        Protected Friend WithEvents picNext As PictureBox
        Protected Friend WithEvents toolbtnRec As ToolBar
        Protected Friend WithEvents ToolBarButton2 As ToolBarButton

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            grpDetails = New GroupBox() : grpDetails.Name = "grpDetails"
            grpList = New GroupBox() : grpList.Name = "grpList"
            grpWhere = New GroupBox() : grpWhere.Name = "grpWhere"
            GcMultiRow1 = New IT2EXECMultiRow.GcMultiRow() : GcMultiRow1.Name = "GcMultiRow1"
            txtDetailKey = New IT2CommonLib.IT2EXCtextBox() : txtDetailKey.Name = "txtDetailKey"
            txtListCol1 = New IT2CommonLib.IT2EXCtextBox() : txtListCol1.Name = "txtListCol1"
            txtListCol2 = New IT2CommonLib.IT2EXCtextBox() : txtListCol2.Name = "txtListCol2"
            txtListCol3 = New IT2CommonLib.IT2EXCtextBox() : txtListCol3.Name = "txtListCol3"
            txtListCol4 = New IT2CommonLib.IT2EXCtextBox() : txtListCol4.Name = "txtListCol4"
            txtListCol5 = New IT2CommonLib.IT2EXCtextBox() : txtListCol5.Name = "txtListCol5"
            txtListCol6 = New IT2CommonLib.IT2EXCtextBox() : txtListCol6.Name = "txtListCol6"
            txtListCol7 = New IT2CommonLib.IT2EXCtextBox() : txtListCol7.Name = "txtListCol7"
            txtListCol8 = New IT2CommonLib.IT2EXCtextBox() : txtListCol8.Name = "txtListCol8"
            txtListColA = New IT2CommonLib.IT2EXCtextBox() : txtListColA.Name = "txtListColA"
            txtListColB = New IT2CommonLib.IT2EXCtextBox() : txtListColB.Name = "txtListColB"
            txtListColC = New IT2CommonLib.IT2EXCtextBox() : txtListColC.Name = "txtListColC"
            txtListColD = New IT2CommonLib.IT2EXCtextBox() : txtListColD.Name = "txtListColD"
            txtListColE = New IT2CommonLib.IT2EXCtextBox() : txtListColE.Name = "txtListColE"
            txtListColF = New IT2CommonLib.IT2EXCtextBox() : txtListColF.Name = "txtListColF"
            txtListColG = New IT2CommonLib.IT2EXCtextBox() : txtListColG.Name = "txtListColG"
            txtListColH = New IT2CommonLib.IT2EXCtextBox() : txtListColH.Name = "txtListColH"
            txtListColI = New IT2CommonLib.IT2EXCtextBox() : txtListColI.Name = "txtListColI"
            txtPageMax = New IT2CommonLib.IT2EXCtextBox() : txtPageMax.Name = "txtPageMax"
            txtPageNow = New IT2CommonLib.IT2EXCtextBox() : txtPageNow.Name = "txtPageNow"
            txtTotal1 = New IT2CommonLib.IT2EXCtextBox() : txtTotal1.Name = "txtTotal1"
            txtTotal2 = New IT2CommonLib.IT2EXCtextBox() : txtTotal2.Name = "txtTotal2"
            txtTotal3 = New IT2CommonLib.IT2EXCtextBox() : txtTotal3.Name = "txtTotal3"
            cboListColW = New IT2CommonLib.IT2EXCcmbBox() : cboListColW.Name = "cboListColW"
            cboListColX = New IT2CommonLib.IT2EXCcmbBox() : cboListColX.Name = "cboListColX"
            cboListColY = New IT2CommonLib.IT2EXCcmbBox() : cboListColY.Name = "cboListColY"
            cboListColZ = New IT2CommonLib.IT2EXCcmbBox() : cboListColZ.Name = "cboListColZ"
            lblListColJ = New Label() : lblListColJ.Name = "lblListColJ"
            lblListColK = New Label() : lblListColK.Name = "lblListColK"
            lblListColL = New Label() : lblListColL.Name = "lblListColL"
            lblListColM = New Label() : lblListColM.Name = "lblListColM"
            lblListColN = New Label() : lblListColN.Name = "lblListColN"
            lblListColO = New Label() : lblListColO.Name = "lblListColO"
            lblListColP = New Label() : lblListColP.Name = "lblListColP"
            lblListColQ = New Label() : lblListColQ.Name = "lblListColQ"
            lblListColR = New Label() : lblListColR.Name = "lblListColR"
            lblListColS = New Label() : lblListColS.Name = "lblListColS"
            lblListColT = New Label() : lblListColT.Name = "lblListColT"
            lblListColU = New Label() : lblListColU.Name = "lblListColU"
            lblListColV = New Label() : lblListColV.Name = "lblListColV"
            lblListColW = New Label() : lblListColW.Name = "lblListColW"
            lblListColX = New Label() : lblListColX.Name = "lblListColX"
            lblListColY = New Label() : lblListColY.Name = "lblListColY"
            lblListColZ = New Label() : lblListColZ.Name = "lblListColZ"
            toolBtn1 = New ToolBar() : toolBtn1.Name = "toolBtn1"
            toolbtnB = New ToolBar() : toolbtnB.Name = "toolbtnB"
            txtKeyNo = New IT2CommonLib.IT2EXCtextBox() : txtKeyNo.Name = "txtKeyNo"
            txtListColJ = New IT2CommonLib.IT2EXCtextBox() : txtListColJ.Name = "txtListColJ"
            txtListColK = New IT2CommonLib.IT2EXCtextBox() : txtListColK.Name = "txtListColK"
            txtListColL = New IT2CommonLib.IT2EXCtextBox() : txtListColL.Name = "txtListColL"
            txtListColM = New IT2CommonLib.IT2EXCtextBox() : txtListColM.Name = "txtListColM"
            txtListColN = New IT2CommonLib.IT2EXCtextBox() : txtListColN.Name = "txtListColN"
            txtListColO = New IT2CommonLib.IT2EXCtextBox() : txtListColO.Name = "txtListColO"
            txtListColP = New IT2CommonLib.IT2EXCtextBox() : txtListColP.Name = "txtListColP"
            txtListColQ = New IT2CommonLib.IT2EXCtextBox() : txtListColQ.Name = "txtListColQ"
            txtListColR = New IT2CommonLib.IT2EXCtextBox() : txtListColR.Name = "txtListColR"
            txtListColS = New IT2CommonLib.IT2EXCtextBox() : txtListColS.Name = "txtListColS"
            txtListColT = New IT2CommonLib.IT2EXCtextBox() : txtListColT.Name = "txtListColT"
            txtListColU = New IT2CommonLib.IT2EXCtextBox() : txtListColU.Name = "txtListColU"
            txtListColV = New IT2CommonLib.IT2EXCtextBox() : txtListColV.Name = "txtListColV"
            txtListColW = New IT2CommonLib.IT2EXCtextBox() : txtListColW.Name = "txtListColW"
            txtListColX = New IT2CommonLib.IT2EXCtextBox() : txtListColX.Name = "txtListColX"
            txtListColY = New IT2CommonLib.IT2EXCtextBox() : txtListColY.Name = "txtListColY"
            txtListColZ = New IT2CommonLib.IT2EXCtextBox() : txtListColZ.Name = "txtListColZ"
            cboKeyNo = New IT2CommonLib.IT2EXCcmbBox() : cboKeyNo.Name = "cboKeyNo"
            cboListCol1 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol1.Name = "cboListCol1"
            cboListCol2 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol2.Name = "cboListCol2"
            cboListCol3 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol3.Name = "cboListCol3"
            cboListCol4 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol4.Name = "cboListCol4"
            cboListCol5 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol5.Name = "cboListCol5"
            cboListCol6 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol6.Name = "cboListCol6"
            cboListCol7 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol7.Name = "cboListCol7"
            cboListCol8 = New IT2CommonLib.IT2EXCcmbBox() : cboListCol8.Name = "cboListCol8"
            cboWhere1 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere1.Name = "cboWhere1"
            cboWhere2 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere2.Name = "cboWhere2"
            cboWhere3 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere3.Name = "cboWhere3"
            cboWhere4 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere4.Name = "cboWhere4"
            ctlPanel = New Panel() : ctlPanel.Name = "ctlPanel"
            lblKeyNo = New Label() : lblKeyNo.Name = "lblKeyNo"
            lblListCol1 = New Label() : lblListCol1.Name = "lblListCol1"
            lblListCol2 = New Label() : lblListCol2.Name = "lblListCol2"
            lblListCol3 = New Label() : lblListCol3.Name = "lblListCol3"
            lblListCol4 = New Label() : lblListCol4.Name = "lblListCol4"
            lblListCol5 = New Label() : lblListCol5.Name = "lblListCol5"
            lblListCol6 = New Label() : lblListCol6.Name = "lblListCol6"
            lblListCol7 = New Label() : lblListCol7.Name = "lblListCol7"
            lblListCol8 = New Label() : lblListCol8.Name = "lblListCol8"
            lblListColA = New Label() : lblListColA.Name = "lblListColA"
            lblListColB = New Label() : lblListColB.Name = "lblListColB"
            lblListColC = New Label() : lblListColC.Name = "lblListColC"
            lblListColD = New Label() : lblListColD.Name = "lblListColD"
            lblListColE = New Label() : lblListColE.Name = "lblListColE"
            lblListColF = New Label() : lblListColF.Name = "lblListColF"
            lblListColG = New Label() : lblListColG.Name = "lblListColG"
            lblListColH = New Label() : lblListColH.Name = "lblListColH"
            lblListColI = New Label() : lblListColI.Name = "lblListColI"
            lblPaging = New Label() : lblPaging.Name = "lblPaging"
            lblTotal1 = New Label() : lblTotal1.Name = "lblTotal1"
            lblTotal2 = New Label() : lblTotal2.Name = "lblTotal2"
            lblTotal3 = New Label() : lblTotal3.Name = "lblTotal3"
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            picBefore = New PictureBox() : picBefore.Name = "picBefore"
            picNext = New PictureBox() : picNext.Name = "picNext"
            toolbtnRec = New ToolBar() : toolbtnRec.Name = "toolbtnRec"
            ToolBarButton2 = New ToolBarButton() : ToolBarButton2.Name = "ToolBarButton2"
            grpDetails.Location = New Point(8, 300) : grpDetails.Size = New Size(980, 260)
            ctlPanel.Controls.Add(grpDetails)
            grpList.Location = New Point(8, 90) : grpList.Size = New Size(980, 300)
            ctlPanel.Controls.Add(grpList)
            grpWhere.Location = New Point(8, 4) : grpWhere.Size = New Size(980, 80)
            ctlPanel.Controls.Add(grpWhere)
            GcMultiRow1.Location = New Point(8, 16) : GcMultiRow1.Size = New Size(960, 230) : GcMultiRow1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            grpDetails.Controls.Add(GcMultiRow1)
            txtDetailKey.Location = New Point(8, 16) : txtDetailKey.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtDetailKey)
            txtListCol1.Location = New Point(8, 16) : txtListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol1)
            txtListCol2.Location = New Point(128, 16) : txtListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol2)
            txtListCol3.Location = New Point(248, 16) : txtListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol3)
            txtListCol4.Location = New Point(368, 16) : txtListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol4)
            txtListCol5.Location = New Point(488, 16) : txtListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol5)
            txtListCol6.Location = New Point(608, 16) : txtListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol6)
            txtListCol7.Location = New Point(728, 16) : txtListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol7)
            txtListCol8.Location = New Point(848, 16) : txtListCol8.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol8)
            txtListColA.Location = New Point(98, 16) : txtListColA.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColA)
            txtListColB.Location = New Point(338, 16) : txtListColB.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColB)
            txtListColC.Location = New Point(578, 16) : txtListColC.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColC)
            txtListColD.Location = New Point(818, 16) : txtListColD.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColD)
            txtListColE.Location = New Point(98, 38) : txtListColE.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColE)
            txtListColF.Location = New Point(338, 38) : txtListColF.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColF)
            txtListColG.Location = New Point(578, 38) : txtListColG.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColG)
            txtListColH.Location = New Point(818, 38) : txtListColH.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColH)
            txtListColI.Location = New Point(98, 60) : txtListColI.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColI)
            txtPageMax.Location = New Point(8, 560) : txtPageMax.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtPageMax)
            txtPageNow.Location = New Point(128, 560) : txtPageNow.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtPageNow)
            txtTotal1.Location = New Point(248, 560) : txtTotal1.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtTotal1)
            txtTotal2.Location = New Point(368, 560) : txtTotal2.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtTotal2)
            txtTotal3.Location = New Point(488, 560) : txtTotal3.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtTotal3)
            cboListColW.Location = New Point(578, 126) : cboListColW.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColW)
            cboListColX.Location = New Point(818, 126) : cboListColX.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColX)
            cboListColY.Location = New Point(98, 148) : cboListColY.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColY)
            cboListColZ.Location = New Point(338, 148) : cboListColZ.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColZ)
            lblListColJ.Location = New Point(248, 60) : lblListColJ.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColJ)
            lblListColK.Location = New Point(488, 60) : lblListColK.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColK)
            lblListColL.Location = New Point(728, 60) : lblListColL.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColL)
            lblListColM.Location = New Point(8, 82) : lblListColM.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColM)
            lblListColN.Location = New Point(248, 82) : lblListColN.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColN)
            lblListColO.Location = New Point(488, 82) : lblListColO.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColO)
            lblListColP.Location = New Point(728, 82) : lblListColP.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColP)
            lblListColQ.Location = New Point(8, 104) : lblListColQ.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColQ)
            lblListColR.Location = New Point(248, 104) : lblListColR.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColR)
            lblListColS.Location = New Point(488, 104) : lblListColS.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColS)
            lblListColT.Location = New Point(728, 104) : lblListColT.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColT)
            lblListColU.Location = New Point(8, 126) : lblListColU.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColU)
            lblListColV.Location = New Point(248, 126) : lblListColV.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColV)
            lblListColW.Location = New Point(488, 126) : lblListColW.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColW)
            lblListColX.Location = New Point(728, 126) : lblListColX.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColX)
            lblListColY.Location = New Point(8, 148) : lblListColY.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColY)
            lblListColZ.Location = New Point(248, 148) : lblListColZ.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColZ)
            toolBtn1.Dock = DockStyle.None : toolBtn1.Appearance = ToolBarAppearance.Flat : toolBtn1.ButtonSize = New Size(60, 50) : toolBtn1.Location = New Point(8, 0) : toolBtn1.Size = New Size(70, 55)
            Me.Controls.Add(toolBtn1)
            toolbtnB.Dock = DockStyle.None : toolbtnB.Appearance = ToolBarAppearance.Flat : toolbtnB.ButtonSize = New Size(60, 50) : toolbtnB.Location = New Point(88, 0) : toolbtnB.Size = New Size(70, 55)
            Me.Controls.Add(toolbtnB)
            txtKeyNo.Location = New Point(8, 16) : txtKeyNo.Size = New Size(110, 20)
            grpWhere.Controls.Add(txtKeyNo)
            txtListColJ.Location = New Point(338, 60) : txtListColJ.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColJ)
            txtListColK.Location = New Point(578, 60) : txtListColK.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColK)
            txtListColL.Location = New Point(818, 60) : txtListColL.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColL)
            txtListColM.Location = New Point(98, 82) : txtListColM.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColM)
            txtListColN.Location = New Point(338, 82) : txtListColN.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColN)
            txtListColO.Location = New Point(578, 82) : txtListColO.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColO)
            txtListColP.Location = New Point(818, 82) : txtListColP.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColP)
            txtListColQ.Location = New Point(98, 104) : txtListColQ.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColQ)
            txtListColR.Location = New Point(338, 104) : txtListColR.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColR)
            txtListColS.Location = New Point(578, 104) : txtListColS.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColS)
            txtListColT.Location = New Point(818, 104) : txtListColT.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColT)
            txtListColU.Location = New Point(98, 126) : txtListColU.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColU)
            txtListColV.Location = New Point(338, 126) : txtListColV.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColV)
            txtListColW.Location = New Point(578, 126) : txtListColW.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColW)
            txtListColX.Location = New Point(818, 126) : txtListColX.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColX)
            txtListColY.Location = New Point(98, 148) : txtListColY.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColY)
            txtListColZ.Location = New Point(338, 148) : txtListColZ.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColZ)
            cboKeyNo.Location = New Point(128, 16) : cboKeyNo.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboKeyNo)
            cboListCol1.Location = New Point(8, 38) : cboListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol1)
            cboListCol2.Location = New Point(128, 38) : cboListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol2)
            cboListCol3.Location = New Point(248, 38) : cboListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol3)
            cboListCol4.Location = New Point(368, 38) : cboListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol4)
            cboListCol5.Location = New Point(488, 38) : cboListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol5)
            cboListCol6.Location = New Point(608, 38) : cboListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol6)
            cboListCol7.Location = New Point(728, 38) : cboListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol7)
            cboListCol8.Location = New Point(848, 38) : cboListCol8.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol8)
            cboWhere1.Location = New Point(248, 16) : cboWhere1.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere1)
            cboWhere2.Location = New Point(368, 16) : cboWhere2.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere2)
            cboWhere3.Location = New Point(488, 16) : cboWhere3.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere3)
            cboWhere4.Location = New Point(608, 16) : cboWhere4.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere4)
            ctlPanel.Location = New Point(0, 56) : ctlPanel.Size = New Size(1000, 600)
            Me.Controls.Add(ctlPanel)
            lblKeyNo.Location = New Point(728, 16) : lblKeyNo.Size = New Size(110, 20)
            grpWhere.Controls.Add(lblKeyNo)
            lblListCol1.Location = New Point(8, 60) : lblListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol1)
            lblListCol2.Location = New Point(128, 60) : lblListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol2)
            lblListCol3.Location = New Point(248, 60) : lblListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol3)
            lblListCol4.Location = New Point(368, 60) : lblListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol4)
            lblListCol5.Location = New Point(488, 60) : lblListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol5)
            lblListCol6.Location = New Point(608, 60) : lblListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol6)
            lblListCol7.Location = New Point(728, 60) : lblListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol7)
            lblListCol8.Location = New Point(848, 60) : lblListCol8.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol8)
            lblListColA.Location = New Point(8, 16) : lblListColA.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColA)
            lblListColB.Location = New Point(248, 16) : lblListColB.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColB)
            lblListColC.Location = New Point(488, 16) : lblListColC.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColC)
            lblListColD.Location = New Point(728, 16) : lblListColD.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColD)
            lblListColE.Location = New Point(8, 38) : lblListColE.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColE)
            lblListColF.Location = New Point(248, 38) : lblListColF.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColF)
            lblListColG.Location = New Point(488, 38) : lblListColG.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColG)
            lblListColH.Location = New Point(728, 38) : lblListColH.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColH)
            lblListColI.Location = New Point(8, 60) : lblListColI.Size = New Size(84, 20)
            grpList.Controls.Add(lblListColI)
            lblPaging.Location = New Point(608, 560) : lblPaging.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblPaging)
            lblTotal1.Location = New Point(728, 560) : lblTotal1.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal1)
            lblTotal2.Location = New Point(848, 560) : lblTotal2.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal2)
            lblTotal3.Location = New Point(8, 582) : lblTotal3.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal3)
            picBefore.Location = New Point(128, 582) : picBefore.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picBefore)
            picNext.Location = New Point(248, 582) : picNext.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picNext)
            toolbtnRec.Dock = DockStyle.None : toolbtnRec.Appearance = ToolBarAppearance.Flat : toolbtnRec.ButtonSize = New Size(60, 50) : toolbtnRec.Location = New Point(168, 0) : toolbtnRec.Size = New Size(70, 55)
            Me.Controls.Add(toolbtnRec)
            toolbtnRec.Buttons.Add(ToolBarButton2)
            tbbExit = New ToolBarButton() : tbbExit.Text = "終了" : toolBtn1.Buttons.Add(tbbExit)
            toolbtnB.Buttons.Add(New ToolBarButton("前へ")) : toolbtnB.Buttons.Add(New ToolBarButton("次へ")) : toolbtnB.Size = New Size(130, 55)
            ToolBarButton2.Text = "保存" : ToolBarButton2.ToolTipText = "保存します"
            Me.ClientSize = New Size(1000, 660) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
