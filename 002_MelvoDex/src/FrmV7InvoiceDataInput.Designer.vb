<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7InvoiceDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7InvoiceDataInput))
        Me.grpInputType = New System.Windows.Forms.GroupBox
        Me.rdoNonEDINew = New System.Windows.Forms.RadioButton
        Me.rdoEDICorrect = New System.Windows.Forms.RadioButton
        Me.lblAttention = New System.Windows.Forms.Label
        Me.LinkAttention = New System.Windows.Forms.LinkLabel
        Me.Panel1.SuspendLayout()
        Me.grpForm.SuspendLayout()
        Me.grpInputType.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpInputType)
        Me.Panel1.Size = New System.Drawing.Size(448, 360)
        Me.Panel1.Controls.SetChildIndex(Me.grpForm, 0)
        Me.Panel1.Controls.SetChildIndex(Me.txtInFile, 0)
        Me.Panel1.Controls.SetChildIndex(Me.Button1, 0)
        Me.Panel1.Controls.SetChildIndex(Me.lblPath, 0)
        Me.Panel1.Controls.SetChildIndex(Me.LinkLabel1, 0)
        Me.Panel1.Controls.SetChildIndex(Me.grpInputType, 0)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(264, 312)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(384, 264)
        '
        'txtInFile
        '
        Me.txtInFile.Location = New System.Drawing.Point(32, 264)
        '
        'grpForm
        '
        Me.grpForm.Location = New System.Drawing.Point(32, 112)
        Me.grpForm.Size = New System.Drawing.Size(376, 112)
        '
        'lblPath
        '
        Me.lblPath.Location = New System.Drawing.Point(16, 240)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'grpInputType
        '
        Me.grpInputType.BackColor = System.Drawing.Color.Transparent
        Me.grpInputType.Controls.Add(Me.rdoNonEDINew)
        Me.grpInputType.Controls.Add(Me.rdoEDICorrect)
        Me.grpInputType.Location = New System.Drawing.Point(32, 16)
        Me.grpInputType.Name = "grpInputType"
        Me.grpInputType.Size = New System.Drawing.Size(376, 88)
        Me.grpInputType.TabIndex = 5
        Me.grpInputType.TabStop = False
        Me.grpInputType.Text = "入力ファイル"
        '
        'rdoNonEDINew
        '
        Me.rdoNonEDINew.Location = New System.Drawing.Point(56, 56)
        Me.rdoNonEDINew.Name = "rdoNonEDINew"
        Me.rdoNonEDINew.Size = New System.Drawing.Size(240, 24)
        Me.rdoNonEDINew.TabIndex = 1
        Me.rdoNonEDINew.TabStop = True
        Me.rdoNonEDINew.Text = "EDI外請求予定新規データファイル"
        '
        'rdoEDICorrect
        '
        Me.rdoEDICorrect.Location = New System.Drawing.Point(56, 24)
        Me.rdoEDICorrect.Name = "rdoEDICorrect"
        Me.rdoEDICorrect.Size = New System.Drawing.Size(240, 24)
        Me.rdoEDICorrect.TabIndex = 0
        Me.rdoEDICorrect.TabStop = True
        Me.rdoEDICorrect.Text = "請求予定訂正データファイル"
        '
        'lblAttention
        '
        Me.lblAttention.BackColor = System.Drawing.Color.Transparent
        Me.lblAttention.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAttention.ForeColor = System.Drawing.Color.Black
        Me.lblAttention.Location = New System.Drawing.Point(12, 9)
        Me.lblAttention.Name = "lblAttention"
        Me.lblAttention.Size = New System.Drawing.Size(339, 19)
        Me.lblAttention.TabIndex = 42
        Me.lblAttention.Text = "新規予定ファイル入力をご利用の場合は必ずご確認ください。"
        Me.lblAttention.Visible = False
        '
        'LinkAttention
        '
        Me.LinkAttention.BackColor = System.Drawing.Color.Transparent
        Me.LinkAttention.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkAttention.Location = New System.Drawing.Point(12, 30)
        Me.LinkAttention.Name = "LinkAttention"
        Me.LinkAttention.Size = New System.Drawing.Size(264, 19)
        Me.LinkAttention.TabIndex = 43
        Me.LinkAttention.TabStop = True
        Me.LinkAttention.Text = "新規ファイル入力時の取引番号に関する注意点"
        Me.LinkAttention.Visible = False
        '
        'FrmV7InvoiceDataInput
        '
        Me.ClientSize = New System.Drawing.Size(424, 412)
        Me.Controls.Add(Me.LinkAttention)
        Me.Controls.Add(Me.lblAttention)
        Me.Name = "FrmV7InvoiceDataInput"
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.Controls.SetChildIndex(Me.ToolBar1, 0)
        Me.Controls.SetChildIndex(Me.lblAttention, 0)
        Me.Controls.SetChildIndex(Me.LinkAttention, 0)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpForm.ResumeLayout(False)
        Me.grpInputType.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpInputType As System.Windows.Forms.GroupBox
    Friend WithEvents rdoNonEDINew As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEDICorrect As System.Windows.Forms.RadioButton
    Friend WithEvents lblAttention As System.Windows.Forms.Label
    Friend WithEvents LinkAttention As System.Windows.Forms.LinkLabel
End Class
