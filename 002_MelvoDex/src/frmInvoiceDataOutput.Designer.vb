Partial Public Class FrmInvoiceDataOutput
    Inherits IT2InOutCtl.frmOutputBase

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmInvoiceDataOutput))
        Me.Panel1.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFrom3
        '
        Me.lblFrom3.Name = "lblFrom3"
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        '
        'lblFrom2
        '
        Me.lblFrom2.Name = "lblFrom2"
        '
        'lblFrom1
        '
        Me.lblFrom1.Name = "lblFrom1"
        '
        'cboWhere42
        '
        Me.cboWhere42.Name = "cboWhere42"
        Me.cboWhere42.Size = New System.Drawing.Size(104, 20)
        '
        'txtWhere32
        '
        Me.txtWhere32.Name = "txtWhere32"
        '
        'txtWhere31
        '
        Me.txtWhere31.Name = "txtWhere31"
        '
        'txtWhere22
        '
        Me.txtWhere22.Name = "txtWhere22"
        '
        'cboWhere41
        '
        Me.cboWhere41.Name = "cboWhere41"
        Me.cboWhere41.Size = New System.Drawing.Size(104, 20)
        '
        'lblWhere4
        '
        Me.lblWhere4.Name = "lblWhere4"
        '
        'txtWhere21
        '
        Me.txtWhere21.Name = "txtWhere21"
        '
        'txtWhere42
        '
        Me.txtWhere42.Name = "txtWhere42"
        '
        'txtWhere41
        '
        Me.txtWhere41.Name = "txtWhere41"
        '
        'lblFrom5
        '
        Me.lblFrom5.Name = "lblFrom5"
        '
        'txtWhere12
        '
        Me.txtWhere12.Name = "txtWhere12"
        '
        'cboWhere52
        '
        Me.cboWhere52.Name = "cboWhere52"
        Me.cboWhere52.Size = New System.Drawing.Size(104, 20)
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(56, 55)
        '
        'cboWhere51
        '
        Me.cboWhere51.Name = "cboWhere51"
        Me.cboWhere51.Size = New System.Drawing.Size(104, 20)
        '
        'txtWhere11
        '
        Me.txtWhere11.Name = "txtWhere11"
        '
        'cboWhere32
        '
        Me.cboWhere32.Name = "cboWhere32"
        Me.cboWhere32.Size = New System.Drawing.Size(104, 20)
        '
        'lblWhere5
        '
        Me.lblWhere5.Name = "lblWhere5"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'txtWhere52
        '
        Me.txtWhere52.Name = "txtWhere52"
        '
        'txtWhere51
        '
        Me.txtWhere51.Name = "txtWhere51"
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        '
        'cboWhere31
        '
        Me.cboWhere31.Name = "cboWhere31"
        Me.cboWhere31.Size = New System.Drawing.Size(104, 20)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Name = "LinkLabel1"
        '
        'rdoXml
        '
        Me.rdoXml.Name = "rdoXml"
        '
        'lblFrom4
        '
        Me.lblFrom4.Name = "lblFrom4"
        '
        'rdoFix
        '
        Me.rdoFix.Name = "rdoFix"
        '
        'rdoCsv
        '
        Me.rdoCsv.Name = "rdoCsv"
        '
        'lblPath
        '
        Me.lblPath.Name = "lblPath"
        '
        'txtOutPath
        '
        Me.txtOutPath.Name = "txtOutPath"
        Me.txtOutPath.Text = "0"
        '
        'grp
        '
        Me.grp.Name = "grp"
        '
        'cboWhere22
        '
        Me.cboWhere22.Name = "cboWhere22"
        Me.cboWhere22.Size = New System.Drawing.Size(104, 20)
        '
        'grpWhere
        '
        Me.grpWhere.Name = "grpWhere"
        '
        'lblWhere1
        '
        Me.lblWhere1.Name = "lblWhere1"
        '
        'lblWhere2
        '
        Me.lblWhere2.Name = "lblWhere2"
        '
        'lblWhere3
        '
        Me.lblWhere3.Name = "lblWhere3"
        '
        'cboWhere11
        '
        Me.cboWhere11.Name = "cboWhere11"
        Me.cboWhere11.Size = New System.Drawing.Size(104, 20)
        '
        'cboWhere12
        '
        Me.cboWhere12.Name = "cboWhere12"
        Me.cboWhere12.Size = New System.Drawing.Size(104, 20)
        '
        'cboWhere21
        '
        Me.cboWhere21.Name = "cboWhere21"
        Me.cboWhere21.Size = New System.Drawing.Size(104, 20)
        '
        'FrmInvoiceDataOutput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(424, 499)
        Me.Name = "FrmInvoiceDataOutput"
        Me.Text = "請求データファイル出力"
        Me.Panel1.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        Me.grpWhere.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
