<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7PickPellelioFileOutput
    Inherits IT2InOutCtl.FrmV7OutputBase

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7PickPellelioFileOutput))
        Me.Panel1.SuspendLayout()
        Me.grp.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Size = New System.Drawing.Size(438, 449)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Size = New System.Drawing.Size(65, 55)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(272, 264)
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(384, 232)
        Me.LinkLabel1.Visible = False
        '
        'lblPath
        '
        Me.lblPath.Location = New System.Drawing.Point(16, 216)
        Me.lblPath.Visible = False
        '
        'txtOutPath
        '
        Me.txtOutPath.Location = New System.Drawing.Point(32, 232)
        Me.txtOutPath.Visible = False
        '
        'grp
        '
        Me.grp.Visible = False
        '
        'grpWhere
        '
        Me.grpWhere.Location = New System.Drawing.Point(24, 16)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'FrmV7PellelioFileOutput
        '
        Me.ClientSize = New System.Drawing.Size(422, 369)
        Me.Name = "FrmV7PellelioFileOutput"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grp.ResumeLayout(False)
        Me.grpWhere.ResumeLayout(False)
        Me.grpWhere.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
