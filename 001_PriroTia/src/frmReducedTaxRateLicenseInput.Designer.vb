<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReducedTaxRateLicenseInput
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReducedTaxRateLicenseInput))
        Me.lblMsg2 = New System.Windows.Forms.Label
        Me.lblLicense = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnInPut = New System.Windows.Forms.Button
        Me.txtLicenseKey = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblMsg1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblMsg2
        '
        Me.lblMsg2.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg2.Location = New System.Drawing.Point(35, 86)
        Me.lblMsg2.Name = "lblMsg2"
        Me.lblMsg2.Size = New System.Drawing.Size(368, 48)
        Me.lblMsg2.TabIndex = 11
        Me.lblMsg2.Text = "軽減税率対応ライセンスキーを入力してください"
        '
        'lblLicense
        '
        Me.lblLicense.BackColor = System.Drawing.Color.Transparent
        Me.lblLicense.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLicense.Location = New System.Drawing.Point(51, 144)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(352, 24)
        Me.lblLicense.TabIndex = 10
        Me.lblLicense.Text = "軽減税率対応ライセンス"
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(267, 214)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(128, 24)
        Me.btnClose.TabIndex = 9
        Me.btnClose.Text = "キャンセル"
        '
        'btnInPut
        '
        Me.btnInPut.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnInPut.Location = New System.Drawing.Point(35, 214)
        Me.btnInPut.Name = "btnInPut"
        Me.btnInPut.Size = New System.Drawing.Size(128, 24)
        Me.btnInPut.TabIndex = 8
        Me.btnInPut.Text = "登　録"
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
        Me.txtLicenseKey.Location = New System.Drawing.Point(83, 168)
        Me.txtLicenseKey.MaxLength = 50
        Me.txtLicenseKey.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.MustBe = False
        Me.txtLicenseKey.Name = "txtLicenseKey"
        Me.txtLicenseKey.ObjectJpName = ""
        Me.txtLicenseKey.Size = New System.Drawing.Size(256, 22)
        Me.txtLicenseKey.TabIndex = 7
        Me.txtLicenseKey.Text = "0"
        Me.txtLicenseKey.TextMode = 0
        Me.txtLicenseKey.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtLicenseKey.ZenkakuOnly = False
        '
        'lblMsg1
        '
        Me.lblMsg1.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg1.Location = New System.Drawing.Point(35, 13)
        Me.lblMsg1.Name = "lblMsg1"
        Me.lblMsg1.Size = New System.Drawing.Size(380, 64)
        Me.lblMsg1.TabIndex = 6
        Me.lblMsg1.Text = "軽減税率対応バージョンのパターンファイルをご使用になるにはライセンスの入力が必要になります"
        '
        'frmReducedTaxRateLicenseInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(438, 268)
        Me.Controls.Add(Me.lblMsg2)
        Me.Controls.Add(Me.lblLicense)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnInPut)
        Me.Controls.Add(Me.txtLicenseKey)
        Me.Controls.Add(Me.lblMsg1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReducedTaxRateLicenseInput"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "軽減税率対応ライセンス登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMsg2 As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnInPut As System.Windows.Forms.Button
    Friend WithEvents txtLicenseKey As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblMsg1 As System.Windows.Forms.Label
End Class
