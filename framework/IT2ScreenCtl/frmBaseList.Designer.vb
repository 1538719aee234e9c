Namespace IT2ScreenCtl
    Partial Public Class frmBaseList
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents txtColA1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents btnColA1 As Button
        Protected Friend WithEvents btnColA2 As Button
        Protected Friend WithEvents btnColA3 As Button
        Protected Friend WithEvents btnColA4 As Button
        Protected Friend WithEvents btnColA5 As Button
        Protected Friend WithEvents btnColA6 As Button
        Protected Friend WithEvents btnColA7 As Button
        Protected Friend WithEvents btnColA8 As Button
        Protected Friend WithEvents btnColA9 As Button
        Protected Friend WithEvents btnColA10 As Button
        Protected Friend WithEvents btnColA11 As Button
        Protected Friend WithEvents btnColA12 As Button
        Protected Friend WithEvents btnColA13 As Button
        Protected Friend WithEvents btnColA14 As Button
        Protected Friend WithEvents btnColA15 As Button
        Protected Friend WithEvents GrpWhereDate As GroupBox
        Protected Friend WithEvents lblWhereDate As Label
        Protected Friend WithEvents txtColA13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColA15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColB15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColC15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColD15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColE15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColF15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColG15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColH15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColI15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColJ15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColK15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDateFrom As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtDateTo As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents grpList As GroupBox
        Protected Friend WithEvents GrpWhereAdd As GroupBox
        Protected Friend WithEvents cboWhere1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cboWhere5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents Label1 As Label
        Protected Friend WithEvents lblColA As Label
        Protected Friend WithEvents lblColB As Label
        Protected Friend WithEvents lblColC As Label
        Protected Friend WithEvents lblColD As Label
        Protected Friend WithEvents lblColE As Label
        Protected Friend WithEvents lblColF As Label
        Protected Friend WithEvents lblColG As Label
        Protected Friend WithEvents lblColH As Label
        Protected Friend WithEvents lblColI As Label
        Protected Friend WithEvents lblColJ As Label
        Protected Friend WithEvents lblColK As Label
        Protected Friend WithEvents lblPaging As Label
        Protected Friend WithEvents lblWhere1 As Label
        Protected Friend WithEvents lblWhere2 As Label
        Protected Friend WithEvents lblWhere3 As Label
        Protected Friend WithEvents lblWhere4 As Label
        Protected Friend WithEvents lblWhere5 As Label
        Protected Friend WithEvents picBefore As PictureBox
        Protected Friend WithEvents picNext As PictureBox
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents btnSearch As Button
        Protected Friend WithEvents ctlToolBer_Exit As ToolBar
        Protected Friend WithEvents ScrollBar As VScrollBar

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            txtColA1 = New IT2CommonLib.IT2EXCtextBox() : txtColA1.Name = "txtColA1"
            txtColA2 = New IT2CommonLib.IT2EXCtextBox() : txtColA2.Name = "txtColA2"
            txtColA3 = New IT2CommonLib.IT2EXCtextBox() : txtColA3.Name = "txtColA3"
            txtColA4 = New IT2CommonLib.IT2EXCtextBox() : txtColA4.Name = "txtColA4"
            txtColA5 = New IT2CommonLib.IT2EXCtextBox() : txtColA5.Name = "txtColA5"
            txtColA6 = New IT2CommonLib.IT2EXCtextBox() : txtColA6.Name = "txtColA6"
            txtColA7 = New IT2CommonLib.IT2EXCtextBox() : txtColA7.Name = "txtColA7"
            txtColA8 = New IT2CommonLib.IT2EXCtextBox() : txtColA8.Name = "txtColA8"
            txtColA9 = New IT2CommonLib.IT2EXCtextBox() : txtColA9.Name = "txtColA9"
            txtColA10 = New IT2CommonLib.IT2EXCtextBox() : txtColA10.Name = "txtColA10"
            txtColA11 = New IT2CommonLib.IT2EXCtextBox() : txtColA11.Name = "txtColA11"
            txtColA12 = New IT2CommonLib.IT2EXCtextBox() : txtColA12.Name = "txtColA12"
            txtColB1 = New IT2CommonLib.IT2EXCtextBox() : txtColB1.Name = "txtColB1"
            txtColB2 = New IT2CommonLib.IT2EXCtextBox() : txtColB2.Name = "txtColB2"
            txtColB3 = New IT2CommonLib.IT2EXCtextBox() : txtColB3.Name = "txtColB3"
            txtColB4 = New IT2CommonLib.IT2EXCtextBox() : txtColB4.Name = "txtColB4"
            txtColB5 = New IT2CommonLib.IT2EXCtextBox() : txtColB5.Name = "txtColB5"
            txtColB6 = New IT2CommonLib.IT2EXCtextBox() : txtColB6.Name = "txtColB6"
            txtColB7 = New IT2CommonLib.IT2EXCtextBox() : txtColB7.Name = "txtColB7"
            txtColB8 = New IT2CommonLib.IT2EXCtextBox() : txtColB8.Name = "txtColB8"
            txtColB9 = New IT2CommonLib.IT2EXCtextBox() : txtColB9.Name = "txtColB9"
            txtColB10 = New IT2CommonLib.IT2EXCtextBox() : txtColB10.Name = "txtColB10"
            txtColB11 = New IT2CommonLib.IT2EXCtextBox() : txtColB11.Name = "txtColB11"
            txtColB12 = New IT2CommonLib.IT2EXCtextBox() : txtColB12.Name = "txtColB12"
            txtColC1 = New IT2CommonLib.IT2EXCtextBox() : txtColC1.Name = "txtColC1"
            txtColC2 = New IT2CommonLib.IT2EXCtextBox() : txtColC2.Name = "txtColC2"
            txtColC3 = New IT2CommonLib.IT2EXCtextBox() : txtColC3.Name = "txtColC3"
            txtColC4 = New IT2CommonLib.IT2EXCtextBox() : txtColC4.Name = "txtColC4"
            txtColC5 = New IT2CommonLib.IT2EXCtextBox() : txtColC5.Name = "txtColC5"
            txtColC6 = New IT2CommonLib.IT2EXCtextBox() : txtColC6.Name = "txtColC6"
            txtColC7 = New IT2CommonLib.IT2EXCtextBox() : txtColC7.Name = "txtColC7"
            txtColC8 = New IT2CommonLib.IT2EXCtextBox() : txtColC8.Name = "txtColC8"
            txtColC9 = New IT2CommonLib.IT2EXCtextBox() : txtColC9.Name = "txtColC9"
            txtColC10 = New IT2CommonLib.IT2EXCtextBox() : txtColC10.Name = "txtColC10"
            txtColC11 = New IT2CommonLib.IT2EXCtextBox() : txtColC11.Name = "txtColC11"
            txtColC12 = New IT2CommonLib.IT2EXCtextBox() : txtColC12.Name = "txtColC12"
            txtColD1 = New IT2CommonLib.IT2EXCtextBox() : txtColD1.Name = "txtColD1"
            txtColD2 = New IT2CommonLib.IT2EXCtextBox() : txtColD2.Name = "txtColD2"
            txtColD3 = New IT2CommonLib.IT2EXCtextBox() : txtColD3.Name = "txtColD3"
            txtColD4 = New IT2CommonLib.IT2EXCtextBox() : txtColD4.Name = "txtColD4"
            txtColD5 = New IT2CommonLib.IT2EXCtextBox() : txtColD5.Name = "txtColD5"
            txtColD6 = New IT2CommonLib.IT2EXCtextBox() : txtColD6.Name = "txtColD6"
            txtColD7 = New IT2CommonLib.IT2EXCtextBox() : txtColD7.Name = "txtColD7"
            txtColD8 = New IT2CommonLib.IT2EXCtextBox() : txtColD8.Name = "txtColD8"
            txtColD9 = New IT2CommonLib.IT2EXCtextBox() : txtColD9.Name = "txtColD9"
            txtColD10 = New IT2CommonLib.IT2EXCtextBox() : txtColD10.Name = "txtColD10"
            txtColD11 = New IT2CommonLib.IT2EXCtextBox() : txtColD11.Name = "txtColD11"
            txtColD12 = New IT2CommonLib.IT2EXCtextBox() : txtColD12.Name = "txtColD12"
            txtColE1 = New IT2CommonLib.IT2EXCtextBox() : txtColE1.Name = "txtColE1"
            txtColE2 = New IT2CommonLib.IT2EXCtextBox() : txtColE2.Name = "txtColE2"
            txtColE3 = New IT2CommonLib.IT2EXCtextBox() : txtColE3.Name = "txtColE3"
            txtColE4 = New IT2CommonLib.IT2EXCtextBox() : txtColE4.Name = "txtColE4"
            txtColE5 = New IT2CommonLib.IT2EXCtextBox() : txtColE5.Name = "txtColE5"
            txtColE6 = New IT2CommonLib.IT2EXCtextBox() : txtColE6.Name = "txtColE6"
            txtColE7 = New IT2CommonLib.IT2EXCtextBox() : txtColE7.Name = "txtColE7"
            txtColE8 = New IT2CommonLib.IT2EXCtextBox() : txtColE8.Name = "txtColE8"
            txtColE9 = New IT2CommonLib.IT2EXCtextBox() : txtColE9.Name = "txtColE9"
            txtColE10 = New IT2CommonLib.IT2EXCtextBox() : txtColE10.Name = "txtColE10"
            txtColE11 = New IT2CommonLib.IT2EXCtextBox() : txtColE11.Name = "txtColE11"
            txtColE12 = New IT2CommonLib.IT2EXCtextBox() : txtColE12.Name = "txtColE12"
            txtColF1 = New IT2CommonLib.IT2EXCtextBox() : txtColF1.Name = "txtColF1"
            txtColF2 = New IT2CommonLib.IT2EXCtextBox() : txtColF2.Name = "txtColF2"
            txtColF3 = New IT2CommonLib.IT2EXCtextBox() : txtColF3.Name = "txtColF3"
            txtColF4 = New IT2CommonLib.IT2EXCtextBox() : txtColF4.Name = "txtColF4"
            txtColF5 = New IT2CommonLib.IT2EXCtextBox() : txtColF5.Name = "txtColF5"
            txtColF6 = New IT2CommonLib.IT2EXCtextBox() : txtColF6.Name = "txtColF6"
            txtColF7 = New IT2CommonLib.IT2EXCtextBox() : txtColF7.Name = "txtColF7"
            txtColF8 = New IT2CommonLib.IT2EXCtextBox() : txtColF8.Name = "txtColF8"
            txtColF9 = New IT2CommonLib.IT2EXCtextBox() : txtColF9.Name = "txtColF9"
            txtColF10 = New IT2CommonLib.IT2EXCtextBox() : txtColF10.Name = "txtColF10"
            txtColF11 = New IT2CommonLib.IT2EXCtextBox() : txtColF11.Name = "txtColF11"
            txtColF12 = New IT2CommonLib.IT2EXCtextBox() : txtColF12.Name = "txtColF12"
            txtColG1 = New IT2CommonLib.IT2EXCtextBox() : txtColG1.Name = "txtColG1"
            txtColG2 = New IT2CommonLib.IT2EXCtextBox() : txtColG2.Name = "txtColG2"
            txtColG3 = New IT2CommonLib.IT2EXCtextBox() : txtColG3.Name = "txtColG3"
            txtColG4 = New IT2CommonLib.IT2EXCtextBox() : txtColG4.Name = "txtColG4"
            txtColG5 = New IT2CommonLib.IT2EXCtextBox() : txtColG5.Name = "txtColG5"
            txtColG6 = New IT2CommonLib.IT2EXCtextBox() : txtColG6.Name = "txtColG6"
            txtColG7 = New IT2CommonLib.IT2EXCtextBox() : txtColG7.Name = "txtColG7"
            txtColG8 = New IT2CommonLib.IT2EXCtextBox() : txtColG8.Name = "txtColG8"
            txtColG9 = New IT2CommonLib.IT2EXCtextBox() : txtColG9.Name = "txtColG9"
            txtColG10 = New IT2CommonLib.IT2EXCtextBox() : txtColG10.Name = "txtColG10"
            txtColG11 = New IT2CommonLib.IT2EXCtextBox() : txtColG11.Name = "txtColG11"
            txtColG12 = New IT2CommonLib.IT2EXCtextBox() : txtColG12.Name = "txtColG12"
            txtColH1 = New IT2CommonLib.IT2EXCtextBox() : txtColH1.Name = "txtColH1"
            txtColH2 = New IT2CommonLib.IT2EXCtextBox() : txtColH2.Name = "txtColH2"
            txtColH3 = New IT2CommonLib.IT2EXCtextBox() : txtColH3.Name = "txtColH3"
            txtColH4 = New IT2CommonLib.IT2EXCtextBox() : txtColH4.Name = "txtColH4"
            txtColH5 = New IT2CommonLib.IT2EXCtextBox() : txtColH5.Name = "txtColH5"
            txtColH6 = New IT2CommonLib.IT2EXCtextBox() : txtColH6.Name = "txtColH6"
            txtColH7 = New IT2CommonLib.IT2EXCtextBox() : txtColH7.Name = "txtColH7"
            txtColH8 = New IT2CommonLib.IT2EXCtextBox() : txtColH8.Name = "txtColH8"
            txtColH9 = New IT2CommonLib.IT2EXCtextBox() : txtColH9.Name = "txtColH9"
            txtColH10 = New IT2CommonLib.IT2EXCtextBox() : txtColH10.Name = "txtColH10"
            txtColH11 = New IT2CommonLib.IT2EXCtextBox() : txtColH11.Name = "txtColH11"
            txtColH12 = New IT2CommonLib.IT2EXCtextBox() : txtColH12.Name = "txtColH12"
            txtColI1 = New IT2CommonLib.IT2EXCtextBox() : txtColI1.Name = "txtColI1"
            txtColI2 = New IT2CommonLib.IT2EXCtextBox() : txtColI2.Name = "txtColI2"
            txtColI3 = New IT2CommonLib.IT2EXCtextBox() : txtColI3.Name = "txtColI3"
            txtColI4 = New IT2CommonLib.IT2EXCtextBox() : txtColI4.Name = "txtColI4"
            txtColI5 = New IT2CommonLib.IT2EXCtextBox() : txtColI5.Name = "txtColI5"
            txtColI6 = New IT2CommonLib.IT2EXCtextBox() : txtColI6.Name = "txtColI6"
            txtColI7 = New IT2CommonLib.IT2EXCtextBox() : txtColI7.Name = "txtColI7"
            txtColI8 = New IT2CommonLib.IT2EXCtextBox() : txtColI8.Name = "txtColI8"
            txtColI9 = New IT2CommonLib.IT2EXCtextBox() : txtColI9.Name = "txtColI9"
            txtColI10 = New IT2CommonLib.IT2EXCtextBox() : txtColI10.Name = "txtColI10"
            txtColI11 = New IT2CommonLib.IT2EXCtextBox() : txtColI11.Name = "txtColI11"
            txtColI12 = New IT2CommonLib.IT2EXCtextBox() : txtColI12.Name = "txtColI12"
            txtColJ1 = New IT2CommonLib.IT2EXCtextBox() : txtColJ1.Name = "txtColJ1"
            txtColJ2 = New IT2CommonLib.IT2EXCtextBox() : txtColJ2.Name = "txtColJ2"
            txtColJ3 = New IT2CommonLib.IT2EXCtextBox() : txtColJ3.Name = "txtColJ3"
            txtColJ4 = New IT2CommonLib.IT2EXCtextBox() : txtColJ4.Name = "txtColJ4"
            txtColJ5 = New IT2CommonLib.IT2EXCtextBox() : txtColJ5.Name = "txtColJ5"
            txtColJ6 = New IT2CommonLib.IT2EXCtextBox() : txtColJ6.Name = "txtColJ6"
            txtColJ7 = New IT2CommonLib.IT2EXCtextBox() : txtColJ7.Name = "txtColJ7"
            txtColJ8 = New IT2CommonLib.IT2EXCtextBox() : txtColJ8.Name = "txtColJ8"
            txtColJ9 = New IT2CommonLib.IT2EXCtextBox() : txtColJ9.Name = "txtColJ9"
            txtColJ10 = New IT2CommonLib.IT2EXCtextBox() : txtColJ10.Name = "txtColJ10"
            txtColJ11 = New IT2CommonLib.IT2EXCtextBox() : txtColJ11.Name = "txtColJ11"
            txtColJ12 = New IT2CommonLib.IT2EXCtextBox() : txtColJ12.Name = "txtColJ12"
            txtColK1 = New IT2CommonLib.IT2EXCtextBox() : txtColK1.Name = "txtColK1"
            txtColK2 = New IT2CommonLib.IT2EXCtextBox() : txtColK2.Name = "txtColK2"
            txtColK3 = New IT2CommonLib.IT2EXCtextBox() : txtColK3.Name = "txtColK3"
            txtColK4 = New IT2CommonLib.IT2EXCtextBox() : txtColK4.Name = "txtColK4"
            txtColK5 = New IT2CommonLib.IT2EXCtextBox() : txtColK5.Name = "txtColK5"
            txtColK6 = New IT2CommonLib.IT2EXCtextBox() : txtColK6.Name = "txtColK6"
            txtColK7 = New IT2CommonLib.IT2EXCtextBox() : txtColK7.Name = "txtColK7"
            txtColK8 = New IT2CommonLib.IT2EXCtextBox() : txtColK8.Name = "txtColK8"
            txtColK9 = New IT2CommonLib.IT2EXCtextBox() : txtColK9.Name = "txtColK9"
            txtColK10 = New IT2CommonLib.IT2EXCtextBox() : txtColK10.Name = "txtColK10"
            txtColK11 = New IT2CommonLib.IT2EXCtextBox() : txtColK11.Name = "txtColK11"
            txtColK12 = New IT2CommonLib.IT2EXCtextBox() : txtColK12.Name = "txtColK12"
            txtPageMax = New IT2CommonLib.IT2EXCtextBox() : txtPageMax.Name = "txtPageMax"
            txtPageNow = New IT2CommonLib.IT2EXCtextBox() : txtPageNow.Name = "txtPageNow"
            btnColA1 = New Button() : btnColA1.Name = "btnColA1"
            btnColA2 = New Button() : btnColA2.Name = "btnColA2"
            btnColA3 = New Button() : btnColA3.Name = "btnColA3"
            btnColA4 = New Button() : btnColA4.Name = "btnColA4"
            btnColA5 = New Button() : btnColA5.Name = "btnColA5"
            btnColA6 = New Button() : btnColA6.Name = "btnColA6"
            btnColA7 = New Button() : btnColA7.Name = "btnColA7"
            btnColA8 = New Button() : btnColA8.Name = "btnColA8"
            btnColA9 = New Button() : btnColA9.Name = "btnColA9"
            btnColA10 = New Button() : btnColA10.Name = "btnColA10"
            btnColA11 = New Button() : btnColA11.Name = "btnColA11"
            btnColA12 = New Button() : btnColA12.Name = "btnColA12"
            btnColA13 = New Button() : btnColA13.Name = "btnColA13"
            btnColA14 = New Button() : btnColA14.Name = "btnColA14"
            btnColA15 = New Button() : btnColA15.Name = "btnColA15"
            GrpWhereDate = New GroupBox() : GrpWhereDate.Name = "GrpWhereDate"
            lblWhereDate = New Label() : lblWhereDate.Name = "lblWhereDate"
            txtColA13 = New IT2CommonLib.IT2EXCtextBox() : txtColA13.Name = "txtColA13"
            txtColA14 = New IT2CommonLib.IT2EXCtextBox() : txtColA14.Name = "txtColA14"
            txtColA15 = New IT2CommonLib.IT2EXCtextBox() : txtColA15.Name = "txtColA15"
            txtColB13 = New IT2CommonLib.IT2EXCtextBox() : txtColB13.Name = "txtColB13"
            txtColB14 = New IT2CommonLib.IT2EXCtextBox() : txtColB14.Name = "txtColB14"
            txtColB15 = New IT2CommonLib.IT2EXCtextBox() : txtColB15.Name = "txtColB15"
            txtColC13 = New IT2CommonLib.IT2EXCtextBox() : txtColC13.Name = "txtColC13"
            txtColC14 = New IT2CommonLib.IT2EXCtextBox() : txtColC14.Name = "txtColC14"
            txtColC15 = New IT2CommonLib.IT2EXCtextBox() : txtColC15.Name = "txtColC15"
            txtColD13 = New IT2CommonLib.IT2EXCtextBox() : txtColD13.Name = "txtColD13"
            txtColD14 = New IT2CommonLib.IT2EXCtextBox() : txtColD14.Name = "txtColD14"
            txtColD15 = New IT2CommonLib.IT2EXCtextBox() : txtColD15.Name = "txtColD15"
            txtColE13 = New IT2CommonLib.IT2EXCtextBox() : txtColE13.Name = "txtColE13"
            txtColE14 = New IT2CommonLib.IT2EXCtextBox() : txtColE14.Name = "txtColE14"
            txtColE15 = New IT2CommonLib.IT2EXCtextBox() : txtColE15.Name = "txtColE15"
            txtColF13 = New IT2CommonLib.IT2EXCtextBox() : txtColF13.Name = "txtColF13"
            txtColF14 = New IT2CommonLib.IT2EXCtextBox() : txtColF14.Name = "txtColF14"
            txtColF15 = New IT2CommonLib.IT2EXCtextBox() : txtColF15.Name = "txtColF15"
            txtColG13 = New IT2CommonLib.IT2EXCtextBox() : txtColG13.Name = "txtColG13"
            txtColG14 = New IT2CommonLib.IT2EXCtextBox() : txtColG14.Name = "txtColG14"
            txtColG15 = New IT2CommonLib.IT2EXCtextBox() : txtColG15.Name = "txtColG15"
            txtColH13 = New IT2CommonLib.IT2EXCtextBox() : txtColH13.Name = "txtColH13"
            txtColH14 = New IT2CommonLib.IT2EXCtextBox() : txtColH14.Name = "txtColH14"
            txtColH15 = New IT2CommonLib.IT2EXCtextBox() : txtColH15.Name = "txtColH15"
            txtColI13 = New IT2CommonLib.IT2EXCtextBox() : txtColI13.Name = "txtColI13"
            txtColI14 = New IT2CommonLib.IT2EXCtextBox() : txtColI14.Name = "txtColI14"
            txtColI15 = New IT2CommonLib.IT2EXCtextBox() : txtColI15.Name = "txtColI15"
            txtColJ13 = New IT2CommonLib.IT2EXCtextBox() : txtColJ13.Name = "txtColJ13"
            txtColJ14 = New IT2CommonLib.IT2EXCtextBox() : txtColJ14.Name = "txtColJ14"
            txtColJ15 = New IT2CommonLib.IT2EXCtextBox() : txtColJ15.Name = "txtColJ15"
            txtColK13 = New IT2CommonLib.IT2EXCtextBox() : txtColK13.Name = "txtColK13"
            txtColK14 = New IT2CommonLib.IT2EXCtextBox() : txtColK14.Name = "txtColK14"
            txtColK15 = New IT2CommonLib.IT2EXCtextBox() : txtColK15.Name = "txtColK15"
            txtDateFrom = New IT2CommonLib.IT2EXCtextBox() : txtDateFrom.Name = "txtDateFrom"
            txtDateTo = New IT2CommonLib.IT2EXCtextBox() : txtDateTo.Name = "txtDateTo"
            grpList = New GroupBox() : grpList.Name = "grpList"
            GrpWhereAdd = New GroupBox() : GrpWhereAdd.Name = "GrpWhereAdd"
            cboWhere1 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere1.Name = "cboWhere1"
            cboWhere2 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere2.Name = "cboWhere2"
            cboWhere3 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere3.Name = "cboWhere3"
            cboWhere4 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere4.Name = "cboWhere4"
            cboWhere5 = New IT2CommonLib.IT2EXCcmbBox() : cboWhere5.Name = "cboWhere5"
            Label1 = New Label() : Label1.Name = "Label1"
            lblColA = New Label() : lblColA.Name = "lblColA"
            lblColB = New Label() : lblColB.Name = "lblColB"
            lblColC = New Label() : lblColC.Name = "lblColC"
            lblColD = New Label() : lblColD.Name = "lblColD"
            lblColE = New Label() : lblColE.Name = "lblColE"
            lblColF = New Label() : lblColF.Name = "lblColF"
            lblColG = New Label() : lblColG.Name = "lblColG"
            lblColH = New Label() : lblColH.Name = "lblColH"
            lblColI = New Label() : lblColI.Name = "lblColI"
            lblColJ = New Label() : lblColJ.Name = "lblColJ"
            lblColK = New Label() : lblColK.Name = "lblColK"
            lblPaging = New Label() : lblPaging.Name = "lblPaging"
            lblWhere1 = New Label() : lblWhere1.Name = "lblWhere1"
            lblWhere2 = New Label() : lblWhere2.Name = "lblWhere2"
            lblWhere3 = New Label() : lblWhere3.Name = "lblWhere3"
            lblWhere4 = New Label() : lblWhere4.Name = "lblWhere4"
            lblWhere5 = New Label() : lblWhere5.Name = "lblWhere5"
            picBefore = New PictureBox() : picBefore.Name = "picBefore"
            picNext = New PictureBox() : picNext.Name = "picNext"
            ctlGamen = New Panel() : ctlGamen.Name = "ctlGamen"
            ctlImageList = New ImageList(components)
            btnSearch = New Button() : btnSearch.Name = "btnSearch"
            ctlToolBer_Exit = New ToolBar() : ctlToolBer_Exit.Name = "ctlToolBer_Exit"
            ScrollBar = New VScrollBar() : ScrollBar.Name = "ScrollBar"
            txtColA1.Location = New Point(8, 36) : txtColA1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA1)
            txtColA2.Location = New Point(8, 56) : txtColA2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA2)
            txtColA3.Location = New Point(8, 76) : txtColA3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA3)
            txtColA4.Location = New Point(8, 96) : txtColA4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA4)
            txtColA5.Location = New Point(8, 116) : txtColA5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA5)
            txtColA6.Location = New Point(8, 136) : txtColA6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA6)
            txtColA7.Location = New Point(8, 156) : txtColA7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA7)
            txtColA8.Location = New Point(8, 176) : txtColA8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA8)
            txtColA9.Location = New Point(8, 196) : txtColA9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA9)
            txtColA10.Location = New Point(8, 216) : txtColA10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA10)
            txtColA11.Location = New Point(8, 236) : txtColA11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA11)
            txtColA12.Location = New Point(8, 256) : txtColA12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA12)
            txtColB1.Location = New Point(94, 36) : txtColB1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB1)
            txtColB2.Location = New Point(94, 56) : txtColB2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB2)
            txtColB3.Location = New Point(94, 76) : txtColB3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB3)
            txtColB4.Location = New Point(94, 96) : txtColB4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB4)
            txtColB5.Location = New Point(94, 116) : txtColB5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB5)
            txtColB6.Location = New Point(94, 136) : txtColB6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB6)
            txtColB7.Location = New Point(94, 156) : txtColB7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB7)
            txtColB8.Location = New Point(94, 176) : txtColB8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB8)
            txtColB9.Location = New Point(94, 196) : txtColB9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB9)
            txtColB10.Location = New Point(94, 216) : txtColB10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB10)
            txtColB11.Location = New Point(94, 236) : txtColB11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB11)
            txtColB12.Location = New Point(94, 256) : txtColB12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB12)
            txtColC1.Location = New Point(180, 36) : txtColC1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC1)
            txtColC2.Location = New Point(180, 56) : txtColC2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC2)
            txtColC3.Location = New Point(180, 76) : txtColC3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC3)
            txtColC4.Location = New Point(180, 96) : txtColC4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC4)
            txtColC5.Location = New Point(180, 116) : txtColC5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC5)
            txtColC6.Location = New Point(180, 136) : txtColC6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC6)
            txtColC7.Location = New Point(180, 156) : txtColC7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC7)
            txtColC8.Location = New Point(180, 176) : txtColC8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC8)
            txtColC9.Location = New Point(180, 196) : txtColC9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC9)
            txtColC10.Location = New Point(180, 216) : txtColC10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC10)
            txtColC11.Location = New Point(180, 236) : txtColC11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC11)
            txtColC12.Location = New Point(180, 256) : txtColC12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC12)
            txtColD1.Location = New Point(266, 36) : txtColD1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD1)
            txtColD2.Location = New Point(266, 56) : txtColD2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD2)
            txtColD3.Location = New Point(266, 76) : txtColD3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD3)
            txtColD4.Location = New Point(266, 96) : txtColD4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD4)
            txtColD5.Location = New Point(266, 116) : txtColD5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD5)
            txtColD6.Location = New Point(266, 136) : txtColD6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD6)
            txtColD7.Location = New Point(266, 156) : txtColD7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD7)
            txtColD8.Location = New Point(266, 176) : txtColD8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD8)
            txtColD9.Location = New Point(266, 196) : txtColD9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD9)
            txtColD10.Location = New Point(266, 216) : txtColD10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD10)
            txtColD11.Location = New Point(266, 236) : txtColD11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD11)
            txtColD12.Location = New Point(266, 256) : txtColD12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD12)
            txtColE1.Location = New Point(352, 36) : txtColE1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE1)
            txtColE2.Location = New Point(352, 56) : txtColE2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE2)
            txtColE3.Location = New Point(352, 76) : txtColE3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE3)
            txtColE4.Location = New Point(352, 96) : txtColE4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE4)
            txtColE5.Location = New Point(352, 116) : txtColE5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE5)
            txtColE6.Location = New Point(352, 136) : txtColE6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE6)
            txtColE7.Location = New Point(352, 156) : txtColE7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE7)
            txtColE8.Location = New Point(352, 176) : txtColE8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE8)
            txtColE9.Location = New Point(352, 196) : txtColE9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE9)
            txtColE10.Location = New Point(352, 216) : txtColE10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE10)
            txtColE11.Location = New Point(352, 236) : txtColE11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE11)
            txtColE12.Location = New Point(352, 256) : txtColE12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE12)
            txtColF1.Location = New Point(438, 36) : txtColF1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF1)
            txtColF2.Location = New Point(438, 56) : txtColF2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF2)
            txtColF3.Location = New Point(438, 76) : txtColF3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF3)
            txtColF4.Location = New Point(438, 96) : txtColF4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF4)
            txtColF5.Location = New Point(438, 116) : txtColF5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF5)
            txtColF6.Location = New Point(438, 136) : txtColF6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF6)
            txtColF7.Location = New Point(438, 156) : txtColF7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF7)
            txtColF8.Location = New Point(438, 176) : txtColF8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF8)
            txtColF9.Location = New Point(438, 196) : txtColF9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF9)
            txtColF10.Location = New Point(438, 216) : txtColF10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF10)
            txtColF11.Location = New Point(438, 236) : txtColF11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF11)
            txtColF12.Location = New Point(438, 256) : txtColF12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF12)
            txtColG1.Location = New Point(524, 36) : txtColG1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG1)
            txtColG2.Location = New Point(524, 56) : txtColG2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG2)
            txtColG3.Location = New Point(524, 76) : txtColG3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG3)
            txtColG4.Location = New Point(524, 96) : txtColG4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG4)
            txtColG5.Location = New Point(524, 116) : txtColG5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG5)
            txtColG6.Location = New Point(524, 136) : txtColG6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG6)
            txtColG7.Location = New Point(524, 156) : txtColG7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG7)
            txtColG8.Location = New Point(524, 176) : txtColG8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG8)
            txtColG9.Location = New Point(524, 196) : txtColG9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG9)
            txtColG10.Location = New Point(524, 216) : txtColG10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG10)
            txtColG11.Location = New Point(524, 236) : txtColG11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG11)
            txtColG12.Location = New Point(524, 256) : txtColG12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG12)
            txtColH1.Location = New Point(610, 36) : txtColH1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH1)
            txtColH2.Location = New Point(610, 56) : txtColH2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH2)
            txtColH3.Location = New Point(610, 76) : txtColH3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH3)
            txtColH4.Location = New Point(610, 96) : txtColH4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH4)
            txtColH5.Location = New Point(610, 116) : txtColH5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH5)
            txtColH6.Location = New Point(610, 136) : txtColH6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH6)
            txtColH7.Location = New Point(610, 156) : txtColH7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH7)
            txtColH8.Location = New Point(610, 176) : txtColH8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH8)
            txtColH9.Location = New Point(610, 196) : txtColH9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH9)
            txtColH10.Location = New Point(610, 216) : txtColH10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH10)
            txtColH11.Location = New Point(610, 236) : txtColH11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH11)
            txtColH12.Location = New Point(610, 256) : txtColH12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH12)
            txtColI1.Location = New Point(696, 36) : txtColI1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI1)
            txtColI2.Location = New Point(696, 56) : txtColI2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI2)
            txtColI3.Location = New Point(696, 76) : txtColI3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI3)
            txtColI4.Location = New Point(696, 96) : txtColI4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI4)
            txtColI5.Location = New Point(696, 116) : txtColI5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI5)
            txtColI6.Location = New Point(696, 136) : txtColI6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI6)
            txtColI7.Location = New Point(696, 156) : txtColI7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI7)
            txtColI8.Location = New Point(696, 176) : txtColI8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI8)
            txtColI9.Location = New Point(696, 196) : txtColI9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI9)
            txtColI10.Location = New Point(696, 216) : txtColI10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI10)
            txtColI11.Location = New Point(696, 236) : txtColI11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI11)
            txtColI12.Location = New Point(696, 256) : txtColI12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI12)
            txtColJ1.Location = New Point(782, 36) : txtColJ1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ1)
            txtColJ2.Location = New Point(782, 56) : txtColJ2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ2)
            txtColJ3.Location = New Point(782, 76) : txtColJ3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ3)
            txtColJ4.Location = New Point(782, 96) : txtColJ4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ4)
            txtColJ5.Location = New Point(782, 116) : txtColJ5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ5)
            txtColJ6.Location = New Point(782, 136) : txtColJ6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ6)
            txtColJ7.Location = New Point(782, 156) : txtColJ7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ7)
            txtColJ8.Location = New Point(782, 176) : txtColJ8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ8)
            txtColJ9.Location = New Point(782, 196) : txtColJ9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ9)
            txtColJ10.Location = New Point(782, 216) : txtColJ10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ10)
            txtColJ11.Location = New Point(782, 236) : txtColJ11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ11)
            txtColJ12.Location = New Point(782, 256) : txtColJ12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ12)
            txtColK1.Location = New Point(868, 36) : txtColK1.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK1)
            txtColK2.Location = New Point(868, 56) : txtColK2.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK2)
            txtColK3.Location = New Point(868, 76) : txtColK3.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK3)
            txtColK4.Location = New Point(868, 96) : txtColK4.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK4)
            txtColK5.Location = New Point(868, 116) : txtColK5.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK5)
            txtColK6.Location = New Point(868, 136) : txtColK6.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK6)
            txtColK7.Location = New Point(868, 156) : txtColK7.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK7)
            txtColK8.Location = New Point(868, 176) : txtColK8.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK8)
            txtColK9.Location = New Point(868, 196) : txtColK9.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK9)
            txtColK10.Location = New Point(868, 216) : txtColK10.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK10)
            txtColK11.Location = New Point(868, 236) : txtColK11.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK11)
            txtColK12.Location = New Point(868, 256) : txtColK12.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK12)
            txtPageMax.Location = New Point(8, 560) : txtPageMax.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtPageMax)
            txtPageNow.Location = New Point(128, 560) : txtPageNow.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtPageNow)
            btnColA1.Location = New Point(8, 36) : btnColA1.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA1)
            btnColA2.Location = New Point(8, 56) : btnColA2.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA2)
            btnColA3.Location = New Point(8, 76) : btnColA3.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA3)
            btnColA4.Location = New Point(8, 96) : btnColA4.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA4)
            btnColA5.Location = New Point(8, 116) : btnColA5.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA5)
            btnColA6.Location = New Point(8, 136) : btnColA6.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA6)
            btnColA7.Location = New Point(8, 156) : btnColA7.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA7)
            btnColA8.Location = New Point(8, 176) : btnColA8.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA8)
            btnColA9.Location = New Point(8, 196) : btnColA9.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA9)
            btnColA10.Location = New Point(8, 216) : btnColA10.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA10)
            btnColA11.Location = New Point(8, 236) : btnColA11.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA11)
            btnColA12.Location = New Point(8, 256) : btnColA12.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA12)
            btnColA13.Location = New Point(8, 276) : btnColA13.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA13)
            btnColA14.Location = New Point(8, 296) : btnColA14.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA14)
            btnColA15.Location = New Point(8, 316) : btnColA15.Size = New Size(84, 20)
            grpList.Controls.Add(btnColA15)
            GrpWhereDate.Location = New Point(8, 88) : GrpWhereDate.Size = New Size(600, 50)
            ctlGamen.Controls.Add(GrpWhereDate)
            lblWhereDate.Location = New Point(8, 16) : lblWhereDate.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(lblWhereDate)
            txtColA13.Location = New Point(8, 276) : txtColA13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA13)
            txtColA14.Location = New Point(8, 296) : txtColA14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA14)
            txtColA15.Location = New Point(8, 316) : txtColA15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColA15)
            txtColB13.Location = New Point(94, 276) : txtColB13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB13)
            txtColB14.Location = New Point(94, 296) : txtColB14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB14)
            txtColB15.Location = New Point(94, 316) : txtColB15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColB15)
            txtColC13.Location = New Point(180, 276) : txtColC13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC13)
            txtColC14.Location = New Point(180, 296) : txtColC14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC14)
            txtColC15.Location = New Point(180, 316) : txtColC15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColC15)
            txtColD13.Location = New Point(266, 276) : txtColD13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD13)
            txtColD14.Location = New Point(266, 296) : txtColD14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD14)
            txtColD15.Location = New Point(266, 316) : txtColD15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColD15)
            txtColE13.Location = New Point(352, 276) : txtColE13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE13)
            txtColE14.Location = New Point(352, 296) : txtColE14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE14)
            txtColE15.Location = New Point(352, 316) : txtColE15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColE15)
            txtColF13.Location = New Point(438, 276) : txtColF13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF13)
            txtColF14.Location = New Point(438, 296) : txtColF14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF14)
            txtColF15.Location = New Point(438, 316) : txtColF15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColF15)
            txtColG13.Location = New Point(524, 276) : txtColG13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG13)
            txtColG14.Location = New Point(524, 296) : txtColG14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG14)
            txtColG15.Location = New Point(524, 316) : txtColG15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColG15)
            txtColH13.Location = New Point(610, 276) : txtColH13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH13)
            txtColH14.Location = New Point(610, 296) : txtColH14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH14)
            txtColH15.Location = New Point(610, 316) : txtColH15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColH15)
            txtColI13.Location = New Point(696, 276) : txtColI13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI13)
            txtColI14.Location = New Point(696, 296) : txtColI14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI14)
            txtColI15.Location = New Point(696, 316) : txtColI15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColI15)
            txtColJ13.Location = New Point(782, 276) : txtColJ13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ13)
            txtColJ14.Location = New Point(782, 296) : txtColJ14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ14)
            txtColJ15.Location = New Point(782, 316) : txtColJ15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColJ15)
            txtColK13.Location = New Point(868, 276) : txtColK13.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK13)
            txtColK14.Location = New Point(868, 296) : txtColK14.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK14)
            txtColK15.Location = New Point(868, 316) : txtColK15.Size = New Size(84, 20)
            grpList.Controls.Add(txtColK15)
            txtDateFrom.Location = New Point(128, 16) : txtDateFrom.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(txtDateFrom)
            txtDateTo.Location = New Point(248, 16) : txtDateTo.Size = New Size(110, 20)
            GrpWhereDate.Controls.Add(txtDateTo)
            grpList.Location = New Point(8, 90) : grpList.Size = New Size(980, 300)
            ctlGamen.Controls.Add(grpList)
            GrpWhereAdd.Location = New Point(8, 4) : GrpWhereAdd.Size = New Size(980, 80)
            ctlGamen.Controls.Add(GrpWhereAdd)
            cboWhere1.Location = New Point(8, 16) : cboWhere1.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere1)
            cboWhere2.Location = New Point(128, 16) : cboWhere2.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere2)
            cboWhere3.Location = New Point(248, 16) : cboWhere3.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere3)
            cboWhere4.Location = New Point(368, 16) : cboWhere4.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere4)
            cboWhere5.Location = New Point(488, 16) : cboWhere5.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(cboWhere5)
            Label1.Location = New Point(248, 560) : Label1.Size = New Size(110, 20)
            ctlGamen.Controls.Add(Label1)
            lblColA.Location = New Point(8, 16) : lblColA.Size = New Size(84, 20)
            grpList.Controls.Add(lblColA)
            lblColB.Location = New Point(94, 16) : lblColB.Size = New Size(84, 20)
            grpList.Controls.Add(lblColB)
            lblColC.Location = New Point(180, 16) : lblColC.Size = New Size(84, 20)
            grpList.Controls.Add(lblColC)
            lblColD.Location = New Point(266, 16) : lblColD.Size = New Size(84, 20)
            grpList.Controls.Add(lblColD)
            lblColE.Location = New Point(352, 16) : lblColE.Size = New Size(84, 20)
            grpList.Controls.Add(lblColE)
            lblColF.Location = New Point(438, 16) : lblColF.Size = New Size(84, 20)
            grpList.Controls.Add(lblColF)
            lblColG.Location = New Point(524, 16) : lblColG.Size = New Size(84, 20)
            grpList.Controls.Add(lblColG)
            lblColH.Location = New Point(610, 16) : lblColH.Size = New Size(84, 20)
            grpList.Controls.Add(lblColH)
            lblColI.Location = New Point(696, 16) : lblColI.Size = New Size(84, 20)
            grpList.Controls.Add(lblColI)
            lblColJ.Location = New Point(782, 16) : lblColJ.Size = New Size(84, 20)
            grpList.Controls.Add(lblColJ)
            lblColK.Location = New Point(868, 16) : lblColK.Size = New Size(84, 20)
            grpList.Controls.Add(lblColK)
            lblPaging.Location = New Point(368, 560) : lblPaging.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblPaging)
            lblWhere1.Location = New Point(608, 16) : lblWhere1.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere1)
            lblWhere2.Location = New Point(728, 16) : lblWhere2.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere2)
            lblWhere3.Location = New Point(848, 16) : lblWhere3.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere3)
            lblWhere4.Location = New Point(8, 38) : lblWhere4.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere4)
            lblWhere5.Location = New Point(128, 38) : lblWhere5.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(lblWhere5)
            picBefore.Location = New Point(488, 560) : picBefore.Size = New Size(24, 20)
            ctlGamen.Controls.Add(picBefore)
            picNext.Location = New Point(608, 560) : picNext.Size = New Size(24, 20)
            ctlGamen.Controls.Add(picNext)
            ctlGamen.Location = New Point(0, 56) : ctlGamen.Size = New Size(1000, 600)
            Me.Controls.Add(ctlGamen)
            btnSearch.Location = New Point(248, 38) : btnSearch.Size = New Size(110, 20)
            GrpWhereAdd.Controls.Add(btnSearch)
            ctlToolBer_Exit.Dock = DockStyle.None : ctlToolBer_Exit.Appearance = ToolBarAppearance.Flat : ctlToolBer_Exit.ButtonSize = New Size(60, 50) : ctlToolBer_Exit.Location = New Point(8, 0) : ctlToolBer_Exit.Size = New Size(70, 55)
            Me.Controls.Add(ctlToolBer_Exit)
            ScrollBar.Location = New Point(960, 16) : ScrollBar.Size = New Size(17, 230)
            grpList.Controls.Add(ScrollBar)
            ctlToolBer_Exit.Buttons.Add(New ToolBarButton("終了"))
            Me.ClientSize = New Size(1000, 660) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
