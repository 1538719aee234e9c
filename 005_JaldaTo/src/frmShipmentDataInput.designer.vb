Partial Class frmShipmentDataInput
	Inherits IT2InOutCtl.frmInputBase

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If

		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
	'Windows フォーム デザイナーを使用して変更してください。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOrderDataInput))
		Me.Panel1.SuspendLayout()
		Me.grpForm.SuspendLayout()
		Me.SuspendLayout()
		'RdoFix
		Me.RdoFix.Name = "RdoFix"
		'ImageList1
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		'lblPath
		Me.lblPath.Name = "lblPath"
		'Panel1
		Me.Panel1.Name = "Panel1"
		'Button1
		Me.Button1.Name = "Button1"
		'LinkLabel1
		Me.LinkLabel1.Name = "LinkLabel1"
		'txtInFile
		Me.txtInFile.Name = "txtInFile"
		'RdoXml
		Me.RdoXml.Name = "RdoXml"
		'RdoCsv
		Me.RdoCsv.Name = "RdoCsv"
		'ToolBar1
		Me.ToolBar1.Name = "ToolBar1"
		'grpForm
		Me.grpForm.Name = "grpForm"
		'frmShipmentDataInput
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(424, 358)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmShipmentDataInput"
		Me.Panel1.ResumeLayout(False)
		Me.grpForm.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
