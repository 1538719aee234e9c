Namespace IT2ScreenCtl

    Partial Public Class frmBaseDetailsMR
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents grpDetails, grpList, grpWhere As GroupBox
        Protected Friend WithEvents GcMultiRow1 As IT2EXECMultiRow.GcMultiRow
        Protected Friend WithEvents txtDetailKey, txtListCol1, txtListCol2, txtListCol3, txtListCol4, txtListCol5, txtListCol6, txtListCol7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListCol8, txtListColA, txtListColB, txtListColC, txtListColD, txtListColE, txtListColF, txtListColG As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColH, txtListColI, txtPageMax, txtPageNow, txtTotal1, txtTotal2, txtTotal3, txtKeyNo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColJ, txtListColK, txtListColL, txtListColM, txtListColN, txtListColO, txtListColP, txtListColQ As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColR, txtListColS, txtListColT, txtListColU, txtListColV, txtListColW, txtListColX, txtListColY As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtListColZ As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents cboListColW, cboListColX, cboListColY, cboListColZ, cboKeyNo, cboListCol1, cboListCol2, cboListCol3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboListCol4, cboListCol5, cboListCol6, cboListCol7, cboListCol8, cboWhere1, cboWhere2, cboWhere3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents lblListColJ, lblListColK, lblListColL, lblListColM, lblListColN, lblListColO, lblListColP, lblListColQ As Label
        Protected Friend WithEvents lblListColR, lblListColS, lblListColT, lblListColU, lblListColV, lblListColW, lblListColX, lblListColY As Label
        Protected Friend WithEvents lblListColZ, lblKeyNo, lblListCol1, lblListCol2, lblListCol3, lblListCol4, lblListCol5, lblListCol6 As Label
        Protected Friend WithEvents lblListCol7, lblListCol8, lblListColA, lblListColB, lblListColC, lblListColD, lblListColE, lblListColF As Label
        Protected Friend WithEvents lblListColG, lblListColH, lblListColI, lblPaging, lblTotal1, lblTotal2, lblTotal3 As Label
        Protected Friend WithEvents toolBtn1, toolbtnB, toolbtnRec As ToolBar
        Protected Friend WithEvents ctlPanel As Panel
        Protected Friend WithEvents ctlImageList, oemImageList As ImageList
        Protected Friend WithEvents picBefore, picNext As PictureBox
        Protected Friend WithEvents tbbExit, ToolBarButton2 As ToolBarButton

        Private Function Put(Of T As Control)(ByVal c As T, ByVal name As String, ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
            c.Name = name : c.SetBounds(x, y, w, h) : parent.Controls.Add(c)
            Return c
        End Function

        Private Function Bar(ByVal name As String, ByVal x As Integer) As ToolBar
            Dim b As New ToolBar With {.Dock = DockStyle.None, .Appearance = ToolBarAppearance.Flat, .ButtonSize = New Size(60, 50), .ShowToolTips = True}
            Return Put(b, name, Me, x, 0, 70, 55)
        End Function

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ctlPanel = Put(New Panel, "ctlPanel", Me, 0, 56, 1002, 648)
            grpDetails = Put(New GroupBox, "grpDetails", ctlPanel, 8, 296, 980, 300)
            grpList = Put(New GroupBox, "grpList", ctlPanel, 8, 74, 980, 186)
            grpWhere = Put(New GroupBox, "grpWhere", ctlPanel, 8, 0, 980, 46)
            GcMultiRow1 = Put(New IT2EXECMultiRow.GcMultiRow, "GcMultiRow1", grpDetails, 8, 16, 960, 250)
            txtDetailKey = Put(New IT2CommonLib.IT2EXCtextBox, "txtDetailKey", grpList, 860, 140, 100, 20) : txtDetailKey.Visible = False
            txtListCol1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol1", grpList, 410, 140, 100, 20)
            txtListCol2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol2", grpList, 410, 160, 100, 20)
            txtListCol3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol3", grpList, 510, 140, 120, 20)
            txtListCol4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol4", grpList, 510, 160, 120, 20)
            txtListCol5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol5", grpList, 630, 140, 120, 20)
            txtListCol6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol6", grpList, 630, 160, 120, 20)
            txtListCol7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol7", grpList, 750, 140, 110, 20)
            txtListCol8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtListCol8", grpList, 750, 160, 110, 20)
            txtListColA = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColA", grpList, 10, 62, 100, 20)
            txtListColB = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColB", grpList, 10, 82, 100, 20)
            txtListColC = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColC", grpList, 110, 62, 100, 20)
            txtListColD = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColD", grpList, 110, 82, 100, 20)
            txtListColE = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColE", grpList, 210, 62, 100, 20)
            txtListColF = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColF", grpList, 210, 82, 100, 20)
            txtListColG = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColG", grpList, 310, 62, 100, 20)
            txtListColH = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColH", grpList, 310, 82, 100, 20)
            txtListColI = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColI", grpList, 410, 62, 100, 20)
            txtPageMax = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageMax", ctlPanel, 128, 604, 110, 20)
            txtPageNow = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageNow", ctlPanel, 8, 604, 110, 20)
            txtTotal1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal1", grpDetails, 98, 272, 110, 20)
            txtTotal2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal2", grpDetails, 308, 272, 110, 20)
            txtTotal3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal3", grpDetails, 518, 272, 110, 20)
            cboListColW = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListColW", grpList, 210, 140, 100, 20)
            cboListColX = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListColX", grpList, 210, 160, 100, 20)
            cboListColY = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListColY", grpList, 310, 140, 100, 20)
            cboListColZ = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListColZ", grpList, 310, 160, 100, 20)
            lblListColJ = Put(New Label, "lblListColJ", grpList, 410, 42, 100, 20)
            lblListColK = Put(New Label, "lblListColK", grpList, 510, 22, 120, 20)
            lblListColL = Put(New Label, "lblListColL", grpList, 510, 42, 120, 20)
            lblListColM = Put(New Label, "lblListColM", grpList, 630, 22, 120, 20)
            lblListColN = Put(New Label, "lblListColN", grpList, 630, 42, 120, 20)
            lblListColO = Put(New Label, "lblListColO", grpList, 750, 22, 110, 20)
            lblListColP = Put(New Label, "lblListColP", grpList, 750, 42, 110, 20)
            lblListColQ = Put(New Label, "lblListColQ", grpList, 860, 22, 100, 20)
            lblListColR = Put(New Label, "lblListColR", grpList, 860, 42, 100, 20)
            lblListColS = Put(New Label, "lblListColS", grpList, 10, 100, 100, 20)
            lblListColT = Put(New Label, "lblListColT", grpList, 10, 120, 100, 20)
            lblListColU = Put(New Label, "lblListColU", grpList, 110, 100, 100, 20)
            lblListColV = Put(New Label, "lblListColV", grpList, 110, 120, 100, 20)
            lblListColW = Put(New Label, "lblListColW", grpList, 210, 100, 100, 20)
            lblListColX = Put(New Label, "lblListColX", grpList, 210, 120, 100, 20)
            lblListColY = Put(New Label, "lblListColY", grpList, 310, 100, 100, 20)
            lblListColZ = Put(New Label, "lblListColZ", grpList, 310, 120, 100, 20)
            toolBtn1 = Bar("toolBtn1", 930)
            toolbtnB = Bar("toolbtnB", 88)
            txtKeyNo = Put(New IT2CommonLib.IT2EXCtextBox, "txtKeyNo", ctlPanel, 98, 50, 150, 20)
            txtListColJ = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColJ", grpList, 410, 82, 100, 20)
            txtListColK = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColK", grpList, 510, 62, 120, 20)
            txtListColL = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColL", grpList, 510, 82, 120, 20)
            txtListColM = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColM", grpList, 630, 62, 120, 20)
            txtListColN = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColN", grpList, 630, 82, 120, 20)
            txtListColO = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColO", grpList, 750, 62, 110, 20)
            txtListColP = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColP", grpList, 750, 82, 110, 20)
            txtListColQ = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColQ", grpList, 860, 62, 100, 20)
            txtListColR = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColR", grpList, 860, 82, 100, 20)
            txtListColS = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColS", grpList, 10, 140, 100, 20)
            txtListColT = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColT", grpList, 10, 160, 100, 20)
            txtListColU = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColU", grpList, 110, 140, 100, 20)
            txtListColV = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColV", grpList, 110, 160, 100, 20)
            txtListColW = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColW", grpList, 210, 140, 100, 20)
            txtListColX = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColX", grpList, 210, 160, 100, 20)
            txtListColY = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColY", grpList, 310, 140, 100, 20)
            txtListColZ = Put(New IT2CommonLib.IT2EXCtextBox, "txtListColZ", grpList, 310, 160, 100, 20)
            cboKeyNo = Put(New IT2CommonLib.IT2EXCcmbBox, "cboKeyNo", ctlPanel, 98, 50, 150, 20)
            cboListCol1 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol1", grpList, 410, 140, 100, 20)
            cboListCol2 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol2", grpList, 410, 160, 100, 20)
            cboListCol3 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol3", grpList, 510, 140, 120, 20)
            cboListCol4 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol4", grpList, 510, 160, 120, 20)
            cboListCol5 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol5", grpList, 630, 140, 120, 20)
            cboListCol6 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol6", grpList, 630, 160, 120, 20)
            cboListCol7 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol7", grpList, 750, 140, 110, 20)
            cboListCol8 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboListCol8", grpList, 750, 160, 110, 20)
            cboWhere1 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere1", grpWhere, 248, 16, 110, 20)
            cboWhere2 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere2", grpWhere, 368, 16, 110, 20)
            cboWhere3 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere3", grpWhere, 488, 16, 110, 20)
            cboWhere4 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere4", grpWhere, 608, 16, 110, 20)
            lblKeyNo = Put(New Label, "lblKeyNo", ctlPanel, 16, 53, 80, 20)
            lblListCol1 = Put(New Label, "lblListCol1", grpList, 410, 100, 100, 20)
            lblListCol2 = Put(New Label, "lblListCol2", grpList, 410, 120, 100, 20)
            lblListCol3 = Put(New Label, "lblListCol3", grpList, 510, 100, 120, 20)
            lblListCol4 = Put(New Label, "lblListCol4", grpList, 510, 120, 120, 20)
            lblListCol5 = Put(New Label, "lblListCol5", grpList, 630, 100, 120, 20)
            lblListCol6 = Put(New Label, "lblListCol6", grpList, 630, 120, 120, 20)
            lblListCol7 = Put(New Label, "lblListCol7", grpList, 750, 100, 110, 20)
            lblListCol8 = Put(New Label, "lblListCol8", grpList, 750, 120, 110, 20)
            lblListColA = Put(New Label, "lblListColA", grpList, 10, 22, 100, 20)
            lblListColB = Put(New Label, "lblListColB", grpList, 10, 42, 100, 20)
            lblListColC = Put(New Label, "lblListColC", grpList, 110, 22, 100, 20)
            lblListColD = Put(New Label, "lblListColD", grpList, 110, 42, 100, 20)
            lblListColE = Put(New Label, "lblListColE", grpList, 210, 22, 100, 20)
            lblListColF = Put(New Label, "lblListColF", grpList, 210, 42, 100, 20)
            lblListColG = Put(New Label, "lblListColG", grpList, 310, 22, 100, 20)
            lblListColH = Put(New Label, "lblListColH", grpList, 310, 42, 100, 20)
            lblListColI = Put(New Label, "lblListColI", grpList, 410, 22, 100, 20)
            lblPaging = Put(New Label, "lblPaging", ctlPanel, 312, 604, 110, 20)
            lblTotal1 = Put(New Label, "lblTotal1", grpDetails, 8, 275, 88, 20)
            lblTotal2 = Put(New Label, "lblTotal2", grpDetails, 218, 275, 88, 20)
            lblTotal3 = Put(New Label, "lblTotal3", grpDetails, 428, 275, 88, 20)
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            picBefore = Put(New PictureBox With {.Image = PageArrowImage(False)}, "picBefore", ctlPanel, 248, 604, 24, 20)
            picNext = Put(New PictureBox With {.Image = PageArrowImage(True)}, "picNext", ctlPanel, 280, 604, 24, 20)
            toolbtnRec = Bar("toolbtnRec", 216)
            GcMultiRow1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Bottom
            tbbExit = New ToolBarButton("終了") : toolBtn1.Buttons.Add(tbbExit)
            ToolBarButton2 = New ToolBarButton("保存") With {.Name = "ToolBarButton2", .ToolTipText = "保存します"} : toolbtnRec.Buttons.Add(ToolBarButton2)
            toolbtnB.Buttons.Add(New ToolBarButton("前へ")) : toolbtnB.Buttons.Add(New ToolBarButton("次へ")) : toolbtnB.Width = 130
            Me.ClientSize = New Size(1002, 704) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
