<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7CamtDataOutput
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
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents txtOutputPath As System.Windows.Forms.TextBox
    Friend WithEvents lblOutPutFilePath As System.Windows.Forms.Label
    Friend WithEvents btnOutPut As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents grpWhere As System.Windows.Forms.GroupBox
    Friend WithEvents lblRecDate As System.Windows.Forms.Label
    Friend WithEvents cboRecDate As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7CamtDataOutput))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.grpWhere = New System.Windows.Forms.GroupBox()
        Me.lblRecDate = New System.Windows.Forms.Label()
        Me.cboRecDate = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.txtOutputPath = New System.Windows.Forms.TextBox()
        Me.lblOutPutFilePath = New System.Windows.Forms.Label()
        Me.btnOutPut = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Panel1.SuspendLayout()
        Me.grpWhere.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpWhere)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.lblMsg)
        Me.Panel1.Controls.Add(Me.txtOutputPath)
        Me.Panel1.Controls.Add(Me.lblOutPutFilePath)
        Me.Panel1.Controls.Add(Me.btnOutPut)
        Me.Panel1.Location = New System.Drawing.Point(-1, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(428, 213)
        Me.Panel1.TabIndex = 3
        '
        'grpWhere
        '
        Me.grpWhere.Controls.Add(Me.lblRecDate)
        Me.grpWhere.Controls.Add(Me.cboRecDate)
        Me.grpWhere.Location = New System.Drawing.Point(14, 37)
        Me.grpWhere.Name = "grpWhere"
        Me.grpWhere.Size = New System.Drawing.Size(398, 69)
        Me.grpWhere.TabIndex = 31
        Me.grpWhere.TabStop = False
        Me.grpWhere.Text = "出力条件"
        '
        'lblRecDate
        '
        Me.lblRecDate.Location = New System.Drawing.Point(19, 32)
        Me.lblRecDate.Name = "lblRecDate"
        Me.lblRecDate.Size = New System.Drawing.Size(79, 16)
        Me.lblRecDate.TabIndex = 27
        Me.lblRecDate.Text = "受信日時"
        '
        'cboRecDate
        '
        Me.cboRecDate.AllowLower = False
        Me.cboRecDate.AllowNumber = False
        Me.cboRecDate.AllowUpper = False
        Me.cboRecDate.BackColorSet = ""
        Me.cboRecDate.DecimalPlace = 0
        Me.cboRecDate.FormatText = ""
        Me.cboRecDate.Fraction_Mode = False
        Me.cboRecDate.FractionType = 1
        Me.cboRecDate.HankakuOnly = False
        Me.cboRecDate.HighlightText = True
        Me.cboRecDate.Location = New System.Drawing.Point(147, 29)
        Me.cboRecDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboRecDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboRecDate.MustBe = False
        Me.cboRecDate.Name = "cboRecDate"
        Me.cboRecDate.ObjectJpName = ""
        Me.cboRecDate.PressSearchMode = 0
        Me.cboRecDate.Size = New System.Drawing.Size(154, 20)
        Me.cboRecDate.SplitChr = ":"
        Me.cboRecDate.SplitMode = 0
        Me.cboRecDate.TabIndex = 1
        Me.cboRecDate.Text = "2014/10/08 11:11:18.123"
        Me.cboRecDate.TextMode = 0
        Me.cboRecDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboRecDate.ZenkakuOnly = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(380, 126)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(33, 13)
        Me.LinkLabel1.TabIndex = 30
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "参照"
        '
        'lblMsg
        '
        Me.lblMsg.Location = New System.Drawing.Point(12, 16)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(402, 18)
        Me.lblMsg.TabIndex = 28
        Me.lblMsg.Text = "出力条件・出力先フォルダを指定して出力処理開始ボタンを押してください。"
        '
        'txtOutputPath
        '
        Me.txtOutputPath.Location = New System.Drawing.Point(98, 124)
        Me.txtOutputPath.Name = "txtOutputPath"
        Me.txtOutputPath.Size = New System.Drawing.Size(276, 19)
        Me.txtOutputPath.TabIndex = 27
        '
        'lblOutPutFilePath
        '
        Me.lblOutPutFilePath.Location = New System.Drawing.Point(11, 127)
        Me.lblOutPutFilePath.Name = "lblOutPutFilePath"
        Me.lblOutPutFilePath.Size = New System.Drawing.Size(79, 16)
        Me.lblOutPutFilePath.TabIndex = 26
        Me.lblOutPutFilePath.Text = "出力先フォルダ"
        '
        'btnOutPut
        '
        Me.btnOutPut.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.btnOutPut.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutPut.Location = New System.Drawing.Point(252, 161)
        Me.btnOutPut.Name = "btnOutPut"
        Me.btnOutPut.Size = New System.Drawing.Size(160, 32)
        Me.btnOutPut.TabIndex = 1
        Me.btnOutPut.Text = "出力処理開始"
        Me.btnOutPut.UseVisualStyleBackColor = False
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
        Me.ToolBar1.Location = New System.Drawing.Point(364, 1)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(60, 55)
        Me.ToolBar1.TabIndex = 4
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Text = "閉じる(F12)"
        Me.ToolBarButton1.ToolTipText = "画面を終了します"
        '
        'FrmV7CamtDataOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(427, 264)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmV7CamtDataOutput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "振込入金通知データファイル出力"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.grpWhere.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
