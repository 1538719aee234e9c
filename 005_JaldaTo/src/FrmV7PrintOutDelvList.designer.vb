<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7PrintOutDelvList
    Inherits SelsaRex.FrmV7BasePrintOut
    Private components As System.ComponentModel.IContainer

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblCopies2 As System.Windows.Forms.Label
    Friend WithEvents lblCopies1 As System.Windows.Forms.Label
    Friend WithEvents npdPrintCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblItem1 As System.Windows.Forms.Label
    Public WithEvents cmbItem1 As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblOption As System.Windows.Forms.Label
    Friend WithEvents chkOption As System.Windows.Forms.CheckBox

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PrintOutDelvList))
        Me.lblMsg = New System.Windows.Forms.Label
        Me.npdPrintCopies = New System.Windows.Forms.NumericUpDown
        Me.lblCopies1 = New System.Windows.Forms.Label
        Me.lblCopies2 = New System.Windows.Forms.Label
        Me.cmbItem1 = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblItem1 = New System.Windows.Forms.Label
        Me.chkOption = New System.Windows.Forms.CheckBox
        Me.lblOption = New System.Windows.Forms.Label
        Me.ctl_Gamen.SuspendLayout()
        Me.grpData.SuspendLayout()
        Me.grpRpt.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        CType(Me.npdPrintCopies, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'grpRpt
        '
        Me.grpRpt.Controls.Add(Me.lblOption)
        Me.grpRpt.Controls.Add(Me.chkOption)
        Me.grpRpt.Controls.Add(Me.lblItem1)
        Me.grpRpt.Controls.Add(Me.cmbItem1)
        Me.grpRpt.Controls.Add(Me.lblCopies2)
        Me.grpRpt.Controls.Add(Me.lblCopies1)
        Me.grpRpt.Controls.Add(Me.npdPrintCopies)
        Me.grpRpt.Controls.Add(Me.lblMsg)
        Me.grpRpt.Controls.SetChildIndex(Me.rdoRpt1, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.lblMsg, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.rdoRpt2, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.rdoRpt3, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.rdoRpt4, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.rdoRpt5, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.npdPrintCopies, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.lblCopies1, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.lblCopies2, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.cmbItem1, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.lblItem1, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.chkOption, 0)
        Me.grpRpt.Controls.SetChildIndex(Me.lblOption, 0)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(54, 47)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(378, 122)
        Me.lblMsg.TabIndex = 14
        Me.lblMsg.Visible = False
        '
        'npdPrintCopies
        '
        Me.npdPrintCopies.BackColor = System.Drawing.Color.MistyRose
        Me.npdPrintCopies.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.npdPrintCopies.Location = New System.Drawing.Point(328, 20)
        Me.npdPrintCopies.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.npdPrintCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.npdPrintCopies.Name = "npdPrintCopies"
        Me.npdPrintCopies.ReadOnly = True
        Me.npdPrintCopies.Size = New System.Drawing.Size(47, 20)
        Me.npdPrintCopies.TabIndex = 15
        Me.npdPrintCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.npdPrintCopies.Visible = False
        '
        'lblCopies1
        '
        Me.lblCopies1.AutoSize = True
        Me.lblCopies1.Location = New System.Drawing.Point(240, 24)
        Me.lblCopies1.Name = "lblCopies1"
        Me.lblCopies1.Size = New System.Drawing.Size(77, 12)
        Me.lblCopies1.TabIndex = 16
        Me.lblCopies1.Text = "印刷部数指定"
        Me.lblCopies1.Visible = False
        '
        'lblCopies2
        '
        Me.lblCopies2.AutoSize = True
        Me.lblCopies2.Location = New System.Drawing.Point(381, 24)
        Me.lblCopies2.Name = "lblCopies2"
        Me.lblCopies2.Size = New System.Drawing.Size(17, 12)
        Me.lblCopies2.TabIndex = 17
        Me.lblCopies2.Text = "部"
        Me.lblCopies2.Visible = False
        '
        'cmbItem1
        '
        Me.cmbItem1.AllowLower = False
        Me.cmbItem1.AllowNumber = False
        Me.cmbItem1.AllowUpper = False
        Me.cmbItem1.BackColorSet = ""
        Me.cmbItem1.DecimalPlace = 0
        Me.cmbItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbItem1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbItem1.FormatText = "###,###,###.##"
        Me.cmbItem1.Fraction_Mode = False
        Me.cmbItem1.FractionType = 1
        Me.cmbItem1.HankakuOnly = False
        Me.cmbItem1.HighlightText = True
        Me.cmbItem1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmbItem1.Location = New System.Drawing.Point(303, 19)
        Me.cmbItem1.MaxLength = 512
        Me.cmbItem1.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbItem1.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbItem1.MustBe = False
        Me.cmbItem1.Name = "cmbItem1"
        Me.cmbItem1.ObjectJpName = ""
        Me.cmbItem1.PressSearchMode = 0
        Me.cmbItem1.Size = New System.Drawing.Size(130, 20)
        Me.cmbItem1.SplitChr = ":"
        Me.cmbItem1.SplitMode = 0
        Me.cmbItem1.TabIndex = 18
        Me.cmbItem1.TextMode = 0
        Me.cmbItem1.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbItem1.Visible = False
        Me.cmbItem1.ZenkakuOnly = False
        '
        'lblItem1
        '
        Me.lblItem1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblItem1.Location = New System.Drawing.Point(208, 22)
        Me.lblItem1.Name = "lblItem1"
        Me.lblItem1.Size = New System.Drawing.Size(94, 18)
        Me.lblItem1.TabIndex = 19
        Me.lblItem1.Text = "伝票レス区分"
        Me.lblItem1.Visible = False
        '
        'chkOption
        '
        Me.chkOption.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkOption.Location = New System.Drawing.Point(56, 146)
        Me.chkOption.Name = "chkOption"
        Me.chkOption.Size = New System.Drawing.Size(351, 20)
        Me.chkOption.TabIndex = 20
        Me.chkOption.UseVisualStyleBackColor = True
        Me.chkOption.Visible = False
        '
        'lblOption
        '
        Me.lblOption.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOption.ForeColor = System.Drawing.Color.Red
        Me.lblOption.Location = New System.Drawing.Point(52, 48)
        Me.lblOption.Name = "lblOption"
        Me.lblOption.Size = New System.Drawing.Size(390, 89)
        Me.lblOption.TabIndex = 21
        Me.lblOption.Text = "Label1"
        Me.lblOption.Visible = False
        '
        'FrmV7PrintOutDelvList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(494, 556)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmV7PrintOutDelvList"
        Me.ctl_Gamen.ResumeLayout(False)
        Me.grpData.ResumeLayout(False)
        Me.grpRpt.ResumeLayout(False)
        Me.grpRpt.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        Me.grpWhere.PerformLayout()
        CType(Me.npdPrintCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
