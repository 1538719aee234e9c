<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7InvoiceDataOutputForNorritro
    Inherits System.Windows.Forms.Form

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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7InvoiceDataOutputForNorritro))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpWhere = New System.Windows.Forms.GroupBox
        Me.lblWhere = New System.Windows.Forms.Label
        Me.cboWhere = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lbltargetDir = New System.Windows.Forms.Label
        Me.txttargetDir = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.txtPayDate = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblPayDate = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.btnOutPut = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Green
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(365, 3)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar1.TabIndex = 0
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる(F12)"
        Me.ToolBarButton1.ToolTipText = "画面を終了します"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpWhere)
        Me.Panel1.Controls.Add(Me.lbltargetDir)
        Me.Panel1.Controls.Add(Me.txttargetDir)
        Me.Panel1.Controls.Add(Me.grpInput)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.btnOutPut)
        Me.Panel1.Location = New System.Drawing.Point(0, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(427, 304)
        Me.Panel1.TabIndex = 5
        '
        'grpWhere
        '
        Me.grpWhere.Controls.Add(Me.lblWhere)
        Me.grpWhere.Controls.Add(Me.cboWhere)
        Me.grpWhere.Location = New System.Drawing.Point(15, 17)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(350, 75)
        Me.grpWhere.TabIndex = 1
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "選択項目"
        '
        'lblWhere
        '
        Me.lblWhere.Location = New System.Drawing.Point(18, 35)
        Me.lblWhere.Name = "lblWhere"
        Me.lblWhere.Size = New System.Drawing.Size(81, 16)
        Me.lblWhere.TabIndex = 26
        Me.lblWhere.Text = "社"
        '
        'cboWhere
        '
        Me.cboWhere.AllowLower = False
        Me.cboWhere.AllowNumber = False
        Me.cboWhere.AllowUpper = False
        Me.cboWhere.BackColorSet = ""
        Me.cboWhere.DecimalPlace = 0
        Me.cboWhere.FormatText = ""
        Me.cboWhere.Fraction_Mode = False
        Me.cboWhere.FractionType = 1
        Me.cboWhere.HankakuOnly = False
        Me.cboWhere.HighlightText = True
        Me.cboWhere.Location = New System.Drawing.Point(115, 32)
        Me.cboWhere.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere.MustBe = False
        Me.cboWhere.Name = "cboWhere"
        Me.cboWhere.ObjectJpName = ""
        Me.cboWhere.PressSearchMode = 0
        Me.cboWhere.Size = New System.Drawing.Size(172, 20)
        Me.cboWhere.SplitChr = ":"
        Me.cboWhere.SplitMode = 0
        Me.cboWhere.TabIndex = 2
        Me.cboWhere.Text = "0"
        Me.cboWhere.TextMode = 0
        Me.cboWhere.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboWhere.ZenkakuOnly = False
        '
        'lbltargetDir
        '
        Me.lbltargetDir.Location = New System.Drawing.Point(13, 191)
        Me.lbltargetDir.Name = "lbltargetDir"
        Me.lbltargetDir.Size = New System.Drawing.Size(133, 13)
        Me.lbltargetDir.TabIndex = 27
        Me.lbltargetDir.Text = "出力場所"
        '
        'txttargetDir
        '
        Me.txttargetDir.AllowLower = False
        Me.txttargetDir.AllowNumber = False
        Me.txttargetDir.AllowUpper = False
        Me.txttargetDir.BackColorSet = ""
        Me.txttargetDir.DecimalPlace = 0
        Me.txttargetDir.FormatText = "###,###,##0"
        Me.txttargetDir.FractionMode = False
        Me.txttargetDir.FractionType = 1
        Me.txttargetDir.HankakuOnly = False
        Me.txttargetDir.HighlightText = True
        Me.txttargetDir.Location = New System.Drawing.Point(15, 216)
        Me.txttargetDir.MaxLength = 0
        Me.txttargetDir.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txttargetDir.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txttargetDir.MustBe = False
        Me.txttargetDir.Name = "txttargetDir"
        Me.txttargetDir.ObjectJpName = ""
        Me.txttargetDir.Size = New System.Drawing.Size(350, 19)
        Me.txttargetDir.TabIndex = 5
        Me.txttargetDir.Tag = ""
        Me.txttargetDir.Text = "0"
        Me.txttargetDir.TextMode = 0
        Me.txttargetDir.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txttargetDir.Visible = False
        Me.txttargetDir.ZenkakuOnly = False
        '
        'grpInput
        '
        Me.grpInput.Controls.Add(Me.txtPayDate)
        Me.grpInput.Controls.Add(Me.lblPayDate)
        Me.grpInput.Location = New System.Drawing.Point(15, 98)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(350, 75)
        Me.grpInput.TabIndex = 3
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "入力項目"
        '
        'txtPayDate
        '
        Me.txtPayDate.AllowLower = False
        Me.txtPayDate.AllowNumber = False
        Me.txtPayDate.AllowUpper = False
        Me.txtPayDate.BackColorSet = ""
        Me.txtPayDate.DecimalPlace = 0
        Me.txtPayDate.FormatText = "###,###,##0"
        Me.txtPayDate.FractionMode = False
        Me.txtPayDate.FractionType = 1
        Me.txtPayDate.HankakuOnly = False
        Me.txtPayDate.HighlightText = True
        Me.txtPayDate.Location = New System.Drawing.Point(115, 32)
        Me.txtPayDate.MaxLength = 0
        Me.txtPayDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPayDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPayDate.MustBe = False
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ObjectJpName = ""
        Me.txtPayDate.Size = New System.Drawing.Size(109, 19)
        Me.txtPayDate.TabIndex = 4
        Me.txtPayDate.Tag = ""
        Me.txtPayDate.Text = "0"
        Me.txtPayDate.TextMode = 0
        Me.txtPayDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPayDate.Visible = False
        Me.txtPayDate.ZenkakuOnly = False
        '
        'lblPayDate
        '
        Me.lblPayDate.Location = New System.Drawing.Point(18, 35)
        Me.lblPayDate.Name = "lblPayDate"
        Me.lblPayDate.Size = New System.Drawing.Size(81, 16)
        Me.lblPayDate.TabIndex = 26
        Me.lblPayDate.Text = "支払日"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(371, 218)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(33, 13)
        Me.LinkLabel1.TabIndex = 6
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "参照"
        '
        'btnOutPut
        '
        Me.btnOutPut.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnOutPut.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutPut.Location = New System.Drawing.Point(244, 254)
        Me.btnOutPut.Name = "btnOutPut"
        Me.btnOutPut.Size = New System.Drawing.Size(160, 32)
        Me.btnOutPut.TabIndex = 7
        Me.btnOutPut.Text = "出力"
        Me.btnOutPut.UseVisualStyleBackColor = False
        '
        'FrmV7InvoiceDataOutputForNorritro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(426, 365)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7InvoiceDataOutputForNorritro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "請求データ出力"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.grpInput.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblPayDate As System.Windows.Forms.Label
    Friend WithEvents btnOutPut As System.Windows.Forms.Button
    Friend WithEvents txttargetDir As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPayDate As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lbltargetDir As System.Windows.Forms.Label
    Friend WithEvents cboWhere As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    Friend WithEvents lblWhere As System.Windows.Forms.Label

End Class
