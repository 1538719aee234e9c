Namespace IT2ScreenCtl

    Partial Public Class FrmBaseListIP
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents txtColA1, txtColA2, txtColA3, txtColA4, txtColA5, txtColA6, txtColA7, txtColA8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA9, txtColA10, txtColA11, txtColA12, txtColB1, txtColB2, txtColB3, txtColB4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB5, txtColB6, txtColB7, txtColB8, txtColB9, txtColB10, txtColB11, txtColB12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC1, txtColC2, txtColC3, txtColC4, txtColC5, txtColC6, txtColC7, txtColC8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC9, txtColC10, txtColC11, txtColC12, txtColD1, txtColD2, txtColD3, txtColD4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD5, txtColD6, txtColD7, txtColD8, txtColD9, txtColD10, txtColD11, txtColD12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE1, txtColE2, txtColE3, txtColE4, txtColE5, txtColE6, txtColE7, txtColE8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE9, txtColE10, txtColE11, txtColE12, txtColF1, txtColF2, txtColF3, txtColF4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF5, txtColF6, txtColF7, txtColF8, txtColF9, txtColF10, txtColF11, txtColF12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG1, txtColG2, txtColG3, txtColG4, txtColG5, txtColG6, txtColG7, txtColG8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG9, txtColG10, txtColG11, txtColG12, txtColH1, txtColH2, txtColH3, txtColH4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH5, txtColH6, txtColH7, txtColH8, txtColH9, txtColH10, txtColH11, txtColH12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI1, txtColI2, txtColI3, txtColI4, txtColI5, txtColI6, txtColI7, txtColI8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI9, txtColI10, txtColI11, txtColI12, txtPageMax, txtPageNow, txtTotal1, txtTotal2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal3, txtTotal4, txtTotal5, txtColA13, txtColA14, txtColA15, txtColB13, txtColB14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB15, txtColC13, txtColC14, txtColC15, txtColD13, txtColD14, txtColD15, txtColE13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE14, txtColE15, txtColF13, txtColF14, txtColF15, txtColG13, txtColG14, txtColG15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH13, txtColH14, txtColH15, txtColI13, txtColI14, txtColI15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents btnColA1, btnColA2, btnColA3, btnColA4, btnColA5, btnColA6, btnColA7, btnColA8 As Button
        Protected Friend WithEvents btnColA9, btnColA10, btnColA11, btnColA12, btnColA13, btnColA14, btnColA15, btnSearch As Button
        Protected Friend WithEvents chkColI1, chkColI2, chkColI3, chkColI4, chkColI5, chkColI6, chkColI7, chkColI8 As CheckBox
        Protected Friend WithEvents chkColI9, chkColI10, chkColI11, chkColI12, chkColI13, chkColI14, chkColI15 As CheckBox
        Protected Friend WithEvents cmbStart, cmbEnd, cmbPayerCd As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents grpClaimList, GrpTarget As GroupBox
        Protected Friend WithEvents lblEnd, lblStart, lblColA, lblColB, lblColC, lblColD, lblColE, lblColF As Label
        Protected Friend WithEvents lblColG, lblColH, lblColI, lblPaging, lblPayerCd, lblTotal1, lblTotal2, lblTotal3 As Label
        Protected Friend WithEvents lblTotal4, lblTotal5 As Label
        Protected Friend WithEvents ToolBar2, ToolBar3, ToolBar1 As ToolBar
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents picBefore, picNext As PictureBox
        Protected Friend WithEvents ctlImageList, oemImageList As ImageList

        Private Function Put(Of T As Control)(ByVal c As T, ByVal name As String, ByVal parent As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As T
            c.Name = name : c.SetBounds(x, y, w, h) : parent.Controls.Add(c)
            ' 一覧の行部品 (chkColI3 など) は列名 (chkColI) を Tag に持つ。画面はこの Tag で行番号を引く
            If parent Is grpClaimList AndAlso name Like "???Col?#*" Then c.Tag = name.TrimEnd("0123456789".ToCharArray)
            Return c
        End Function

        Private Function Bar(ByVal name As String, ByVal x As Integer) As ToolBar
            Dim b As New ToolBar With {.Dock = DockStyle.None, .Appearance = ToolBarAppearance.Flat, .ButtonSize = New Size(60, 50), .ShowToolTips = True}
            Return Put(b, name, Me, x, 0, 70, 55)
        End Function

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            ctlGamen = Put(New Panel, "ctlGamen", Me, 0, 56, 1006, 556)
            grpClaimList = Put(New GroupBox, "grpClaimList", ctlGamen, 8, 70, 980, 340)
            GrpTarget = Put(New GroupBox, "GrpTarget", ctlGamen, 8, 4, 980, 60)
            txtColA1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA1", grpClaimList, 8, 36, 84, 20)
            txtColA2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA2", grpClaimList, 8, 56, 84, 20)
            txtColA3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA3", grpClaimList, 8, 76, 84, 20)
            txtColA4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA4", grpClaimList, 8, 96, 84, 20)
            txtColA5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA5", grpClaimList, 8, 116, 84, 20)
            txtColA6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA6", grpClaimList, 8, 136, 84, 20)
            txtColA7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA7", grpClaimList, 8, 156, 84, 20)
            txtColA8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA8", grpClaimList, 8, 176, 84, 20)
            txtColA9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA9", grpClaimList, 8, 196, 84, 20)
            txtColA10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA10", grpClaimList, 8, 216, 84, 20)
            txtColA11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA11", grpClaimList, 8, 236, 84, 20)
            txtColA12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA12", grpClaimList, 8, 256, 84, 20)
            txtColB1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB1", grpClaimList, 94, 36, 84, 20)
            txtColB2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB2", grpClaimList, 94, 56, 84, 20)
            txtColB3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB3", grpClaimList, 94, 76, 84, 20)
            txtColB4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB4", grpClaimList, 94, 96, 84, 20)
            txtColB5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB5", grpClaimList, 94, 116, 84, 20)
            txtColB6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB6", grpClaimList, 94, 136, 84, 20)
            txtColB7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB7", grpClaimList, 94, 156, 84, 20)
            txtColB8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB8", grpClaimList, 94, 176, 84, 20)
            txtColB9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB9", grpClaimList, 94, 196, 84, 20)
            txtColB10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB10", grpClaimList, 94, 216, 84, 20)
            txtColB11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB11", grpClaimList, 94, 236, 84, 20)
            txtColB12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB12", grpClaimList, 94, 256, 84, 20)
            txtColC1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC1", grpClaimList, 180, 36, 84, 20)
            txtColC2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC2", grpClaimList, 180, 56, 84, 20)
            txtColC3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC3", grpClaimList, 180, 76, 84, 20)
            txtColC4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC4", grpClaimList, 180, 96, 84, 20)
            txtColC5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC5", grpClaimList, 180, 116, 84, 20)
            txtColC6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC6", grpClaimList, 180, 136, 84, 20)
            txtColC7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC7", grpClaimList, 180, 156, 84, 20)
            txtColC8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC8", grpClaimList, 180, 176, 84, 20)
            txtColC9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC9", grpClaimList, 180, 196, 84, 20)
            txtColC10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC10", grpClaimList, 180, 216, 84, 20)
            txtColC11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC11", grpClaimList, 180, 236, 84, 20)
            txtColC12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC12", grpClaimList, 180, 256, 84, 20)
            txtColD1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD1", grpClaimList, 266, 36, 84, 20)
            txtColD2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD2", grpClaimList, 266, 56, 84, 20)
            txtColD3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD3", grpClaimList, 266, 76, 84, 20)
            txtColD4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD4", grpClaimList, 266, 96, 84, 20)
            txtColD5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD5", grpClaimList, 266, 116, 84, 20)
            txtColD6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD6", grpClaimList, 266, 136, 84, 20)
            txtColD7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD7", grpClaimList, 266, 156, 84, 20)
            txtColD8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD8", grpClaimList, 266, 176, 84, 20)
            txtColD9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD9", grpClaimList, 266, 196, 84, 20)
            txtColD10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD10", grpClaimList, 266, 216, 84, 20)
            txtColD11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD11", grpClaimList, 266, 236, 84, 20)
            txtColD12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD12", grpClaimList, 266, 256, 84, 20)
            txtColE1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE1", grpClaimList, 352, 36, 84, 20)
            txtColE2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE2", grpClaimList, 352, 56, 84, 20)
            txtColE3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE3", grpClaimList, 352, 76, 84, 20)
            txtColE4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE4", grpClaimList, 352, 96, 84, 20)
            txtColE5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE5", grpClaimList, 352, 116, 84, 20)
            txtColE6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE6", grpClaimList, 352, 136, 84, 20)
            txtColE7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE7", grpClaimList, 352, 156, 84, 20)
            txtColE8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE8", grpClaimList, 352, 176, 84, 20)
            txtColE9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE9", grpClaimList, 352, 196, 84, 20)
            txtColE10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE10", grpClaimList, 352, 216, 84, 20)
            txtColE11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE11", grpClaimList, 352, 236, 84, 20)
            txtColE12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE12", grpClaimList, 352, 256, 84, 20)
            txtColF1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF1", grpClaimList, 438, 36, 84, 20)
            txtColF2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF2", grpClaimList, 438, 56, 84, 20)
            txtColF3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF3", grpClaimList, 438, 76, 84, 20)
            txtColF4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF4", grpClaimList, 438, 96, 84, 20)
            txtColF5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF5", grpClaimList, 438, 116, 84, 20)
            txtColF6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF6", grpClaimList, 438, 136, 84, 20)
            txtColF7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF7", grpClaimList, 438, 156, 84, 20)
            txtColF8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF8", grpClaimList, 438, 176, 84, 20)
            txtColF9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF9", grpClaimList, 438, 196, 84, 20)
            txtColF10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF10", grpClaimList, 438, 216, 84, 20)
            txtColF11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF11", grpClaimList, 438, 236, 84, 20)
            txtColF12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF12", grpClaimList, 438, 256, 84, 20)
            txtColG1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG1", grpClaimList, 524, 36, 84, 20)
            txtColG2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG2", grpClaimList, 524, 56, 84, 20)
            txtColG3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG3", grpClaimList, 524, 76, 84, 20)
            txtColG4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG4", grpClaimList, 524, 96, 84, 20)
            txtColG5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG5", grpClaimList, 524, 116, 84, 20)
            txtColG6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG6", grpClaimList, 524, 136, 84, 20)
            txtColG7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG7", grpClaimList, 524, 156, 84, 20)
            txtColG8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG8", grpClaimList, 524, 176, 84, 20)
            txtColG9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG9", grpClaimList, 524, 196, 84, 20)
            txtColG10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG10", grpClaimList, 524, 216, 84, 20)
            txtColG11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG11", grpClaimList, 524, 236, 84, 20)
            txtColG12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG12", grpClaimList, 524, 256, 84, 20)
            txtColH1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH1", grpClaimList, 610, 36, 84, 20)
            txtColH2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH2", grpClaimList, 610, 56, 84, 20)
            txtColH3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH3", grpClaimList, 610, 76, 84, 20)
            txtColH4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH4", grpClaimList, 610, 96, 84, 20)
            txtColH5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH5", grpClaimList, 610, 116, 84, 20)
            txtColH6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH6", grpClaimList, 610, 136, 84, 20)
            txtColH7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH7", grpClaimList, 610, 156, 84, 20)
            txtColH8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH8", grpClaimList, 610, 176, 84, 20)
            txtColH9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH9", grpClaimList, 610, 196, 84, 20)
            txtColH10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH10", grpClaimList, 610, 216, 84, 20)
            txtColH11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH11", grpClaimList, 610, 236, 84, 20)
            txtColH12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH12", grpClaimList, 610, 256, 84, 20)
            txtColI1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI1", grpClaimList, 716, 36, 64, 20)
            txtColI2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI2", grpClaimList, 716, 56, 64, 20)
            txtColI3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI3", grpClaimList, 716, 76, 64, 20)
            txtColI4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI4", grpClaimList, 716, 96, 64, 20)
            txtColI5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI5", grpClaimList, 716, 116, 64, 20)
            txtColI6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI6", grpClaimList, 716, 136, 64, 20)
            txtColI7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI7", grpClaimList, 716, 156, 64, 20)
            txtColI8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI8", grpClaimList, 716, 176, 64, 20)
            txtColI9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI9", grpClaimList, 716, 196, 64, 20)
            txtColI10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI10", grpClaimList, 716, 216, 64, 20)
            txtColI11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI11", grpClaimList, 716, 236, 64, 20)
            txtColI12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI12", grpClaimList, 716, 256, 64, 20)
            txtPageMax = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageMax", ctlGamen, 128, 436, 110, 20)
            txtPageNow = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageNow", ctlGamen, 8, 436, 110, 20)
            txtTotal1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal1", ctlGamen, 248, 436, 110, 20)
            txtTotal2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal2", ctlGamen, 368, 436, 110, 20)
            txtTotal3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal3", ctlGamen, 488, 436, 110, 20)
            txtTotal4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal4", ctlGamen, 608, 436, 110, 20)
            txtTotal5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtTotal5", ctlGamen, 728, 436, 110, 20)
            btnColA1 = Put(New Button, "btnColA1", grpClaimList, 786, 36, 60, 20)
            btnColA2 = Put(New Button, "btnColA2", grpClaimList, 786, 56, 60, 20)
            btnColA3 = Put(New Button, "btnColA3", grpClaimList, 786, 76, 60, 20)
            btnColA4 = Put(New Button, "btnColA4", grpClaimList, 786, 96, 60, 20)
            btnColA5 = Put(New Button, "btnColA5", grpClaimList, 786, 116, 60, 20)
            btnColA6 = Put(New Button, "btnColA6", grpClaimList, 786, 136, 60, 20)
            btnColA7 = Put(New Button, "btnColA7", grpClaimList, 786, 156, 60, 20)
            btnColA8 = Put(New Button, "btnColA8", grpClaimList, 786, 176, 60, 20)
            btnColA9 = Put(New Button, "btnColA9", grpClaimList, 786, 196, 60, 20)
            btnColA10 = Put(New Button, "btnColA10", grpClaimList, 786, 216, 60, 20)
            btnColA11 = Put(New Button, "btnColA11", grpClaimList, 786, 236, 60, 20)
            btnColA12 = Put(New Button, "btnColA12", grpClaimList, 786, 256, 60, 20)
            btnColA13 = Put(New Button, "btnColA13", grpClaimList, 786, 276, 60, 20)
            btnColA14 = Put(New Button, "btnColA14", grpClaimList, 786, 296, 60, 20)
            btnColA15 = Put(New Button, "btnColA15", grpClaimList, 786, 316, 60, 20)
            chkColI1 = Put(New CheckBox, "chkColI1", grpClaimList, 696, 36, 18, 20)
            chkColI2 = Put(New CheckBox, "chkColI2", grpClaimList, 696, 56, 18, 20)
            chkColI3 = Put(New CheckBox, "chkColI3", grpClaimList, 696, 76, 18, 20)
            chkColI4 = Put(New CheckBox, "chkColI4", grpClaimList, 696, 96, 18, 20)
            chkColI5 = Put(New CheckBox, "chkColI5", grpClaimList, 696, 116, 18, 20)
            chkColI6 = Put(New CheckBox, "chkColI6", grpClaimList, 696, 136, 18, 20)
            chkColI7 = Put(New CheckBox, "chkColI7", grpClaimList, 696, 156, 18, 20)
            chkColI8 = Put(New CheckBox, "chkColI8", grpClaimList, 696, 176, 18, 20)
            chkColI9 = Put(New CheckBox, "chkColI9", grpClaimList, 696, 196, 18, 20)
            chkColI10 = Put(New CheckBox, "chkColI10", grpClaimList, 696, 216, 18, 20)
            chkColI11 = Put(New CheckBox, "chkColI11", grpClaimList, 696, 236, 18, 20)
            chkColI12 = Put(New CheckBox, "chkColI12", grpClaimList, 696, 256, 18, 20)
            chkColI13 = Put(New CheckBox, "chkColI13", grpClaimList, 696, 276, 18, 20)
            chkColI14 = Put(New CheckBox, "chkColI14", grpClaimList, 696, 296, 18, 20)
            chkColI15 = Put(New CheckBox, "chkColI15", grpClaimList, 696, 316, 18, 20)
            cmbStart = Put(New IT2CommonLib.IT2EXCcmbBox, "cmbStart", GrpTarget, 440, 24, 120, 20)
            lblEnd = Put(New Label, "lblEnd", GrpTarget, 562, 27, 16, 20)
            lblStart = Put(New Label, "lblStart", GrpTarget, 376, 27, 64, 20)
            txtColA13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA13", grpClaimList, 8, 276, 84, 20)
            txtColA14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA14", grpClaimList, 8, 296, 84, 20)
            txtColA15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA15", grpClaimList, 8, 316, 84, 20)
            txtColB13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB13", grpClaimList, 94, 276, 84, 20)
            txtColB14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB14", grpClaimList, 94, 296, 84, 20)
            txtColB15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB15", grpClaimList, 94, 316, 84, 20)
            txtColC13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC13", grpClaimList, 180, 276, 84, 20)
            txtColC14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC14", grpClaimList, 180, 296, 84, 20)
            txtColC15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC15", grpClaimList, 180, 316, 84, 20)
            txtColD13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD13", grpClaimList, 266, 276, 84, 20)
            txtColD14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD14", grpClaimList, 266, 296, 84, 20)
            txtColD15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD15", grpClaimList, 266, 316, 84, 20)
            txtColE13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE13", grpClaimList, 352, 276, 84, 20)
            txtColE14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE14", grpClaimList, 352, 296, 84, 20)
            txtColE15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE15", grpClaimList, 352, 316, 84, 20)
            txtColF13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF13", grpClaimList, 438, 276, 84, 20)
            txtColF14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF14", grpClaimList, 438, 296, 84, 20)
            txtColF15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF15", grpClaimList, 438, 316, 84, 20)
            txtColG13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG13", grpClaimList, 524, 276, 84, 20)
            txtColG14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG14", grpClaimList, 524, 296, 84, 20)
            txtColG15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG15", grpClaimList, 524, 316, 84, 20)
            txtColH13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH13", grpClaimList, 610, 276, 84, 20)
            txtColH14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH14", grpClaimList, 610, 296, 84, 20)
            txtColH15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH15", grpClaimList, 610, 316, 84, 20)
            txtColI13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI13", grpClaimList, 716, 276, 64, 20)
            txtColI14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI14", grpClaimList, 716, 296, 64, 20)
            txtColI15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI15", grpClaimList, 716, 316, 64, 20)
            cmbEnd = Put(New IT2CommonLib.IT2EXCcmbBox, "cmbEnd", GrpTarget, 580, 24, 120, 20)
            cmbPayerCd = Put(New IT2CommonLib.IT2EXCcmbBox, "cmbPayerCd", GrpTarget, 764, 24, 120, 20)
            lblColA = Put(New Label, "lblColA", grpClaimList, 8, 16, 84, 20)
            lblColB = Put(New Label, "lblColB", grpClaimList, 94, 16, 84, 20)
            lblColC = Put(New Label, "lblColC", grpClaimList, 180, 16, 84, 20)
            lblColD = Put(New Label, "lblColD", grpClaimList, 266, 16, 84, 20)
            lblColE = Put(New Label, "lblColE", grpClaimList, 352, 16, 84, 20)
            lblColF = Put(New Label, "lblColF", grpClaimList, 438, 16, 84, 20)
            lblColG = Put(New Label, "lblColG", grpClaimList, 524, 16, 84, 20)
            lblColH = Put(New Label, "lblColH", grpClaimList, 610, 16, 84, 20)
            lblColI = Put(New Label, "lblColI", grpClaimList, 696, 16, 84, 20)
            lblPaging = Put(New Label, "lblPaging", ctlGamen, 874, 436, 78, 20)
            lblPayerCd = Put(New Label, "lblPayerCd", GrpTarget, 708, 27, 56, 20)
            lblTotal1 = Put(New Label, "lblTotal1", ctlGamen, 248, 416, 110, 18)
            lblTotal2 = Put(New Label, "lblTotal2", ctlGamen, 368, 416, 110, 18)
            lblTotal3 = Put(New Label, "lblTotal3", ctlGamen, 488, 416, 110, 18)
            lblTotal4 = Put(New Label, "lblTotal4", ctlGamen, 608, 416, 110, 18)
            lblTotal5 = Put(New Label, "lblTotal5", ctlGamen, 728, 416, 110, 18)
            ToolBar2 = Bar("ToolBar2", 8)
            ToolBar3 = Bar("ToolBar3", 120)
            picBefore = Put(New PictureBox With {.Image = PageArrowImage(False)}, "picBefore", ctlGamen, 848, 436, 24, 20)
            picNext = Put(New PictureBox With {.Image = PageArrowImage(True)}, "picNext", ctlGamen, 954, 436, 24, 20)
            btnSearch = Put(New Button, "btnSearch", GrpTarget, 892, 22, 80, 24)
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            ToolBar1 = Bar("ToolBar1", 922) : ToolBar1.Buttons.Add(New ToolBarButton("閉じる"))
            Me.ClientSize = New Size(1006, 612) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen : ToolBar1.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        End Sub

    End Class

End Namespace
