Namespace IT2ScreenCtl

    Partial Public Class frmBaseList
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
        Protected Friend WithEvents txtColI9, txtColI10, txtColI11, txtColI12, txtColJ1, txtColJ2, txtColJ3, txtColJ4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ5, txtColJ6, txtColJ7, txtColJ8, txtColJ9, txtColJ10, txtColJ11, txtColJ12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK1, txtColK2, txtColK3, txtColK4, txtColK5, txtColK6, txtColK7, txtColK8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK9, txtColK10, txtColK11, txtColK12, txtPageMax, txtPageNow, txtColA13, txtColA14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA15, txtColB13, txtColB14, txtColB15, txtColC13, txtColC14, txtColC15, txtColD13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD14, txtColD15, txtColE13, txtColE14, txtColE15, txtColF13, txtColF14, txtColF15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG13, txtColG14, txtColG15, txtColH13, txtColH14, txtColH15, txtColI13, txtColI14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI15, txtColJ13, txtColJ14, txtColJ15, txtColK13, txtColK14, txtColK15, txtDateFrom As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDateTo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents btnColA1, btnColA2, btnColA3, btnColA4, btnColA5, btnColA6, btnColA7, btnColA8 As Button
        Protected Friend WithEvents btnColA9, btnColA10, btnColA11, btnColA12, btnColA13, btnColA14, btnColA15, btnSearch As Button
        Protected Friend WithEvents GrpWhereDate, grpList, GrpWhereAdd As GroupBox
        Protected Friend WithEvents lblWhereDate, Label1, lblColA, lblColB, lblColC, lblColD, lblColE, lblColF As Label
        Protected Friend WithEvents lblColG, lblColH, lblColI, lblColJ, lblColK, lblPaging, lblWhere1, lblWhere2 As Label
        Protected Friend WithEvents lblWhere3, lblWhere4, lblWhere5 As Label
        Protected Friend WithEvents cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents picBefore, picNext As PictureBox
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents ctlToolBer_Exit As ToolBar
        Protected Friend WithEvents ScrollBar As VScrollBar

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
            ctlGamen = Put(New Panel, "ctlGamen", Me, 0, 56, 1006, 556)
            GrpWhereDate = Put(New GroupBox, "GrpWhereDate", ctlGamen, 8, 4, 980, 56)
            grpList = Put(New GroupBox, "grpList", ctlGamen, 8, 132, 980, 330)
            GrpWhereAdd = Put(New GroupBox, "GrpWhereAdd", ctlGamen, 8, 62, 980, 68)
            txtColA1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA1", grpList, 8, 36, 108, 19)
            txtColA2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA2", grpList, 8, 55, 108, 19)
            txtColA3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA3", grpList, 8, 74, 108, 19)
            txtColA4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA4", grpList, 8, 93, 108, 19)
            txtColA5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA5", grpList, 8, 112, 108, 19)
            txtColA6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA6", grpList, 8, 131, 108, 19)
            txtColA7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA7", grpList, 8, 150, 108, 19)
            txtColA8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA8", grpList, 8, 169, 108, 19)
            txtColA9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA9", grpList, 8, 188, 108, 19)
            txtColA10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA10", grpList, 8, 207, 108, 19)
            txtColA11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA11", grpList, 8, 226, 108, 19)
            txtColA12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA12", grpList, 8, 245, 108, 19)
            txtColB1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB1", grpList, 118, 36, 82, 19)
            txtColB2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB2", grpList, 118, 55, 82, 19)
            txtColB3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB3", grpList, 118, 74, 82, 19)
            txtColB4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB4", grpList, 118, 93, 82, 19)
            txtColB5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB5", grpList, 118, 112, 82, 19)
            txtColB6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB6", grpList, 118, 131, 82, 19)
            txtColB7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB7", grpList, 118, 150, 82, 19)
            txtColB8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB8", grpList, 118, 169, 82, 19)
            txtColB9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB9", grpList, 118, 188, 82, 19)
            txtColB10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB10", grpList, 118, 207, 82, 19)
            txtColB11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB11", grpList, 118, 226, 82, 19)
            txtColB12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB12", grpList, 118, 245, 82, 19)
            txtColC1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC1", grpList, 202, 36, 82, 19)
            txtColC2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC2", grpList, 202, 55, 82, 19)
            txtColC3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC3", grpList, 202, 74, 82, 19)
            txtColC4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC4", grpList, 202, 93, 82, 19)
            txtColC5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC5", grpList, 202, 112, 82, 19)
            txtColC6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC6", grpList, 202, 131, 82, 19)
            txtColC7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC7", grpList, 202, 150, 82, 19)
            txtColC8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC8", grpList, 202, 169, 82, 19)
            txtColC9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC9", grpList, 202, 188, 82, 19)
            txtColC10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC10", grpList, 202, 207, 82, 19)
            txtColC11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC11", grpList, 202, 226, 82, 19)
            txtColC12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC12", grpList, 202, 245, 82, 19)
            txtColD1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD1", grpList, 286, 36, 82, 19)
            txtColD2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD2", grpList, 286, 55, 82, 19)
            txtColD3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD3", grpList, 286, 74, 82, 19)
            txtColD4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD4", grpList, 286, 93, 82, 19)
            txtColD5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD5", grpList, 286, 112, 82, 19)
            txtColD6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD6", grpList, 286, 131, 82, 19)
            txtColD7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD7", grpList, 286, 150, 82, 19)
            txtColD8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD8", grpList, 286, 169, 82, 19)
            txtColD9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD9", grpList, 286, 188, 82, 19)
            txtColD10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD10", grpList, 286, 207, 82, 19)
            txtColD11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD11", grpList, 286, 226, 82, 19)
            txtColD12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD12", grpList, 286, 245, 82, 19)
            txtColE1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE1", grpList, 370, 36, 82, 19)
            txtColE2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE2", grpList, 370, 55, 82, 19)
            txtColE3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE3", grpList, 370, 74, 82, 19)
            txtColE4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE4", grpList, 370, 93, 82, 19)
            txtColE5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE5", grpList, 370, 112, 82, 19)
            txtColE6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE6", grpList, 370, 131, 82, 19)
            txtColE7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE7", grpList, 370, 150, 82, 19)
            txtColE8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE8", grpList, 370, 169, 82, 19)
            txtColE9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE9", grpList, 370, 188, 82, 19)
            txtColE10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE10", grpList, 370, 207, 82, 19)
            txtColE11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE11", grpList, 370, 226, 82, 19)
            txtColE12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE12", grpList, 370, 245, 82, 19)
            txtColF1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF1", grpList, 454, 36, 82, 19)
            txtColF2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF2", grpList, 454, 55, 82, 19)
            txtColF3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF3", grpList, 454, 74, 82, 19)
            txtColF4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF4", grpList, 454, 93, 82, 19)
            txtColF5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF5", grpList, 454, 112, 82, 19)
            txtColF6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF6", grpList, 454, 131, 82, 19)
            txtColF7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF7", grpList, 454, 150, 82, 19)
            txtColF8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF8", grpList, 454, 169, 82, 19)
            txtColF9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF9", grpList, 454, 188, 82, 19)
            txtColF10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF10", grpList, 454, 207, 82, 19)
            txtColF11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF11", grpList, 454, 226, 82, 19)
            txtColF12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF12", grpList, 454, 245, 82, 19)
            txtColG1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG1", grpList, 538, 36, 82, 19)
            txtColG2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG2", grpList, 538, 55, 82, 19)
            txtColG3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG3", grpList, 538, 74, 82, 19)
            txtColG4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG4", grpList, 538, 93, 82, 19)
            txtColG5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG5", grpList, 538, 112, 82, 19)
            txtColG6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG6", grpList, 538, 131, 82, 19)
            txtColG7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG7", grpList, 538, 150, 82, 19)
            txtColG8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG8", grpList, 538, 169, 82, 19)
            txtColG9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG9", grpList, 538, 188, 82, 19)
            txtColG10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG10", grpList, 538, 207, 82, 19)
            txtColG11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG11", grpList, 538, 226, 82, 19)
            txtColG12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG12", grpList, 538, 245, 82, 19)
            txtColH1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH1", grpList, 622, 36, 82, 19)
            txtColH2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH2", grpList, 622, 55, 82, 19)
            txtColH3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH3", grpList, 622, 74, 82, 19)
            txtColH4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH4", grpList, 622, 93, 82, 19)
            txtColH5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH5", grpList, 622, 112, 82, 19)
            txtColH6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH6", grpList, 622, 131, 82, 19)
            txtColH7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH7", grpList, 622, 150, 82, 19)
            txtColH8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH8", grpList, 622, 169, 82, 19)
            txtColH9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH9", grpList, 622, 188, 82, 19)
            txtColH10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH10", grpList, 622, 207, 82, 19)
            txtColH11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH11", grpList, 622, 226, 82, 19)
            txtColH12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH12", grpList, 622, 245, 82, 19)
            txtColI1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI1", grpList, 706, 36, 82, 19)
            txtColI2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI2", grpList, 706, 55, 82, 19)
            txtColI3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI3", grpList, 706, 74, 82, 19)
            txtColI4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI4", grpList, 706, 93, 82, 19)
            txtColI5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI5", grpList, 706, 112, 82, 19)
            txtColI6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI6", grpList, 706, 131, 82, 19)
            txtColI7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI7", grpList, 706, 150, 82, 19)
            txtColI8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI8", grpList, 706, 169, 82, 19)
            txtColI9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI9", grpList, 706, 188, 82, 19)
            txtColI10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI10", grpList, 706, 207, 82, 19)
            txtColI11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI11", grpList, 706, 226, 82, 19)
            txtColI12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI12", grpList, 706, 245, 82, 19)
            txtColJ1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ1", grpList, 790, 36, 82, 19)
            txtColJ2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ2", grpList, 790, 55, 82, 19)
            txtColJ3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ3", grpList, 790, 74, 82, 19)
            txtColJ4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ4", grpList, 790, 93, 82, 19)
            txtColJ5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ5", grpList, 790, 112, 82, 19)
            txtColJ6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ6", grpList, 790, 131, 82, 19)
            txtColJ7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ7", grpList, 790, 150, 82, 19)
            txtColJ8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ8", grpList, 790, 169, 82, 19)
            txtColJ9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ9", grpList, 790, 188, 82, 19)
            txtColJ10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ10", grpList, 790, 207, 82, 19)
            txtColJ11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ11", grpList, 790, 226, 82, 19)
            txtColJ12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ12", grpList, 790, 245, 82, 19)
            txtColK1 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK1", grpList, 874, 36, 82, 19)
            txtColK2 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK2", grpList, 874, 55, 82, 19)
            txtColK3 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK3", grpList, 874, 74, 82, 19)
            txtColK4 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK4", grpList, 874, 93, 82, 19)
            txtColK5 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK5", grpList, 874, 112, 82, 19)
            txtColK6 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK6", grpList, 874, 131, 82, 19)
            txtColK7 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK7", grpList, 874, 150, 82, 19)
            txtColK8 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK8", grpList, 874, 169, 82, 19)
            txtColK9 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK9", grpList, 874, 188, 82, 19)
            txtColK10 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK10", grpList, 874, 207, 82, 19)
            txtColK11 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK11", grpList, 874, 226, 82, 19)
            txtColK12 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK12", grpList, 874, 245, 82, 19)
            txtPageMax = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageMax", ctlGamen, 128, 472, 110, 20)
            txtPageNow = Put(New IT2CommonLib.IT2EXCtextBox, "txtPageNow", ctlGamen, 8, 472, 110, 20)
            btnColA1 = Put(New Button, "btnColA1", grpList, 78, 36, 38, 19)
            btnColA2 = Put(New Button, "btnColA2", grpList, 78, 55, 38, 19)
            btnColA3 = Put(New Button, "btnColA3", grpList, 78, 74, 38, 19)
            btnColA4 = Put(New Button, "btnColA4", grpList, 78, 93, 38, 19)
            btnColA5 = Put(New Button, "btnColA5", grpList, 78, 112, 38, 19)
            btnColA6 = Put(New Button, "btnColA6", grpList, 78, 131, 38, 19)
            btnColA7 = Put(New Button, "btnColA7", grpList, 78, 150, 38, 19)
            btnColA8 = Put(New Button, "btnColA8", grpList, 78, 169, 38, 19)
            btnColA9 = Put(New Button, "btnColA9", grpList, 78, 188, 38, 19)
            btnColA10 = Put(New Button, "btnColA10", grpList, 78, 207, 38, 19)
            btnColA11 = Put(New Button, "btnColA11", grpList, 78, 226, 38, 19)
            btnColA12 = Put(New Button, "btnColA12", grpList, 78, 245, 38, 19)
            btnColA13 = Put(New Button, "btnColA13", grpList, 78, 264, 38, 19)
            btnColA14 = Put(New Button, "btnColA14", grpList, 78, 283, 38, 19)
            btnColA15 = Put(New Button, "btnColA15", grpList, 78, 302, 38, 19)
            lblWhereDate = Put(New Label, "lblWhereDate", GrpWhereDate, 8, 26, 110, 20)
            txtColA13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA13", grpList, 8, 264, 108, 19)
            txtColA14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA14", grpList, 8, 283, 108, 19)
            txtColA15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColA15", grpList, 8, 302, 108, 19)
            txtColB13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB13", grpList, 118, 264, 82, 19)
            txtColB14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB14", grpList, 118, 283, 82, 19)
            txtColB15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColB15", grpList, 118, 302, 82, 19)
            txtColC13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC13", grpList, 202, 264, 82, 19)
            txtColC14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC14", grpList, 202, 283, 82, 19)
            txtColC15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColC15", grpList, 202, 302, 82, 19)
            txtColD13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD13", grpList, 286, 264, 82, 19)
            txtColD14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD14", grpList, 286, 283, 82, 19)
            txtColD15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColD15", grpList, 286, 302, 82, 19)
            txtColE13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE13", grpList, 370, 264, 82, 19)
            txtColE14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE14", grpList, 370, 283, 82, 19)
            txtColE15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColE15", grpList, 370, 302, 82, 19)
            txtColF13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF13", grpList, 454, 264, 82, 19)
            txtColF14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF14", grpList, 454, 283, 82, 19)
            txtColF15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColF15", grpList, 454, 302, 82, 19)
            txtColG13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG13", grpList, 538, 264, 82, 19)
            txtColG14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG14", grpList, 538, 283, 82, 19)
            txtColG15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColG15", grpList, 538, 302, 82, 19)
            txtColH13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH13", grpList, 622, 264, 82, 19)
            txtColH14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH14", grpList, 622, 283, 82, 19)
            txtColH15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColH15", grpList, 622, 302, 82, 19)
            txtColI13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI13", grpList, 706, 264, 82, 19)
            txtColI14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI14", grpList, 706, 283, 82, 19)
            txtColI15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColI15", grpList, 706, 302, 82, 19)
            txtColJ13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ13", grpList, 790, 264, 82, 19)
            txtColJ14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ14", grpList, 790, 283, 82, 19)
            txtColJ15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColJ15", grpList, 790, 302, 82, 19)
            txtColK13 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK13", grpList, 874, 264, 82, 19)
            txtColK14 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK14", grpList, 874, 283, 82, 19)
            txtColK15 = Put(New IT2CommonLib.IT2EXCtextBox, "txtColK15", grpList, 874, 302, 82, 19)
            txtDateFrom = Put(New IT2CommonLib.IT2EXCtextBox, "txtDateFrom", GrpWhereDate, 128, 24, 110, 20)
            txtDateTo = Put(New IT2CommonLib.IT2EXCtextBox, "txtDateTo", GrpWhereDate, 266, 24, 110, 20)
            cboWhere1 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere1", GrpWhereAdd, 8, 40, 144, 20)
            cboWhere2 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere2", GrpWhereAdd, 160, 40, 144, 20)
            cboWhere3 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere3", GrpWhereAdd, 312, 40, 144, 20)
            cboWhere4 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere4", GrpWhereAdd, 464, 40, 144, 20)
            cboWhere5 = Put(New IT2CommonLib.IT2EXCcmbBox, "cboWhere5", GrpWhereAdd, 616, 40, 144, 20)
            Label1 = Put(New Label With {.AutoSize = True}, "Label1", GrpWhereDate, 242, 26, 20, 20)
            lblColA = Put(New Label, "lblColA", grpList, 8, 16, 108, 20)
            lblColB = Put(New Label, "lblColB", grpList, 118, 16, 82, 20)
            lblColC = Put(New Label, "lblColC", grpList, 202, 16, 82, 20)
            lblColD = Put(New Label, "lblColD", grpList, 286, 16, 82, 20)
            lblColE = Put(New Label, "lblColE", grpList, 370, 16, 82, 20)
            lblColF = Put(New Label, "lblColF", grpList, 454, 16, 82, 20)
            lblColG = Put(New Label, "lblColG", grpList, 538, 16, 82, 20)
            lblColH = Put(New Label, "lblColH", grpList, 622, 16, 82, 20)
            lblColI = Put(New Label, "lblColI", grpList, 706, 16, 82, 20)
            lblColJ = Put(New Label, "lblColJ", grpList, 790, 16, 82, 20)
            lblColK = Put(New Label, "lblColK", grpList, 874, 16, 82, 20)
            lblPaging = Put(New Label, "lblPaging", ctlGamen, 368, 472, 110, 20)
            lblWhere1 = Put(New Label, "lblWhere1", GrpWhereAdd, 8, 16, 144, 20)
            lblWhere2 = Put(New Label, "lblWhere2", GrpWhereAdd, 160, 16, 144, 20)
            lblWhere3 = Put(New Label, "lblWhere3", GrpWhereAdd, 312, 16, 144, 20)
            lblWhere4 = Put(New Label, "lblWhere4", GrpWhereAdd, 464, 16, 144, 20)
            lblWhere5 = Put(New Label, "lblWhere5", GrpWhereAdd, 616, 16, 144, 20)
            picBefore = Put(New PictureBox With {.Image = PageArrowImage(False)}, "picBefore", ctlGamen, 488, 472, 24, 20)
            picNext = Put(New PictureBox With {.Image = PageArrowImage(True)}, "picNext", ctlGamen, 608, 472, 24, 20)
            ctlImageList = New ImageList(components)
            btnSearch = Put(New Button, "btnSearch", GrpWhereDate, 388, 22, 80, 24)
            ctlToolBer_Exit = Bar("ctlToolBer_Exit", 936)
            ScrollBar = Put(New VScrollBar, "ScrollBar", grpList, 958, 36, 17, 285)
            ctlToolBer_Exit.Buttons.Add(New ToolBarButton("終了"))
            Me.ClientSize = New Size(1006, 612) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
