<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7PickTradeCorrect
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PickTradeCorrect))
        Me.btnSwitch = New System.Windows.Forms.Button
        Me.btnInputChange = New System.Windows.Forms.Button
        Me.txtTotal4 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal4 = New System.Windows.Forms.Label
        Me.txtTotal5 = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblTotal5 = New System.Windows.Forms.Label
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlPanel
        '
        Me.ctlPanel.Controls.Add(Me.btnInputChange)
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
        Me.ctlPanel.Controls.SetChildIndex(Me.btnInputChange, 0)
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        Me.ctlImageList.Images.SetKeyName(5, "")
        Me.ctlImageList.Images.SetKeyName(6, "")
        Me.ctlImageList.Images.SetKeyName(7, "")
        Me.ctlImageList.Images.SetKeyName(8, "")
        '
        'grpDetails
        '
        Me.grpDetails.Controls.Add(Me.txtTotal5)
        Me.grpDetails.Controls.Add(Me.txtTotal4)
        Me.grpDetails.Controls.Add(Me.lblTotal5)
        Me.grpDetails.Controls.Add(Me.lblTotal4)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.lblTotal5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal2, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal3, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal1, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal4, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.txtTotal5, 0)
        Me.grpDetails.Controls.SetChildIndex(Me.GcMultiRow1, 0)
        '
        'txtTotal3
        '
        Me.txtTotal3.FormatText = "#,###,###,##0.000"
        Me.txtTotal3.Location = New System.Drawing.Point(518, 324)
        Me.txtTotal3.MaxValue = New Decimal(New Integer() {1316134911, 2328, 0, 196608})
        Me.txtTotal3.MinValue = New Decimal(New Integer() {1316134911, 2328, 0, -2147287040})
        Me.txtTotal3.Text = "0.000"
        '
        'txtTotal2
        '
        Me.txtTotal2.FormatText = "###,##0"
        Me.txtTotal2.Location = New System.Drawing.Point(357, 324)
        Me.txtTotal2.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtTotal2.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        '
        'txtTotal1
        '
        Me.txtTotal1.FormatText = "###,##0"
        Me.txtTotal1.Location = New System.Drawing.Point(139, 324)
        Me.txtTotal1.MaxValue = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.txtTotal1.MinValue = New Decimal(New Integer() {999999, 0, 0, -2147483648})
        '
        'lblTotal3
        '
        Me.lblTotal3.Location = New System.Drawing.Point(454, 322)
        Me.lblTotal3.Text = "重量合計"
        '
        'lblTotal2
        '
        Me.lblTotal2.Location = New System.Drawing.Point(244, 322)
        Me.lblTotal2.Size = New System.Drawing.Size(131, 23)
        Me.lblTotal2.Text = "発注単位数量合計"
        '
        'lblTotal1
        '
        Me.lblTotal1.Location = New System.Drawing.Point(73, 322)
        '
        'toolBtn1
        '
        Me.toolBtn1.Location = New System.Drawing.Point(935, 1)
        Me.toolBtn1.Size = New System.Drawing.Size(65, 55)
        '
        'toolbtnB
        '
        Me.toolbtnB.Size = New System.Drawing.Size(120, 55)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'btnSwitch
        '
        Me.btnSwitch.Location = New System.Drawing.Point(161, 269)
        Me.btnSwitch.Name = "btnSwitch"
        Me.btnSwitch.Size = New System.Drawing.Size(151, 23)
        Me.btnSwitch.TabIndex = 250
        Me.btnSwitch.Text = "明細表示切替"
        Me.btnSwitch.UseVisualStyleBackColor = True
        '
        'btnInputChange
        '
        Me.btnInputChange.Location = New System.Drawing.Point(416, 269)
        Me.btnInputChange.Name = "btnInputChange"
        Me.btnInputChange.Size = New System.Drawing.Size(151, 23)
        Me.btnInputChange.TabIndex = 251
        Me.btnInputChange.Text = "ケース入力へ切替"
        Me.btnInputChange.UseVisualStyleBackColor = True
        '
        'txtTotal4
        '
        Me.txtTotal4.AllowLower = False
        Me.txtTotal4.AllowNumber = False
        Me.txtTotal4.AllowUpper = False
        Me.txtTotal4.BackColorSet = ""
        Me.txtTotal4.DecimalPlace = CType(0, Short)
        Me.txtTotal4.FormatText = "#,###,###,##0"
        Me.txtTotal4.FractionMode = False
        Me.txtTotal4.FractionType = CType(1, Short)
        Me.txtTotal4.HankakuOnly = False
        Me.txtTotal4.HighlightText = True
        Me.txtTotal4.Location = New System.Drawing.Point(699, 324)
        Me.txtTotal4.MaxLength = 20
        Me.txtTotal4.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal4.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal4.MustBe = False
        Me.txtTotal4.Name = "txtTotal4"
        Me.txtTotal4.ObjectJpName = ""
        Me.txtTotal4.ReadOnly = True
        Me.txtTotal4.Size = New System.Drawing.Size(80, 19)
        Me.txtTotal4.TabIndex = 531
        Me.txtTotal4.TabStop = False
        Me.txtTotal4.Text = "0"
        Me.txtTotal4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal4.TextMode = 1
        Me.txtTotal4.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal4.ZenkakuOnly = False
        '
        'lblTotal4
        '
        Me.lblTotal4.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal4.Location = New System.Drawing.Point(611, 322)
        Me.lblTotal4.Name = "lblTotal4"
        Me.lblTotal4.Size = New System.Drawing.Size(100, 23)
        Me.lblTotal4.TabIndex = 530
        Me.lblTotal4.Text = "原価金額合計"
        Me.lblTotal4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotal5
        '
        Me.txtTotal5.AllowLower = False
        Me.txtTotal5.AllowNumber = False
        Me.txtTotal5.AllowUpper = False
        Me.txtTotal5.BackColorSet = ""
        Me.txtTotal5.DecimalPlace = CType(0, Short)
        Me.txtTotal5.FormatText = "#,###,###,##0"
        Me.txtTotal5.FractionMode = False
        Me.txtTotal5.FractionType = CType(1, Short)
        Me.txtTotal5.HankakuOnly = False
        Me.txtTotal5.HighlightText = True
        Me.txtTotal5.Location = New System.Drawing.Point(886, 324)
        Me.txtTotal5.MaxLength = 20
        Me.txtTotal5.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtTotal5.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtTotal5.MustBe = False
        Me.txtTotal5.Name = "txtTotal5"
        Me.txtTotal5.ObjectJpName = ""
        Me.txtTotal5.ReadOnly = True
        Me.txtTotal5.Size = New System.Drawing.Size(80, 19)
        Me.txtTotal5.TabIndex = 533
        Me.txtTotal5.TabStop = False
        Me.txtTotal5.Text = "0"
        Me.txtTotal5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal5.TextMode = 1
        Me.txtTotal5.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtTotal5.ZenkakuOnly = False
        '
        'lblTotal5
        '
        Me.lblTotal5.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal5.Location = New System.Drawing.Point(798, 322)
        Me.lblTotal5.Name = "lblTotal5"
        Me.lblTotal5.Size = New System.Drawing.Size(100, 23)
        Me.lblTotal5.TabIndex = 532
        Me.lblTotal5.Text = "売価金額合計"
        Me.lblTotal5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmV7PickTradeCorrect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Name = "FrmV7PickTradeCorrect"
        Me.Text = "FrmV7PickTradeCorrect"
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
    Friend WithEvents btnInputChange As System.Windows.Forms.Button
    Friend WithEvents btnSwitch As System.Windows.Forms.Button
    Public WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Public WithEvents txtTotal5 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblTotal5 As System.Windows.Forms.Label
    Public WithEvents txtTotal4 As IT2CommonLib.IT2EXCtextBox
    Public WithEvents lblTotal4 As System.Windows.Forms.Label
End Class
