Partial Class quateRenGM
    Inherits System.Windows.Forms.Form

    'Formがオーバーライドして Dispose を実行している場合、クリーンアップ コードを実行して
    'コンポーネントリストを消去してください
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "コントロール"
    Friend WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ctlPanelSellect As System.Windows.Forms.Panel
    Friend WithEvents ctlPanelMenu As System.Windows.Forms.Panel
    Friend WithEvents cboVender As System.Windows.Forms.ComboBox
    Friend WithEvents cboChain As System.Windows.Forms.ComboBox
    Friend WithEvents lblVender As System.Windows.Forms.Label
    Friend WithEvents lblChain As System.Windows.Forms.Label
    Protected WithEvents Button15 As System.Windows.Forms.Button
    Protected WithEvents Button14 As System.Windows.Forms.Button
    Protected WithEvents Button13 As System.Windows.Forms.Button
    Protected WithEvents Button12 As System.Windows.Forms.Button
    Protected WithEvents Button11 As System.Windows.Forms.Button
    Protected WithEvents Button10 As System.Windows.Forms.Button
    Protected WithEvents Button9 As System.Windows.Forms.Button
    Protected WithEvents Button8 As System.Windows.Forms.Button
    Protected WithEvents Button7 As System.Windows.Forms.Button
    Protected WithEvents Button6 As System.Windows.Forms.Button
    Protected WithEvents Button5 As System.Windows.Forms.Button
    Protected WithEvents Button4 As System.Windows.Forms.Button
    Protected WithEvents Button3 As System.Windows.Forms.Button
    Protected WithEvents Button2 As System.Windows.Forms.Button
    Protected WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbRireki As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbASP As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbIni As System.Windows.Forms.ToolBarButton
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbbSaport As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblnoAdmin As System.Windows.Forms.Label
    Friend WithEvents lblJXVersion As System.Windows.Forms.Label
    Friend WithEvents lblJXUseing As System.Windows.Forms.Label
    Friend WithEvents pnlNeoLicense As System.Windows.Forms.Panel
    Friend WithEvents btnInputLicense As System.Windows.Forms.Button
    Friend WithEvents lblReducedTaxRate As System.Windows.Forms.Label
    Friend WithEvents lblError As System.Windows.Forms.Label
#End Region

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(quateRenGM))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar()
        Me.tbbSaport = New System.Windows.Forms.ToolBarButton()
        Me.tbbRireki = New System.Windows.Forms.ToolBarButton()
        Me.tbbASP = New System.Windows.Forms.ToolBarButton()
        Me.tbbIni = New System.Windows.Forms.ToolBarButton()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlPanelSellect = New System.Windows.Forms.Panel()
        Me.lblJXUseing = New System.Windows.Forms.Label()
        Me.lblJXVersion = New System.Windows.Forms.Label()
        Me.lblnoAdmin = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblChain = New System.Windows.Forms.Label()
        Me.lblVender = New System.Windows.Forms.Label()
        Me.cboChain = New System.Windows.Forms.ComboBox()
        Me.cboVender = New System.Windows.Forms.ComboBox()
        Me.ctlPanelMenu = New System.Windows.Forms.Panel()
        Me.pnlNeoLicense = New System.Windows.Forms.Panel()
        Me.btnInputLicense = New System.Windows.Forms.Button()
        Me.lblReducedTaxRate = New System.Windows.Forms.Label()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblError = New System.Windows.Forms.Label()
        Me.ctlPanelSellect.SuspendLayout()
        Me.ctlPanelMenu.SuspendLayout()
        Me.pnlNeoLicense.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlToolBar
        '
        Me.ctlToolBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ctlToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbSaport, Me.tbbRireki, Me.tbbASP, Me.tbbIni, Me.tbbExit})
        Me.ctlToolBar.ButtonSize = New System.Drawing.Size(35, 40)
        Me.ctlToolBar.Divider = False
        Me.ctlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar.DropDownArrows = True
        Me.ctlToolBar.ImageList = Me.ctlImageList
        Me.ctlToolBar.Location = New System.Drawing.Point(440, 0)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(304, 55)
        Me.ctlToolBar.TabIndex = 0
        '
        'tbbSaport
        '
        Me.tbbSaport.ImageIndex = 4
        Me.tbbSaport.Name = "tbbSaport"
        Me.tbbSaport.Text = "サポート"
        '
        'tbbRireki
        '
        Me.tbbRireki.ImageIndex = 1
        Me.tbbRireki.Name = "tbbRireki"
        Me.tbbRireki.Text = "履歴"
        '
        'tbbASP
        '
        Me.tbbASP.ImageIndex = 4
        Me.tbbASP.Name = "tbbASP"
        Me.tbbASP.Text = "バージョン"
        '
        'tbbIni
        '
        Me.tbbIni.ImageIndex = 3
        Me.tbbIni.Name = "tbbIni"
        Me.tbbIni.Text = "初期設定"
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 0
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる"
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "")
        Me.ctlImageList.Images.SetKeyName(3, "")
        Me.ctlImageList.Images.SetKeyName(4, "")
        '
        'ctlPanelSellect
        '
        Me.ctlPanelSellect.BackColor = System.Drawing.Color.Beige
        Me.ctlPanelSellect.Controls.Add(Me.lblError)
        Me.ctlPanelSellect.Controls.Add(Me.lblJXUseing)
        Me.ctlPanelSellect.Controls.Add(Me.lblJXVersion)
        Me.ctlPanelSellect.Controls.Add(Me.lblnoAdmin)
        Me.ctlPanelSellect.Controls.Add(Me.Label1)
        Me.ctlPanelSellect.ForeColor = System.Drawing.Color.Blue
        Me.ctlPanelSellect.Location = New System.Drawing.Point(0, 54)
        Me.ctlPanelSellect.Name = "ctlPanelSellect"
        Me.ctlPanelSellect.Size = New System.Drawing.Size(744, 106)
        Me.ctlPanelSellect.TabIndex = 1
        '
        'lblJXUseing
        '
        Me.lblJXUseing.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJXUseing.ForeColor = System.Drawing.Color.Blue
        Me.lblJXUseing.Location = New System.Drawing.Point(563, 70)
        Me.lblJXUseing.Name = "lblJXUseing"
        Me.lblJXUseing.Size = New System.Drawing.Size(175, 23)
        Me.lblJXUseing.TabIndex = 8
        Me.lblJXUseing.Text = "ＪＸ手順利用中"
        Me.lblJXUseing.Visible = False
        '
        'lblJXVersion
        '
        Me.lblJXVersion.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblJXVersion.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblJXVersion.Location = New System.Drawing.Point(563, 40)
        Me.lblJXVersion.Name = "lblJXVersion"
        Me.lblJXVersion.Size = New System.Drawing.Size(175, 23)
        Me.lblJXVersion.TabIndex = 7
        Me.lblJXVersion.Text = "ＪＸ手順対応版"
        Me.lblJXVersion.Visible = False
        '
        'lblnoAdmin
        '
        Me.lblnoAdmin.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblnoAdmin.ForeColor = System.Drawing.Color.ForestGreen
        Me.lblnoAdmin.Location = New System.Drawing.Point(563, 7)
        Me.lblnoAdmin.Name = "lblnoAdmin"
        Me.lblnoAdmin.Size = New System.Drawing.Size(175, 23)
        Me.lblnoAdmin.TabIndex = 6
        Me.lblnoAdmin.Text = "管理者権限なし版"
        Me.lblnoAdmin.Visible = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Beige
        Me.Label1.Image = DirectCast(resources.GetObject("Label1.Image"), System.Drawing.Image)
        Me.Label1.Location = New System.Drawing.Point(240, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(272, 88)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'lblChain
        '
        Me.lblChain.AutoSize = True
        Me.lblChain.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblChain.Location = New System.Drawing.Point(32, 8)
        Me.lblChain.Name = "lblChain"
        Me.lblChain.Size = New System.Drawing.Size(46, 12)
        Me.lblChain.TabIndex = 3
        Me.lblChain.Text = "lblChain"
        '
        'lblVender
        '
        Me.lblVender.AutoSize = True
        Me.lblVender.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblVender.Location = New System.Drawing.Point(376, 8)
        Me.lblVender.Name = "lblVender"
        Me.lblVender.Size = New System.Drawing.Size(53, 12)
        Me.lblVender.TabIndex = 2
        Me.lblVender.Text = "lblVender"
        '
        'cboChain
        '
        Me.cboChain.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboChain.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboChain.Location = New System.Drawing.Point(32, 24)
        Me.cboChain.Name = "cboChain"
        Me.cboChain.Size = New System.Drawing.Size(300, 20)
        Me.cboChain.TabIndex = 0
        '
        'cboVender
        '
        Me.cboVender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVender.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboVender.Location = New System.Drawing.Point(384, 24)
        Me.cboVender.Name = "cboVender"
        Me.cboVender.Size = New System.Drawing.Size(300, 20)
        Me.cboVender.TabIndex = 1
        '
        'ctlPanelMenu
        '
        Me.ctlPanelMenu.BackColor = System.Drawing.Color.Beige
        Me.ctlPanelMenu.Controls.Add(Me.pnlNeoLicense)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox10)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox7)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox8)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox9)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox2)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox3)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox4)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox5)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox6)
        Me.ctlPanelMenu.Controls.Add(Me.PictureBox1)
        Me.ctlPanelMenu.Controls.Add(Me.Button15)
        Me.ctlPanelMenu.Controls.Add(Me.Button14)
        Me.ctlPanelMenu.Controls.Add(Me.Button13)
        Me.ctlPanelMenu.Controls.Add(Me.Button12)
        Me.ctlPanelMenu.Controls.Add(Me.Button11)
        Me.ctlPanelMenu.Controls.Add(Me.Button10)
        Me.ctlPanelMenu.Controls.Add(Me.Button9)
        Me.ctlPanelMenu.Controls.Add(Me.Button8)
        Me.ctlPanelMenu.Controls.Add(Me.Button7)
        Me.ctlPanelMenu.Controls.Add(Me.Button6)
        Me.ctlPanelMenu.Controls.Add(Me.Button5)
        Me.ctlPanelMenu.Controls.Add(Me.Button4)
        Me.ctlPanelMenu.Controls.Add(Me.Button3)
        Me.ctlPanelMenu.Controls.Add(Me.Button2)
        Me.ctlPanelMenu.Controls.Add(Me.Button1)
        Me.ctlPanelMenu.Controls.Add(Me.cboVender)
        Me.ctlPanelMenu.Controls.Add(Me.cboChain)
        Me.ctlPanelMenu.Controls.Add(Me.lblChain)
        Me.ctlPanelMenu.Controls.Add(Me.lblVender)
        Me.ctlPanelMenu.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ctlPanelMenu.Location = New System.Drawing.Point(0, 160)
        Me.ctlPanelMenu.Name = "ctlPanelMenu"
        Me.ctlPanelMenu.Size = New System.Drawing.Size(744, 331)
        Me.ctlPanelMenu.TabIndex = 2
        '
        'pnlNeoLicense
        '
        Me.pnlNeoLicense.BackColor = System.Drawing.Color.Salmon
        Me.pnlNeoLicense.Controls.Add(Me.btnInputLicense)
        Me.pnlNeoLicense.Controls.Add(Me.lblReducedTaxRate)
        Me.pnlNeoLicense.Location = New System.Drawing.Point(66, 55)
        Me.pnlNeoLicense.Name = "pnlNeoLicense"
        Me.pnlNeoLicense.Size = New System.Drawing.Size(665, 47)
        Me.pnlNeoLicense.TabIndex = 47
        Me.pnlNeoLicense.Visible = False
        '
        'btnInputLicense
        '
        Me.btnInputLicense.BackColor = System.Drawing.SystemColors.Control
        Me.btnInputLicense.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInputLicense.ForeColor = System.Drawing.Color.Black
        Me.btnInputLicense.Location = New System.Drawing.Point(565, 4)
        Me.btnInputLicense.Name = "btnInputLicense"
        Me.btnInputLicense.Size = New System.Drawing.Size(89, 39)
        Me.btnInputLicense.TabIndex = 1
        Me.btnInputLicense.Text = "ライセンス入力"
        Me.btnInputLicense.UseVisualStyleBackColor = False
        '
        'lblReducedTaxRate
        '
        Me.lblReducedTaxRate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReducedTaxRate.ForeColor = System.Drawing.Color.White
        Me.lblReducedTaxRate.Location = New System.Drawing.Point(10, 8)
        Me.lblReducedTaxRate.Name = "lblReducedTaxRate"
        Me.lblReducedTaxRate.Size = New System.Drawing.Size(549, 35)
        Me.lblReducedTaxRate.TabIndex = 0
        Me.lblReducedTaxRate.Text = "ＪＸ手順を利用するには通信モジュールACMSLiteNeoの利用ライセンス購入が必要です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ライセンスを購入し、ライセンスを入力してください。"
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(13, 58)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(18, 240)
        Me.PictureBox10.TabIndex = 45
        Me.PictureBox10.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(682, 57)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(20, 240)
        Me.PictureBox7.TabIndex = 42
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(440, 58)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(75, 240)
        Me.PictureBox8.TabIndex = 43
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(199, 58)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(76, 239)
        Me.PictureBox9.TabIndex = 44
        Me.PictureBox9.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(16, 97)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(680, 18)
        Me.PictureBox2.TabIndex = 37
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(15, 147)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(680, 18)
        Me.PictureBox3.TabIndex = 38
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(18, 197)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(680, 18)
        Me.PictureBox4.TabIndex = 39
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(24, 246)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(680, 19)
        Me.PictureBox5.TabIndex = 40
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(16, 296)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(680, 12)
        Me.PictureBox6.TabIndex = 41
        Me.PictureBox6.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(16, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(680, 5)
        Me.PictureBox1.TabIndex = 36
        Me.PictureBox1.TabStop = False
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button15.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button15.ForeColor = System.Drawing.Color.Blue
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(510, 260)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(179, 42)
        Me.Button15.TabIndex = 35
        Me.Button15.Text = "Button15"
        Me.Button15.UseVisualStyleBackColor = False
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button14.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button14.ForeColor = System.Drawing.Color.Blue
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(510, 210)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(179, 42)
        Me.Button14.TabIndex = 34
        Me.Button14.Text = "Button14"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button13.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button13.ForeColor = System.Drawing.Color.Blue
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(510, 160)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(179, 42)
        Me.Button13.TabIndex = 33
        Me.Button13.Text = "Button13"
        Me.Button13.UseVisualStyleBackColor = False
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button12.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button12.ForeColor = System.Drawing.Color.Blue
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(510, 110)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(179, 42)
        Me.Button12.TabIndex = 32
        Me.Button12.Text = "Button12"
        Me.Button12.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.ForeColor = System.Drawing.Color.Blue
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(510, 60)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(179, 42)
        Me.Button11.TabIndex = 31
        Me.Button11.Text = "Button11"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button10.ForeColor = System.Drawing.Color.Blue
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(270, 260)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(179, 42)
        Me.Button10.TabIndex = 29
        Me.Button10.Text = "Button10"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button9.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button9.ForeColor = System.Drawing.Color.Blue
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(270, 210)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(179, 42)
        Me.Button9.TabIndex = 28
        Me.Button9.Text = "Button9"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button8.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button8.ForeColor = System.Drawing.Color.Blue
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(25, 160)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(179, 42)
        Me.Button8.TabIndex = 27
        Me.Button8.Text = "Button8"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button7.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button7.ForeColor = System.Drawing.Color.Blue
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(270, 110)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(179, 42)
        Me.Button7.TabIndex = 26
        Me.Button7.Text = "Button7"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button6.ForeColor = System.Drawing.Color.Blue
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(270, 60)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(179, 42)
        Me.Button6.TabIndex = 25
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button5.ForeColor = System.Drawing.Color.Blue
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(25, 260)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(179, 42)
        Me.Button5.TabIndex = 24
        Me.Button5.Text = "Button5"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button4.ForeColor = System.Drawing.Color.Blue
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(25, 210)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(179, 42)
        Me.Button4.TabIndex = 23
        Me.Button4.Text = "Button4"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button3.ForeColor = System.Drawing.Color.Blue
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(270, 160)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(179, 42)
        Me.Button3.TabIndex = 22
        Me.Button3.Text = "Button3"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button2.ForeColor = System.Drawing.Color.Blue
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(25, 110)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 42)
        Me.Button2.TabIndex = 21
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(25, 60)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(183, 44)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'lblError
        '
        Me.lblError.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.Red
        Me.lblError.Location = New System.Drawing.Point(6, 5)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(199, 96)
        Me.lblError.TabIndex = 9
        Me.lblError.Visible = False
        '
        'quateRenGM
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(744, 475)
        Me.Controls.Add(Me.ctlPanelMenu)
        Me.Controls.Add(Me.ctlPanelSellect)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "quateRenGM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ctlPanelSellect.ResumeLayout(False)
        Me.ctlPanelMenu.ResumeLayout(False)
        Me.ctlPanelMenu.PerformLayout()
        Me.pnlNeoLicense.ResumeLayout(False)
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
