<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7TradeCorrect
    Inherits IT2ScreenCtl.frmBaseDetailsMR

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7TradeCorrect))
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.cboListColC = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcMultiRow1.Template = New mrTmpl_OrderCorrect
        Me.SuspendLayout()
        '
        'ctlPanel
        '
        Me.ctlPanel.Controls.Add(Me.btnSwitch)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpDetails, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpList, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.grpWhere, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.lblKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.cboKeyNo, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtPageMax, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.picNext, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.txtPageNow, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.lblPaging, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.picBefore, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.btnSwitch, 0)
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.Images.SetKeyName(0, "ex_detail_white.ICO")
        Me.ctlImageList.Images.SetKeyName(1, "ex_list_white[1].ICO")
        Me.ctlImageList.Images.SetKeyName(2, "memo.ICO")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        Me.ctlImageList.Images.SetKeyName(6, "")
        Me.ctlImageList.Images.SetKeyName(7, "")
        Me.ctlImageList.Images.SetKeyName(8, "")
        '
        'grpList
        '
        Me.grpList.Controls.Add(Me.cboListColC)
        Me.grpList.Controls.SetChildIndex(Me.txtDetailKey, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColV, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColT, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColU, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColS, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColL, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColN, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColP, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColH, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColG, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColF, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColA, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColD, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColB, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColA, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColB, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColD, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColK, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColL, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColM, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColO, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColQ, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColE, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColN, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColP, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColR, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColF, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColS, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColT, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColU, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColV, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColW, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColX, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol8, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColY, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol1, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol5, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol6, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol7, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColZ, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol2, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColG, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColH, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol3, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListCol4, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColI, 0)
        Me.grpList.Controls.SetChildIndex(Me.lblListColJ, 0)
        Me.grpList.Controls.SetChildIndex(Me.txtListColC, 0)
        Me.grpList.Controls.SetChildIndex(Me.cboListColC, 0)
        '
        'txtTotal1
        '
        Me.txtTotal1.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtTotal1.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        '
        'toolbtnB
        '
        Me.toolbtnB.Size = New System.Drawing.Size(112, 55)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "PROT.ICO")
        '
        'btnSwitch
        '
        Me.btnSwitch.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnSwitch.Location = New System.Drawing.Point(340, 268)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(151, 23)
        Me.btnSwitch.TabIndex = 39
        Me.btnSwitch.Text = "明細表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = False
        '
        'cboListColC
        '
        Me.cboListColC.AllowLower = False
        Me.cboListColC.AllowNumber = False
        Me.cboListColC.AllowUpper = False
        Me.cboListColC.BackColorSet = ""
        Me.cboListColC.DecimalPlace = 0
        Me.cboListColC.FormatText = "###,###,###.##"
        Me.cboListColC.Fraction_Mode = False
        Me.cboListColC.FractionType = 1
        Me.cboListColC.HankakuOnly = False
        Me.cboListColC.HighlightText = True
        Me.cboListColC.Location = New System.Drawing.Point(110, 62)
        Me.cboListColC.MaxLength = 20
        Me.cboListColC.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.MustBe = False
        Me.cboListColC.Name = "cboListColC"
        Me.cboListColC.ObjectJpName = ""
        Me.cboListColC.PressSearchMode = 0
        Me.cboListColC.Size = New System.Drawing.Size(100, 20)
        Me.cboListColC.SplitChr = ":"
        Me.cboListColC.SplitMode = 0
        Me.cboListColC.TabIndex = 7
        Me.cboListColC.Text = "0"
        Me.cboListColC.TextMode = 0
        Me.cboListColC.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboListColC.ZenkakuOnly = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Black
        Me.lblMsg.Location = New System.Drawing.Point(436, 9)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(493, 40)
        Me.lblMsg.TabIndex = 15
        '
        'FrmV7TradeCorrect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Controls.Add(Me.lblMsg)
        Me.Name = "FrmV7TradeCorrect"
        Me.Text = "FrmV7TradeCorrect"
        Me.Controls.SetChildIndex(Me.lblMsg, 0)
        Me.Controls.SetChildIndex(Me.ctlPanel, 0)
        Me.Controls.SetChildIndex(Me.toolBtn1, 0)
        Me.Controls.SetChildIndex(Me.toolbtnB, 0)
        Me.Controls.SetChildIndex(Me.toolbtnRec, 0)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Public WithEvents cboListColC As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label '取引表示メッセージ
End Class
