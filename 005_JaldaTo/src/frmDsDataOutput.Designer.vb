Partial Class frmDsDataOutput

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使って変更できます。
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDsDataOutput))
        Me.Panel1.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtWhere52
        '
        Me.txtWhere52.Name = "txtWhere52"
        '
        'lblWhere5
        '
        Me.lblWhere5.Name = "lblWhere5"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        '
        'cboWhere51
        '
        Me.cboWhere51.Name = "cboWhere51"
        Me.cboWhere51.Size = New System.Drawing.Size(104, 20)
        '
        'cboWhere52
        '
        Me.cboWhere52.Name = "cboWhere52"
        Me.cboWhere52.Size = New System.Drawing.Size(104, 20)
        '
        'ToolBar1
        '
        Me.ToolBar1.Name = "ToolBar1"
        '
        'lblFrom5
        '
        Me.lblFrom5.Name = "lblFrom5"
        '
        'txtWhere41
        '
        Me.txtWhere41.Name = "txtWhere41"
        '
        'txtWhere42
        '
        Me.txtWhere42.Name = "txtWhere42"
        '
        'lblWhere4
        '
        Me.lblWhere4.Name = "lblWhere4"
        '
        'cboWhere41
        '
        Me.cboWhere41.Name = "cboWhere41"
        Me.cboWhere41.Size = New System.Drawing.Size(104, 20)
        '
        'cboWhere42
        '
        Me.cboWhere42.Name = "cboWhere42"
        Me.cboWhere42.Size = New System.Drawing.Size(104, 20)
        '
        'lblFrom4
        '
        Me.lblFrom4.Name = "lblFrom4"
        '
        'lblFrom3
        '
        Me.lblFrom3.Name = "lblFrom3"
        '
        'lblFrom2
        '
        Me.lblFrom2.Name = "lblFrom2"
        '
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        '
        'lblFrom1
        '
        Me.lblFrom1.Name = "lblFrom1"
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
        'txtOutPath
        '
        Me.txtOutPath.MaxLength = 259
        Me.txtOutPath.Name = "txtOutPath"
        '
        'txtWhere21
        '
        Me.txtWhere21.Name = "txtWhere21"
        '
        'grp
        '
        Me.grp.Name = "grp"
        '
        'txtWhere12
        '
        Me.txtWhere12.Name = "txtWhere12"
        '
        'grpWhere
        '
        Me.grpWhere.Name = "grpWhere"
        '
        'lblWhere1
        '
        Me.lblWhere1.Name = "lblWhere1"
        '
        'txtWhere11
        '
        Me.txtWhere11.Name = "txtWhere11"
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
        'cboWhere32
        '
        Me.cboWhere32.Name = "cboWhere32"
        Me.cboWhere32.Size = New System.Drawing.Size(104, 20)
        '
        'lblPath
        '
        Me.lblPath.Name = "lblPath"
        '
        'cboWhere31
        '
        Me.cboWhere31.Name = "cboWhere31"
        Me.cboWhere31.Size = New System.Drawing.Size(104, 20)
        '
        'txtWhere51
        '
        Me.txtWhere51.Name = "txtWhere51"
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
        'Button1
        '
        Me.Button1.Name = "Button1"
        '
        'rdoCsv
        '
        Me.rdoCsv.Name = "rdoCsv"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Name = "LinkLabel1"
        '
        'cboWhere22
        '
        Me.cboWhere22.Name = "cboWhere22"
        Me.cboWhere22.Size = New System.Drawing.Size(104, 20)
        '
        'rdoXml
        '
        Me.rdoXml.Name = "rdoXml"
        '
        'rdoFix
        '
        Me.rdoFix.Name = "rdoFix"
        '
        'frmDsDataOutput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(422, 500)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDsDataOutput"
        Me.Panel1.ResumeLayout(False)
        Me.grp.ResumeLayout(False)
        Me.grpWhere.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
