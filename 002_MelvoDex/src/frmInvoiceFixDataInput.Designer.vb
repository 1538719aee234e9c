Partial Class FrmInvoiceFixDataInput
    Inherits IT2InOutCtl.frmInputBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents rdoNonEDINew As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEDICorrect As System.Windows.Forms.RadioButton
    Friend WithEvents grpInputType As System.Windows.Forms.GroupBox
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoiceFixDataInput))
        Me.grpInputType = New System.Windows.Forms.GroupBox
        Me.rdoNonEDINew = New System.Windows.Forms.RadioButton
        Me.rdoEDICorrect = New System.Windows.Forms.RadioButton
        Me.Panel1.SuspendLayout()
        Me.grpForm.SuspendLayout()
        Me.grpInputType.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(56, 55)
        Me.ToolBar1.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(264, 312)
        Me.Button1.Name = "Button1"
        Me.Button1.TabIndex = 6
        '
        'txtInFile
        '
        Me.txtInFile.Location = New System.Drawing.Point(32, 264)
        Me.txtInFile.Name = "txtInFile"
        Me.txtInFile.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.grpInputType)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(448, 360)
        Me.Panel1.Controls.SetChildIndex(Me.grpInputType, 0)
        Me.Panel1.Controls.SetChildIndex(Me.grpForm, 0)
        Me.Panel1.Controls.SetChildIndex(Me.txtInFile, 0)
        Me.Panel1.Controls.SetChildIndex(Me.Button1, 0)
        Me.Panel1.Controls.SetChildIndex(Me.lblPath, 0)
        Me.Panel1.Controls.SetChildIndex(Me.LinkLabel1, 0)
        '
        'lblPath
        '
        Me.lblPath.Location = New System.Drawing.Point(16, 240)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.TabIndex = 2
        '
        'grpForm
        '
        Me.grpForm.Location = New System.Drawing.Point(32, 112)
        Me.grpForm.Name = "grpForm"
        Me.grpForm.Size = New System.Drawing.Size(376, 112)
        Me.grpForm.TabIndex = 1
        '
        'RdoCsv
        '
        Me.RdoCsv.Name = "RdoCsv"
        Me.RdoCsv.TabIndex = 2
        '
        'RdoFix
        '
        Me.RdoFix.Name = "RdoFix"
        Me.RdoFix.TabIndex = 3
        '
        'RdoXml
        '
        Me.RdoXml.Name = "RdoXml"
        Me.RdoXml.TabIndex = 4
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(384, 264)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 7
        '
        'grpInputType
        '
        Me.grpInputType.BackColor = System.Drawing.Color.Transparent
        Me.grpInputType.Controls.Add(Me.rdoNonEDINew)
        Me.grpInputType.Controls.Add(Me.rdoEDICorrect)
        Me.grpInputType.Location = New System.Drawing.Point(32, 16)
        Me.grpInputType.Name = "grpInputType"
        Me.grpInputType.Size = New System.Drawing.Size(376, 88)
        Me.grpInputType.TabIndex = 0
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
        'FrmInvoiceFixDataInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(424, 412)
        Me.Name = "FrmInvoiceFixDataInput"
        Me.Text = "FrmInvoiceFixDataInput"
        Me.Panel1.ResumeLayout(False)
        Me.grpForm.ResumeLayout(False)
        Me.grpInputType.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
