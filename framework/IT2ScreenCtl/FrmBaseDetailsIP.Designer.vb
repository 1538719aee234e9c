Namespace IT2ScreenCtl
    Partial Public Class FrmBaseDetailsIP
        Inherits System.Windows.Forms.Form

        Protected components As System.ComponentModel.IContainer
        Protected Friend WithEvents cmbColG1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG7 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG8 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG9 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG10 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG11 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG12 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG13 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG14 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColG15 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH7 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH8 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH9 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH10 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH11 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH12 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH13 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH14 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColH15 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI7 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI8 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI9 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI10 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI11 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI12 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI13 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI14 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColI15 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ1 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ2 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ3 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ4 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ5 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ6 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ7 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ8 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ9 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ10 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ11 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ12 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ13 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ14 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbColJ15 As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents grpDetail As GroupBox
        Protected Friend WithEvents grpSearch As GroupBox
        Protected Friend WithEvents lblColL As Label
        Protected Friend WithEvents lblEnd As Label
        Protected Friend WithEvents lblOwnerShipDate As Label
        Protected Friend WithEvents lblShipLoc As Label
        Protected Friend WithEvents lblStart As Label
        Protected Friend WithEvents lblStatus As Label
        Protected Friend WithEvents lblTradeNum As Label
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
        Protected Friend WithEvents txtEnd As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPayerCd As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtShipLoc As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtStart As IT2CommonLib.IT2EXCtextBox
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
        Protected Friend WithEvents txtColL1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL3 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL4 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL5 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL6 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL7 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL8 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL9 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL10 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL11 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL12 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL13 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL14 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtColL15 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageMax As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtPageNow As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal1 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents txtTotal2 As IT2CommonLib.IT2EXCtextBox
        Protected Friend WithEvents chkColA1 As CheckBox
        Protected Friend WithEvents chkColA2 As CheckBox
        Protected Friend WithEvents chkColA3 As CheckBox
        Protected Friend WithEvents chkColA4 As CheckBox
        Protected Friend WithEvents chkColA5 As CheckBox
        Protected Friend WithEvents chkColA6 As CheckBox
        Protected Friend WithEvents chkColA7 As CheckBox
        Protected Friend WithEvents chkColA8 As CheckBox
        Protected Friend WithEvents chkColA9 As CheckBox
        Protected Friend WithEvents chkColA10 As CheckBox
        Protected Friend WithEvents chkColA11 As CheckBox
        Protected Friend WithEvents chkColA12 As CheckBox
        Protected Friend WithEvents chkColA13 As CheckBox
        Protected Friend WithEvents chkColA14 As CheckBox
        Protected Friend WithEvents chkColA15 As CheckBox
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
        Protected Friend WithEvents lblPayerCd As Label
        Protected Friend WithEvents lblTotal1 As Label
        Protected Friend WithEvents lblTotal2 As Label
        Protected Friend WithEvents cmbOwnerShipDate As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbStatus As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents cmbTradeNum As IT2CommonLib.IT2EXCcmbBox
        Protected Friend WithEvents ToolBar2 As ToolBar
        Protected Friend WithEvents ToolBar3 As ToolBar
        Protected Friend WithEvents ToolBar4 As ToolBar
        Protected Friend WithEvents grpSellerInfo As GroupBox
        Protected Friend WithEvents ctlPanel As Panel
        Protected Friend WithEvents picBefore As PictureBox
        Protected Friend WithEvents picNext As PictureBox
        Protected Friend WithEvents ctlImageList As ImageList
        Protected Friend WithEvents oemImageList As ImageList
        Protected Friend WithEvents ToolBar1 As ToolBar

        '部品の生成と配置 (派生画面のデザイナーが名前・位置・表示を上書きする)
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
            cmbColG1 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG1.Name = "cmbColG1"
            cmbColG2 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG2.Name = "cmbColG2"
            cmbColG3 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG3.Name = "cmbColG3"
            cmbColG4 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG4.Name = "cmbColG4"
            cmbColG5 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG5.Name = "cmbColG5"
            cmbColG6 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG6.Name = "cmbColG6"
            cmbColG7 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG7.Name = "cmbColG7"
            cmbColG8 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG8.Name = "cmbColG8"
            cmbColG9 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG9.Name = "cmbColG9"
            cmbColG10 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG10.Name = "cmbColG10"
            cmbColG11 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG11.Name = "cmbColG11"
            cmbColG12 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG12.Name = "cmbColG12"
            cmbColG13 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG13.Name = "cmbColG13"
            cmbColG14 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG14.Name = "cmbColG14"
            cmbColG15 = New IT2CommonLib.IT2EXCcmbBox() : cmbColG15.Name = "cmbColG15"
            cmbColH1 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH1.Name = "cmbColH1"
            cmbColH2 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH2.Name = "cmbColH2"
            cmbColH3 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH3.Name = "cmbColH3"
            cmbColH4 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH4.Name = "cmbColH4"
            cmbColH5 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH5.Name = "cmbColH5"
            cmbColH6 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH6.Name = "cmbColH6"
            cmbColH7 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH7.Name = "cmbColH7"
            cmbColH8 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH8.Name = "cmbColH8"
            cmbColH9 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH9.Name = "cmbColH9"
            cmbColH10 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH10.Name = "cmbColH10"
            cmbColH11 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH11.Name = "cmbColH11"
            cmbColH12 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH12.Name = "cmbColH12"
            cmbColH13 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH13.Name = "cmbColH13"
            cmbColH14 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH14.Name = "cmbColH14"
            cmbColH15 = New IT2CommonLib.IT2EXCcmbBox() : cmbColH15.Name = "cmbColH15"
            cmbColI1 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI1.Name = "cmbColI1"
            cmbColI2 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI2.Name = "cmbColI2"
            cmbColI3 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI3.Name = "cmbColI3"
            cmbColI4 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI4.Name = "cmbColI4"
            cmbColI5 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI5.Name = "cmbColI5"
            cmbColI6 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI6.Name = "cmbColI6"
            cmbColI7 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI7.Name = "cmbColI7"
            cmbColI8 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI8.Name = "cmbColI8"
            cmbColI9 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI9.Name = "cmbColI9"
            cmbColI10 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI10.Name = "cmbColI10"
            cmbColI11 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI11.Name = "cmbColI11"
            cmbColI12 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI12.Name = "cmbColI12"
            cmbColI13 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI13.Name = "cmbColI13"
            cmbColI14 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI14.Name = "cmbColI14"
            cmbColI15 = New IT2CommonLib.IT2EXCcmbBox() : cmbColI15.Name = "cmbColI15"
            cmbColJ1 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ1.Name = "cmbColJ1"
            cmbColJ2 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ2.Name = "cmbColJ2"
            cmbColJ3 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ3.Name = "cmbColJ3"
            cmbColJ4 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ4.Name = "cmbColJ4"
            cmbColJ5 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ5.Name = "cmbColJ5"
            cmbColJ6 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ6.Name = "cmbColJ6"
            cmbColJ7 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ7.Name = "cmbColJ7"
            cmbColJ8 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ8.Name = "cmbColJ8"
            cmbColJ9 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ9.Name = "cmbColJ9"
            cmbColJ10 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ10.Name = "cmbColJ10"
            cmbColJ11 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ11.Name = "cmbColJ11"
            cmbColJ12 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ12.Name = "cmbColJ12"
            cmbColJ13 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ13.Name = "cmbColJ13"
            cmbColJ14 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ14.Name = "cmbColJ14"
            cmbColJ15 = New IT2CommonLib.IT2EXCcmbBox() : cmbColJ15.Name = "cmbColJ15"
            grpDetail = New GroupBox() : grpDetail.Name = "grpDetail"
            grpSearch = New GroupBox() : grpSearch.Name = "grpSearch"
            lblColL = New Label() : lblColL.Name = "lblColL"
            lblEnd = New Label() : lblEnd.Name = "lblEnd"
            lblOwnerShipDate = New Label() : lblOwnerShipDate.Name = "lblOwnerShipDate"
            lblShipLoc = New Label() : lblShipLoc.Name = "lblShipLoc"
            lblStart = New Label() : lblStart.Name = "lblStart"
            lblStatus = New Label() : lblStatus.Name = "lblStatus"
            lblTradeNum = New Label() : lblTradeNum.Name = "lblTradeNum"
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
            txtEnd = New IT2CommonLib.IT2EXCtextBox() : txtEnd.Name = "txtEnd"
            txtPayerCd = New IT2CommonLib.IT2EXCtextBox() : txtPayerCd.Name = "txtPayerCd"
            txtShipLoc = New IT2CommonLib.IT2EXCtextBox() : txtShipLoc.Name = "txtShipLoc"
            txtStart = New IT2CommonLib.IT2EXCtextBox() : txtStart.Name = "txtStart"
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
            txtColL1 = New IT2CommonLib.IT2EXCtextBox() : txtColL1.Name = "txtColL1"
            txtColL2 = New IT2CommonLib.IT2EXCtextBox() : txtColL2.Name = "txtColL2"
            txtColL3 = New IT2CommonLib.IT2EXCtextBox() : txtColL3.Name = "txtColL3"
            txtColL4 = New IT2CommonLib.IT2EXCtextBox() : txtColL4.Name = "txtColL4"
            txtColL5 = New IT2CommonLib.IT2EXCtextBox() : txtColL5.Name = "txtColL5"
            txtColL6 = New IT2CommonLib.IT2EXCtextBox() : txtColL6.Name = "txtColL6"
            txtColL7 = New IT2CommonLib.IT2EXCtextBox() : txtColL7.Name = "txtColL7"
            txtColL8 = New IT2CommonLib.IT2EXCtextBox() : txtColL8.Name = "txtColL8"
            txtColL9 = New IT2CommonLib.IT2EXCtextBox() : txtColL9.Name = "txtColL9"
            txtColL10 = New IT2CommonLib.IT2EXCtextBox() : txtColL10.Name = "txtColL10"
            txtColL11 = New IT2CommonLib.IT2EXCtextBox() : txtColL11.Name = "txtColL11"
            txtColL12 = New IT2CommonLib.IT2EXCtextBox() : txtColL12.Name = "txtColL12"
            txtColL13 = New IT2CommonLib.IT2EXCtextBox() : txtColL13.Name = "txtColL13"
            txtColL14 = New IT2CommonLib.IT2EXCtextBox() : txtColL14.Name = "txtColL14"
            txtColL15 = New IT2CommonLib.IT2EXCtextBox() : txtColL15.Name = "txtColL15"
            txtPageMax = New IT2CommonLib.IT2EXCtextBox() : txtPageMax.Name = "txtPageMax"
            txtPageNow = New IT2CommonLib.IT2EXCtextBox() : txtPageNow.Name = "txtPageNow"
            txtTotal1 = New IT2CommonLib.IT2EXCtextBox() : txtTotal1.Name = "txtTotal1"
            txtTotal2 = New IT2CommonLib.IT2EXCtextBox() : txtTotal2.Name = "txtTotal2"
            chkColA1 = New CheckBox() : chkColA1.Name = "chkColA1"
            chkColA2 = New CheckBox() : chkColA2.Name = "chkColA2"
            chkColA3 = New CheckBox() : chkColA3.Name = "chkColA3"
            chkColA4 = New CheckBox() : chkColA4.Name = "chkColA4"
            chkColA5 = New CheckBox() : chkColA5.Name = "chkColA5"
            chkColA6 = New CheckBox() : chkColA6.Name = "chkColA6"
            chkColA7 = New CheckBox() : chkColA7.Name = "chkColA7"
            chkColA8 = New CheckBox() : chkColA8.Name = "chkColA8"
            chkColA9 = New CheckBox() : chkColA9.Name = "chkColA9"
            chkColA10 = New CheckBox() : chkColA10.Name = "chkColA10"
            chkColA11 = New CheckBox() : chkColA11.Name = "chkColA11"
            chkColA12 = New CheckBox() : chkColA12.Name = "chkColA12"
            chkColA13 = New CheckBox() : chkColA13.Name = "chkColA13"
            chkColA14 = New CheckBox() : chkColA14.Name = "chkColA14"
            chkColA15 = New CheckBox() : chkColA15.Name = "chkColA15"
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
            lblPayerCd = New Label() : lblPayerCd.Name = "lblPayerCd"
            lblTotal1 = New Label() : lblTotal1.Name = "lblTotal1"
            lblTotal2 = New Label() : lblTotal2.Name = "lblTotal2"
            cmbOwnerShipDate = New IT2CommonLib.IT2EXCcmbBox() : cmbOwnerShipDate.Name = "cmbOwnerShipDate"
            cmbStatus = New IT2CommonLib.IT2EXCcmbBox() : cmbStatus.Name = "cmbStatus"
            cmbTradeNum = New IT2CommonLib.IT2EXCcmbBox() : cmbTradeNum.Name = "cmbTradeNum"
            ToolBar2 = New ToolBar() : ToolBar2.Name = "ToolBar2"
            ToolBar3 = New ToolBar() : ToolBar3.Name = "ToolBar3"
            ToolBar4 = New ToolBar() : ToolBar4.Name = "ToolBar4"
            grpSellerInfo = New GroupBox() : grpSellerInfo.Name = "grpSellerInfo"
            ctlPanel = New Panel() : ctlPanel.Name = "ctlPanel"
            picBefore = New PictureBox() : picBefore.Name = "picBefore"
            picNext = New PictureBox() : picNext.Name = "picNext"
            ctlImageList = New ImageList(components)
            oemImageList = New ImageList(components)
            ToolBar1 = New ToolBar() : ToolBar1.Name = "ToolBar1"
            cmbColG1.Location = New Point(524, 36) : cmbColG1.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG1)
            cmbColG2.Location = New Point(524, 56) : cmbColG2.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG2)
            cmbColG3.Location = New Point(524, 76) : cmbColG3.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG3)
            cmbColG4.Location = New Point(524, 96) : cmbColG4.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG4)
            cmbColG5.Location = New Point(524, 116) : cmbColG5.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG5)
            cmbColG6.Location = New Point(524, 136) : cmbColG6.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG6)
            cmbColG7.Location = New Point(524, 156) : cmbColG7.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG7)
            cmbColG8.Location = New Point(524, 176) : cmbColG8.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG8)
            cmbColG9.Location = New Point(524, 196) : cmbColG9.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG9)
            cmbColG10.Location = New Point(524, 216) : cmbColG10.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG10)
            cmbColG11.Location = New Point(524, 236) : cmbColG11.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG11)
            cmbColG12.Location = New Point(524, 256) : cmbColG12.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG12)
            cmbColG13.Location = New Point(524, 276) : cmbColG13.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG13)
            cmbColG14.Location = New Point(524, 296) : cmbColG14.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG14)
            cmbColG15.Location = New Point(524, 316) : cmbColG15.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColG15)
            cmbColH1.Location = New Point(610, 36) : cmbColH1.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH1)
            cmbColH2.Location = New Point(610, 56) : cmbColH2.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH2)
            cmbColH3.Location = New Point(610, 76) : cmbColH3.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH3)
            cmbColH4.Location = New Point(610, 96) : cmbColH4.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH4)
            cmbColH5.Location = New Point(610, 116) : cmbColH5.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH5)
            cmbColH6.Location = New Point(610, 136) : cmbColH6.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH6)
            cmbColH7.Location = New Point(610, 156) : cmbColH7.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH7)
            cmbColH8.Location = New Point(610, 176) : cmbColH8.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH8)
            cmbColH9.Location = New Point(610, 196) : cmbColH9.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH9)
            cmbColH10.Location = New Point(610, 216) : cmbColH10.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH10)
            cmbColH11.Location = New Point(610, 236) : cmbColH11.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH11)
            cmbColH12.Location = New Point(610, 256) : cmbColH12.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH12)
            cmbColH13.Location = New Point(610, 276) : cmbColH13.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH13)
            cmbColH14.Location = New Point(610, 296) : cmbColH14.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH14)
            cmbColH15.Location = New Point(610, 316) : cmbColH15.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColH15)
            cmbColI1.Location = New Point(696, 36) : cmbColI1.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI1)
            cmbColI2.Location = New Point(696, 56) : cmbColI2.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI2)
            cmbColI3.Location = New Point(696, 76) : cmbColI3.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI3)
            cmbColI4.Location = New Point(696, 96) : cmbColI4.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI4)
            cmbColI5.Location = New Point(696, 116) : cmbColI5.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI5)
            cmbColI6.Location = New Point(696, 136) : cmbColI6.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI6)
            cmbColI7.Location = New Point(696, 156) : cmbColI7.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI7)
            cmbColI8.Location = New Point(696, 176) : cmbColI8.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI8)
            cmbColI9.Location = New Point(696, 196) : cmbColI9.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI9)
            cmbColI10.Location = New Point(696, 216) : cmbColI10.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI10)
            cmbColI11.Location = New Point(696, 236) : cmbColI11.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI11)
            cmbColI12.Location = New Point(696, 256) : cmbColI12.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI12)
            cmbColI13.Location = New Point(696, 276) : cmbColI13.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI13)
            cmbColI14.Location = New Point(696, 296) : cmbColI14.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI14)
            cmbColI15.Location = New Point(696, 316) : cmbColI15.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColI15)
            cmbColJ1.Location = New Point(782, 36) : cmbColJ1.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ1)
            cmbColJ2.Location = New Point(782, 56) : cmbColJ2.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ2)
            cmbColJ3.Location = New Point(782, 76) : cmbColJ3.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ3)
            cmbColJ4.Location = New Point(782, 96) : cmbColJ4.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ4)
            cmbColJ5.Location = New Point(782, 116) : cmbColJ5.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ5)
            cmbColJ6.Location = New Point(782, 136) : cmbColJ6.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ6)
            cmbColJ7.Location = New Point(782, 156) : cmbColJ7.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ7)
            cmbColJ8.Location = New Point(782, 176) : cmbColJ8.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ8)
            cmbColJ9.Location = New Point(782, 196) : cmbColJ9.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ9)
            cmbColJ10.Location = New Point(782, 216) : cmbColJ10.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ10)
            cmbColJ11.Location = New Point(782, 236) : cmbColJ11.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ11)
            cmbColJ12.Location = New Point(782, 256) : cmbColJ12.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ12)
            cmbColJ13.Location = New Point(782, 276) : cmbColJ13.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ13)
            cmbColJ14.Location = New Point(782, 296) : cmbColJ14.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ14)
            cmbColJ15.Location = New Point(782, 316) : cmbColJ15.Size = New Size(84, 20)
            grpDetail.Controls.Add(cmbColJ15)
            grpDetail.Location = New Point(8, 90) : grpDetail.Size = New Size(980, 400)
            ctlPanel.Controls.Add(grpDetail)
            grpSearch.Location = New Point(8, 4) : grpSearch.Size = New Size(980, 80)
            ctlPanel.Controls.Add(grpSearch)
            lblColL.Location = New Point(954, 16) : lblColL.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColL)
            lblEnd.Location = New Point(8, 16) : lblEnd.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblEnd)
            lblOwnerShipDate.Location = New Point(128, 16) : lblOwnerShipDate.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblOwnerShipDate)
            lblShipLoc.Location = New Point(248, 16) : lblShipLoc.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblShipLoc)
            lblStart.Location = New Point(368, 16) : lblStart.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblStart)
            lblStatus.Location = New Point(488, 16) : lblStatus.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblStatus)
            lblTradeNum.Location = New Point(608, 16) : lblTradeNum.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblTradeNum)
            txtColB13.Location = New Point(94, 276) : txtColB13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB13)
            txtColB14.Location = New Point(94, 296) : txtColB14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB14)
            txtColB15.Location = New Point(94, 316) : txtColB15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB15)
            txtColC13.Location = New Point(180, 276) : txtColC13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC13)
            txtColC14.Location = New Point(180, 296) : txtColC14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC14)
            txtColC15.Location = New Point(180, 316) : txtColC15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC15)
            txtColD13.Location = New Point(266, 276) : txtColD13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD13)
            txtColD14.Location = New Point(266, 296) : txtColD14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD14)
            txtColD15.Location = New Point(266, 316) : txtColD15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD15)
            txtColE13.Location = New Point(352, 276) : txtColE13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE13)
            txtColE14.Location = New Point(352, 296) : txtColE14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE14)
            txtColE15.Location = New Point(352, 316) : txtColE15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE15)
            txtColF13.Location = New Point(438, 276) : txtColF13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF13)
            txtColF14.Location = New Point(438, 296) : txtColF14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF14)
            txtColF15.Location = New Point(438, 316) : txtColF15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF15)
            txtColG13.Location = New Point(524, 276) : txtColG13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG13)
            txtColG14.Location = New Point(524, 296) : txtColG14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG14)
            txtColG15.Location = New Point(524, 316) : txtColG15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG15)
            txtColH13.Location = New Point(610, 276) : txtColH13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH13)
            txtColH14.Location = New Point(610, 296) : txtColH14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH14)
            txtColH15.Location = New Point(610, 316) : txtColH15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH15)
            txtColI13.Location = New Point(696, 276) : txtColI13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI13)
            txtColI14.Location = New Point(696, 296) : txtColI14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI14)
            txtColI15.Location = New Point(696, 316) : txtColI15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI15)
            txtColJ13.Location = New Point(782, 276) : txtColJ13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ13)
            txtColJ14.Location = New Point(782, 296) : txtColJ14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ14)
            txtColJ15.Location = New Point(782, 316) : txtColJ15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ15)
            txtColK13.Location = New Point(868, 276) : txtColK13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK13)
            txtColK14.Location = New Point(868, 296) : txtColK14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK14)
            txtColK15.Location = New Point(868, 316) : txtColK15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK15)
            txtEnd.Location = New Point(728, 16) : txtEnd.Size = New Size(110, 20)
            grpSearch.Controls.Add(txtEnd)
            txtPayerCd.Location = New Point(848, 16) : txtPayerCd.Size = New Size(110, 20)
            grpSearch.Controls.Add(txtPayerCd)
            txtShipLoc.Location = New Point(8, 38) : txtShipLoc.Size = New Size(110, 20)
            grpSearch.Controls.Add(txtShipLoc)
            txtStart.Location = New Point(128, 38) : txtStart.Size = New Size(110, 20)
            grpSearch.Controls.Add(txtStart)
            txtColB1.Location = New Point(94, 36) : txtColB1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB1)
            txtColB2.Location = New Point(94, 56) : txtColB2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB2)
            txtColB3.Location = New Point(94, 76) : txtColB3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB3)
            txtColB4.Location = New Point(94, 96) : txtColB4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB4)
            txtColB5.Location = New Point(94, 116) : txtColB5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB5)
            txtColB6.Location = New Point(94, 136) : txtColB6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB6)
            txtColB7.Location = New Point(94, 156) : txtColB7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB7)
            txtColB8.Location = New Point(94, 176) : txtColB8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB8)
            txtColB9.Location = New Point(94, 196) : txtColB9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB9)
            txtColB10.Location = New Point(94, 216) : txtColB10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB10)
            txtColB11.Location = New Point(94, 236) : txtColB11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB11)
            txtColB12.Location = New Point(94, 256) : txtColB12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColB12)
            txtColC1.Location = New Point(180, 36) : txtColC1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC1)
            txtColC2.Location = New Point(180, 56) : txtColC2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC2)
            txtColC3.Location = New Point(180, 76) : txtColC3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC3)
            txtColC4.Location = New Point(180, 96) : txtColC4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC4)
            txtColC5.Location = New Point(180, 116) : txtColC5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC5)
            txtColC6.Location = New Point(180, 136) : txtColC6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC6)
            txtColC7.Location = New Point(180, 156) : txtColC7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC7)
            txtColC8.Location = New Point(180, 176) : txtColC8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC8)
            txtColC9.Location = New Point(180, 196) : txtColC9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC9)
            txtColC10.Location = New Point(180, 216) : txtColC10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC10)
            txtColC11.Location = New Point(180, 236) : txtColC11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC11)
            txtColC12.Location = New Point(180, 256) : txtColC12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColC12)
            txtColD1.Location = New Point(266, 36) : txtColD1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD1)
            txtColD2.Location = New Point(266, 56) : txtColD2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD2)
            txtColD3.Location = New Point(266, 76) : txtColD3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD3)
            txtColD4.Location = New Point(266, 96) : txtColD4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD4)
            txtColD5.Location = New Point(266, 116) : txtColD5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD5)
            txtColD6.Location = New Point(266, 136) : txtColD6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD6)
            txtColD7.Location = New Point(266, 156) : txtColD7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD7)
            txtColD8.Location = New Point(266, 176) : txtColD8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD8)
            txtColD9.Location = New Point(266, 196) : txtColD9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD9)
            txtColD10.Location = New Point(266, 216) : txtColD10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD10)
            txtColD11.Location = New Point(266, 236) : txtColD11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD11)
            txtColD12.Location = New Point(266, 256) : txtColD12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColD12)
            txtColE1.Location = New Point(352, 36) : txtColE1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE1)
            txtColE2.Location = New Point(352, 56) : txtColE2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE2)
            txtColE3.Location = New Point(352, 76) : txtColE3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE3)
            txtColE4.Location = New Point(352, 96) : txtColE4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE4)
            txtColE5.Location = New Point(352, 116) : txtColE5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE5)
            txtColE6.Location = New Point(352, 136) : txtColE6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE6)
            txtColE7.Location = New Point(352, 156) : txtColE7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE7)
            txtColE8.Location = New Point(352, 176) : txtColE8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE8)
            txtColE9.Location = New Point(352, 196) : txtColE9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE9)
            txtColE10.Location = New Point(352, 216) : txtColE10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE10)
            txtColE11.Location = New Point(352, 236) : txtColE11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE11)
            txtColE12.Location = New Point(352, 256) : txtColE12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColE12)
            txtColF1.Location = New Point(438, 36) : txtColF1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF1)
            txtColF2.Location = New Point(438, 56) : txtColF2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF2)
            txtColF3.Location = New Point(438, 76) : txtColF3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF3)
            txtColF4.Location = New Point(438, 96) : txtColF4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF4)
            txtColF5.Location = New Point(438, 116) : txtColF5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF5)
            txtColF6.Location = New Point(438, 136) : txtColF6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF6)
            txtColF7.Location = New Point(438, 156) : txtColF7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF7)
            txtColF8.Location = New Point(438, 176) : txtColF8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF8)
            txtColF9.Location = New Point(438, 196) : txtColF9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF9)
            txtColF10.Location = New Point(438, 216) : txtColF10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF10)
            txtColF11.Location = New Point(438, 236) : txtColF11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF11)
            txtColF12.Location = New Point(438, 256) : txtColF12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColF12)
            txtColG1.Location = New Point(524, 36) : txtColG1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG1)
            txtColG2.Location = New Point(524, 56) : txtColG2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG2)
            txtColG3.Location = New Point(524, 76) : txtColG3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG3)
            txtColG4.Location = New Point(524, 96) : txtColG4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG4)
            txtColG5.Location = New Point(524, 116) : txtColG5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG5)
            txtColG6.Location = New Point(524, 136) : txtColG6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG6)
            txtColG7.Location = New Point(524, 156) : txtColG7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG7)
            txtColG8.Location = New Point(524, 176) : txtColG8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG8)
            txtColG9.Location = New Point(524, 196) : txtColG9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG9)
            txtColG10.Location = New Point(524, 216) : txtColG10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG10)
            txtColG11.Location = New Point(524, 236) : txtColG11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG11)
            txtColG12.Location = New Point(524, 256) : txtColG12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColG12)
            txtColH1.Location = New Point(610, 36) : txtColH1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH1)
            txtColH2.Location = New Point(610, 56) : txtColH2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH2)
            txtColH3.Location = New Point(610, 76) : txtColH3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH3)
            txtColH4.Location = New Point(610, 96) : txtColH4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH4)
            txtColH5.Location = New Point(610, 116) : txtColH5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH5)
            txtColH6.Location = New Point(610, 136) : txtColH6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH6)
            txtColH7.Location = New Point(610, 156) : txtColH7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH7)
            txtColH8.Location = New Point(610, 176) : txtColH8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH8)
            txtColH9.Location = New Point(610, 196) : txtColH9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH9)
            txtColH10.Location = New Point(610, 216) : txtColH10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH10)
            txtColH11.Location = New Point(610, 236) : txtColH11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH11)
            txtColH12.Location = New Point(610, 256) : txtColH12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColH12)
            txtColI1.Location = New Point(696, 36) : txtColI1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI1)
            txtColI2.Location = New Point(696, 56) : txtColI2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI2)
            txtColI3.Location = New Point(696, 76) : txtColI3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI3)
            txtColI4.Location = New Point(696, 96) : txtColI4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI4)
            txtColI5.Location = New Point(696, 116) : txtColI5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI5)
            txtColI6.Location = New Point(696, 136) : txtColI6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI6)
            txtColI7.Location = New Point(696, 156) : txtColI7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI7)
            txtColI8.Location = New Point(696, 176) : txtColI8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI8)
            txtColI9.Location = New Point(696, 196) : txtColI9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI9)
            txtColI10.Location = New Point(696, 216) : txtColI10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI10)
            txtColI11.Location = New Point(696, 236) : txtColI11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI11)
            txtColI12.Location = New Point(696, 256) : txtColI12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColI12)
            txtColJ1.Location = New Point(782, 36) : txtColJ1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ1)
            txtColJ2.Location = New Point(782, 56) : txtColJ2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ2)
            txtColJ3.Location = New Point(782, 76) : txtColJ3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ3)
            txtColJ4.Location = New Point(782, 96) : txtColJ4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ4)
            txtColJ5.Location = New Point(782, 116) : txtColJ5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ5)
            txtColJ6.Location = New Point(782, 136) : txtColJ6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ6)
            txtColJ7.Location = New Point(782, 156) : txtColJ7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ7)
            txtColJ8.Location = New Point(782, 176) : txtColJ8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ8)
            txtColJ9.Location = New Point(782, 196) : txtColJ9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ9)
            txtColJ10.Location = New Point(782, 216) : txtColJ10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ10)
            txtColJ11.Location = New Point(782, 236) : txtColJ11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ11)
            txtColJ12.Location = New Point(782, 256) : txtColJ12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColJ12)
            txtColK1.Location = New Point(868, 36) : txtColK1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK1)
            txtColK2.Location = New Point(868, 56) : txtColK2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK2)
            txtColK3.Location = New Point(868, 76) : txtColK3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK3)
            txtColK4.Location = New Point(868, 96) : txtColK4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK4)
            txtColK5.Location = New Point(868, 116) : txtColK5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK5)
            txtColK6.Location = New Point(868, 136) : txtColK6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK6)
            txtColK7.Location = New Point(868, 156) : txtColK7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK7)
            txtColK8.Location = New Point(868, 176) : txtColK8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK8)
            txtColK9.Location = New Point(868, 196) : txtColK9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK9)
            txtColK10.Location = New Point(868, 216) : txtColK10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK10)
            txtColK11.Location = New Point(868, 236) : txtColK11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK11)
            txtColK12.Location = New Point(868, 256) : txtColK12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColK12)
            txtColL1.Location = New Point(954, 36) : txtColL1.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL1)
            txtColL2.Location = New Point(954, 56) : txtColL2.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL2)
            txtColL3.Location = New Point(954, 76) : txtColL3.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL3)
            txtColL4.Location = New Point(954, 96) : txtColL4.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL4)
            txtColL5.Location = New Point(954, 116) : txtColL5.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL5)
            txtColL6.Location = New Point(954, 136) : txtColL6.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL6)
            txtColL7.Location = New Point(954, 156) : txtColL7.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL7)
            txtColL8.Location = New Point(954, 176) : txtColL8.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL8)
            txtColL9.Location = New Point(954, 196) : txtColL9.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL9)
            txtColL10.Location = New Point(954, 216) : txtColL10.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL10)
            txtColL11.Location = New Point(954, 236) : txtColL11.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL11)
            txtColL12.Location = New Point(954, 256) : txtColL12.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL12)
            txtColL13.Location = New Point(954, 276) : txtColL13.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL13)
            txtColL14.Location = New Point(954, 296) : txtColL14.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL14)
            txtColL15.Location = New Point(954, 316) : txtColL15.Size = New Size(84, 20)
            grpDetail.Controls.Add(txtColL15)
            txtPageMax.Location = New Point(8, 560) : txtPageMax.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtPageMax)
            txtPageNow.Location = New Point(128, 560) : txtPageNow.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtPageNow)
            txtTotal1.Location = New Point(248, 560) : txtTotal1.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtTotal1)
            txtTotal2.Location = New Point(368, 560) : txtTotal2.Size = New Size(110, 20)
            ctlPanel.Controls.Add(txtTotal2)
            chkColA1.Location = New Point(8, 36) : chkColA1.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA1)
            chkColA2.Location = New Point(8, 56) : chkColA2.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA2)
            chkColA3.Location = New Point(8, 76) : chkColA3.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA3)
            chkColA4.Location = New Point(8, 96) : chkColA4.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA4)
            chkColA5.Location = New Point(8, 116) : chkColA5.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA5)
            chkColA6.Location = New Point(8, 136) : chkColA6.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA6)
            chkColA7.Location = New Point(8, 156) : chkColA7.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA7)
            chkColA8.Location = New Point(8, 176) : chkColA8.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA8)
            chkColA9.Location = New Point(8, 196) : chkColA9.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA9)
            chkColA10.Location = New Point(8, 216) : chkColA10.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA10)
            chkColA11.Location = New Point(8, 236) : chkColA11.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA11)
            chkColA12.Location = New Point(8, 256) : chkColA12.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA12)
            chkColA13.Location = New Point(8, 276) : chkColA13.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA13)
            chkColA14.Location = New Point(8, 296) : chkColA14.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA14)
            chkColA15.Location = New Point(8, 316) : chkColA15.Size = New Size(84, 20)
            grpDetail.Controls.Add(chkColA15)
            lblColA.Location = New Point(8, 16) : lblColA.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColA)
            lblColB.Location = New Point(94, 16) : lblColB.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColB)
            lblColC.Location = New Point(180, 16) : lblColC.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColC)
            lblColD.Location = New Point(266, 16) : lblColD.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColD)
            lblColE.Location = New Point(352, 16) : lblColE.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColE)
            lblColF.Location = New Point(438, 16) : lblColF.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColF)
            lblColG.Location = New Point(524, 16) : lblColG.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColG)
            lblColH.Location = New Point(610, 16) : lblColH.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColH)
            lblColI.Location = New Point(696, 16) : lblColI.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColI)
            lblColJ.Location = New Point(782, 16) : lblColJ.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColJ)
            lblColK.Location = New Point(868, 16) : lblColK.Size = New Size(84, 20)
            grpDetail.Controls.Add(lblColK)
            lblPaging.Location = New Point(488, 560) : lblPaging.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblPaging)
            lblPayerCd.Location = New Point(248, 38) : lblPayerCd.Size = New Size(110, 20)
            grpSearch.Controls.Add(lblPayerCd)
            lblTotal1.Location = New Point(608, 560) : lblTotal1.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal1)
            lblTotal2.Location = New Point(728, 560) : lblTotal2.Size = New Size(110, 20)
            ctlPanel.Controls.Add(lblTotal2)
            cmbOwnerShipDate.Location = New Point(368, 38) : cmbOwnerShipDate.Size = New Size(110, 20)
            grpSearch.Controls.Add(cmbOwnerShipDate)
            cmbStatus.Location = New Point(488, 38) : cmbStatus.Size = New Size(110, 20)
            grpSearch.Controls.Add(cmbStatus)
            cmbTradeNum.Location = New Point(608, 38) : cmbTradeNum.Size = New Size(110, 20)
            grpSearch.Controls.Add(cmbTradeNum)
            ToolBar2.Dock = DockStyle.None : ToolBar2.Appearance = ToolBarAppearance.Flat : ToolBar2.ButtonSize = New Size(60, 50) : ToolBar2.Location = New Point(8, 0) : ToolBar2.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar2)
            ToolBar3.Dock = DockStyle.None : ToolBar3.Appearance = ToolBarAppearance.Flat : ToolBar3.ButtonSize = New Size(60, 50) : ToolBar3.Location = New Point(88, 0) : ToolBar3.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar3)
            ToolBar4.Dock = DockStyle.None : ToolBar4.Appearance = ToolBarAppearance.Flat : ToolBar4.ButtonSize = New Size(60, 50) : ToolBar4.Location = New Point(168, 0) : ToolBar4.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar4)
            grpSellerInfo.Location = New Point(600, 4) : grpSellerInfo.Size = New Size(380, 80)
            ctlPanel.Controls.Add(grpSellerInfo)
            ctlPanel.Location = New Point(0, 56) : ctlPanel.Size = New Size(1000, 600)
            Me.Controls.Add(ctlPanel)
            picBefore.Location = New Point(848, 560) : picBefore.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picBefore)
            picNext.Location = New Point(8, 582) : picNext.Size = New Size(24, 20)
            ctlPanel.Controls.Add(picNext)
            ToolBar1.Dock = DockStyle.None : ToolBar1.Appearance = ToolBarAppearance.Flat : ToolBar1.ButtonSize = New Size(60, 50) : ToolBar1.Location = New Point(248, 0) : ToolBar1.Size = New Size(70, 55)
            Me.Controls.Add(ToolBar1)
            Me.ClientSize = New Size(1000, 660) : Me.KeyPreview = True : Me.StartPosition = FormStartPosition.CenterScreen
        End Sub

    End Class

End Namespace
