Namespace IT2ScreenCtl
    Partial Public Class frmBaseDetails
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents grpDetails As GroupBox
        Protected Friend WithEvents tbbExit As ToolBarButton
        Protected Friend WithEvents grpList As GroupBox
        Protected Friend WithEvents grpWhere As GroupBox
        Protected Friend WithEvents txtDetailB1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailB2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailB3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailB4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailB5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailB6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailC6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailD6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailE6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailF6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailI6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailJ6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailK6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailL6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailM6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailN6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailT6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailKey As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColB As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColF As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents cboDetailC1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailC2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailC3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailC4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailC5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailC6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailE6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailF6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailG6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailH6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailQ6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailR6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailT6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColW As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColX As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColY As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListColZ As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents lblDetailA As Label
        Protected Friend WithEvents lblDetailB As Label
        Protected Friend WithEvents lblDetailC As Label
        Protected Friend WithEvents lblDetailD As Label
        Protected Friend WithEvents lblDetailE As Label
        Protected Friend WithEvents lblDetailF As Label
        Protected Friend WithEvents lblDetailG As Label
        Protected Friend WithEvents lblDetailH As Label
        Protected Friend WithEvents lblDetailI As Label
        Protected Friend WithEvents lblDetailJ As Label
        Protected Friend WithEvents lblDetailK As Label
        Protected Friend WithEvents lblDetailL As Label
        Protected Friend WithEvents lblDetailM As Label
        Protected Friend WithEvents lblDetailN As Label
        Protected Friend WithEvents lblDetailO As Label
        Protected Friend WithEvents lblDetailP As Label
        Protected Friend WithEvents lblDetailQ As Label
        Protected Friend WithEvents lblDetailR As Label
        Protected Friend WithEvents lblDetailS As Label
        Protected Friend WithEvents lblDetailT As Label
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
        Protected Friend WithEvents lblNo As Label
        Protected Friend WithEvents Pfix5 As PictureBox
        Protected Friend WithEvents Pfix6 As PictureBox
        Protected Friend WithEvents toolBtn1 As ToolBar
        Protected Friend WithEvents txtDetailA1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailA2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailA3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailA4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailA5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailA6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailG6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailH6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailO6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailP6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailQ6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailR6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDetailS6 As IT2CommonLib.IT2EXCtextBox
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
        Protected Friend WithEvents txtNo1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtNo2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtNo3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtNo4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtNo5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtNo6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents cboDetailS1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailS2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailS3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailS4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailS5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboDetailS6 As IT2CommonLib.IT2EXCcmbBox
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
        Protected Friend WithEvents Pfix1 As PictureBox
        Protected Friend WithEvents Pfix2 As PictureBox
        Protected Friend WithEvents Pfix3 As PictureBox
        Protected Friend WithEvents Pfix4 As PictureBox
        Protected Friend WithEvents picBefore As PictureBox
        Protected Friend WithEvents picNext As PictureBox
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents oemImageList As ImageList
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
        Protected Friend WithEvents ctlPanel As Panel
        Protected Friend WithEvents ScrollBar As VScrollBar
        Protected Friend WithEvents txtListCol1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColA As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColC As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColD As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColE As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColG As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColH As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColI As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents toolbtnB As ToolBar
        Protected Friend WithEvents ToolBarButton2 As ToolBarButton
        Protected Friend WithEvents toolbtnRec As ToolBar

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            grpDetails = New GroupBox() : grpDetails.Name = "grpDetails"
            grpList = New GroupBox() : grpList.Name = "grpList"
            grpWhere = New GroupBox() : grpWhere.Name = "grpWhere"
            txtDetailB1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB1.Name = "txtDetailB1"
            txtDetailB2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB2.Name = "txtDetailB2"
            txtDetailB3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB3.Name = "txtDetailB3"
            txtDetailB4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB4.Name = "txtDetailB4"
            txtDetailB5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB5.Name = "txtDetailB5"
            txtDetailB6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailB6.Name = "txtDetailB6"
            txtDetailC1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC1.Name = "txtDetailC1"
            txtDetailC2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC2.Name = "txtDetailC2"
            txtDetailC3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC3.Name = "txtDetailC3"
            txtDetailC4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC4.Name = "txtDetailC4"
            txtDetailC5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC5.Name = "txtDetailC5"
            txtDetailC6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailC6.Name = "txtDetailC6"
            txtDetailD1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD1.Name = "txtDetailD1"
            txtDetailD2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD2.Name = "txtDetailD2"
            txtDetailD3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD3.Name = "txtDetailD3"
            txtDetailD4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD4.Name = "txtDetailD4"
            txtDetailD5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD5.Name = "txtDetailD5"
            txtDetailD6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailD6.Name = "txtDetailD6"
            txtDetailE1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE1.Name = "txtDetailE1"
            txtDetailE2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE2.Name = "txtDetailE2"
            txtDetailE3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE3.Name = "txtDetailE3"
            txtDetailE4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE4.Name = "txtDetailE4"
            txtDetailE5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE5.Name = "txtDetailE5"
            txtDetailE6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailE6.Name = "txtDetailE6"
            txtDetailF1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF1.Name = "txtDetailF1"
            txtDetailF2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF2.Name = "txtDetailF2"
            txtDetailF3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF3.Name = "txtDetailF3"
            txtDetailF4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF4.Name = "txtDetailF4"
            txtDetailF5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF5.Name = "txtDetailF5"
            txtDetailF6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailF6.Name = "txtDetailF6"
            txtDetailI1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI1.Name = "txtDetailI1"
            txtDetailI2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI2.Name = "txtDetailI2"
            txtDetailI3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI3.Name = "txtDetailI3"
            txtDetailI4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI4.Name = "txtDetailI4"
            txtDetailI5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI5.Name = "txtDetailI5"
            txtDetailI6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailI6.Name = "txtDetailI6"
            txtDetailJ1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ1.Name = "txtDetailJ1"
            txtDetailJ2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ2.Name = "txtDetailJ2"
            txtDetailJ3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ3.Name = "txtDetailJ3"
            txtDetailJ4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ4.Name = "txtDetailJ4"
            txtDetailJ5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ5.Name = "txtDetailJ5"
            txtDetailJ6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailJ6.Name = "txtDetailJ6"
            txtDetailK1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK1.Name = "txtDetailK1"
            txtDetailK2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK2.Name = "txtDetailK2"
            txtDetailK3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK3.Name = "txtDetailK3"
            txtDetailK4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK4.Name = "txtDetailK4"
            txtDetailK5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK5.Name = "txtDetailK5"
            txtDetailK6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailK6.Name = "txtDetailK6"
            txtDetailL1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL1.Name = "txtDetailL1"
            txtDetailL2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL2.Name = "txtDetailL2"
            txtDetailL3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL3.Name = "txtDetailL3"
            txtDetailL4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL4.Name = "txtDetailL4"
            txtDetailL5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL5.Name = "txtDetailL5"
            txtDetailL6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailL6.Name = "txtDetailL6"
            txtDetailM1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM1.Name = "txtDetailM1"
            txtDetailM2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM2.Name = "txtDetailM2"
            txtDetailM3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM3.Name = "txtDetailM3"
            txtDetailM4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM4.Name = "txtDetailM4"
            txtDetailM5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM5.Name = "txtDetailM5"
            txtDetailM6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailM6.Name = "txtDetailM6"
            txtDetailN1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN1.Name = "txtDetailN1"
            txtDetailN2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN2.Name = "txtDetailN2"
            txtDetailN3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN3.Name = "txtDetailN3"
            txtDetailN4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN4.Name = "txtDetailN4"
            txtDetailN5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN5.Name = "txtDetailN5"
            txtDetailN6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailN6.Name = "txtDetailN6"
            txtDetailT1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT1.Name = "txtDetailT1"
            txtDetailT2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT2.Name = "txtDetailT2"
            txtDetailT3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT3.Name = "txtDetailT3"
            txtDetailT4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT4.Name = "txtDetailT4"
            txtDetailT5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT5.Name = "txtDetailT5"
            txtDetailT6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailT6.Name = "txtDetailT6"
            txtDetailKey = New IT2CommonLib.IT2EXCtextBox() : txtDetailKey.Name = "txtDetailKey"
            txtListCol2 = New IT2CommonLib.IT2EXCtextBox() : txtListCol2.Name = "txtListCol2"
            txtListColB = New IT2CommonLib.IT2EXCtextBox() : txtListColB.Name = "txtListColB"
            txtListColF = New IT2CommonLib.IT2EXCtextBox() : txtListColF.Name = "txtListColF"
            txtPageMax = New IT2CommonLib.IT2EXCtextBox() : txtPageMax.Name = "txtPageMax"
            txtPageNow = New IT2CommonLib.IT2EXCtextBox() : txtPageNow.Name = "txtPageNow"
            txtTotal1 = New IT2CommonLib.IT2EXCtextBox() : txtTotal1.Name = "txtTotal1"
            txtTotal2 = New IT2CommonLib.IT2EXCtextBox() : txtTotal2.Name = "txtTotal2"
            txtTotal3 = New IT2CommonLib.IT2EXCtextBox() : txtTotal3.Name = "txtTotal3"
            cboDetailC1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC1.Name = "cboDetailC1"
            cboDetailC2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC2.Name = "cboDetailC2"
            cboDetailC3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC3.Name = "cboDetailC3"
            cboDetailC4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC4.Name = "cboDetailC4"
            cboDetailC5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC5.Name = "cboDetailC5"
            cboDetailC6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailC6.Name = "cboDetailC6"
            cboDetailE1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE1.Name = "cboDetailE1"
            cboDetailE2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE2.Name = "cboDetailE2"
            cboDetailE3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE3.Name = "cboDetailE3"
            cboDetailE4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE4.Name = "cboDetailE4"
            cboDetailE5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE5.Name = "cboDetailE5"
            cboDetailE6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailE6.Name = "cboDetailE6"
            cboDetailF1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF1.Name = "cboDetailF1"
            cboDetailF2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF2.Name = "cboDetailF2"
            cboDetailF3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF3.Name = "cboDetailF3"
            cboDetailF4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF4.Name = "cboDetailF4"
            cboDetailF5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF5.Name = "cboDetailF5"
            cboDetailF6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailF6.Name = "cboDetailF6"
            cboDetailG1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG1.Name = "cboDetailG1"
            cboDetailG2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG2.Name = "cboDetailG2"
            cboDetailG3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG3.Name = "cboDetailG3"
            cboDetailG4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG4.Name = "cboDetailG4"
            cboDetailG5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG5.Name = "cboDetailG5"
            cboDetailG6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailG6.Name = "cboDetailG6"
            cboDetailH1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH1.Name = "cboDetailH1"
            cboDetailH2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH2.Name = "cboDetailH2"
            cboDetailH3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH3.Name = "cboDetailH3"
            cboDetailH4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH4.Name = "cboDetailH4"
            cboDetailH5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH5.Name = "cboDetailH5"
            cboDetailH6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailH6.Name = "cboDetailH6"
            cboDetailQ1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ1.Name = "cboDetailQ1"
            cboDetailQ2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ2.Name = "cboDetailQ2"
            cboDetailQ3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ3.Name = "cboDetailQ3"
            cboDetailQ4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ4.Name = "cboDetailQ4"
            cboDetailQ5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ5.Name = "cboDetailQ5"
            cboDetailQ6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailQ6.Name = "cboDetailQ6"
            cboDetailR1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR1.Name = "cboDetailR1"
            cboDetailR2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR2.Name = "cboDetailR2"
            cboDetailR3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR3.Name = "cboDetailR3"
            cboDetailR4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR4.Name = "cboDetailR4"
            cboDetailR5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR5.Name = "cboDetailR5"
            cboDetailR6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailR6.Name = "cboDetailR6"
            cboDetailT1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT1.Name = "cboDetailT1"
            cboDetailT2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT2.Name = "cboDetailT2"
            cboDetailT3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT3.Name = "cboDetailT3"
            cboDetailT4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT4.Name = "cboDetailT4"
            cboDetailT5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT5.Name = "cboDetailT5"
            cboDetailT6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailT6.Name = "cboDetailT6"
            cboListColW = New IT2CommonLib.IT2EXCcmbBox() : cboListColW.Name = "cboListColW"
            cboListColX = New IT2CommonLib.IT2EXCcmbBox() : cboListColX.Name = "cboListColX"
            cboListColY = New IT2CommonLib.IT2EXCcmbBox() : cboListColY.Name = "cboListColY"
            cboListColZ = New IT2CommonLib.IT2EXCcmbBox() : cboListColZ.Name = "cboListColZ"
            lblDetailA = New Label() : lblDetailA.Name = "lblDetailA"
            lblDetailB = New Label() : lblDetailB.Name = "lblDetailB"
            lblDetailC = New Label() : lblDetailC.Name = "lblDetailC"
            lblDetailD = New Label() : lblDetailD.Name = "lblDetailD"
            lblDetailE = New Label() : lblDetailE.Name = "lblDetailE"
            lblDetailF = New Label() : lblDetailF.Name = "lblDetailF"
            lblDetailG = New Label() : lblDetailG.Name = "lblDetailG"
            lblDetailH = New Label() : lblDetailH.Name = "lblDetailH"
            lblDetailI = New Label() : lblDetailI.Name = "lblDetailI"
            lblDetailJ = New Label() : lblDetailJ.Name = "lblDetailJ"
            lblDetailK = New Label() : lblDetailK.Name = "lblDetailK"
            lblDetailL = New Label() : lblDetailL.Name = "lblDetailL"
            lblDetailM = New Label() : lblDetailM.Name = "lblDetailM"
            lblDetailN = New Label() : lblDetailN.Name = "lblDetailN"
            lblDetailO = New Label() : lblDetailO.Name = "lblDetailO"
            lblDetailP = New Label() : lblDetailP.Name = "lblDetailP"
            lblDetailQ = New Label() : lblDetailQ.Name = "lblDetailQ"
            lblDetailR = New Label() : lblDetailR.Name = "lblDetailR"
            lblDetailS = New Label() : lblDetailS.Name = "lblDetailS"
            lblDetailT = New Label() : lblDetailT.Name = "lblDetailT"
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
            lblNo = New Label() : lblNo.Name = "lblNo"
            Pfix5 = New PictureBox() : Pfix5.Name = "Pfix5"
            Pfix6 = New PictureBox() : Pfix6.Name = "Pfix6"
            toolBtn1 = New ToolBar() : toolBtn1.Name = "toolBtn1"
            txtDetailA1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA1.Name = "txtDetailA1"
            txtDetailA2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA2.Name = "txtDetailA2"
            txtDetailA3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA3.Name = "txtDetailA3"
            txtDetailA4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA4.Name = "txtDetailA4"
            txtDetailA5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA5.Name = "txtDetailA5"
            txtDetailA6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailA6.Name = "txtDetailA6"
            txtDetailG1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG1.Name = "txtDetailG1"
            txtDetailG2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG2.Name = "txtDetailG2"
            txtDetailG3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG3.Name = "txtDetailG3"
            txtDetailG4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG4.Name = "txtDetailG4"
            txtDetailG5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG5.Name = "txtDetailG5"
            txtDetailG6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailG6.Name = "txtDetailG6"
            txtDetailH1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH1.Name = "txtDetailH1"
            txtDetailH2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH2.Name = "txtDetailH2"
            txtDetailH3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH3.Name = "txtDetailH3"
            txtDetailH4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH4.Name = "txtDetailH4"
            txtDetailH5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH5.Name = "txtDetailH5"
            txtDetailH6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailH6.Name = "txtDetailH6"
            txtDetailO1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO1.Name = "txtDetailO1"
            txtDetailO2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO2.Name = "txtDetailO2"
            txtDetailO3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO3.Name = "txtDetailO3"
            txtDetailO4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO4.Name = "txtDetailO4"
            txtDetailO5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO5.Name = "txtDetailO5"
            txtDetailO6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailO6.Name = "txtDetailO6"
            txtDetailP1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP1.Name = "txtDetailP1"
            txtDetailP2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP2.Name = "txtDetailP2"
            txtDetailP3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP3.Name = "txtDetailP3"
            txtDetailP4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP4.Name = "txtDetailP4"
            txtDetailP5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP5.Name = "txtDetailP5"
            txtDetailP6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailP6.Name = "txtDetailP6"
            txtDetailQ1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ1.Name = "txtDetailQ1"
            txtDetailQ2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ2.Name = "txtDetailQ2"
            txtDetailQ3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ3.Name = "txtDetailQ3"
            txtDetailQ4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ4.Name = "txtDetailQ4"
            txtDetailQ5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ5.Name = "txtDetailQ5"
            txtDetailQ6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailQ6.Name = "txtDetailQ6"
            txtDetailR1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR1.Name = "txtDetailR1"
            txtDetailR2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR2.Name = "txtDetailR2"
            txtDetailR3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR3.Name = "txtDetailR3"
            txtDetailR4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR4.Name = "txtDetailR4"
            txtDetailR5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR5.Name = "txtDetailR5"
            txtDetailR6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailR6.Name = "txtDetailR6"
            txtDetailS1 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS1.Name = "txtDetailS1"
            txtDetailS2 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS2.Name = "txtDetailS2"
            txtDetailS3 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS3.Name = "txtDetailS3"
            txtDetailS4 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS4.Name = "txtDetailS4"
            txtDetailS5 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS5.Name = "txtDetailS5"
            txtDetailS6 = New IT2CommonLib.IT2EXCtextBox() : txtDetailS6.Name = "txtDetailS6"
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
            txtNo1 = New IT2CommonLib.IT2EXCtextBox() : txtNo1.Name = "txtNo1"
            txtNo2 = New IT2CommonLib.IT2EXCtextBox() : txtNo2.Name = "txtNo2"
            txtNo3 = New IT2CommonLib.IT2EXCtextBox() : txtNo3.Name = "txtNo3"
            txtNo4 = New IT2CommonLib.IT2EXCtextBox() : txtNo4.Name = "txtNo4"
            txtNo5 = New IT2CommonLib.IT2EXCtextBox() : txtNo5.Name = "txtNo5"
            txtNo6 = New IT2CommonLib.IT2EXCtextBox() : txtNo6.Name = "txtNo6"
            cboDetailS1 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS1.Name = "cboDetailS1"
            cboDetailS2 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS2.Name = "cboDetailS2"
            cboDetailS3 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS3.Name = "cboDetailS3"
            cboDetailS4 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS4.Name = "cboDetailS4"
            cboDetailS5 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS5.Name = "cboDetailS5"
            cboDetailS6 = New IT2CommonLib.IT2EXCcmbBox() : cboDetailS6.Name = "cboDetailS6"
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
            Pfix1 = New PictureBox() : Pfix1.Name = "Pfix1"
            Pfix2 = New PictureBox() : Pfix2.Name = "Pfix2"
            Pfix3 = New PictureBox() : Pfix3.Name = "Pfix3"
            Pfix4 = New PictureBox() : Pfix4.Name = "Pfix4"
            picBefore = New PictureBox() : picBefore.Name = "picBefore"
            picNext = New PictureBox() : picNext.Name = "picNext"
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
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
            ctlPanel = New Panel() : ctlPanel.Name = "ctlPanel"
            ScrollBar = New VScrollBar() : ScrollBar.Name = "ScrollBar"
            txtListCol1 = New IT2CommonLib.IT2EXCtextBox() : txtListCol1.Name = "txtListCol1"
            txtListCol3 = New IT2CommonLib.IT2EXCtextBox() : txtListCol3.Name = "txtListCol3"
            txtListCol4 = New IT2CommonLib.IT2EXCtextBox() : txtListCol4.Name = "txtListCol4"
            txtListCol5 = New IT2CommonLib.IT2EXCtextBox() : txtListCol5.Name = "txtListCol5"
            txtListCol6 = New IT2CommonLib.IT2EXCtextBox() : txtListCol6.Name = "txtListCol6"
            txtListCol7 = New IT2CommonLib.IT2EXCtextBox() : txtListCol7.Name = "txtListCol7"
            txtListCol8 = New IT2CommonLib.IT2EXCtextBox() : txtListCol8.Name = "txtListCol8"
            txtListColA = New IT2CommonLib.IT2EXCtextBox() : txtListColA.Name = "txtListColA"
            txtListColC = New IT2CommonLib.IT2EXCtextBox() : txtListColC.Name = "txtListColC"
            txtListColD = New IT2CommonLib.IT2EXCtextBox() : txtListColD.Name = "txtListColD"
            txtListColE = New IT2CommonLib.IT2EXCtextBox() : txtListColE.Name = "txtListColE"
            txtListColG = New IT2CommonLib.IT2EXCtextBox() : txtListColG.Name = "txtListColG"
            txtListColH = New IT2CommonLib.IT2EXCtextBox() : txtListColH.Name = "txtListColH"
            txtListColI = New IT2CommonLib.IT2EXCtextBox() : txtListColI.Name = "txtListColI"
            toolbtnB = New ToolBar() : toolbtnB.Name = "toolbtnB"
            ToolBarButton2 = New ToolBarButton() : ToolBarButton2.Name = "ToolBarButton2"
            toolbtnRec = New ToolBar() : toolbtnRec.Name = "toolbtnRec"
            grpDetails.Location = New Point(8, 300) : grpDetails.Size = New Size(980, 260)
            ctlPanel.Controls.Add(grpDetails)
            grpList.Location = New Point(8, 90) : grpList.Size = New Size(980, 300)
            ctlPanel.Controls.Add(grpList)
            grpWhere.Location = New Point(8, 4) : grpWhere.Size = New Size(980, 80)
            ctlPanel.Controls.Add(grpWhere)
            txtDetailB1.Location = New Point(94, 36) : txtDetailB1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB1)
            txtDetailB2.Location = New Point(94, 56) : txtDetailB2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB2)
            txtDetailB3.Location = New Point(94, 76) : txtDetailB3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB3)
            txtDetailB4.Location = New Point(94, 96) : txtDetailB4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB4)
            txtDetailB5.Location = New Point(94, 116) : txtDetailB5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB5)
            txtDetailB6.Location = New Point(94, 136) : txtDetailB6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailB6)
            txtDetailC1.Location = New Point(180, 36) : txtDetailC1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC1)
            txtDetailC2.Location = New Point(180, 56) : txtDetailC2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC2)
            txtDetailC3.Location = New Point(180, 76) : txtDetailC3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC3)
            txtDetailC4.Location = New Point(180, 96) : txtDetailC4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC4)
            txtDetailC5.Location = New Point(180, 116) : txtDetailC5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC5)
            txtDetailC6.Location = New Point(180, 136) : txtDetailC6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailC6)
            txtDetailD1.Location = New Point(266, 36) : txtDetailD1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD1)
            txtDetailD2.Location = New Point(266, 56) : txtDetailD2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD2)
            txtDetailD3.Location = New Point(266, 76) : txtDetailD3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD3)
            txtDetailD4.Location = New Point(266, 96) : txtDetailD4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD4)
            txtDetailD5.Location = New Point(266, 116) : txtDetailD5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD5)
            txtDetailD6.Location = New Point(266, 136) : txtDetailD6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailD6)
            txtDetailE1.Location = New Point(352, 36) : txtDetailE1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE1)
            txtDetailE2.Location = New Point(352, 56) : txtDetailE2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE2)
            txtDetailE3.Location = New Point(352, 76) : txtDetailE3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE3)
            txtDetailE4.Location = New Point(352, 96) : txtDetailE4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE4)
            txtDetailE5.Location = New Point(352, 116) : txtDetailE5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE5)
            txtDetailE6.Location = New Point(352, 136) : txtDetailE6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailE6)
            txtDetailF1.Location = New Point(438, 36) : txtDetailF1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF1)
            txtDetailF2.Location = New Point(438, 56) : txtDetailF2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF2)
            txtDetailF3.Location = New Point(438, 76) : txtDetailF3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF3)
            txtDetailF4.Location = New Point(438, 96) : txtDetailF4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF4)
            txtDetailF5.Location = New Point(438, 116) : txtDetailF5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF5)
            txtDetailF6.Location = New Point(438, 136) : txtDetailF6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailF6)
            txtDetailI1.Location = New Point(696, 36) : txtDetailI1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI1)
            txtDetailI2.Location = New Point(696, 56) : txtDetailI2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI2)
            txtDetailI3.Location = New Point(696, 76) : txtDetailI3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI3)
            txtDetailI4.Location = New Point(696, 96) : txtDetailI4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI4)
            txtDetailI5.Location = New Point(696, 116) : txtDetailI5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI5)
            txtDetailI6.Location = New Point(696, 136) : txtDetailI6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailI6)
            txtDetailJ1.Location = New Point(782, 36) : txtDetailJ1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ1)
            txtDetailJ2.Location = New Point(782, 56) : txtDetailJ2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ2)
            txtDetailJ3.Location = New Point(782, 76) : txtDetailJ3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ3)
            txtDetailJ4.Location = New Point(782, 96) : txtDetailJ4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ4)
            txtDetailJ5.Location = New Point(782, 116) : txtDetailJ5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ5)
            txtDetailJ6.Location = New Point(782, 136) : txtDetailJ6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailJ6)
            txtDetailK1.Location = New Point(868, 36) : txtDetailK1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK1)
            txtDetailK2.Location = New Point(868, 56) : txtDetailK2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK2)
            txtDetailK3.Location = New Point(868, 76) : txtDetailK3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK3)
            txtDetailK4.Location = New Point(868, 96) : txtDetailK4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK4)
            txtDetailK5.Location = New Point(868, 116) : txtDetailK5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK5)
            txtDetailK6.Location = New Point(868, 136) : txtDetailK6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailK6)
            txtDetailL1.Location = New Point(954, 36) : txtDetailL1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL1)
            txtDetailL2.Location = New Point(954, 56) : txtDetailL2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL2)
            txtDetailL3.Location = New Point(954, 76) : txtDetailL3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL3)
            txtDetailL4.Location = New Point(954, 96) : txtDetailL4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL4)
            txtDetailL5.Location = New Point(954, 116) : txtDetailL5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL5)
            txtDetailL6.Location = New Point(954, 136) : txtDetailL6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailL6)
            txtDetailM1.Location = New Point(1040, 36) : txtDetailM1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM1)
            txtDetailM2.Location = New Point(1040, 56) : txtDetailM2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM2)
            txtDetailM3.Location = New Point(1040, 76) : txtDetailM3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM3)
            txtDetailM4.Location = New Point(1040, 96) : txtDetailM4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM4)
            txtDetailM5.Location = New Point(1040, 116) : txtDetailM5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM5)
            txtDetailM6.Location = New Point(1040, 136) : txtDetailM6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailM6)
            txtDetailN1.Location = New Point(1126, 36) : txtDetailN1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN1)
            txtDetailN2.Location = New Point(1126, 56) : txtDetailN2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN2)
            txtDetailN3.Location = New Point(1126, 76) : txtDetailN3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN3)
            txtDetailN4.Location = New Point(1126, 96) : txtDetailN4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN4)
            txtDetailN5.Location = New Point(1126, 116) : txtDetailN5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN5)
            txtDetailN6.Location = New Point(1126, 136) : txtDetailN6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailN6)
            txtDetailT1.Location = New Point(1642, 36) : txtDetailT1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT1)
            txtDetailT2.Location = New Point(1642, 56) : txtDetailT2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT2)
            txtDetailT3.Location = New Point(1642, 76) : txtDetailT3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT3)
            txtDetailT4.Location = New Point(1642, 96) : txtDetailT4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT4)
            txtDetailT5.Location = New Point(1642, 116) : txtDetailT5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT5)
            txtDetailT6.Location = New Point(1642, 136) : txtDetailT6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailT6)
            txtDetailKey.Location = New Point(8, 16) : txtDetailKey.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtDetailKey)
            txtListCol2.Location = New Point(8, 16) : txtListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol2)
            txtListColB.Location = New Point(338, 16) : txtListColB.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColB)
            txtListColF.Location = New Point(338, 38) : txtListColF.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColF)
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
            cboDetailC1.Location = New Point(180, 36) : cboDetailC1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC1)
            cboDetailC2.Location = New Point(180, 56) : cboDetailC2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC2)
            cboDetailC3.Location = New Point(180, 76) : cboDetailC3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC3)
            cboDetailC4.Location = New Point(180, 96) : cboDetailC4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC4)
            cboDetailC5.Location = New Point(180, 116) : cboDetailC5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC5)
            cboDetailC6.Location = New Point(180, 136) : cboDetailC6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailC6)
            cboDetailE1.Location = New Point(352, 36) : cboDetailE1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE1)
            cboDetailE2.Location = New Point(352, 56) : cboDetailE2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE2)
            cboDetailE3.Location = New Point(352, 76) : cboDetailE3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE3)
            cboDetailE4.Location = New Point(352, 96) : cboDetailE4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE4)
            cboDetailE5.Location = New Point(352, 116) : cboDetailE5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE5)
            cboDetailE6.Location = New Point(352, 136) : cboDetailE6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailE6)
            cboDetailF1.Location = New Point(438, 36) : cboDetailF1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF1)
            cboDetailF2.Location = New Point(438, 56) : cboDetailF2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF2)
            cboDetailF3.Location = New Point(438, 76) : cboDetailF3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF3)
            cboDetailF4.Location = New Point(438, 96) : cboDetailF4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF4)
            cboDetailF5.Location = New Point(438, 116) : cboDetailF5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF5)
            cboDetailF6.Location = New Point(438, 136) : cboDetailF6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailF6)
            cboDetailG1.Location = New Point(524, 36) : cboDetailG1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG1)
            cboDetailG2.Location = New Point(524, 56) : cboDetailG2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG2)
            cboDetailG3.Location = New Point(524, 76) : cboDetailG3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG3)
            cboDetailG4.Location = New Point(524, 96) : cboDetailG4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG4)
            cboDetailG5.Location = New Point(524, 116) : cboDetailG5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG5)
            cboDetailG6.Location = New Point(524, 136) : cboDetailG6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailG6)
            cboDetailH1.Location = New Point(610, 36) : cboDetailH1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH1)
            cboDetailH2.Location = New Point(610, 56) : cboDetailH2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH2)
            cboDetailH3.Location = New Point(610, 76) : cboDetailH3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH3)
            cboDetailH4.Location = New Point(610, 96) : cboDetailH4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH4)
            cboDetailH5.Location = New Point(610, 116) : cboDetailH5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH5)
            cboDetailH6.Location = New Point(610, 136) : cboDetailH6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailH6)
            cboDetailQ1.Location = New Point(1384, 36) : cboDetailQ1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ1)
            cboDetailQ2.Location = New Point(1384, 56) : cboDetailQ2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ2)
            cboDetailQ3.Location = New Point(1384, 76) : cboDetailQ3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ3)
            cboDetailQ4.Location = New Point(1384, 96) : cboDetailQ4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ4)
            cboDetailQ5.Location = New Point(1384, 116) : cboDetailQ5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ5)
            cboDetailQ6.Location = New Point(1384, 136) : cboDetailQ6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailQ6)
            cboDetailR1.Location = New Point(1470, 36) : cboDetailR1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR1)
            cboDetailR2.Location = New Point(1470, 56) : cboDetailR2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR2)
            cboDetailR3.Location = New Point(1470, 76) : cboDetailR3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR3)
            cboDetailR4.Location = New Point(1470, 96) : cboDetailR4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR4)
            cboDetailR5.Location = New Point(1470, 116) : cboDetailR5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR5)
            cboDetailR6.Location = New Point(1470, 136) : cboDetailR6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailR6)
            cboDetailT1.Location = New Point(1642, 36) : cboDetailT1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT1)
            cboDetailT2.Location = New Point(1642, 56) : cboDetailT2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT2)
            cboDetailT3.Location = New Point(1642, 76) : cboDetailT3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT3)
            cboDetailT4.Location = New Point(1642, 96) : cboDetailT4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT4)
            cboDetailT5.Location = New Point(1642, 116) : cboDetailT5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT5)
            cboDetailT6.Location = New Point(1642, 136) : cboDetailT6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailT6)
            cboListColW.Location = New Point(578, 126) : cboListColW.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColW)
            cboListColX.Location = New Point(818, 126) : cboListColX.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColX)
            cboListColY.Location = New Point(98, 148) : cboListColY.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColY)
            cboListColZ.Location = New Point(338, 148) : cboListColZ.Size = New Size(84, 20)
            grpList.Controls.Add(cboListColZ)
            lblDetailA.Location = New Point(8, 16) : lblDetailA.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailA)
            lblDetailB.Location = New Point(94, 16) : lblDetailB.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailB)
            lblDetailC.Location = New Point(180, 16) : lblDetailC.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailC)
            lblDetailD.Location = New Point(266, 16) : lblDetailD.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailD)
            lblDetailE.Location = New Point(352, 16) : lblDetailE.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailE)
            lblDetailF.Location = New Point(438, 16) : lblDetailF.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailF)
            lblDetailG.Location = New Point(524, 16) : lblDetailG.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailG)
            lblDetailH.Location = New Point(610, 16) : lblDetailH.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailH)
            lblDetailI.Location = New Point(696, 16) : lblDetailI.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailI)
            lblDetailJ.Location = New Point(782, 16) : lblDetailJ.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailJ)
            lblDetailK.Location = New Point(868, 16) : lblDetailK.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailK)
            lblDetailL.Location = New Point(954, 16) : lblDetailL.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailL)
            lblDetailM.Location = New Point(1040, 16) : lblDetailM.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailM)
            lblDetailN.Location = New Point(1126, 16) : lblDetailN.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailN)
            lblDetailO.Location = New Point(1212, 16) : lblDetailO.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailO)
            lblDetailP.Location = New Point(1298, 16) : lblDetailP.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailP)
            lblDetailQ.Location = New Point(1384, 16) : lblDetailQ.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailQ)
            lblDetailR.Location = New Point(1470, 16) : lblDetailR.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailR)
            lblDetailS.Location = New Point(1556, 16) : lblDetailS.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailS)
            lblDetailT.Location = New Point(1642, 16) : lblDetailT.Size = New Size(84, 20)
            grpDetails.Controls.Add(lblDetailT)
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
            lblNo.Location = New Point(128, 16) : lblNo.Size = New Size(110, 20)
            grpDetails.Controls.Add(lblNo)
            Pfix5.Location = New Point(248, 16) : Pfix5.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix5)
            Pfix6.Location = New Point(368, 16) : Pfix6.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix6)
            toolBtn1.Dock = DockStyle.None : toolBtn1.Appearance = ToolBarAppearance.Flat : toolBtn1.ButtonSize = New Size(60, 50) : toolBtn1.Location = New Point(8, 0) : toolBtn1.Size = New Size(70, 55)
            Me.Controls.Add(toolBtn1)
            txtDetailA1.Location = New Point(8, 36) : txtDetailA1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA1)
            txtDetailA2.Location = New Point(8, 56) : txtDetailA2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA2)
            txtDetailA3.Location = New Point(8, 76) : txtDetailA3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA3)
            txtDetailA4.Location = New Point(8, 96) : txtDetailA4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA4)
            txtDetailA5.Location = New Point(8, 116) : txtDetailA5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA5)
            txtDetailA6.Location = New Point(8, 136) : txtDetailA6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailA6)
            txtDetailG1.Location = New Point(524, 36) : txtDetailG1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG1)
            txtDetailG2.Location = New Point(524, 56) : txtDetailG2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG2)
            txtDetailG3.Location = New Point(524, 76) : txtDetailG3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG3)
            txtDetailG4.Location = New Point(524, 96) : txtDetailG4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG4)
            txtDetailG5.Location = New Point(524, 116) : txtDetailG5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG5)
            txtDetailG6.Location = New Point(524, 136) : txtDetailG6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailG6)
            txtDetailH1.Location = New Point(610, 36) : txtDetailH1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH1)
            txtDetailH2.Location = New Point(610, 56) : txtDetailH2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH2)
            txtDetailH3.Location = New Point(610, 76) : txtDetailH3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH3)
            txtDetailH4.Location = New Point(610, 96) : txtDetailH4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH4)
            txtDetailH5.Location = New Point(610, 116) : txtDetailH5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH5)
            txtDetailH6.Location = New Point(610, 136) : txtDetailH6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailH6)
            txtDetailO1.Location = New Point(1212, 36) : txtDetailO1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO1)
            txtDetailO2.Location = New Point(1212, 56) : txtDetailO2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO2)
            txtDetailO3.Location = New Point(1212, 76) : txtDetailO3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO3)
            txtDetailO4.Location = New Point(1212, 96) : txtDetailO4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO4)
            txtDetailO5.Location = New Point(1212, 116) : txtDetailO5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO5)
            txtDetailO6.Location = New Point(1212, 136) : txtDetailO6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailO6)
            txtDetailP1.Location = New Point(1298, 36) : txtDetailP1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP1)
            txtDetailP2.Location = New Point(1298, 56) : txtDetailP2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP2)
            txtDetailP3.Location = New Point(1298, 76) : txtDetailP3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP3)
            txtDetailP4.Location = New Point(1298, 96) : txtDetailP4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP4)
            txtDetailP5.Location = New Point(1298, 116) : txtDetailP5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP5)
            txtDetailP6.Location = New Point(1298, 136) : txtDetailP6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailP6)
            txtDetailQ1.Location = New Point(1384, 36) : txtDetailQ1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ1)
            txtDetailQ2.Location = New Point(1384, 56) : txtDetailQ2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ2)
            txtDetailQ3.Location = New Point(1384, 76) : txtDetailQ3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ3)
            txtDetailQ4.Location = New Point(1384, 96) : txtDetailQ4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ4)
            txtDetailQ5.Location = New Point(1384, 116) : txtDetailQ5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ5)
            txtDetailQ6.Location = New Point(1384, 136) : txtDetailQ6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailQ6)
            txtDetailR1.Location = New Point(1470, 36) : txtDetailR1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR1)
            txtDetailR2.Location = New Point(1470, 56) : txtDetailR2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR2)
            txtDetailR3.Location = New Point(1470, 76) : txtDetailR3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR3)
            txtDetailR4.Location = New Point(1470, 96) : txtDetailR4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR4)
            txtDetailR5.Location = New Point(1470, 116) : txtDetailR5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR5)
            txtDetailR6.Location = New Point(1470, 136) : txtDetailR6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailR6)
            txtDetailS1.Location = New Point(1556, 36) : txtDetailS1.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS1)
            txtDetailS2.Location = New Point(1556, 56) : txtDetailS2.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS2)
            txtDetailS3.Location = New Point(1556, 76) : txtDetailS3.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS3)
            txtDetailS4.Location = New Point(1556, 96) : txtDetailS4.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS4)
            txtDetailS5.Location = New Point(1556, 116) : txtDetailS5.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS5)
            txtDetailS6.Location = New Point(1556, 136) : txtDetailS6.Size = New Size(84, 20)
            grpDetails.Controls.Add(txtDetailS6)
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
            txtNo1.Location = New Point(488, 16) : txtNo1.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo1)
            txtNo2.Location = New Point(608, 16) : txtNo2.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo2)
            txtNo3.Location = New Point(728, 16) : txtNo3.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo3)
            txtNo4.Location = New Point(848, 16) : txtNo4.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo4)
            txtNo5.Location = New Point(8, 38) : txtNo5.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo5)
            txtNo6.Location = New Point(128, 38) : txtNo6.Size = New Size(110, 20)
            grpDetails.Controls.Add(txtNo6)
            cboDetailS1.Location = New Point(1556, 36) : cboDetailS1.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS1)
            cboDetailS2.Location = New Point(1556, 56) : cboDetailS2.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS2)
            cboDetailS3.Location = New Point(1556, 76) : cboDetailS3.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS3)
            cboDetailS4.Location = New Point(1556, 96) : cboDetailS4.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS4)
            cboDetailS5.Location = New Point(1556, 116) : cboDetailS5.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS5)
            cboDetailS6.Location = New Point(1556, 136) : cboDetailS6.Size = New Size(84, 20)
            grpDetails.Controls.Add(cboDetailS6)
            cboKeyNo.Location = New Point(8, 16) : cboKeyNo.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboKeyNo)
            cboListCol1.Location = New Point(128, 16) : cboListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol1)
            cboListCol2.Location = New Point(248, 16) : cboListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol2)
            cboListCol3.Location = New Point(368, 16) : cboListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol3)
            cboListCol4.Location = New Point(488, 16) : cboListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol4)
            cboListCol5.Location = New Point(608, 16) : cboListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol5)
            cboListCol6.Location = New Point(728, 16) : cboListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol6)
            cboListCol7.Location = New Point(848, 16) : cboListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol7)
            cboListCol8.Location = New Point(8, 38) : cboListCol8.Size = New Size(110, 20)
            grpList.Controls.Add(cboListCol8)
            cboWhere1.Location = New Point(128, 16) : cboWhere1.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere1)
            cboWhere2.Location = New Point(248, 16) : cboWhere2.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere2)
            cboWhere3.Location = New Point(368, 16) : cboWhere3.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere3)
            cboWhere4.Location = New Point(488, 16) : cboWhere4.Size = New Size(110, 20)
            grpWhere.Controls.Add(cboWhere4)
            Pfix1.Location = New Point(248, 38) : Pfix1.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix1)
            Pfix2.Location = New Point(368, 38) : Pfix2.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix2)
            Pfix3.Location = New Point(488, 38) : Pfix3.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix3)
            Pfix4.Location = New Point(608, 38) : Pfix4.Size = New Size(24, 20)
            grpDetails.Controls.Add(Pfix4)
            picBefore.Location = New Point(608, 560) : picBefore.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picBefore)
            picNext.Location = New Point(728, 560) : picNext.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picNext)
            lblKeyNo.Location = New Point(608, 16) : lblKeyNo.Size = New Size(110, 20)
            grpWhere.Controls.Add(lblKeyNo)
            lblListCol1.Location = New Point(128, 38) : lblListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol1)
            lblListCol2.Location = New Point(248, 38) : lblListCol2.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol2)
            lblListCol3.Location = New Point(368, 38) : lblListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol3)
            lblListCol4.Location = New Point(488, 38) : lblListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol4)
            lblListCol5.Location = New Point(608, 38) : lblListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol5)
            lblListCol6.Location = New Point(728, 38) : lblListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol6)
            lblListCol7.Location = New Point(848, 38) : lblListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(lblListCol7)
            lblListCol8.Location = New Point(8, 60) : lblListCol8.Size = New Size(110, 20)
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
            lblPaging.Location = New Point(848, 560) : lblPaging.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblPaging)
            lblTotal1.Location = New Point(8, 582) : lblTotal1.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal1)
            lblTotal2.Location = New Point(128, 582) : lblTotal2.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal2)
            lblTotal3.Location = New Point(248, 582) : lblTotal3.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal3)
            ctlPanel.Location = New Point(0, 56) : ctlPanel.Size = New Size(1000, 600)
            Me.Controls.Add(ctlPanel)
            ScrollBar.Location = New Point(960, 16) : ScrollBar.Size = New Size(17, 230)
            grpDetails.Controls.Add(ScrollBar)
            txtListCol1.Location = New Point(128, 60) : txtListCol1.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol1)
            txtListCol3.Location = New Point(248, 60) : txtListCol3.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol3)
            txtListCol4.Location = New Point(368, 60) : txtListCol4.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol4)
            txtListCol5.Location = New Point(488, 60) : txtListCol5.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol5)
            txtListCol6.Location = New Point(608, 60) : txtListCol6.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol6)
            txtListCol7.Location = New Point(728, 60) : txtListCol7.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol7)
            txtListCol8.Location = New Point(848, 60) : txtListCol8.Size = New Size(110, 20)
            grpList.Controls.Add(txtListCol8)
            txtListColA.Location = New Point(98, 16) : txtListColA.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColA)
            txtListColC.Location = New Point(578, 16) : txtListColC.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColC)
            txtListColD.Location = New Point(818, 16) : txtListColD.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColD)
            txtListColE.Location = New Point(98, 38) : txtListColE.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColE)
            txtListColG.Location = New Point(578, 38) : txtListColG.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColG)
            txtListColH.Location = New Point(818, 38) : txtListColH.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColH)
            txtListColI.Location = New Point(98, 60) : txtListColI.Size = New Size(84, 20)
            grpList.Controls.Add(txtListColI)
            toolbtnB.Dock = DockStyle.None : toolbtnB.Appearance = ToolBarAppearance.Flat : toolbtnB.ButtonSize = New Size(60, 50) : toolbtnB.Location = New Point(88, 0) : toolbtnB.Size = New Size(70, 55)
            Me.Controls.Add(toolbtnB)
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
