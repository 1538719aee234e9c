Partial Class frmPackingLicenseInput
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtLicenseKey As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents btnInPut As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptionLicenseInput))
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txtLicenseKey = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.btnInPut = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.Transparent
        Me.lbl1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl1.Location = New System.Drawing.Point(40, 32)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(368, 40)
        Me.lbl1.TabIndex = 0
        Me.lbl1.Text = "出荷梱包（紐付けあり）タイプをご使用になるには" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ラ" & _
            "イセンスの入力が必要になります"
        '
        'txtLicenseKey
        '
        Me.txtLicenseKey.AllowLower = False
        Me.txtLicenseKey.AllowNumber = False
        Me.txtLicenseKey.AllowUpper = False
        Me.txtLicenseKey.BackColorSet = ""
        Me.txtLicenseKey.DecimalPlace = 0
        Me.txtLicenseKey.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLicenseKey.FormatText = ""
        Me.txtLicenseKey.FractionMode = False
        Me.txtLicenseKey.FractionType = 1
        Me.txtLicenseKey.HankakuOnly = True
        Me.txtLicenseKey.HighlightText = True
        Me.txtLicenseKey.Location = New System.Drawing.Point(88, 160)
        Me.txtLicenseKey.MaxLength = 50
        Me.txtLicenseKey.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.MustBe = False
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.ObjectJpName = ""
        Me.txtLicenseKey.Size = New System.Drawing.Size(256, 22)
        Me.txtLicenseKey.TabIndex = 1
        Me.txtLicenseKey.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeConstants.Normal
        Me.txtLicenseKey.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.ZenkakuOnly = False
        '
        'btnInPut
        '
        Me.btnInPut.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInPut.Location = New System.Drawing.Point(40, 216)
        Me.btnInPut.Name = "btnInPut"
        Me.btnInPut.Size = New System.Drawing.Size(128, 24)
        Me.btnInPut.TabIndex = 2
        Me.btnInPut.Text = "登　録"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(272, 216)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "キャンセル"
        '
        'lblLicense
        '
        Me.lblLicense.BackColor = System.Drawing.Color.Transparent
        Me.lblLicense.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLicense.Location = New System.Drawing.Point(56, 136)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(376, 24)
        Me.lblLicense.TabIndex = 4
        Me.lblLicense.Text = "出荷梱包（紐付けあり）タイプ対応ライセンス"
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.Transparent
        Me.lbl2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl2.Location = New System.Drawing.Point(40, 80)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(368, 52)
        Me.lbl2.TabIndex = 5
        Me.lbl2.Text = "出荷梱包（紐付けあり）タイプ対応ライセンスキーを入力して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ください"
        '
        'frmPackingLicenseInput
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(438, 268)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInPut)
        Me.Controls.Add(Me.txtLicenseKey)
        Me.Controls.Add(Me.lbl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionLicenseInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "出荷梱包（紐付けあり）タイプライセンス入力画面"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
