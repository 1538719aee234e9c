Namespace IT2ScreenCtl
    Partial Public Class FrmBaseListIP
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
        Protected Friend WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal5 As IT2CommonLib.IT2EXCtextBox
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
        Protected Friend WithEvents chkColI1 As CheckBox
        Protected Friend WithEvents chkColI2 As CheckBox
        Protected Friend WithEvents chkColI3 As CheckBox
        Protected Friend WithEvents chkColI4 As CheckBox
        Protected Friend WithEvents chkColI5 As CheckBox
        Protected Friend WithEvents chkColI6 As CheckBox
        Protected Friend WithEvents chkColI7 As CheckBox
        Protected Friend WithEvents chkColI8 As CheckBox
        Protected Friend WithEvents chkColI9 As CheckBox
        Protected Friend WithEvents chkColI10 As CheckBox
        Protected Friend WithEvents chkColI11 As CheckBox
        Protected Friend WithEvents chkColI12 As CheckBox
        Protected Friend WithEvents chkColI13 As CheckBox
        Protected Friend WithEvents chkColI14 As CheckBox
        Protected Friend WithEvents chkColI15 As CheckBox
        Protected Friend WithEvents cmbStart As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents grpClaimList As GroupBox
        Protected Friend WithEvents lblEnd As Label
        Protected Friend WithEvents lblStart As Label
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
        Protected Friend WithEvents cmbEnd As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbPayerCd As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents lblColA As Label
        Protected Friend WithEvents lblColB As Label
        Protected Friend WithEvents lblColC As Label
        Protected Friend WithEvents lblColD As Label
        Protected Friend WithEvents lblColE As Label
        Protected Friend WithEvents lblColF As Label
        Protected Friend WithEvents lblColG As Label
        Protected Friend WithEvents lblColH As Label
        Protected Friend WithEvents lblColI As Label
        Protected Friend WithEvents lblPaging As Label
        Protected Friend WithEvents lblPayerCd As Label
        Protected Friend WithEvents lblTotal1 As Label
        Protected Friend WithEvents lblTotal2 As Label
        Protected Friend WithEvents lblTotal3 As Label
        Protected Friend WithEvents lblTotal4 As Label
        Protected Friend WithEvents lblTotal5 As Label
        Protected Friend WithEvents GrpTarget As GroupBox
        Protected Friend WithEvents ToolBar2 As ToolBar
        Protected Friend WithEvents ToolBar3 As ToolBar
        Protected Friend WithEvents ctlGamen As Panel
        Protected Friend WithEvents picBefore As PictureBox
        Protected Friend WithEvents picNext As PictureBox
        Protected Friend WithEvents btnSearch As Button
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents oemImageList As ImageList
        Protected Friend WithEvents ToolBar1 As ToolBar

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
            txtPageMax = New IT2CommonLib.IT2EXCtextBox() : txtPageMax.Name = "txtPageMax"
            txtPageNow = New IT2CommonLib.IT2EXCtextBox() : txtPageNow.Name = "txtPageNow"
            txtTotal1 = New IT2CommonLib.IT2EXCtextBox() : txtTotal1.Name = "txtTotal1"
            txtTotal2 = New IT2CommonLib.IT2EXCtextBox() : txtTotal2.Name = "txtTotal2"
            txtTotal3 = New IT2CommonLib.IT2EXCtextBox() : txtTotal3.Name = "txtTotal3"
            txtTotal4 = New IT2CommonLib.IT2EXCtextBox() : txtTotal4.Name = "txtTotal4"
            txtTotal5 = New IT2CommonLib.IT2EXCtextBox() : txtTotal5.Name = "txtTotal5"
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
            chkColI1 = New CheckBox() : chkColI1.Name = "chkColI1"
            chkColI2 = New CheckBox() : chkColI2.Name = "chkColI2"
            chkColI3 = New CheckBox() : chkColI3.Name = "chkColI3"
            chkColI4 = New CheckBox() : chkColI4.Name = "chkColI4"
            chkColI5 = New CheckBox() : chkColI5.Name = "chkColI5"
            chkColI6 = New CheckBox() : chkColI6.Name = "chkColI6"
            chkColI7 = New CheckBox() : chkColI7.Name = "chkColI7"
            chkColI8 = New CheckBox() : chkColI8.Name = "chkColI8"
            chkColI9 = New CheckBox() : chkColI9.Name = "chkColI9"
            chkColI10 = New CheckBox() : chkColI10.Name = "chkColI10"
            chkColI11 = New CheckBox() : chkColI11.Name = "chkColI11"
            chkColI12 = New CheckBox() : chkColI12.Name = "chkColI12"
            chkColI13 = New CheckBox() : chkColI13.Name = "chkColI13"
            chkColI14 = New CheckBox() : chkColI14.Name = "chkColI14"
            chkColI15 = New CheckBox() : chkColI15.Name = "chkColI15"
            cmbStart = New IT2CommonLib.IT2EXCcmbBox() : cmbStart.Name = "cmbStart"
            grpClaimList = New GroupBox() : grpClaimList.Name = "grpClaimList"
            lblEnd = New Label() : lblEnd.Name = "lblEnd"
            lblStart = New Label() : lblStart.Name = "lblStart"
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
            cmbEnd = New IT2CommonLib.IT2EXCcmbBox() : cmbEnd.Name = "cmbEnd"
            cmbPayerCd = New IT2CommonLib.IT2EXCcmbBox() : cmbPayerCd.Name = "cmbPayerCd"
            lblColA = New Label() : lblColA.Name = "lblColA"
            lblColB = New Label() : lblColB.Name = "lblColB"
            lblColC = New Label() : lblColC.Name = "lblColC"
            lblColD = New Label() : lblColD.Name = "lblColD"
            lblColE = New Label() : lblColE.Name = "lblColE"
            lblColF = New Label() : lblColF.Name = "lblColF"
            lblColG = New Label() : lblColG.Name = "lblColG"
            lblColH = New Label() : lblColH.Name = "lblColH"
            lblColI = New Label() : lblColI.Name = "lblColI"
            lblPaging = New Label() : lblPaging.Name = "lblPaging"
            lblPayerCd = New Label() : lblPayerCd.Name = "lblPayerCd"
            lblTotal1 = New Label() : lblTotal1.Name = "lblTotal1"
            lblTotal2 = New Label() : lblTotal2.Name = "lblTotal2"
            lblTotal3 = New Label() : lblTotal3.Name = "lblTotal3"
            lblTotal4 = New Label() : lblTotal4.Name = "lblTotal4"
            lblTotal5 = New Label() : lblTotal5.Name = "lblTotal5"
            GrpTarget = New GroupBox() : GrpTarget.Name = "GrpTarget"
            ToolBar2 = New ToolBar() : ToolBar2.Name = "ToolBar2"
            ToolBar3 = New ToolBar() : ToolBar3.Name = "ToolBar3"
            ctlGamen = New Panel() : ctlGamen.Name = "ctlGamen"
            picBefore = New PictureBox() : picBefore.Name = "picBefore"
            picNext = New PictureBox() : picNext.Name = "picNext"
            btnSearch = New Button() : btnSearch.Name = "btnSearch"
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            ToolBar1 = New ToolBar() : ToolBar1.Name = "ToolBar1"
            txtColA1.Location = New Point(8, 36) : txtColA1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA1)
            txtColA2.Location = New Point(8, 56) : txtColA2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA2)
            txtColA3.Location = New Point(8, 76) : txtColA3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA3)
            txtColA4.Location = New Point(8, 96) : txtColA4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA4)
            txtColA5.Location = New Point(8, 116) : txtColA5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA5)
            txtColA6.Location = New Point(8, 136) : txtColA6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA6)
            txtColA7.Location = New Point(8, 156) : txtColA7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA7)
            txtColA8.Location = New Point(8, 176) : txtColA8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA8)
            txtColA9.Location = New Point(8, 196) : txtColA9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA9)
            txtColA10.Location = New Point(8, 216) : txtColA10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA10)
            txtColA11.Location = New Point(8, 236) : txtColA11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA11)
            txtColA12.Location = New Point(8, 256) : txtColA12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA12)
            txtColB1.Location = New Point(94, 36) : txtColB1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB1)
            txtColB2.Location = New Point(94, 56) : txtColB2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB2)
            txtColB3.Location = New Point(94, 76) : txtColB3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB3)
            txtColB4.Location = New Point(94, 96) : txtColB4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB4)
            txtColB5.Location = New Point(94, 116) : txtColB5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB5)
            txtColB6.Location = New Point(94, 136) : txtColB6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB6)
            txtColB7.Location = New Point(94, 156) : txtColB7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB7)
            txtColB8.Location = New Point(94, 176) : txtColB8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB8)
            txtColB9.Location = New Point(94, 196) : txtColB9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB9)
            txtColB10.Location = New Point(94, 216) : txtColB10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB10)
            txtColB11.Location = New Point(94, 236) : txtColB11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB11)
            txtColB12.Location = New Point(94, 256) : txtColB12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB12)
            txtColC1.Location = New Point(180, 36) : txtColC1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC1)
            txtColC2.Location = New Point(180, 56) : txtColC2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC2)
            txtColC3.Location = New Point(180, 76) : txtColC3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC3)
            txtColC4.Location = New Point(180, 96) : txtColC4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC4)
            txtColC5.Location = New Point(180, 116) : txtColC5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC5)
            txtColC6.Location = New Point(180, 136) : txtColC6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC6)
            txtColC7.Location = New Point(180, 156) : txtColC7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC7)
            txtColC8.Location = New Point(180, 176) : txtColC8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC8)
            txtColC9.Location = New Point(180, 196) : txtColC9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC9)
            txtColC10.Location = New Point(180, 216) : txtColC10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC10)
            txtColC11.Location = New Point(180, 236) : txtColC11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC11)
            txtColC12.Location = New Point(180, 256) : txtColC12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC12)
            txtColD1.Location = New Point(266, 36) : txtColD1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD1)
            txtColD2.Location = New Point(266, 56) : txtColD2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD2)
            txtColD3.Location = New Point(266, 76) : txtColD3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD3)
            txtColD4.Location = New Point(266, 96) : txtColD4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD4)
            txtColD5.Location = New Point(266, 116) : txtColD5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD5)
            txtColD6.Location = New Point(266, 136) : txtColD6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD6)
            txtColD7.Location = New Point(266, 156) : txtColD7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD7)
            txtColD8.Location = New Point(266, 176) : txtColD8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD8)
            txtColD9.Location = New Point(266, 196) : txtColD9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD9)
            txtColD10.Location = New Point(266, 216) : txtColD10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD10)
            txtColD11.Location = New Point(266, 236) : txtColD11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD11)
            txtColD12.Location = New Point(266, 256) : txtColD12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD12)
            txtColE1.Location = New Point(352, 36) : txtColE1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE1)
            txtColE2.Location = New Point(352, 56) : txtColE2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE2)
            txtColE3.Location = New Point(352, 76) : txtColE3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE3)
            txtColE4.Location = New Point(352, 96) : txtColE4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE4)
            txtColE5.Location = New Point(352, 116) : txtColE5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE5)
            txtColE6.Location = New Point(352, 136) : txtColE6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE6)
            txtColE7.Location = New Point(352, 156) : txtColE7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE7)
            txtColE8.Location = New Point(352, 176) : txtColE8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE8)
            txtColE9.Location = New Point(352, 196) : txtColE9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE9)
            txtColE10.Location = New Point(352, 216) : txtColE10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE10)
            txtColE11.Location = New Point(352, 236) : txtColE11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE11)
            txtColE12.Location = New Point(352, 256) : txtColE12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE12)
            txtColF1.Location = New Point(438, 36) : txtColF1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF1)
            txtColF2.Location = New Point(438, 56) : txtColF2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF2)
            txtColF3.Location = New Point(438, 76) : txtColF3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF3)
            txtColF4.Location = New Point(438, 96) : txtColF4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF4)
            txtColF5.Location = New Point(438, 116) : txtColF5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF5)
            txtColF6.Location = New Point(438, 136) : txtColF6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF6)
            txtColF7.Location = New Point(438, 156) : txtColF7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF7)
            txtColF8.Location = New Point(438, 176) : txtColF8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF8)
            txtColF9.Location = New Point(438, 196) : txtColF9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF9)
            txtColF10.Location = New Point(438, 216) : txtColF10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF10)
            txtColF11.Location = New Point(438, 236) : txtColF11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF11)
            txtColF12.Location = New Point(438, 256) : txtColF12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF12)
            txtColG1.Location = New Point(524, 36) : txtColG1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG1)
            txtColG2.Location = New Point(524, 56) : txtColG2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG2)
            txtColG3.Location = New Point(524, 76) : txtColG3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG3)
            txtColG4.Location = New Point(524, 96) : txtColG4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG4)
            txtColG5.Location = New Point(524, 116) : txtColG5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG5)
            txtColG6.Location = New Point(524, 136) : txtColG6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG6)
            txtColG7.Location = New Point(524, 156) : txtColG7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG7)
            txtColG8.Location = New Point(524, 176) : txtColG8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG8)
            txtColG9.Location = New Point(524, 196) : txtColG9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG9)
            txtColG10.Location = New Point(524, 216) : txtColG10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG10)
            txtColG11.Location = New Point(524, 236) : txtColG11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG11)
            txtColG12.Location = New Point(524, 256) : txtColG12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG12)
            txtColH1.Location = New Point(610, 36) : txtColH1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH1)
            txtColH2.Location = New Point(610, 56) : txtColH2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH2)
            txtColH3.Location = New Point(610, 76) : txtColH3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH3)
            txtColH4.Location = New Point(610, 96) : txtColH4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH4)
            txtColH5.Location = New Point(610, 116) : txtColH5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH5)
            txtColH6.Location = New Point(610, 136) : txtColH6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH6)
            txtColH7.Location = New Point(610, 156) : txtColH7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH7)
            txtColH8.Location = New Point(610, 176) : txtColH8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH8)
            txtColH9.Location = New Point(610, 196) : txtColH9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH9)
            txtColH10.Location = New Point(610, 216) : txtColH10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH10)
            txtColH11.Location = New Point(610, 236) : txtColH11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH11)
            txtColH12.Location = New Point(610, 256) : txtColH12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH12)
            txtColI1.Location = New Point(696, 36) : txtColI1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI1)
            txtColI2.Location = New Point(696, 56) : txtColI2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI2)
            txtColI3.Location = New Point(696, 76) : txtColI3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI3)
            txtColI4.Location = New Point(696, 96) : txtColI4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI4)
            txtColI5.Location = New Point(696, 116) : txtColI5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI5)
            txtColI6.Location = New Point(696, 136) : txtColI6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI6)
            txtColI7.Location = New Point(696, 156) : txtColI7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI7)
            txtColI8.Location = New Point(696, 176) : txtColI8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI8)
            txtColI9.Location = New Point(696, 196) : txtColI9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI9)
            txtColI10.Location = New Point(696, 216) : txtColI10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI10)
            txtColI11.Location = New Point(696, 236) : txtColI11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI11)
            txtColI12.Location = New Point(696, 256) : txtColI12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI12)
            txtPageMax.Location = New Point(8, 560) : txtPageMax.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtPageMax)
            txtPageNow.Location = New Point(128, 560) : txtPageNow.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtPageNow)
            txtTotal1.Location = New Point(248, 560) : txtTotal1.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtTotal1)
            txtTotal2.Location = New Point(368, 560) : txtTotal2.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtTotal2)
            txtTotal3.Location = New Point(488, 560) : txtTotal3.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtTotal3)
            txtTotal4.Location = New Point(608, 560) : txtTotal4.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtTotal4)
            txtTotal5.Location = New Point(728, 560) : txtTotal5.Size = New Size(110, 20)
            ctlGamen.Controls.Add(txtTotal5)
            btnColA1.Location = New Point(8, 36) : btnColA1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA1)
            btnColA2.Location = New Point(8, 56) : btnColA2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA2)
            btnColA3.Location = New Point(8, 76) : btnColA3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA3)
            btnColA4.Location = New Point(8, 96) : btnColA4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA4)
            btnColA5.Location = New Point(8, 116) : btnColA5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA5)
            btnColA6.Location = New Point(8, 136) : btnColA6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA6)
            btnColA7.Location = New Point(8, 156) : btnColA7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA7)
            btnColA8.Location = New Point(8, 176) : btnColA8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA8)
            btnColA9.Location = New Point(8, 196) : btnColA9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA9)
            btnColA10.Location = New Point(8, 216) : btnColA10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA10)
            btnColA11.Location = New Point(8, 236) : btnColA11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA11)
            btnColA12.Location = New Point(8, 256) : btnColA12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA12)
            btnColA13.Location = New Point(8, 276) : btnColA13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA13)
            btnColA14.Location = New Point(8, 296) : btnColA14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA14)
            btnColA15.Location = New Point(8, 316) : btnColA15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(btnColA15)
            chkColI1.Location = New Point(696, 36) : chkColI1.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI1)
            chkColI2.Location = New Point(696, 56) : chkColI2.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI2)
            chkColI3.Location = New Point(696, 76) : chkColI3.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI3)
            chkColI4.Location = New Point(696, 96) : chkColI4.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI4)
            chkColI5.Location = New Point(696, 116) : chkColI5.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI5)
            chkColI6.Location = New Point(696, 136) : chkColI6.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI6)
            chkColI7.Location = New Point(696, 156) : chkColI7.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI7)
            chkColI8.Location = New Point(696, 176) : chkColI8.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI8)
            chkColI9.Location = New Point(696, 196) : chkColI9.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI9)
            chkColI10.Location = New Point(696, 216) : chkColI10.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI10)
            chkColI11.Location = New Point(696, 236) : chkColI11.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI11)
            chkColI12.Location = New Point(696, 256) : chkColI12.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI12)
            chkColI13.Location = New Point(696, 276) : chkColI13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI13)
            chkColI14.Location = New Point(696, 296) : chkColI14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI14)
            chkColI15.Location = New Point(696, 316) : chkColI15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(chkColI15)
            cmbStart.Location = New Point(8, 16) : cmbStart.Size = New Size(110, 20)
            GrpTarget.Controls.Add(cmbStart)
            grpClaimList.Location = New Point(8, 70) : grpClaimList.Size = New Size(980, 400)
            ctlGamen.Controls.Add(grpClaimList)
            lblEnd.Location = New Point(128, 16) : lblEnd.Size = New Size(110, 20)
            GrpTarget.Controls.Add(lblEnd)
            lblStart.Location = New Point(248, 16) : lblStart.Size = New Size(110, 20)
            GrpTarget.Controls.Add(lblStart)
            txtColA13.Location = New Point(8, 276) : txtColA13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA13)
            txtColA14.Location = New Point(8, 296) : txtColA14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA14)
            txtColA15.Location = New Point(8, 316) : txtColA15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColA15)
            txtColB13.Location = New Point(94, 276) : txtColB13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB13)
            txtColB14.Location = New Point(94, 296) : txtColB14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB14)
            txtColB15.Location = New Point(94, 316) : txtColB15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColB15)
            txtColC13.Location = New Point(180, 276) : txtColC13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC13)
            txtColC14.Location = New Point(180, 296) : txtColC14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC14)
            txtColC15.Location = New Point(180, 316) : txtColC15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColC15)
            txtColD13.Location = New Point(266, 276) : txtColD13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD13)
            txtColD14.Location = New Point(266, 296) : txtColD14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD14)
            txtColD15.Location = New Point(266, 316) : txtColD15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColD15)
            txtColE13.Location = New Point(352, 276) : txtColE13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE13)
            txtColE14.Location = New Point(352, 296) : txtColE14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE14)
            txtColE15.Location = New Point(352, 316) : txtColE15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColE15)
            txtColF13.Location = New Point(438, 276) : txtColF13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF13)
            txtColF14.Location = New Point(438, 296) : txtColF14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF14)
            txtColF15.Location = New Point(438, 316) : txtColF15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColF15)
            txtColG13.Location = New Point(524, 276) : txtColG13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG13)
            txtColG14.Location = New Point(524, 296) : txtColG14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG14)
            txtColG15.Location = New Point(524, 316) : txtColG15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColG15)
            txtColH13.Location = New Point(610, 276) : txtColH13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH13)
            txtColH14.Location = New Point(610, 296) : txtColH14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH14)
            txtColH15.Location = New Point(610, 316) : txtColH15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColH15)
            txtColI13.Location = New Point(696, 276) : txtColI13.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI13)
            txtColI14.Location = New Point(696, 296) : txtColI14.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI14)
            txtColI15.Location = New Point(696, 316) : txtColI15.Size = New Size(84, 20)
            grpClaimList.Controls.Add(txtColI15)
            cmbEnd.Location = New Point(368, 16) : cmbEnd.Size = New Size(110, 20)
            GrpTarget.Controls.Add(cmbEnd)
            cmbPayerCd.Location = New Point(488, 16) : cmbPayerCd.Size = New Size(110, 20)
            GrpTarget.Controls.Add(cmbPayerCd)
            lblColA.Location = New Point(8, 16) : lblColA.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColA)
            lblColB.Location = New Point(94, 16) : lblColB.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColB)
            lblColC.Location = New Point(180, 16) : lblColC.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColC)
            lblColD.Location = New Point(266, 16) : lblColD.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColD)
            lblColE.Location = New Point(352, 16) : lblColE.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColE)
            lblColF.Location = New Point(438, 16) : lblColF.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColF)
            lblColG.Location = New Point(524, 16) : lblColG.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColG)
            lblColH.Location = New Point(610, 16) : lblColH.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColH)
            lblColI.Location = New Point(696, 16) : lblColI.Size = New Size(84, 20)
            grpClaimList.Controls.Add(lblColI)
            lblPaging.Location = New Point(848, 560) : lblPaging.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblPaging)
            lblPayerCd.Location = New Point(608, 16) : lblPayerCd.Size = New Size(110, 20)
            GrpTarget.Controls.Add(lblPayerCd)
            lblTotal1.Location = New Point(8, 582) : lblTotal1.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblTotal1)
            lblTotal2.Location = New Point(128, 582) : lblTotal2.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblTotal2)
            lblTotal3.Location = New Point(248, 582) : lblTotal3.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblTotal3)
            lblTotal4.Location = New Point(368, 582) : lblTotal4.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblTotal4)
            lblTotal5.Location = New Point(488, 582) : lblTotal5.Size = New Size(110, 20)
            ctlGamen.Controls.Add(lblTotal5)
            GrpTarget.Location = New Point(8, 4) : GrpTarget.Size = New Size(980, 60)
            ctlGamen.Controls.Add(GrpTarget)
            ToolBar2.Dock = DockStyle.None : ToolBar2.Appearance = ToolBarAppearance.Flat : ToolBar2.ButtonSize = New Size(60, 50) : ToolBar2.Location = New Point(8, 0) : ToolBar2.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar2)
            ToolBar3.Dock = DockStyle.None : ToolBar3.Appearance = ToolBarAppearance.Flat : ToolBar3.ButtonSize = New Size(60, 50) : ToolBar3.Location = New Point(88, 0) : ToolBar3.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar3)
            ctlGamen.Location = New Point(0, 56) : ctlGamen.Size = New Size(1000, 600)
            Me.Controls.Add(ctlGamen)
            picBefore.Location = New Point(608, 582) : picBefore.Size = New Size(24, 20)
            ctlGamen.Controls.Add(picBefore)
            picNext.Location = New Point(728, 582) : picNext.Size = New Size(24, 20)
            ctlGamen.Controls.Add(picNext)
            btnSearch.Location = New Point(848, 582) : btnSearch.Size = New Size(110, 20)
            ctlGamen.Controls.Add(btnSearch)
            ToolBar1.Dock = DockStyle.None : ToolBar1.Appearance = ToolBarAppearance.Flat : ToolBar1.ButtonSize = New Size(60, 50) : ToolBar1.Location = New Point(168, 0) : ToolBar1.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar1)
            Me.ClientSize = New Size(1000, 660) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
