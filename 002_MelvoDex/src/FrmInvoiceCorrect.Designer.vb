<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInvoiceCorrect
    Inherits IT2ScreenCtl.FrmBaseDetailsIP

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoiceCorrect))
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton()
        Me.ctlPanel.SuspendLayout()
        Me.grpSellerInfo.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtPageNow
        '
        Me.txtPageNow.Name = "txtPageNow"
        '
        'txtColF8
        '
        Me.txtColF8.Name = "txtColF8"
        '
        'lblPaging
        '
        Me.lblPaging.Name = "lblPaging"
        '
        'txtColF7
        '
        Me.txtColF7.Name = "txtColF7"
        '
        'picBefore
        '
        Me.picBefore.Name = "picBefore"
        '
        'txtColF6
        '
        Me.txtColF6.Name = "txtColF6"
        '
        'txtColF5
        '
        Me.txtColF5.Name = "txtColF5"
        '
        'txtColF4
        '
        Me.txtColF4.Name = "txtColF4"
        '
        'txtColF3
        '
        Me.txtColF3.Name = "txtColF3"
        '
        'txtColF2
        '
        Me.txtColF2.Name = "txtColF2"
        '
        'txtColF15
        '
        Me.txtColF15.Name = "txtColF15"
        '
        'txtColF14
        '
        Me.txtColF14.Name = "txtColF14"
        '
        'txtColF13
        '
        Me.txtColF13.Name = "txtColF13"
        '
        'txtColF12
        '
        Me.txtColF12.Name = "txtColF12"
        '
        'lblTotal1
        '
        Me.lblTotal1.Name = "lblTotal1"
        '
        'txtColF11
        '
        Me.txtColF11.Name = "txtColF11"
        '
        'lblTotal2
        '
        Me.lblTotal2.Name = "lblTotal2"
        '
        'txtColF10
        '
        Me.txtColF10.Name = "txtColF10"
        '
        'txtTotal1
        '
        Me.txtTotal1.Name = "txtTotal1"
        '
        'txtColF1
        '
        Me.txtColF1.Name = "txtColF1"
        '
        'txtTotal2
        '
        Me.txtTotal2.Name = "txtTotal2"
        '
        'txtColE9
        '
        Me.txtColE9.Name = "txtColE9"
        '
        'txtColE8
        '
        Me.txtColE8.Name = "txtColE8"
        '
        'txtColE7
        '
        Me.txtColE7.Name = "txtColE7"
        '
        'txtColE6
        '
        Me.txtColE6.Name = "txtColE6"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'txtColE5
        '
        Me.txtColE5.Name = "txtColE5"
        '
        'ctlPanel
        '
        Me.ctlPanel.Name = "ctlPanel"
        '
        'txtColE4
        '
        Me.txtColE4.Name = "txtColE4"
        '
        'txtColE3
        '
        Me.txtColE3.Name = "txtColE3"
        '
        'txtColE2
        '
        Me.txtColE2.Name = "txtColE2"
        '
        'txtColE15
        '
        Me.txtColE15.Name = "txtColE15"
        '
        'txtColE14
        '
        Me.txtColE14.Name = "txtColE14"
        '
        'txtColE13
        '
        Me.txtColE13.Name = "txtColE13"
        '
        'txtColE12
        '
        Me.txtColE12.Name = "txtColE12"
        '
        'txtColE11
        '
        Me.txtColE11.Name = "txtColE11"
        '
        'txtColE10
        '
        Me.txtColE10.Name = "txtColE10"
        '
        'txtColE1
        '
        Me.txtColE1.Name = "txtColE1"
        '
        'picNext
        '
        Me.picNext.Name = "picNext"
        '
        'txtColD9
        '
        Me.txtColD9.Name = "txtColD9"
        '
        'txtColG1
        '
        Me.txtColG1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG1.Name = "txtColG1"
        '
        'txtPageMax
        '
        Me.txtPageMax.Name = "txtPageMax"
        '
        'txtColG10
        '
        Me.txtColG10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG10.Name = "txtColG10"
        '
        'txtColD8
        '
        Me.txtColD8.Name = "txtColD8"
        '
        'txtColG11
        '
        Me.txtColG11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG11.Name = "txtColG11"
        '
        'txtColG12
        '
        Me.txtColG12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG12.Name = "txtColG12"
        '
        'txtColG13
        '
        Me.txtColG13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG13.Name = "txtColG13"
        '
        'txtColD7
        '
        Me.txtColD7.Name = "txtColD7"
        '
        'txtColG14
        '
        Me.txtColG14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG14.Name = "txtColG14"
        '
        'txtColG15
        '
        Me.txtColG15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG15.Name = "txtColG15"
        '
        'txtColD6
        '
        Me.txtColD6.Name = "txtColD6"
        '
        'txtColD5
        '
        Me.txtColD5.Name = "txtColD5"
        '
        'txtColG2
        '
        Me.txtColG2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG2.Name = "txtColG2"
        '
        'txtColG3
        '
        Me.txtColG3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG3.Name = "txtColG3"
        '
        'txtColG4
        '
        Me.txtColG4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG4.Name = "txtColG4"
        '
        'txtColG5
        '
        Me.txtColG5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG5.Name = "txtColG5"
        '
        'txtColG6
        '
        Me.txtColG6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG6.Name = "txtColG6"
        '
        'txtColG7
        '
        Me.txtColG7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG7.Name = "txtColG7"
        '
        'txtColG8
        '
        Me.txtColG8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG8.Name = "txtColG8"
        '
        'txtColG9
        '
        Me.txtColG9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColG9.Name = "txtColG9"
        '
        'txtColH1
        '
        Me.txtColH1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH1.Name = "txtColH1"
        Me.txtColH1.Size = New System.Drawing.Size(88, 19)
        '
        'txtColD4
        '
        Me.txtColD4.Name = "txtColD4"
        '
        'txtColH10
        '
        Me.txtColH10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH10.Name = "txtColH10"
        Me.txtColH10.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH11
        '
        Me.txtColH11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH11.Name = "txtColH11"
        Me.txtColH11.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH12
        '
        Me.txtColH12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH12.Name = "txtColH12"
        Me.txtColH12.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH13
        '
        Me.txtColH13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH13.Name = "txtColH13"
        Me.txtColH13.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH14
        '
        Me.txtColH14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH14.Name = "txtColH14"
        Me.txtColH14.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH15
        '
        Me.txtColH15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH15.Name = "txtColH15"
        Me.txtColH15.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH2
        '
        Me.txtColH2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH2.Name = "txtColH2"
        Me.txtColH2.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH3
        '
        Me.txtColH3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH3.Name = "txtColH3"
        Me.txtColH3.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH4
        '
        Me.txtColH4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH4.Name = "txtColH4"
        Me.txtColH4.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH5
        '
        Me.txtColH5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH5.Name = "txtColH5"
        Me.txtColH5.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH6
        '
        Me.txtColH6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH6.Name = "txtColH6"
        Me.txtColH6.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH7
        '
        Me.txtColH7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH7.Name = "txtColH7"
        Me.txtColH7.Size = New System.Drawing.Size(88, 19)
        '
        'txtColD3
        '
        Me.txtColD3.Name = "txtColD3"
        '
        'txtColH8
        '
        Me.txtColH8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH8.Name = "txtColH8"
        Me.txtColH8.Size = New System.Drawing.Size(88, 19)
        '
        'txtColH9
        '
        Me.txtColH9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColH9.Name = "txtColH9"
        Me.txtColH9.Size = New System.Drawing.Size(88, 19)
        '
        'txtColI1
        '
        Me.txtColI1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI1.Location = New System.Drawing.Point(608, 37)
        Me.txtColI1.Name = "txtColI1"
        Me.txtColI1.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI10
        '
        Me.txtColI10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI10.Location = New System.Drawing.Point(608, 208)
        Me.txtColI10.Name = "txtColI10"
        Me.txtColI10.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI11
        '
        Me.txtColI11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI11.Location = New System.Drawing.Point(608, 227)
        Me.txtColI11.Name = "txtColI11"
        Me.txtColI11.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI12
        '
        Me.txtColI12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI12.Location = New System.Drawing.Point(608, 246)
        Me.txtColI12.Name = "txtColI12"
        Me.txtColI12.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI13
        '
        Me.txtColI13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI13.Location = New System.Drawing.Point(608, 265)
        Me.txtColI13.Name = "txtColI13"
        Me.txtColI13.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI14
        '
        Me.txtColI14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI14.Location = New System.Drawing.Point(608, 284)
        Me.txtColI14.Name = "txtColI14"
        Me.txtColI14.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI15
        '
        Me.txtColI15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI15.Location = New System.Drawing.Point(608, 302)
        Me.txtColI15.Name = "txtColI15"
        Me.txtColI15.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI2
        '
        Me.txtColI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI2.Location = New System.Drawing.Point(608, 56)
        Me.txtColI2.Name = "txtColI2"
        Me.txtColI2.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI3
        '
        Me.txtColI3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI3.Location = New System.Drawing.Point(608, 75)
        Me.txtColI3.Name = "txtColI3"
        Me.txtColI3.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI4
        '
        Me.txtColI4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI4.Location = New System.Drawing.Point(608, 94)
        Me.txtColI4.Name = "txtColI4"
        Me.txtColI4.Size = New System.Drawing.Size(128, 19)
        '
        'txtColD2
        '
        Me.txtColD2.Name = "txtColD2"
        '
        'txtColI5
        '
        Me.txtColI5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI5.Location = New System.Drawing.Point(608, 113)
        Me.txtColI5.Name = "txtColI5"
        Me.txtColI5.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI6
        '
        Me.txtColI6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI6.Location = New System.Drawing.Point(608, 132)
        Me.txtColI6.Name = "txtColI6"
        Me.txtColI6.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI7
        '
        Me.txtColI7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI7.Location = New System.Drawing.Point(608, 151)
        Me.txtColI7.Name = "txtColI7"
        Me.txtColI7.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI8
        '
        Me.txtColI8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI8.Location = New System.Drawing.Point(608, 170)
        Me.txtColI8.Name = "txtColI8"
        Me.txtColI8.Size = New System.Drawing.Size(128, 19)
        '
        'txtColI9
        '
        Me.txtColI9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColI9.Location = New System.Drawing.Point(608, 189)
        Me.txtColI9.Name = "txtColI9"
        Me.txtColI9.Size = New System.Drawing.Size(128, 19)
        '
        'txtColJ1
        '
        Me.txtColJ1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ1.Location = New System.Drawing.Point(736, 37)
        Me.txtColJ1.Name = "txtColJ1"
        '
        'txtColJ10
        '
        Me.txtColJ10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ10.Location = New System.Drawing.Point(736, 208)
        Me.txtColJ10.Name = "txtColJ10"
        '
        'txtColJ11
        '
        Me.txtColJ11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ11.Location = New System.Drawing.Point(736, 227)
        Me.txtColJ11.Name = "txtColJ11"
        '
        'txtColJ12
        '
        Me.txtColJ12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ12.Location = New System.Drawing.Point(736, 246)
        Me.txtColJ12.Name = "txtColJ12"
        '
        'txtColJ13
        '
        Me.txtColJ13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ13.Location = New System.Drawing.Point(736, 265)
        Me.txtColJ13.Name = "txtColJ13"
        '
        'txtColJ14
        '
        Me.txtColJ14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ14.Location = New System.Drawing.Point(736, 284)
        Me.txtColJ14.Name = "txtColJ14"
        '
        'txtColJ15
        '
        Me.txtColJ15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ15.Location = New System.Drawing.Point(736, 302)
        Me.txtColJ15.Name = "txtColJ15"
        '
        'txtColD15
        '
        Me.txtColD15.Name = "txtColD15"
        '
        'txtColJ2
        '
        Me.txtColJ2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ2.Location = New System.Drawing.Point(736, 56)
        Me.txtColJ2.Name = "txtColJ2"
        '
        'txtColJ3
        '
        Me.txtColJ3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ3.Location = New System.Drawing.Point(736, 75)
        Me.txtColJ3.Name = "txtColJ3"
        '
        'txtColJ4
        '
        Me.txtColJ4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ4.Location = New System.Drawing.Point(736, 94)
        Me.txtColJ4.Name = "txtColJ4"
        '
        'txtColJ5
        '
        Me.txtColJ5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ5.Location = New System.Drawing.Point(736, 113)
        Me.txtColJ5.Name = "txtColJ5"
        '
        'txtColJ6
        '
        Me.txtColJ6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ6.Location = New System.Drawing.Point(736, 132)
        Me.txtColJ6.Name = "txtColJ6"
        '
        'txtColJ7
        '
        Me.txtColJ7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ7.Location = New System.Drawing.Point(736, 151)
        Me.txtColJ7.Name = "txtColJ7"
        '
        'txtColJ8
        '
        Me.txtColJ8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ8.Location = New System.Drawing.Point(736, 170)
        Me.txtColJ8.Name = "txtColJ8"
        '
        'txtColJ9
        '
        Me.txtColJ9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtColJ9.Location = New System.Drawing.Point(736, 189)
        Me.txtColJ9.Name = "txtColJ9"
        '
        'txtColK1
        '
        Me.txtColK1.Location = New System.Drawing.Point(824, 37)
        Me.txtColK1.Name = "txtColK1"
        Me.txtColK1.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK10
        '
        Me.txtColK10.Location = New System.Drawing.Point(824, 208)
        Me.txtColK10.Name = "txtColK10"
        Me.txtColK10.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK11
        '
        Me.txtColK11.Location = New System.Drawing.Point(824, 227)
        Me.txtColK11.Name = "txtColK11"
        Me.txtColK11.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK12
        '
        Me.txtColK12.Location = New System.Drawing.Point(824, 246)
        Me.txtColK12.Name = "txtColK12"
        Me.txtColK12.Size = New System.Drawing.Size(48, 19)
        '
        'txtColD14
        '
        Me.txtColD14.Name = "txtColD14"
        '
        'txtColK13
        '
        Me.txtColK13.Location = New System.Drawing.Point(824, 265)
        Me.txtColK13.Name = "txtColK13"
        Me.txtColK13.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK14
        '
        Me.txtColK14.Location = New System.Drawing.Point(824, 284)
        Me.txtColK14.Name = "txtColK14"
        Me.txtColK14.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK15
        '
        Me.txtColK15.Location = New System.Drawing.Point(824, 302)
        Me.txtColK15.Name = "txtColK15"
        Me.txtColK15.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK2
        '
        Me.txtColK2.Location = New System.Drawing.Point(824, 56)
        Me.txtColK2.Name = "txtColK2"
        Me.txtColK2.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK3
        '
        Me.txtColK3.Location = New System.Drawing.Point(824, 75)
        Me.txtColK3.Name = "txtColK3"
        Me.txtColK3.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK4
        '
        Me.txtColK4.Location = New System.Drawing.Point(824, 94)
        Me.txtColK4.Name = "txtColK4"
        Me.txtColK4.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK5
        '
        Me.txtColK5.Location = New System.Drawing.Point(824, 113)
        Me.txtColK5.Name = "txtColK5"
        Me.txtColK5.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK6
        '
        Me.txtColK6.Location = New System.Drawing.Point(824, 132)
        Me.txtColK6.Name = "txtColK6"
        Me.txtColK6.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK7
        '
        Me.txtColK7.Location = New System.Drawing.Point(824, 151)
        Me.txtColK7.Name = "txtColK7"
        Me.txtColK7.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK8
        '
        Me.txtColK8.Location = New System.Drawing.Point(824, 170)
        Me.txtColK8.Name = "txtColK8"
        Me.txtColK8.Size = New System.Drawing.Size(48, 19)
        '
        'txtColK9
        '
        Me.txtColK9.Location = New System.Drawing.Point(824, 189)
        Me.txtColK9.Name = "txtColK9"
        Me.txtColK9.Size = New System.Drawing.Size(48, 19)
        '
        'txtColL1
        '
        Me.txtColL1.Location = New System.Drawing.Point(872, 37)
        Me.txtColL1.Name = "txtColL1"
        Me.txtColL1.Size = New System.Drawing.Size(88, 19)
        '
        'txtColD13
        '
        Me.txtColD13.Name = "txtColD13"
        '
        'txtColL10
        '
        Me.txtColL10.Location = New System.Drawing.Point(872, 208)
        Me.txtColL10.Name = "txtColL10"
        Me.txtColL10.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL11
        '
        Me.txtColL11.Location = New System.Drawing.Point(872, 227)
        Me.txtColL11.Name = "txtColL11"
        Me.txtColL11.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL12
        '
        Me.txtColL12.Location = New System.Drawing.Point(872, 246)
        Me.txtColL12.Name = "txtColL12"
        Me.txtColL12.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL13
        '
        Me.txtColL13.Location = New System.Drawing.Point(872, 265)
        Me.txtColL13.Name = "txtColL13"
        Me.txtColL13.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL14
        '
        Me.txtColL14.Location = New System.Drawing.Point(872, 284)
        Me.txtColL14.Name = "txtColL14"
        Me.txtColL14.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL15
        '
        Me.txtColL15.Location = New System.Drawing.Point(872, 302)
        Me.txtColL15.Name = "txtColL15"
        Me.txtColL15.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL2
        '
        Me.txtColL2.Location = New System.Drawing.Point(872, 56)
        Me.txtColL2.Name = "txtColL2"
        Me.txtColL2.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL3
        '
        Me.txtColL3.Location = New System.Drawing.Point(872, 75)
        Me.txtColL3.Name = "txtColL3"
        Me.txtColL3.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL4
        '
        Me.txtColL4.Location = New System.Drawing.Point(872, 94)
        Me.txtColL4.Name = "txtColL4"
        Me.txtColL4.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL5
        '
        Me.txtColL5.Location = New System.Drawing.Point(872, 113)
        Me.txtColL5.Name = "txtColL5"
        Me.txtColL5.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL6
        '
        Me.txtColL6.Location = New System.Drawing.Point(872, 132)
        Me.txtColL6.Name = "txtColL6"
        Me.txtColL6.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL7
        '
        Me.txtColL7.Location = New System.Drawing.Point(872, 151)
        Me.txtColL7.Name = "txtColL7"
        Me.txtColL7.Size = New System.Drawing.Size(88, 19)
        '
        'txtColD12
        '
        Me.txtColD12.Name = "txtColD12"
        '
        'txtColL8
        '
        Me.txtColL8.Location = New System.Drawing.Point(872, 170)
        Me.txtColL8.Name = "txtColL8"
        Me.txtColL8.Size = New System.Drawing.Size(88, 19)
        '
        'txtColL9
        '
        Me.txtColL9.Location = New System.Drawing.Point(872, 189)
        Me.txtColL9.Name = "txtColL9"
        Me.txtColL9.Size = New System.Drawing.Size(88, 19)
        '
        'cmbColG1
        '
        Me.cmbColG1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG1.Name = "cmbColG1"
        Me.cmbColG1.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG1.Text = ""
        '
        'cmbColG2
        '
        Me.cmbColG2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG2.Name = "cmbColG2"
        Me.cmbColG2.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG2.Text = ""
        '
        'cmbColG3
        '
        Me.cmbColG3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG3.Name = "cmbColG3"
        Me.cmbColG3.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG3.Text = ""
        '
        'cmbColG4
        '
        Me.cmbColG4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG4.Name = "cmbColG4"
        Me.cmbColG4.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG4.Text = ""
        '
        'cmbColG5
        '
        Me.cmbColG5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG5.Name = "cmbColG5"
        Me.cmbColG5.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG5.Text = ""
        '
        'cmbColG6
        '
        Me.cmbColG6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG6.Name = "cmbColG6"
        Me.cmbColG6.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG6.Text = ""
        '
        'cmbColG7
        '
        Me.cmbColG7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG7.Name = "cmbColG7"
        Me.cmbColG7.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG7.Text = ""
        '
        'cmbColG8
        '
        Me.cmbColG8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG8.Name = "cmbColG8"
        Me.cmbColG8.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG8.Text = ""
        '
        'cmbColG9
        '
        Me.cmbColG9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG9.Name = "cmbColG9"
        Me.cmbColG9.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG9.Text = ""
        '
        'cmbColG10
        '
        Me.cmbColG10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG10.Name = "cmbColG10"
        Me.cmbColG10.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG10.Text = ""
        '
        'txtColD11
        '
        Me.txtColD11.Name = "txtColD11"
        '
        'cmbColG11
        '
        Me.cmbColG11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG11.Name = "cmbColG11"
        Me.cmbColG11.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG11.Text = ""
        '
        'cmbColG12
        '
        Me.cmbColG12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG12.Name = "cmbColG12"
        Me.cmbColG12.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG12.Text = ""
        '
        'cmbColG13
        '
        Me.cmbColG13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG13.Name = "cmbColG13"
        Me.cmbColG13.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG13.Text = ""
        '
        'cmbColG14
        '
        Me.cmbColG14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG14.Name = "cmbColG14"
        Me.cmbColG14.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG14.Text = ""
        '
        'cmbColG15
        '
        Me.cmbColG15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColG15.Name = "cmbColG15"
        Me.cmbColG15.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG15.Text = ""
        '
        'cmbColH1
        '
        Me.cmbColH1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH1.Name = "cmbColH1"
        Me.cmbColH1.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH1.Text = ""
        '
        'cmbColH2
        '
        Me.cmbColH2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH2.Name = "cmbColH2"
        Me.cmbColH2.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH2.Text = ""
        '
        'cmbColH3
        '
        Me.cmbColH3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH3.Name = "cmbColH3"
        Me.cmbColH3.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH3.Text = ""
        '
        'cmbColH4
        '
        Me.cmbColH4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH4.Name = "cmbColH4"
        Me.cmbColH4.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH4.Text = ""
        '
        'cmbColH5
        '
        Me.cmbColH5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH5.Name = "cmbColH5"
        Me.cmbColH5.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH5.Text = ""
        '
        'cmbColH6
        '
        Me.cmbColH6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH6.Name = "cmbColH6"
        Me.cmbColH6.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH6.Text = ""
        '
        'cmbColH7
        '
        Me.cmbColH7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH7.Name = "cmbColH7"
        Me.cmbColH7.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH7.Text = ""
        '
        'txtColD10
        '
        Me.txtColD10.Name = "txtColD10"
        '
        'cmbColH8
        '
        Me.cmbColH8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH8.Name = "cmbColH8"
        Me.cmbColH8.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH8.Text = ""
        '
        'cmbColH9
        '
        Me.cmbColH9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH9.Name = "cmbColH9"
        Me.cmbColH9.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH9.Text = ""
        '
        'cmbColH10
        '
        Me.cmbColH10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH10.Name = "cmbColH10"
        Me.cmbColH10.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH10.Text = ""
        '
        'cmbColH11
        '
        Me.cmbColH11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH11.Name = "cmbColH11"
        Me.cmbColH11.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH11.Text = ""
        '
        'cmbColH12
        '
        Me.cmbColH12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH12.Name = "cmbColH12"
        Me.cmbColH12.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH12.Text = ""
        '
        'cmbColH13
        '
        Me.cmbColH13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH13.Name = "cmbColH13"
        Me.cmbColH13.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH13.Text = ""
        '
        'cmbColH14
        '
        Me.cmbColH14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH14.Name = "cmbColH14"
        Me.cmbColH14.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH14.Text = ""
        '
        'cmbColH15
        '
        Me.cmbColH15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColH15.Name = "cmbColH15"
        Me.cmbColH15.Size = New System.Drawing.Size(88, 20)
        Me.cmbColH15.Text = ""
        '
        'cmbColI1
        '
        Me.cmbColI1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI1.Location = New System.Drawing.Point(608, 36)
        Me.cmbColI1.Name = "cmbColI1"
        Me.cmbColI1.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI1.Text = ""
        '
        'cmbColI2
        '
        Me.cmbColI2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI2.Location = New System.Drawing.Point(608, 55)
        Me.cmbColI2.Name = "cmbColI2"
        Me.cmbColI2.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI2.Text = ""
        '
        'cmbColI3
        '
        Me.cmbColI3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI3.Location = New System.Drawing.Point(608, 74)
        Me.cmbColI3.Name = "cmbColI3"
        Me.cmbColI3.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI3.Text = ""
        '
        'cmbColI4
        '
        Me.cmbColI4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI4.Location = New System.Drawing.Point(608, 93)
        Me.cmbColI4.Name = "cmbColI4"
        Me.cmbColI4.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI4.Text = ""
        '
        'txtColD1
        '
        Me.txtColD1.Name = "txtColD1"
        '
        'cmbColI5
        '
        Me.cmbColI5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI5.Location = New System.Drawing.Point(608, 112)
        Me.cmbColI5.Name = "cmbColI5"
        Me.cmbColI5.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI5.Text = ""
        '
        'cmbColI6
        '
        Me.cmbColI6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI6.Location = New System.Drawing.Point(608, 131)
        Me.cmbColI6.Name = "cmbColI6"
        Me.cmbColI6.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI6.Text = ""
        '
        'cmbColI7
        '
        Me.cmbColI7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI7.Location = New System.Drawing.Point(608, 150)
        Me.cmbColI7.Name = "cmbColI7"
        Me.cmbColI7.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI7.Text = ""
        '
        'cmbColI8
        '
        Me.cmbColI8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI8.Location = New System.Drawing.Point(608, 169)
        Me.cmbColI8.Name = "cmbColI8"
        Me.cmbColI8.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI8.Text = ""
        '
        'cmbColI9
        '
        Me.cmbColI9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI9.Location = New System.Drawing.Point(608, 188)
        Me.cmbColI9.Name = "cmbColI9"
        Me.cmbColI9.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI9.Text = ""
        '
        'cmbColI10
        '
        Me.cmbColI10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI10.Location = New System.Drawing.Point(608, 207)
        Me.cmbColI10.Name = "cmbColI10"
        Me.cmbColI10.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI10.Text = ""
        '
        'cmbColI11
        '
        Me.cmbColI11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI11.Location = New System.Drawing.Point(608, 226)
        Me.cmbColI11.Name = "cmbColI11"
        Me.cmbColI11.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI11.Text = ""
        '
        'cmbColI12
        '
        Me.cmbColI12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI12.Location = New System.Drawing.Point(608, 245)
        Me.cmbColI12.Name = "cmbColI12"
        Me.cmbColI12.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI12.Text = ""
        '
        'cmbColI13
        '
        Me.cmbColI13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI13.Location = New System.Drawing.Point(608, 264)
        Me.cmbColI13.Name = "cmbColI13"
        Me.cmbColI13.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI13.Text = ""
        '
        'cmbColI14
        '
        Me.cmbColI14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI14.Location = New System.Drawing.Point(608, 283)
        Me.cmbColI14.Name = "cmbColI14"
        Me.cmbColI14.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI14.Text = ""
        '
        'cmbColI15
        '
        Me.cmbColI15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColI15.Location = New System.Drawing.Point(608, 302)
        Me.cmbColI15.Name = "cmbColI15"
        Me.cmbColI15.Size = New System.Drawing.Size(128, 20)
        Me.cmbColI15.Text = ""
        '
        'cmbColJ1
        '
        Me.cmbColJ1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ1.Location = New System.Drawing.Point(736, 36)
        Me.cmbColJ1.Name = "cmbColJ1"
        Me.cmbColJ1.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ1.Text = ""
        '
        'txtColC9
        '
        Me.txtColC9.Name = "txtColC9"
        '
        'cmbColJ2
        '
        Me.cmbColJ2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ2.Location = New System.Drawing.Point(736, 55)
        Me.cmbColJ2.Name = "cmbColJ2"
        Me.cmbColJ2.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ2.Text = ""
        '
        'cmbColJ3
        '
        Me.cmbColJ3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ3.Location = New System.Drawing.Point(736, 74)
        Me.cmbColJ3.Name = "cmbColJ3"
        Me.cmbColJ3.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ3.Text = ""
        '
        'cmbColJ4
        '
        Me.cmbColJ4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ4.Location = New System.Drawing.Point(736, 93)
        Me.cmbColJ4.Name = "cmbColJ4"
        Me.cmbColJ4.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ4.Text = ""
        '
        'cmbColJ5
        '
        Me.cmbColJ5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ5.Location = New System.Drawing.Point(736, 112)
        Me.cmbColJ5.Name = "cmbColJ5"
        Me.cmbColJ5.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ5.Text = ""
        '
        'cmbColJ6
        '
        Me.cmbColJ6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ6.Location = New System.Drawing.Point(736, 131)
        Me.cmbColJ6.Name = "cmbColJ6"
        Me.cmbColJ6.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ6.Text = ""
        '
        'cmbColJ7
        '
        Me.cmbColJ7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ7.Location = New System.Drawing.Point(736, 150)
        Me.cmbColJ7.Name = "cmbColJ7"
        Me.cmbColJ7.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ7.Text = ""
        '
        'cmbColJ8
        '
        Me.cmbColJ8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ8.Location = New System.Drawing.Point(736, 169)
        Me.cmbColJ8.Name = "cmbColJ8"
        Me.cmbColJ8.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ8.Text = ""
        '
        'cmbColJ9
        '
        Me.cmbColJ9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ9.Location = New System.Drawing.Point(736, 188)
        Me.cmbColJ9.Name = "cmbColJ9"
        Me.cmbColJ9.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ9.Text = ""
        '
        'cmbColJ10
        '
        Me.cmbColJ10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ10.Location = New System.Drawing.Point(736, 207)
        Me.cmbColJ10.Name = "cmbColJ10"
        Me.cmbColJ10.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ10.Text = ""
        '
        'cmbColJ11
        '
        Me.cmbColJ11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ11.Location = New System.Drawing.Point(736, 226)
        Me.cmbColJ11.Name = "cmbColJ11"
        Me.cmbColJ11.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ11.Text = ""
        '
        'cmbColJ12
        '
        Me.cmbColJ12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ12.Location = New System.Drawing.Point(736, 245)
        Me.cmbColJ12.Name = "cmbColJ12"
        Me.cmbColJ12.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ12.Text = ""
        '
        'cmbColJ13
        '
        Me.cmbColJ13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ13.Location = New System.Drawing.Point(736, 264)
        Me.cmbColJ13.Name = "cmbColJ13"
        Me.cmbColJ13.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ13.Text = ""
        '
        'txtColC8
        '
        Me.txtColC8.Name = "txtColC8"
        '
        'cmbColJ14
        '
        Me.cmbColJ14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ14.Location = New System.Drawing.Point(736, 283)
        Me.cmbColJ14.Name = "cmbColJ14"
        Me.cmbColJ14.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ14.Text = ""
        '
        'cmbColJ15
        '
        Me.cmbColJ15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbColJ15.Location = New System.Drawing.Point(736, 302)
        Me.cmbColJ15.Name = "cmbColJ15"
        Me.cmbColJ15.Size = New System.Drawing.Size(88, 20)
        Me.cmbColJ15.Text = ""
        '
        'chkColA1
        '
        Me.chkColA1.Name = "chkColA1"
        '
        'chkColA2
        '
        Me.chkColA2.Name = "chkColA2"
        '
        'chkColA3
        '
        Me.chkColA3.Name = "chkColA3"
        '
        'chkColA4
        '
        Me.chkColA4.Name = "chkColA4"
        '
        'chkColA5
        '
        Me.chkColA5.Name = "chkColA5"
        '
        'chkColA6
        '
        Me.chkColA6.Name = "chkColA6"
        '
        'chkColA7
        '
        Me.chkColA7.Name = "chkColA7"
        '
        'chkColA8
        '
        Me.chkColA8.Name = "chkColA8"
        '
        'chkColA9
        '
        Me.chkColA9.Name = "chkColA9"
        '
        'chkColA10
        '
        Me.chkColA10.Name = "chkColA10"
        '
        'txtColC7
        '
        Me.txtColC7.Name = "txtColC7"
        '
        'chkColA11
        '
        Me.chkColA11.Name = "chkColA11"
        '
        'chkColA12
        '
        Me.chkColA12.Name = "chkColA12"
        '
        'chkColA13
        '
        Me.chkColA13.Name = "chkColA13"
        '
        'chkColA14
        '
        Me.chkColA14.Name = "chkColA14"
        '
        'chkColA15
        '
        Me.chkColA15.Name = "chkColA15"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        '
        'cmbStatus
        '
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Text = ""
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        '
        'ToolBar2
        '
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Size = New System.Drawing.Size(112, 55)
        '
        'ToolBar3
        '
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.ToolBarButton3})
        Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar3.Size = New System.Drawing.Size(112, 55)
        '
        'ToolBar4
        '
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton4, Me.ToolBarButton5})
        Me.ToolBar4.Name = "ToolBar4"
        Me.ToolBar4.Size = New System.Drawing.Size(112, 55)
        '
        'grpSellerInfo
        '
        Me.grpSellerInfo.Name = "grpSellerInfo"
        '
        'txtColC6
        '
        Me.txtColC6.Name = "txtColC6"
        '
        'lblPayerCd
        '
        Me.lblPayerCd.Name = "lblPayerCd"
        '
        'lblShipLoc
        '
        Me.lblShipLoc.Name = "lblShipLoc"
        '
        'lblStart
        '
        Me.lblStart.Name = "lblStart"
        '
        'lblEnd
        '
        Me.lblEnd.Name = "lblEnd"
        '
        'txtPayerCd
        '
        Me.txtPayerCd.Name = "txtPayerCd"
        '
        'txtShipLoc
        '
        Me.txtShipLoc.Name = "txtShipLoc"
        '
        'txtStart
        '
        Me.txtStart.Name = "txtStart"
        '
        'txtEnd
        '
        Me.txtEnd.Name = "txtEnd"
        '
        'grpSearch
        '
        Me.grpSearch.Name = "grpSearch"
        '
        'lblOwnerShipDate
        '
        Me.lblOwnerShipDate.Name = "lblOwnerShipDate"
        '
        'lblTradeNum
        '
        Me.lblTradeNum.Name = "lblTradeNum"
        '
        'cmbTradeNum
        '
        Me.cmbTradeNum.Name = "cmbTradeNum"
        Me.cmbTradeNum.Size = New System.Drawing.Size(120, 20)
        Me.cmbTradeNum.Text = ""
        '
        'txtColC5
        '
        Me.txtColC5.Name = "txtColC5"
        '
        'cmbOwnerShipDate
        '
        Me.cmbOwnerShipDate.Name = "cmbOwnerShipDate"
        Me.cmbOwnerShipDate.Size = New System.Drawing.Size(120, 20)
        Me.cmbOwnerShipDate.Text = ""
        '
        'grpDetail
        '
        Me.grpDetail.Name = "grpDetail"
        '
        'txtColF9
        '
        Me.txtColF9.Name = "txtColF9"
        '
        'lblColA
        '
        Me.lblColA.Name = "lblColA"
        '
        'lblColB
        '
        Me.lblColB.Name = "lblColB"
        '
        'lblColC
        '
        Me.lblColC.Name = "lblColC"
        '
        'lblColD
        '
        Me.lblColD.Name = "lblColD"
        '
        'lblColE
        '
        Me.lblColE.Name = "lblColE"
        '
        'lblColF
        '
        Me.lblColF.Name = "lblColF"
        '
        'lblColG
        '
        Me.lblColG.Name = "lblColG"
        '
        'lblColH
        '
        Me.lblColH.Name = "lblColH"
        Me.lblColH.Size = New System.Drawing.Size(88, 21)
        '
        'lblColI
        '
        Me.lblColI.Location = New System.Drawing.Point(608, 16)
        Me.lblColI.Name = "lblColI"
        Me.lblColI.Size = New System.Drawing.Size(128, 21)
        '
        'txtColC4
        '
        Me.txtColC4.Name = "txtColC4"
        '
        'lblColJ
        '
        Me.lblColJ.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColJ.Location = New System.Drawing.Point(736, 16)
        Me.lblColJ.Name = "lblColJ"
        '
        'lblColK
        '
        Me.lblColK.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblColK.Location = New System.Drawing.Point(824, 16)
        Me.lblColK.Name = "lblColK"
        Me.lblColK.Size = New System.Drawing.Size(48, 21)
        '
        'lblColL
        '
        Me.lblColL.Location = New System.Drawing.Point(872, 16)
        Me.lblColL.Name = "lblColL"
        Me.lblColL.Size = New System.Drawing.Size(88, 21)
        '
        'txtColB1
        '
        Me.txtColB1.Name = "txtColB1"
        '
        'txtColB10
        '
        Me.txtColB10.Name = "txtColB10"
        '
        'txtColB11
        '
        Me.txtColB11.Name = "txtColB11"
        '
        'txtColB12
        '
        Me.txtColB12.Name = "txtColB12"
        '
        'txtColB13
        '
        Me.txtColB13.Name = "txtColB13"
        '
        'txtColB14
        '
        Me.txtColB14.Name = "txtColB14"
        '
        'txtColB15
        '
        Me.txtColB15.Name = "txtColB15"
        '
        'txtColB2
        '
        Me.txtColB2.Name = "txtColB2"
        '
        'txtColB3
        '
        Me.txtColB3.Name = "txtColB3"
        '
        'txtColC3
        '
        Me.txtColC3.Name = "txtColC3"
        '
        'txtColB4
        '
        Me.txtColB4.Name = "txtColB4"
        '
        'txtColB5
        '
        Me.txtColB5.Name = "txtColB5"
        '
        'txtColB6
        '
        Me.txtColB6.Name = "txtColB6"
        '
        'txtColB7
        '
        Me.txtColB7.Name = "txtColB7"
        '
        'txtColB8
        '
        Me.txtColB8.Name = "txtColB8"
        '
        'txtColB9
        '
        Me.txtColB9.Name = "txtColB9"
        '
        'txtColC1
        '
        Me.txtColC1.Name = "txtColC1"
        '
        'txtColC10
        '
        Me.txtColC10.Name = "txtColC10"
        '
        'txtColC11
        '
        Me.txtColC11.Name = "txtColC11"
        '
        'txtColC12
        '
        Me.txtColC12.Name = "txtColC12"
        '
        'txtColC13
        '
        Me.txtColC13.Name = "txtColC13"
        '
        'txtColC14
        '
        Me.txtColC14.Name = "txtColC14"
        '
        'txtColC2
        '
        Me.txtColC2.Name = "txtColC2"
        '
        'txtColC15
        '
        Me.txtColC15.Name = "txtColC15"
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Text = "EDI外編集"
        Me.ToolBarButton1.ToolTipText = "EDI外請求予定データ作成画面を開きます"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.ImageIndex = 2
        Me.ToolBarButton2.Text = "全選"
        Me.ToolBarButton2.ToolTipText = "全データを選択状態にします"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.ImageIndex = 3
        Me.ToolBarButton3.Text = "選択解除"
        Me.ToolBarButton3.ToolTipText = "全データの選択状態を解除します"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.ImageIndex = 4
        Me.ToolBarButton4.Text = "保存"
        Me.ToolBarButton4.ToolTipText = "データを保存します"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.ImageIndex = 5
        Me.ToolBarButton5.Text = "取消"
        Me.ToolBarButton5.ToolTipText = "作業中のデータを取消ます"
        '
        'FrmInvoiceCorrect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Name = "FrmInvoiceCorrect"
        Me.Text = "FrmInvoiceCorrect"
        Me.ctlPanel.ResumeLayout(False)
        Me.grpSellerInfo.ResumeLayout(False)
        Me.grpSearch.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
