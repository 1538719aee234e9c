Partial Class FrmV7PrintOutDelvListForAlvofen
  Inherits SelsaRex.FrmV7BasePrintOut

  '使用中のリソースをすべてクリーンアップします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows フォーム デザイナーで必要です。
  Private components As System.ComponentModel.IContainer

  Friend WithEvents cboWhere11 As System.Windows.Forms.ComboBox
  Friend WithEvents lblWhere6 As System.Windows.Forms.Label
  'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
  'Windows フォーム デザイナーを使用して変更できます。  
  'コード エディターを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PrintOutDelvListForAlvofen))
    Me.lblWhere6 = New System.Windows.Forms.Label
    Me.cboWhere11 = New System.Windows.Forms.ComboBox
    Me.ctl_Gamen.SuspendLayout()
    Me.grpData.SuspendLayout()
    Me.grpRpt.SuspendLayout()
    Me.grpWhere.SuspendLayout()
    Me.SuspendLayout()
    '
    'ctlToolBar
    '
    Me.ctlToolBar.Size = New System.Drawing.Size(150, 55)
    '
    'ctlImageList
    '
    Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.ctlImageList.Images.SetKeyName(0, "")
    Me.ctlImageList.Images.SetKeyName(1, "")
    Me.ctlImageList.Images.SetKeyName(2, "")
    '
    'rdoRpt4
    '
    Me.rdoRpt4.Size = New System.Drawing.Size(380, 25)
    '
    'rdoRpt3
    '
    Me.rdoRpt3.Size = New System.Drawing.Size(380, 25)
    '
    'rdoRpt2
    '
    Me.rdoRpt2.Size = New System.Drawing.Size(380, 25)
    '
    'rdoRpt1
    '
    Me.rdoRpt1.Size = New System.Drawing.Size(380, 25)
    '
    'grpRpt
    '
    Me.grpRpt.Size = New System.Drawing.Size(448, 140)
    '
    'grpWhere
    '
    Me.grpWhere.Controls.Add(Me.cboWhere11)
    Me.grpWhere.Controls.Add(Me.lblWhere6)
    Me.grpWhere.Location = New System.Drawing.Point(24, 177)
    Me.grpWhere.Size = New System.Drawing.Size(448, 222)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere6, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere11, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere1, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere3, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere5, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere6, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere7, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere8, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere9, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere10, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere2, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.cboWhere4, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere1, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere3, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere5, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere6, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere7, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere8, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere9, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere10, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere1, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere2, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere3, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere4, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblWhere5, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblAnd3, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblAnd4, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblAnd5, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere2, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.txtWhere4, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblAnd1, 0)
    Me.grpWhere.Controls.SetChildIndex(Me.lblAnd2, 0)
    '
    'oemImageList
    '
    Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.oemImageList.Images.SetKeyName(0, "")
    '
    'lblWhere6
    '
    Me.lblWhere6.AutoSize = True
    Me.lblWhere6.Location = New System.Drawing.Point(16, 184)
    Me.lblWhere6.Name = "lblWhere6"
    Me.lblWhere6.Size = New System.Drawing.Size(46, 12)
    Me.lblWhere6.TabIndex = 30
    Me.lblWhere6.Text = "POタイプ"
    '
    'cboWhere11
    '
    Me.cboWhere11.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboWhere11.FormattingEnabled = True
    Me.cboWhere11.Items.AddRange(New Object() {"07", "37", "73"})
    Me.cboWhere11.Location = New System.Drawing.Point(152, 184)
    Me.cboWhere11.Name = "cboWhere11"
    Me.cboWhere11.Size = New System.Drawing.Size(121, 20)
    Me.cboWhere11.TabIndex = 31
    '
    'FrmV7PrintOutDelvListForAlvofen
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
    Me.ClientSize = New System.Drawing.Size(494, 556)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "FrmV7PrintOutDelvListForAlvofen"
    Me.ctl_Gamen.ResumeLayout(False)
    Me.grpData.ResumeLayout(False)
    Me.grpRpt.ResumeLayout(False)
    Me.grpWhere.ResumeLayout(False)
    Me.grpWhere.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
