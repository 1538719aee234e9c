<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmInvoicePaymentDiffDetails
    Inherits IT2ScreenCtl.FrmBaseDetailsIP

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoicePaymentDiffDetails))
        Me.ctlPanel.SuspendLayout()
        Me.grpSellerInfo.SuspendLayout()
        Me.grpSearch.SuspendLayout()
        Me.grpDetail.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtColG14
        '
        Me.txtColG14.Name = "txtColG14"
        '
        'txtColG13
        '
        Me.txtColG13.Name = "txtColG13"
        '
        'txtColG15
        '
        Me.txtColG15.Name = "txtColG15"
        '
        'txtColG12
        '
        Me.txtColG12.Name = "txtColG12"
        '
        'txtColG11
        '
        Me.txtColG11.Name = "txtColG11"
        '
        'txtColG10
        '
        Me.txtColG10.Name = "txtColG10"
        '
        'txtPageMax
        '
        Me.txtPageMax.Name = "txtPageMax"
        '
        'txtColG2
        '
        Me.txtColG2.Name = "txtColG2"
        '
        'txtColG1
        '
        Me.txtColG1.Name = "txtColG1"
        '
        'picNext
        '
        Me.picNext.Name = "picNext"
        '
        'txtColF9
        '
        Me.txtColF9.Name = "txtColF9"
        '
        'txtColG3
        '
        Me.txtColG3.Name = "txtColG3"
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
        'lblTotal1
        '
        Me.lblTotal1.Name = "lblTotal1"
        '
        'txtColF12
        '
        Me.txtColF12.Name = "txtColF12"
        '
        'lblTotal2
        '
        Me.lblTotal2.Name = "lblTotal2"
        '
        'txtColF11
        '
        Me.txtColF11.Name = "txtColF11"
        '
        'txtColG4
        '
        Me.txtColG4.Name = "txtColG4"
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
        'txtColG5
        '
        Me.txtColG5.Name = "txtColG5"
        '
        'txtColE7
        '
        Me.txtColE7.Name = "txtColE7"
        '
        'txtColG6
        '
        Me.txtColG6.Name = "txtColG6"
        '
        'txtColE6
        '
        Me.txtColE6.Name = "txtColE6"
        '
        'txtColG7
        '
        Me.txtColG7.Name = "txtColG7"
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
        'txtColG8
        '
        Me.txtColG8.Name = "txtColG8"
        '
        'txtColE15
        '
        Me.txtColE15.Name = "txtColE15"
        '
        'txtColE14
        '
        Me.txtColE14.Name = "txtColE14"
        '
        'txtColG9
        '
        Me.txtColG9.Name = "txtColG9"
        '
        'txtColH1
        '
        Me.txtColH1.Name = "txtColH1"
        '
        'txtColE13
        '
        Me.txtColE13.Name = "txtColE13"
        '
        'txtColH10
        '
        Me.txtColH10.Name = "txtColH10"
        '
        'txtColE12
        '
        Me.txtColE12.Name = "txtColE12"
        '
        'txtColH11
        '
        Me.txtColH11.Name = "txtColH11"
        '
        'txtColE11
        '
        Me.txtColE11.Name = "txtColE11"
        '
        'txtColH12
        '
        Me.txtColH12.Name = "txtColH12"
        '
        'txtColE10
        '
        Me.txtColE10.Name = "txtColE10"
        '
        'txtColE1
        '
        Me.txtColE1.Name = "txtColE1"
        '
        'grpSellerInfo
        '
        Me.grpSellerInfo.Name = "grpSellerInfo"
        '
        'ToolBar4
        '
        Me.ToolBar4.Name = "ToolBar4"
        '
        'txtColD9
        '
        Me.txtColD9.Name = "txtColD9"
        '
        'ToolBar3
        '
        Me.ToolBar3.Name = "ToolBar3"
        '
        'ToolBar2
        '
        Me.ToolBar2.Name = "ToolBar2"
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        '
        'txtColD8
        '
        Me.txtColD8.Name = "txtColD8"
        '
        'cmbStatus
        '
        Me.cmbStatus.Name = "cmbStatus"
        Me.cmbStatus.Text = ""
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        '
        'chkColA15
        '
        Me.chkColA15.Name = "chkColA15"
        '
        'txtColD7
        '
        Me.txtColD7.Name = "txtColD7"
        '
        'chkColA14
        '
        Me.chkColA14.Name = "chkColA14"
        '
        'txtColD6
        '
        Me.txtColD6.Name = "txtColD6"
        '
        'chkColA13
        '
        Me.chkColA13.Name = "chkColA13"
        '
        'txtColD5
        '
        Me.txtColD5.Name = "txtColD5"
        '
        'lblShipLoc
        '
        Me.lblShipLoc.Name = "lblShipLoc"
        '
        'chkColA12
        '
        Me.chkColA12.Name = "chkColA12"
        '
        'chkColA11
        '
        Me.chkColA11.Name = "chkColA11"
        '
        'chkColA10
        '
        Me.chkColA10.Name = "chkColA10"
        '
        'chkColA9
        '
        Me.chkColA9.Name = "chkColA9"
        '
        'chkColA8
        '
        Me.chkColA8.Name = "chkColA8"
        '
        'chkColA7
        '
        Me.chkColA7.Name = "chkColA7"
        '
        'lblStart
        '
        Me.lblStart.Name = "lblStart"
        '
        'chkColA6
        '
        Me.chkColA6.Name = "chkColA6"
        '
        'chkColA5
        '
        Me.chkColA5.Name = "chkColA5"
        '
        'chkColA4
        '
        Me.chkColA4.Name = "chkColA4"
        '
        'chkColA3
        '
        Me.chkColA3.Name = "chkColA3"
        '
        'txtColD4
        '
        Me.txtColD4.Name = "txtColD4"
        '
        'chkColA2
        '
        Me.chkColA2.Name = "chkColA2"
        '
        'chkColA1
        '
        Me.chkColA1.Name = "chkColA1"
        '
        'cmbColJ15
        '
        Me.cmbColJ15.Name = "cmbColJ15"
        Me.cmbColJ15.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ15.Text = ""
        '
        'cmbColJ14
        '
        Me.cmbColJ14.Name = "cmbColJ14"
        Me.cmbColJ14.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ14.Text = ""
        '
        'lblEnd
        '
        Me.lblEnd.Name = "lblEnd"
        '
        'cmbColJ13
        '
        Me.cmbColJ13.Name = "cmbColJ13"
        Me.cmbColJ13.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ13.Text = ""
        '
        'txtPayerCd
        '
        Me.txtPayerCd.Name = "txtPayerCd"
        '
        'cmbColJ12
        '
        Me.cmbColJ12.Name = "cmbColJ12"
        Me.cmbColJ12.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ12.Text = ""
        '
        'cmbColJ11
        '
        Me.cmbColJ11.Name = "cmbColJ11"
        Me.cmbColJ11.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ11.Text = ""
        '
        'cmbColJ10
        '
        Me.cmbColJ10.Name = "cmbColJ10"
        Me.cmbColJ10.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ10.Text = ""
        '
        'cmbColJ9
        '
        Me.cmbColJ9.Name = "cmbColJ9"
        Me.cmbColJ9.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ9.Text = ""
        '
        'cmbColJ8
        '
        Me.cmbColJ8.Name = "cmbColJ8"
        Me.cmbColJ8.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ8.Text = ""
        '
        'txtColD3
        '
        Me.txtColD3.Name = "txtColD3"
        '
        'cmbColJ7
        '
        Me.cmbColJ7.Name = "cmbColJ7"
        Me.cmbColJ7.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ7.Text = ""
        '
        'cmbColJ6
        '
        Me.cmbColJ6.Name = "cmbColJ6"
        Me.cmbColJ6.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ6.Text = ""
        '
        'cmbColJ5
        '
        Me.cmbColJ5.Name = "cmbColJ5"
        Me.cmbColJ5.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ5.Text = ""
        '
        'cmbColJ4
        '
        Me.cmbColJ4.Name = "cmbColJ4"
        Me.cmbColJ4.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ4.Text = ""
        '
        'cmbColJ3
        '
        Me.cmbColJ3.Name = "cmbColJ3"
        Me.cmbColJ3.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ3.Text = ""
        '
        'cmbColJ2
        '
        Me.cmbColJ2.Name = "cmbColJ2"
        Me.cmbColJ2.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ2.Text = ""
        '
        'cmbColJ1
        '
        Me.cmbColJ1.Name = "cmbColJ1"
        Me.cmbColJ1.Size = New System.Drawing.Size(96, 20)
        Me.cmbColJ1.Text = ""
        '
        'txtShipLoc
        '
        Me.txtShipLoc.Name = "txtShipLoc"
        '
        'cmbColI15
        '
        Me.cmbColI15.Name = "cmbColI15"
        Me.cmbColI15.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI15.Text = ""
        '
        'cmbColI14
        '
        Me.cmbColI14.Name = "cmbColI14"
        Me.cmbColI14.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI14.Text = ""
        '
        'cmbColI13
        '
        Me.cmbColI13.Name = "cmbColI13"
        Me.cmbColI13.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI13.Text = ""
        '
        'cmbColI12
        '
        Me.cmbColI12.Name = "cmbColI12"
        Me.cmbColI12.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI12.Text = ""
        '
        'txtColD2
        '
        Me.txtColD2.Name = "txtColD2"
        '
        'cmbColI11
        '
        Me.cmbColI11.Name = "cmbColI11"
        Me.cmbColI11.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI11.Text = ""
        '
        'cmbColI10
        '
        Me.cmbColI10.Name = "cmbColI10"
        Me.cmbColI10.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI10.Text = ""
        '
        'cmbColI9
        '
        Me.cmbColI9.Name = "cmbColI9"
        Me.cmbColI9.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI9.Text = ""
        '
        'cmbColI8
        '
        Me.cmbColI8.Name = "cmbColI8"
        Me.cmbColI8.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI8.Text = ""
        '
        'cmbColI7
        '
        Me.cmbColI7.Name = "cmbColI7"
        Me.cmbColI7.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI7.Text = ""
        '
        'cmbColI6
        '
        Me.cmbColI6.Name = "cmbColI6"
        Me.cmbColI6.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI6.Text = ""
        '
        'cmbColI5
        '
        Me.cmbColI5.Name = "cmbColI5"
        Me.cmbColI5.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI5.Text = ""
        '
        'cmbColI4
        '
        Me.cmbColI4.Name = "cmbColI4"
        Me.cmbColI4.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI4.Text = ""
        '
        'txtStart
        '
        Me.txtStart.Name = "txtStart"
        '
        'cmbColI3
        '
        Me.cmbColI3.Name = "cmbColI3"
        Me.cmbColI3.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI3.Text = ""
        '
        'cmbColI2
        '
        Me.cmbColI2.Name = "cmbColI2"
        Me.cmbColI2.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI2.Text = ""
        '
        'cmbColI1
        '
        Me.cmbColI1.Name = "cmbColI1"
        Me.cmbColI1.Size = New System.Drawing.Size(80, 20)
        Me.cmbColI1.Text = ""
        '
        'txtColD15
        '
        Me.txtColD15.Name = "txtColD15"
        '
        'cmbColH15
        '
        Me.cmbColH15.Name = "cmbColH15"
        Me.cmbColH15.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH15.Text = ""
        '
        'cmbColH14
        '
        Me.cmbColH14.Name = "cmbColH14"
        Me.cmbColH14.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH14.Text = ""
        '
        'cmbColH13
        '
        Me.cmbColH13.Name = "cmbColH13"
        Me.cmbColH13.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH13.Text = ""
        '
        'cmbColH12
        '
        Me.cmbColH12.Name = "cmbColH12"
        Me.cmbColH12.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH12.Text = ""
        '
        'cmbColH11
        '
        Me.cmbColH11.Name = "cmbColH11"
        Me.cmbColH11.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH11.Text = ""
        '
        'cmbColH10
        '
        Me.cmbColH10.Name = "cmbColH10"
        Me.cmbColH10.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH10.Text = ""
        '
        'cmbColH9
        '
        Me.cmbColH9.Name = "cmbColH9"
        Me.cmbColH9.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH9.Text = ""
        '
        'cmbColH8
        '
        Me.cmbColH8.Name = "cmbColH8"
        Me.cmbColH8.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH8.Text = ""
        '
        'cmbColH7
        '
        Me.cmbColH7.Name = "cmbColH7"
        Me.cmbColH7.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH7.Text = ""
        '
        'txtEnd
        '
        Me.txtEnd.Name = "txtEnd"
        '
        'cmbColH6
        '
        Me.cmbColH6.Name = "cmbColH6"
        Me.cmbColH6.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH6.Text = ""
        '
        'cmbColH5
        '
        Me.cmbColH5.Name = "cmbColH5"
        Me.cmbColH5.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH5.Text = ""
        '
        'txtColD14
        '
        Me.txtColD14.Name = "txtColD14"
        '
        'cmbColH4
        '
        Me.cmbColH4.Name = "cmbColH4"
        Me.cmbColH4.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH4.Text = ""
        '
        'cmbColH3
        '
        Me.cmbColH3.Name = "cmbColH3"
        Me.cmbColH3.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH3.Text = ""
        '
        'cmbColH2
        '
        Me.cmbColH2.Name = "cmbColH2"
        Me.cmbColH2.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH2.Text = ""
        '
        'cmbColH1
        '
        Me.cmbColH1.Name = "cmbColH1"
        Me.cmbColH1.Size = New System.Drawing.Size(80, 20)
        Me.cmbColH1.Text = ""
        '
        'cmbColG15
        '
        Me.cmbColG15.Name = "cmbColG15"
        Me.cmbColG15.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG15.Text = ""
        '
        'cmbColG14
        '
        Me.cmbColG14.Name = "cmbColG14"
        Me.cmbColG14.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG14.Text = ""
        '
        'cmbColG13
        '
        Me.cmbColG13.Name = "cmbColG13"
        Me.cmbColG13.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG13.Text = ""
        '
        'cmbColG12
        '
        Me.cmbColG12.Name = "cmbColG12"
        Me.cmbColG12.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG12.Text = ""
        '
        'cmbColG11
        '
        Me.cmbColG11.Name = "cmbColG11"
        Me.cmbColG11.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG11.Text = ""
        '
        'cmbColG10
        '
        Me.cmbColG10.Name = "cmbColG10"
        Me.cmbColG10.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG10.Text = ""
        '
        'grpSearch
        '
        Me.grpSearch.Name = "grpSearch"
        '
        'cmbColG9
        '
        Me.cmbColG9.Name = "cmbColG9"
        Me.cmbColG9.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG9.Text = ""
        '
        'txtColD13
        '
        Me.txtColD13.Name = "txtColD13"
        '
        'cmbColG8
        '
        Me.cmbColG8.Name = "cmbColG8"
        Me.cmbColG8.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG8.Text = ""
        '
        'cmbColG7
        '
        Me.cmbColG7.Name = "cmbColG7"
        Me.cmbColG7.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG7.Text = ""
        '
        'cmbColG6
        '
        Me.cmbColG6.Name = "cmbColG6"
        Me.cmbColG6.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG6.Text = ""
        '
        'cmbColG5
        '
        Me.cmbColG5.Name = "cmbColG5"
        Me.cmbColG5.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG5.Text = ""
        '
        'cmbColG4
        '
        Me.cmbColG4.Name = "cmbColG4"
        Me.cmbColG4.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG4.Text = ""
        '
        'cmbColG3
        '
        Me.cmbColG3.Name = "cmbColG3"
        Me.cmbColG3.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG3.Text = ""
        '
        'cmbColG2
        '
        Me.cmbColG2.Name = "cmbColG2"
        Me.cmbColG2.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG2.Text = ""
        '
        'cmbColG1
        '
        Me.cmbColG1.Name = "cmbColG1"
        Me.cmbColG1.Size = New System.Drawing.Size(88, 20)
        Me.cmbColG1.Text = ""
        '
        'txtColL9
        '
        Me.txtColL9.Name = "txtColL9"
        '
        'txtColL8
        '
        Me.txtColL8.Name = "txtColL8"
        '
        'txtColL7
        '
        Me.txtColL7.Name = "txtColL7"
        '
        'lblOwnerShipDate
        '
        Me.lblOwnerShipDate.Name = "lblOwnerShipDate"
        '
        'txtColD12
        '
        Me.txtColD12.Name = "txtColD12"
        '
        'txtColL6
        '
        Me.txtColL6.Name = "txtColL6"
        '
        'txtColL5
        '
        Me.txtColL5.Name = "txtColL5"
        '
        'txtColL4
        '
        Me.txtColL4.Name = "txtColL4"
        '
        'txtColL3
        '
        Me.txtColL3.Name = "txtColL3"
        '
        'txtColL2
        '
        Me.txtColL2.Name = "txtColL2"
        '
        'txtColL15
        '
        Me.txtColL15.Name = "txtColL15"
        '
        'txtColL14
        '
        Me.txtColL14.Name = "txtColL14"
        '
        'txtColL13
        '
        Me.txtColL13.Name = "txtColL13"
        '
        'txtColL12
        '
        Me.txtColL12.Name = "txtColL12"
        '
        'txtColL11
        '
        Me.txtColL11.Name = "txtColL11"
        '
        'txtColL10
        '
        Me.txtColL10.Name = "txtColL10"
        '
        'txtColL1
        '
        Me.txtColL1.Name = "txtColL1"
        '
        'txtColD11
        '
        Me.txtColD11.Name = "txtColD11"
        '
        'lblTradeNum
        '
        Me.lblTradeNum.Name = "lblTradeNum"
        '
        'txtColK9
        '
        Me.txtColK9.Name = "txtColK9"
        '
        'txtColK8
        '
        Me.txtColK8.Name = "txtColK8"
        '
        'txtColK7
        '
        Me.txtColK7.Name = "txtColK7"
        '
        'txtColK6
        '
        Me.txtColK6.Name = "txtColK6"
        '
        'txtColK5
        '
        Me.txtColK5.Name = "txtColK5"
        '
        'txtColK4
        '
        Me.txtColK4.Name = "txtColK4"
        '
        'txtColK3
        '
        Me.txtColK3.Name = "txtColK3"
        '
        'txtColK2
        '
        Me.txtColK2.Name = "txtColK2"
        '
        'txtColK15
        '
        Me.txtColK15.Name = "txtColK15"
        '
        'txtColK14
        '
        Me.txtColK14.Name = "txtColK14"
        '
        'txtColK13
        '
        Me.txtColK13.Name = "txtColK13"
        '
        'txtColD10
        '
        Me.txtColD10.Name = "txtColD10"
        '
        'txtColK12
        '
        Me.txtColK12.Name = "txtColK12"
        '
        'cmbTradeNum
        '
        Me.cmbTradeNum.Name = "cmbTradeNum"
        Me.cmbTradeNum.Size = New System.Drawing.Size(120, 20)
        Me.cmbTradeNum.Text = ""
        '
        'txtColK11
        '
        Me.txtColK11.Name = "txtColK11"
        '
        'txtColK10
        '
        Me.txtColK10.Name = "txtColK10"
        '
        'txtColK1
        '
        Me.txtColK1.Name = "txtColK1"
        '
        'txtColJ9
        '
        Me.txtColJ9.Name = "txtColJ9"
        '
        'txtColJ8
        '
        Me.txtColJ8.Name = "txtColJ8"
        '
        'txtColJ7
        '
        Me.txtColJ7.Name = "txtColJ7"
        '
        'txtColJ6
        '
        Me.txtColJ6.Name = "txtColJ6"
        '
        'txtColJ5
        '
        Me.txtColJ5.Name = "txtColJ5"
        '
        'txtColJ4
        '
        Me.txtColJ4.Name = "txtColJ4"
        '
        'txtColJ3
        '
        Me.txtColJ3.Name = "txtColJ3"
        '
        'txtColD1
        '
        Me.txtColD1.Name = "txtColD1"
        '
        'txtColJ2
        '
        Me.txtColJ2.Name = "txtColJ2"
        '
        'txtColJ15
        '
        Me.txtColJ15.Name = "txtColJ15"
        '
        'cmbOwnerShipDate
        '
        Me.cmbOwnerShipDate.Name = "cmbOwnerShipDate"
        Me.cmbOwnerShipDate.Size = New System.Drawing.Size(120, 20)
        Me.cmbOwnerShipDate.Text = ""
        '
        'txtColJ14
        '
        Me.txtColJ14.Name = "txtColJ14"
        '
        'txtColJ13
        '
        Me.txtColJ13.Name = "txtColJ13"
        '
        'txtColJ12
        '
        Me.txtColJ12.Name = "txtColJ12"
        '
        'txtColJ11
        '
        Me.txtColJ11.Name = "txtColJ11"
        '
        'txtColJ10
        '
        Me.txtColJ10.Name = "txtColJ10"
        '
        'txtColJ1
        '
        Me.txtColJ1.Name = "txtColJ1"
        '
        'txtColI9
        '
        Me.txtColI9.Name = "txtColI9"
        '
        'grpDetail
        '
        Me.grpDetail.Name = "grpDetail"
        '
        'txtColI8
        '
        Me.txtColI8.Name = "txtColI8"
        '
        'txtColC9
        '
        Me.txtColC9.Name = "txtColC9"
        '
        'txtColI7
        '
        Me.txtColI7.Name = "txtColI7"
        '
        'txtColI6
        '
        Me.txtColI6.Name = "txtColI6"
        '
        'txtColI5
        '
        Me.txtColI5.Name = "txtColI5"
        '
        'txtColI4
        '
        Me.txtColI4.Name = "txtColI4"
        '
        'txtColI3
        '
        Me.txtColI3.Name = "txtColI3"
        '
        'txtColI2
        '
        Me.txtColI2.Name = "txtColI2"
        '
        'txtColI15
        '
        Me.txtColI15.Name = "txtColI15"
        '
        'txtColI14
        '
        Me.txtColI14.Name = "txtColI14"
        '
        'lblColA
        '
        Me.lblColA.Name = "lblColA"
        '
        'txtColI13
        '
        Me.txtColI13.Name = "txtColI13"
        '
        'txtColI12
        '
        Me.txtColI12.Name = "txtColI12"
        '
        'txtColI11
        '
        Me.txtColI11.Name = "txtColI11"
        '
        'txtColC8
        '
        Me.txtColC8.Name = "txtColC8"
        '
        'txtColI10
        '
        Me.txtColI10.Name = "txtColI10"
        '
        'txtColI1
        '
        Me.txtColI1.Name = "txtColI1"
        '
        'txtColH9
        '
        Me.txtColH9.Name = "txtColH9"
        '
        'txtColH8
        '
        Me.txtColH8.Name = "txtColH8"
        '
        'txtColH7
        '
        Me.txtColH7.Name = "txtColH7"
        '
        'txtColH6
        '
        Me.txtColH6.Name = "txtColH6"
        '
        'txtColH5
        '
        Me.txtColH5.Name = "txtColH5"
        '
        'txtColH4
        '
        Me.txtColH4.Name = "txtColH4"
        '
        'txtColH3
        '
        Me.txtColH3.Name = "txtColH3"
        '
        'lblColB
        '
        Me.lblColB.Name = "lblColB"
        '
        'txtColH2
        '
        Me.txtColH2.Name = "txtColH2"
        '
        'txtColH15
        '
        Me.txtColH15.Name = "txtColH15"
        '
        'txtColC7
        '
        Me.txtColC7.Name = "txtColC7"
        '
        'txtColH14
        '
        Me.txtColH14.Name = "txtColH14"
        '
        'txtColH13
        '
        Me.txtColH13.Name = "txtColH13"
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
        '
        'lblColI
        '
        Me.lblColI.Name = "lblColI"
        '
        'lblColJ
        '
        Me.lblColJ.Name = "lblColJ"
        '
        'lblColK
        '
        Me.lblColK.Name = "lblColK"
        '
        'lblColL
        '
        Me.lblColL.Name = "lblColL"
        '
        'txtColC6
        '
        Me.txtColC6.Name = "txtColC6"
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
        'txtColC5
        '
        Me.txtColC5.Name = "txtColC5"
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
        'txtColC15
        '
        Me.txtColC15.Name = "txtColC15"
        '
        'txtColC2
        '
        Me.txtColC2.Name = "txtColC2"
        '
        'txtColC3
        '
        Me.txtColC3.Name = "txtColC3"
        '
        'txtColC4
        '
        Me.txtColC4.Name = "txtColC4"
        '
        'lblPayerCd
        '
        Me.lblPayerCd.Name = "lblPayerCd"
        '
        'FrmInvoicePaymentDiffDetails
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Name = "FrmInvoicePaymentDiffDetails"
        Me.Text = "FrmInvoicePaymentDiffDetails"
        Me.ctlPanel.ResumeLayout(False)
        Me.grpSellerInfo.ResumeLayout(False)
        Me.grpSearch.ResumeLayout(False)
        Me.grpDetail.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
