Partial Class FrmTradeCorrect
    Inherits IT2ScreenCtl.frmBaseDetails

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents lblDelvSet As System.Windows.Forms.Label
    Friend WithEvents cboDelvSet As IT2CommonLib.IT2EXCcmbBox

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTradeCorrect))
        Me.cboDelvSet = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblDelvSet = New System.Windows.Forms.Label()
        Me.ctlPanel.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pfix5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpList.SuspendLayout()
        Me.grpDetails.SuspendLayout()
        CType(Me.Pfix6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlPanel
        '
        Me.ctlPanel.BackColor = System.Drawing.Color.Transparent
        Me.ctlPanel.Controls.Add(Me.lblDelvSet)
        Me.ctlPanel.Controls.Add(Me.cboDelvSet)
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
        Me.ctlPanel.Controls.SetChildIndex(Me.cboDelvSet, 0)
        Me.ctlPanel.Controls.SetChildIndex(Me.lblDelvSet, 0)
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
        'cboWhere3
        '
        Me.cboWhere3.DropDownWidth = 121
        '
        'cboWhere2
        '
        Me.cboWhere2.DropDownWidth = 121
        '
        'cboWhere1
        '
        Me.cboWhere1.DropDownWidth = 121
        '
        'lblDetailF
        '
        Me.lblDetailF.Text = "分類（細）"
        '
        'lblDetailE
        '
        Me.lblDetailE.Text = "分類（小）"
        '
        'lblDetailB
        '
        Me.lblDetailB.Text = "取引先商品コード"
        '
        'lblDetailD
        '
        Me.lblDetailD.Text = "商品名"
        '
        'lblDetailA
        '
        Me.lblDetailA.Text = "発注者商品コード"
        '
        'cboWhere4
        '
        Me.cboWhere4.DropDownWidth = 121
        '
        'cboKeyNo
        '
        Me.cboKeyNo.ImeMode = System.Windows.Forms.ImeMode.Disable
        '
        'toolbtnB
        '
        Me.toolbtnB.Size = New System.Drawing.Size(112, 55)
        '
        'txtDetailKey
        '
        Me.txtDetailKey.ReadOnly = True
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'cboDelvSet
        '
        Me.cboDelvSet.AllowLower = False
        Me.cboDelvSet.AllowNumber = False
        Me.cboDelvSet.AllowUpper = False
        Me.cboDelvSet.DecimalPlace = 0
        Me.cboDelvSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelvSet.FormatText = "###,###,###.##"
        Me.cboDelvSet.Fraction_Mode = False
        Me.cboDelvSet.FractionType = 1
        Me.cboDelvSet.HankakuOnly = False
        Me.cboDelvSet.HighlightText = True
        Me.cboDelvSet.Location = New System.Drawing.Point(560, 272)
        Me.cboDelvSet.MaxLength = 256
        Me.cboDelvSet.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.MustBe = False
        Me.cboDelvSet.Name = "cboDelvSet"
        Me.cboDelvSet.ObjectJpName = ""
        Me.cboDelvSet.PressSearchMode = 0
        Me.cboDelvSet.Size = New System.Drawing.Size(224, 20)
        Me.cboDelvSet.SplitChr = ":"
        Me.cboDelvSet.SplitMode = 0
        Me.cboDelvSet.TabIndex = 249
        Me.cboDelvSet.TextMode = 0
        Me.cboDelvSet.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDelvSet.Visible = False
        Me.cboDelvSet.ZenkakuOnly = False
        '
        'lblDelvSet
        '
        Me.lblDelvSet.Location = New System.Drawing.Point(432, 272)
        Me.lblDelvSet.Name = "lblDelvSet"
        Me.lblDelvSet.Size = New System.Drawing.Size(120, 20)
        Me.lblDelvSet.TabIndex = 250
        Me.lblDelvSet.Text = "直接納品先変更"
        Me.lblDelvSet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDelvSet.Visible = False
        '
        'FrmTradeCorrect
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(1002, 704)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmTradeCorrect"
        Me.ctlPanel.ResumeLayout(False)
        Me.ctlPanel.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        CType(Me.Pfix1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pfix5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpList.ResumeLayout(False)
        Me.grpList.PerformLayout()
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        CType(Me.Pfix6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
