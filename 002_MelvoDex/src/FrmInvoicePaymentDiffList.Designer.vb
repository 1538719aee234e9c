Partial Public Class FrmInvoicePaymentDiffList
    Inherits IT2ScreenCtl.FrmBaseListIP

#Region "Dispose"
    ''' <summary>
    ''' リソースの破棄
    ''' </summary>
    ''' <remarks>
    ''' フォームのリソースの破棄を行う。
    ''' アプリケーションでは利用しない。
    ''' </remarks>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Windows フォーム デザイナで必要です。"

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoicePaymentDiffList))
        Me.GrpTarget.SuspendLayout()
        Me.ctlGamen.SuspendLayout()
        Me.grpClaimList.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtColH2
        '
        Me.txtColH2.Name = "txtColH2"
        '
        'txtColH15
        '
        Me.txtColH15.Name = "txtColH15"
        '
        'txtColH14
        '
        Me.txtColH14.Name = "txtColH14"
        '
        'txtColH13
        '
        Me.txtColH13.Name = "txtColH13"
        '
        'cmbStart
        '
        Me.cmbStart.Name = "cmbStart"
        Me.cmbStart.Size = New System.Drawing.Size(120, 20)
        '
        'txtColF8
        '
        Me.txtColF8.Name = "txtColF8"
        '
        'cmbEnd
        '
        Me.cmbEnd.Name = "cmbEnd"
        Me.cmbEnd.Size = New System.Drawing.Size(120, 20)
        '
        'txtColF7
        '
        Me.txtColF7.Name = "txtColF7"
        '
        'cmbPayerCd
        '
        Me.cmbPayerCd.Name = "cmbPayerCd"
        Me.cmbPayerCd.Size = New System.Drawing.Size(120, 20)
        '
        'txtColF6
        '
        Me.txtColF6.Name = "txtColF6"
        '
        'GrpTarget
        '
        Me.GrpTarget.Name = "GrpTarget"
        '
        'txtColH8
        '
        Me.txtColH8.Name = "txtColH8"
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
        'txtColI9
        '
        Me.txtColI9.Name = "txtColI9"
        '
        'txtColF15
        '
        Me.txtColF15.Name = "txtColF15"
        '
        'ctlGamen
        '
        Me.ctlGamen.Name = "ctlGamen"
        '
        'btnSearch
        '
        Me.btnSearch.Name = "btnSearch"
        '
        'btnColA1
        '
        Me.btnColA1.Name = "btnColA1"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'btnColA15
        '
        Me.btnColA15.Name = "btnColA15"
        '
        'btnColA14
        '
        Me.btnColA14.Name = "btnColA14"
        '
        'btnColA13
        '
        Me.btnColA13.Name = "btnColA13"
        '
        'btnColA12
        '
        Me.btnColA12.Name = "btnColA12"
        '
        'btnColA11
        '
        Me.btnColA11.Name = "btnColA11"
        '
        'btnColA10
        '
        Me.btnColA10.Name = "btnColA10"
        '
        'btnColA9
        '
        Me.btnColA9.Name = "btnColA9"
        '
        'btnColA8
        '
        Me.btnColA8.Name = "btnColA8"
        '
        'btnColA7
        '
        Me.btnColA7.Name = "btnColA7"
        '
        'btnColA6
        '
        Me.btnColA6.Name = "btnColA6"
        '
        'txtColI8
        '
        Me.txtColI8.Name = "txtColI8"
        '
        'btnColA5
        '
        Me.btnColA5.Name = "btnColA5"
        '
        'btnColA4
        '
        Me.btnColA4.Name = "btnColA4"
        '
        'btnColA3
        '
        Me.btnColA3.Name = "btnColA3"
        '
        'btnColA2
        '
        Me.btnColA2.Name = "btnColA2"
        '
        'txtColA1
        '
        Me.txtColA1.Name = "txtColA1"
        '
        'txtColA15
        '
        Me.txtColA15.Name = "txtColA15"
        '
        'txtColA14
        '
        Me.txtColA14.Name = "txtColA14"
        '
        'txtColA13
        '
        Me.txtColA13.Name = "txtColA13"
        '
        'txtColA12
        '
        Me.txtColA12.Name = "txtColA12"
        '
        'txtColA11
        '
        Me.txtColA11.Name = "txtColA11"
        '
        'txtColA10
        '
        Me.txtColA10.Name = "txtColA10"
        '
        'txtColA9
        '
        Me.txtColA9.Name = "txtColA9"
        '
        'txtColA8
        '
        Me.txtColA8.Name = "txtColA8"
        '
        'txtColA7
        '
        Me.txtColA7.Name = "txtColA7"
        '
        'txtColA6
        '
        Me.txtColA6.Name = "txtColA6"
        '
        'txtColA5
        '
        Me.txtColA5.Name = "txtColA5"
        '
        'txtColA4
        '
        Me.txtColA4.Name = "txtColA4"
        '
        'txtColA2
        '
        Me.txtColA2.Name = "txtColA2"
        '
        'txtColA3
        '
        Me.txtColA3.Name = "txtColA3"
        '
        'txtColF14
        '
        Me.txtColF14.Name = "txtColF14"
        '
        'txtColI7
        '
        Me.txtColI7.Name = "txtColI7"
        '
        'txtColF13
        '
        Me.txtColF13.Name = "txtColF13"
        '
        'txtColF12
        '
        Me.txtColF12.Name = "txtColF12"
        '
        'txtColF11
        '
        Me.txtColF11.Name = "txtColF11"
        '
        'txtColF10
        '
        Me.txtColF10.Name = "txtColF10"
        '
        'chkColI15
        '
        Me.chkColI15.Name = "chkColI15"
        '
        'txtColF1
        '
        Me.txtColF1.Name = "txtColF1"
        '
        'txtColE9
        '
        Me.txtColE9.Name = "txtColE9"
        '
        'txtColH9
        '
        Me.txtColH9.Name = "txtColH9"
        '
        'txtColE8
        '
        Me.txtColE8.Name = "txtColE8"
        '
        'txtColH3
        '
        Me.txtColH3.Name = "txtColH3"
        '
        'txtColH12
        '
        Me.txtColH12.Name = "txtColH12"
        '
        'chkColI14
        '
        Me.chkColI14.Name = "chkColI14"
        '
        'txtColE7
        '
        Me.txtColE7.Name = "txtColE7"
        '
        'txtColE6
        '
        Me.txtColE6.Name = "txtColE6"
        '
        'txtColH11
        '
        Me.txtColH11.Name = "txtColH11"
        '
        'chkColI13
        '
        Me.chkColI13.Name = "chkColI13"
        '
        'txtColI6
        '
        Me.txtColI6.Name = "txtColI6"
        '
        'txtColH10
        '
        Me.txtColH10.Name = "txtColH10"
        '
        'chkColI12
        '
        Me.chkColI12.Name = "chkColI12"
        '
        'txtColE5
        '
        Me.txtColE5.Name = "txtColE5"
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
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        '
        'ToolBar2
        '
        Me.ToolBar2.Name = "ToolBar2"
        '
        'ToolBar3
        '
        Me.ToolBar3.Name = "ToolBar3"
        '
        'lblPayerCd
        '
        Me.lblPayerCd.Name = "lblPayerCd"
        '
        'txtColE11
        '
        Me.txtColE11.Name = "txtColE11"
        '
        'txtColE10
        '
        Me.txtColE10.Name = "txtColE10"
        '
        'lblStart
        '
        Me.lblStart.Name = "lblStart"
        '
        'lblEnd
        '
        Me.lblEnd.Name = "lblEnd"
        '
        'lblColA
        '
        Me.lblColA.Name = "lblColA"
        '
        'lblColB
        '
        Me.lblColB.Name = "lblColB"
        '
        'txtColI5
        '
        Me.txtColI5.Name = "txtColI5"
        '
        'lblColC
        '
        Me.lblColC.Name = "lblColC"
        '
        'grpClaimList
        '
        Me.grpClaimList.Name = "grpClaimList"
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
        Me.lblColF.Size = New System.Drawing.Size(170, 20)
        '
        'lblColG
        '
        Me.lblColG.Name = "lblColG"
        '
        'txtTotal3
        '
        Me.txtTotal3.Name = "txtTotal3"
        '
        'lblColH
        '
        Me.lblColH.Name = "lblColH"
        '
        'txtTotal2
        '
        Me.txtTotal2.Name = "txtTotal2"
        '
        'lblColI
        '
        Me.lblColI.Name = "lblColI"
        '
        'txtTotal1
        '
        Me.txtTotal1.Name = "txtTotal1"
        '
        'lblTotal3
        '
        Me.lblTotal3.Name = "lblTotal3"
        '
        'txtColI4
        '
        Me.txtColI4.Name = "txtColI4"
        '
        'lblTotal2
        '
        Me.lblTotal2.Name = "lblTotal2"
        '
        'lblTotal1
        '
        Me.lblTotal1.Name = "lblTotal1"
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
        'picBefore
        '
        Me.picBefore.Name = "picBefore"
        '
        'txtColB3
        '
        Me.txtColB3.Name = "txtColB3"
        '
        'txtColI3
        '
        Me.txtColI3.Name = "txtColI3"
        '
        'lblPaging
        '
        Me.lblPaging.Name = "lblPaging"
        '
        'txtColB4
        '
        Me.txtColB4.Name = "txtColB4"
        '
        'txtPageNow
        '
        Me.txtPageNow.Name = "txtPageNow"
        '
        'txtColB5
        '
        Me.txtColB5.Name = "txtColB5"
        '
        'picNext
        '
        Me.picNext.Name = "picNext"
        '
        'txtColI2
        '
        Me.txtColI2.Name = "txtColI2"
        '
        'txtColH1
        '
        Me.txtColH1.Name = "txtColH1"
        '
        'txtColB6
        '
        Me.txtColB6.Name = "txtColB6"
        '
        'chkColI11
        '
        Me.chkColI11.Name = "chkColI11"
        '
        'txtColG9
        '
        Me.txtColG9.Name = "txtColG9"
        '
        'chkColI10
        '
        Me.chkColI10.Name = "chkColI10"
        '
        'txtColG8
        '
        Me.txtColG8.Name = "txtColG8"
        '
        'txtColB7
        '
        Me.txtColB7.Name = "txtColB7"
        '
        'chkColI9
        '
        Me.chkColI9.Name = "chkColI9"
        '
        'txtColH4
        '
        Me.txtColH4.Name = "txtColH4"
        '
        'txtColG7
        '
        Me.txtColG7.Name = "txtColG7"
        '
        'chkColI8
        '
        Me.chkColI8.Name = "chkColI8"
        '
        'txtPageMax
        '
        Me.txtPageMax.Name = "txtPageMax"
        '
        'txtColI15
        '
        Me.txtColI15.Name = "txtColI15"
        '
        'txtColG6
        '
        Me.txtColG6.Name = "txtColG6"
        '
        'chkColI7
        '
        Me.chkColI7.Name = "chkColI7"
        '
        'txtColG5
        '
        Me.txtColG5.Name = "txtColG5"
        '
        'chkColI6
        '
        Me.chkColI6.Name = "chkColI6"
        '
        'txtColB8
        '
        Me.txtColB8.Name = "txtColB8"
        '
        'txtColG4
        '
        Me.txtColG4.Name = "txtColG4"
        '
        'chkColI5
        '
        Me.chkColI5.Name = "chkColI5"
        '
        'txtColG3
        '
        Me.txtColG3.Name = "txtColG3"
        '
        'txtColH5
        '
        Me.txtColH5.Name = "txtColH5"
        '
        'txtColB9
        '
        Me.txtColB9.Name = "txtColB9"
        '
        'chkColI4
        '
        Me.chkColI4.Name = "chkColI4"
        '
        'txtColG2
        '
        Me.txtColG2.Name = "txtColG2"
        '
        'chkColI3
        '
        Me.chkColI3.Name = "chkColI3"
        '
        'txtColG1
        '
        Me.txtColG1.Name = "txtColG1"
        '
        'txtColC1
        '
        Me.txtColC1.Name = "txtColC1"
        '
        'txtColI14
        '
        Me.txtColI14.Name = "txtColI14"
        '
        'txtColH7
        '
        Me.txtColH7.Name = "txtColH7"
        '
        'txtColI1
        '
        Me.txtColI1.Name = "txtColI1"
        '
        'txtTotal4
        '
        Me.txtTotal4.Name = "txtTotal4"
        '
        'txtColG10
        '
        Me.txtColG10.Name = "txtColG10"
        '
        'txtColC10
        '
        Me.txtColC10.Name = "txtColC10"
        '
        'lblTotal4
        '
        Me.lblTotal4.Name = "lblTotal4"
        '
        'txtColG11
        '
        Me.txtColG11.Name = "txtColG11"
        '
        'txtTotal5
        '
        Me.txtTotal5.Name = "txtTotal5"
        '
        'txtColE1
        '
        Me.txtColE1.Name = "txtColE1"
        '
        'txtColC11
        '
        Me.txtColC11.Name = "txtColC11"
        '
        'txtColD9
        '
        Me.txtColD9.Name = "txtColD9"
        '
        'txtColD8
        '
        Me.txtColD8.Name = "txtColD8"
        '
        'txtColD7
        '
        Me.txtColD7.Name = "txtColD7"
        '
        'txtColG15
        '
        Me.txtColG15.Name = "txtColG15"
        '
        'txtColI13
        '
        Me.txtColI13.Name = "txtColI13"
        '
        'txtColH6
        '
        Me.txtColH6.Name = "txtColH6"
        '
        'chkColI2
        '
        Me.chkColI2.Name = "chkColI2"
        '
        'txtColG14
        '
        Me.txtColG14.Name = "txtColG14"
        '
        'txtColC12
        '
        Me.txtColC12.Name = "txtColC12"
        '
        'txtColC13
        '
        Me.txtColC13.Name = "txtColC13"
        '
        'txtColI12
        '
        Me.txtColI12.Name = "txtColI12"
        '
        'chkColI1
        '
        Me.chkColI1.Name = "chkColI1"
        '
        'txtColC14
        '
        Me.txtColC14.Name = "txtColC14"
        '
        'txtColG13
        '
        Me.txtColG13.Name = "txtColG13"
        '
        'lblTotal5
        '
        Me.lblTotal5.Name = "lblTotal5"
        '
        'txtColG12
        '
        Me.txtColG12.Name = "txtColG12"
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
        'txtColC5
        '
        Me.txtColC5.Name = "txtColC5"
        '
        'txtColC6
        '
        Me.txtColC6.Name = "txtColC6"
        '
        'txtColC7
        '
        Me.txtColC7.Name = "txtColC7"
        '
        'txtColC8
        '
        Me.txtColC8.Name = "txtColC8"
        '
        'txtColI11
        '
        Me.txtColI11.Name = "txtColI11"
        '
        'txtColC9
        '
        Me.txtColC9.Name = "txtColC9"
        '
        'txtColD1
        '
        Me.txtColD1.Name = "txtColD1"
        '
        'txtColD10
        '
        Me.txtColD10.Name = "txtColD10"
        '
        'txtColD11
        '
        Me.txtColD11.Name = "txtColD11"
        '
        'txtColD12
        '
        Me.txtColD12.Name = "txtColD12"
        '
        'txtColD13
        '
        Me.txtColD13.Name = "txtColD13"
        '
        'txtColD14
        '
        Me.txtColD14.Name = "txtColD14"
        '
        'txtColD15
        '
        Me.txtColD15.Name = "txtColD15"
        '
        'txtColD2
        '
        Me.txtColD2.Name = "txtColD2"
        '
        'txtColD3
        '
        Me.txtColD3.Name = "txtColD3"
        '
        'txtColD4
        '
        Me.txtColD4.Name = "txtColD4"
        '
        'txtColD5
        '
        Me.txtColD5.Name = "txtColD5"
        '
        'txtColD6
        '
        Me.txtColD6.Name = "txtColD6"
        '
        'txtColI10
        '
        Me.txtColI10.Name = "txtColI10"
        '
        'txtColF9
        '
        Me.txtColF9.Name = "txtColF9"
        '
        'FrmInvoicePaymentDiffList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1006, 612)
        Me.Name = "FrmInvoicePaymentDiffList"
        Me.Text = "FrmInvoicePaymentDiffList"
        Me.GrpTarget.ResumeLayout(False)
        Me.ctlGamen.ResumeLayout(False)
        Me.grpClaimList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
