Imports IT2CommonLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7CoopSellerMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7CoopSellerMaster))
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.txtAECode = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblAECode = New System.Windows.Forms.Label
        Me.lblClaimCode = New System.Windows.Forms.Label
        Me.txtClaimCode = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblAccountCode = New System.Windows.Forms.Label
        Me.txtAccountCode = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblSellerCode = New System.Windows.Forms.Label
        Me.txtSellerCode = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblCreate = New System.Windows.Forms.Label
        Me.txtUserNameKana = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUserName = New System.Windows.Forms.Label
        Me.lblUserNameKana = New System.Windows.Forms.Label
        Me.txtUserName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.cmbUserCode = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblUserCode = New System.Windows.Forms.Label
        Me.ctlDataPanel.SuspendLayout()
        Me.ctlKeyPanel.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ctlImageList.Images.SetKeyName(5, "")
        '
        'ctlToolBar_Exit
        '
        Me.ctlToolBar_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBar_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar_Exit.Divider = False
        Me.ctlToolBar_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar_Exit.DropDownArrows = True
        Me.ctlToolBar_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(400, 4)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 9
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 2
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'ctlToolBar
        '
        Me.ctlToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbHome, Me.tbbNew, Me.tbbUpdate, Me.tbbDelete, Me.tbbCommit})
        Me.ctlToolBar.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBar.Divider = False
        Me.ctlToolBar.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBar.DropDownArrows = True
        Me.ctlToolBar.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBar.ImageList = Me.ctlImageList
        Me.ctlToolBar.Location = New System.Drawing.Point(4, 4)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(270, 55)
        Me.ctlToolBar.TabIndex = 8
        '
        'tbbHome
        '
        Me.tbbHome.ImageIndex = 1
        Me.tbbHome.Name = "tbbHome"
        Me.tbbHome.Text = "取消(F9)"
        Me.tbbHome.ToolTipText = "入力の取り消しを行います"
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Name = "tbbNew"
        Me.tbbNew.Text = "新規(F2)"
        Me.tbbNew.ToolTipText = "新しい情報を登録します"
        '
        'tbbUpdate
        '
        Me.tbbUpdate.ImageIndex = 4
        Me.tbbUpdate.Name = "tbbUpdate"
        Me.tbbUpdate.Text = "変更(F3)"
        Me.tbbUpdate.ToolTipText = "既存の情報を更新します"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 5
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Text = "削除(F8)"
        Me.tbbDelete.ToolTipText = "既存の情報を削除します"
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Name = "tbbCommit"
        Me.tbbCommit.Text = "保存(F4)"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.txtAECode)
        Me.ctlDataPanel.Controls.Add(Me.lblAECode)
        Me.ctlDataPanel.Controls.Add(Me.lblClaimCode)
        Me.ctlDataPanel.Controls.Add(Me.txtClaimCode)
        Me.ctlDataPanel.Controls.Add(Me.lblAccountCode)
        Me.ctlDataPanel.Controls.Add(Me.txtAccountCode)
        Me.ctlDataPanel.Controls.Add(Me.lblSellerCode)
        Me.ctlDataPanel.Controls.Add(Me.txtSellerCode)
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate)
        Me.ctlDataPanel.Controls.Add(Me.txtUserNameKana)
        Me.ctlDataPanel.Controls.Add(Me.lblUserName)
        Me.ctlDataPanel.Controls.Add(Me.lblUserNameKana)
        Me.ctlDataPanel.Controls.Add(Me.txtUserName)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-3, 123)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(478, 269)
        Me.ctlDataPanel.TabIndex = 7
        '
        'txtAECode
        '
        Me.txtAECode.AllowLower = False
        Me.txtAECode.AllowNumber = False
        Me.txtAECode.AllowUpper = False
        Me.txtAECode.BackColorSet = ""
        Me.txtAECode.DecimalPlace = 0
        Me.txtAECode.FormatText = "###,###,###.##"
        Me.txtAECode.FractionMode = False
        Me.txtAECode.FractionType = 1
        Me.txtAECode.HankakuOnly = False
        Me.txtAECode.HighlightText = True
        Me.txtAECode.Location = New System.Drawing.Point(160, 165)
        Me.txtAECode.MaxLength = 20
        Me.txtAECode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtAECode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtAECode.MustBe = False
        Me.txtAECode.Name = "txtAECode"
        Me.txtAECode.ObjectJpName = "請求取引先名（カナ）"
        Me.txtAECode.Size = New System.Drawing.Size(161, 19)
        Me.txtAECode.TabIndex = 7
        Me.txtAECode.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtAECode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAECode.ZenkakuOnly = False
        '
        'lblAECode
        '
        Me.lblAECode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblAECode.Location = New System.Drawing.Point(16, 165)
        Me.lblAECode.Name = "lblAECode"
        Me.lblAECode.Size = New System.Drawing.Size(144, 23)
        Me.lblAECode.TabIndex = 18
        Me.lblAECode.Text = "AE取引先コード"
        Me.lblAECode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblClaimCode
        '
        Me.lblClaimCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblClaimCode.Location = New System.Drawing.Point(16, 75)
        Me.lblClaimCode.Name = "lblClaimCode"
        Me.lblClaimCode.Size = New System.Drawing.Size(144, 23)
        Me.lblClaimCode.TabIndex = 17
        Me.lblClaimCode.Text = "受注取引先帳合先コード"
        Me.lblClaimCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtClaimCode
        '
        Me.txtClaimCode.AllowLower = False
        Me.txtClaimCode.AllowNumber = False
        Me.txtClaimCode.AllowUpper = False
        Me.txtClaimCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtClaimCode.BackColorSet = ""
        Me.txtClaimCode.DecimalPlace = 0
        Me.txtClaimCode.FormatText = "###,###,###.##"
        Me.txtClaimCode.FractionMode = False
        Me.txtClaimCode.FractionType = 1
        Me.txtClaimCode.HankakuOnly = False
        Me.txtClaimCode.HighlightText = True
        Me.txtClaimCode.Location = New System.Drawing.Point(160, 75)
        Me.txtClaimCode.MaxLength = 20
        Me.txtClaimCode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtClaimCode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtClaimCode.MustBe = True
        Me.txtClaimCode.Name = "txtClaimCode"
        Me.txtClaimCode.ObjectJpName = "請求取引先名(漢字)"
        Me.txtClaimCode.Size = New System.Drawing.Size(161, 19)
        Me.txtClaimCode.TabIndex = 4
        Me.txtClaimCode.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtClaimCode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtClaimCode.ZenkakuOnly = False
        '
        'lblAccountCode
        '
        Me.lblAccountCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblAccountCode.Location = New System.Drawing.Point(16, 45)
        Me.lblAccountCode.Name = "lblAccountCode"
        Me.lblAccountCode.Size = New System.Drawing.Size(144, 23)
        Me.lblAccountCode.TabIndex = 15
        Me.lblAccountCode.Text = "受注帳合企業コード"
        Me.lblAccountCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAccountCode
        '
        Me.txtAccountCode.AllowLower = False
        Me.txtAccountCode.AllowNumber = False
        Me.txtAccountCode.AllowUpper = False
        Me.txtAccountCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtAccountCode.BackColorSet = ""
        Me.txtAccountCode.DecimalPlace = 0
        Me.txtAccountCode.FormatText = "###,###,###.##"
        Me.txtAccountCode.FractionMode = False
        Me.txtAccountCode.FractionType = 1
        Me.txtAccountCode.HankakuOnly = False
        Me.txtAccountCode.HighlightText = True
        Me.txtAccountCode.Location = New System.Drawing.Point(160, 45)
        Me.txtAccountCode.MaxLength = 20
        Me.txtAccountCode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtAccountCode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtAccountCode.MustBe = True
        Me.txtAccountCode.Name = "txtAccountCode"
        Me.txtAccountCode.ObjectJpName = "請求取引先名(漢字)"
        Me.txtAccountCode.Size = New System.Drawing.Size(161, 19)
        Me.txtAccountCode.TabIndex = 3
        Me.txtAccountCode.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtAccountCode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtAccountCode.ZenkakuOnly = False
        '
        'lblSellerCode
        '
        Me.lblSellerCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblSellerCode.Location = New System.Drawing.Point(16, 15)
        Me.lblSellerCode.Name = "lblSellerCode"
        Me.lblSellerCode.Size = New System.Drawing.Size(144, 23)
        Me.lblSellerCode.TabIndex = 13
        Me.lblSellerCode.Text = "日生協取引先コード"
        Me.lblSellerCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSellerCode
        '
        Me.txtSellerCode.AllowLower = False
        Me.txtSellerCode.AllowNumber = False
        Me.txtSellerCode.AllowUpper = False
        Me.txtSellerCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtSellerCode.BackColorSet = ""
        Me.txtSellerCode.DecimalPlace = 0
        Me.txtSellerCode.FormatText = "###,###,###.##"
        Me.txtSellerCode.FractionMode = False
        Me.txtSellerCode.FractionType = 1
        Me.txtSellerCode.HankakuOnly = False
        Me.txtSellerCode.HighlightText = True
        Me.txtSellerCode.Location = New System.Drawing.Point(160, 15)
        Me.txtSellerCode.MaxLength = 20
        Me.txtSellerCode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtSellerCode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtSellerCode.MustBe = True
        Me.txtSellerCode.Name = "txtSellerCode"
        Me.txtSellerCode.ObjectJpName = "請求取引先名(漢字)"
        Me.txtSellerCode.Size = New System.Drawing.Size(161, 19)
        Me.txtSellerCode.TabIndex = 2
        Me.txtSellerCode.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtSellerCode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSellerCode.ZenkakuOnly = False
        '
        'txtUpdate_DT
        '
        Me.txtUpdate_DT.AllowLower = False
        Me.txtUpdate_DT.AllowNumber = False
        Me.txtUpdate_DT.AllowUpper = False
        Me.txtUpdate_DT.BackColorSet = ""
        Me.txtUpdate_DT.DecimalPlace = 0
        Me.txtUpdate_DT.FormatText = "###,###,###.##"
        Me.txtUpdate_DT.FractionMode = False
        Me.txtUpdate_DT.FractionType = 1
        Me.txtUpdate_DT.HankakuOnly = False
        Me.txtUpdate_DT.HighlightText = False
        Me.txtUpdate_DT.Location = New System.Drawing.Point(314, 210)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtUpdate_DT.TabIndex = 9
        Me.txtUpdate_DT.TabStop = False
        Me.txtUpdate_DT.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtUpdate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUpdate_DT.ZenkakuOnly = False
        '
        'txtCreate_DT
        '
        Me.txtCreate_DT.AllowLower = False
        Me.txtCreate_DT.AllowNumber = False
        Me.txtCreate_DT.AllowUpper = False
        Me.txtCreate_DT.BackColorSet = ""
        Me.txtCreate_DT.DecimalPlace = 0
        Me.txtCreate_DT.FormatText = "###,###,###.##"
        Me.txtCreate_DT.FractionMode = False
        Me.txtCreate_DT.FractionType = 1
        Me.txtCreate_DT.HankakuOnly = False
        Me.txtCreate_DT.HighlightText = False
        Me.txtCreate_DT.Location = New System.Drawing.Point(111, 210)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(120, 19)
        Me.txtCreate_DT.TabIndex = 8
        Me.txtCreate_DT.TabStop = False
        Me.txtCreate_DT.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtCreate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUpdate.Location = New System.Drawing.Point(253, 210)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(64, 23)
        Me.lblUpdate.TabIndex = 11
        Me.lblUpdate.Text = "更新日時"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate
        '
        Me.lblCreate.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblCreate.Location = New System.Drawing.Point(48, 210)
        Me.lblCreate.Name = "lblCreate"
        Me.lblCreate.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate.TabIndex = 10
        Me.lblCreate.Text = "登録日時"
        Me.lblCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserNameKana
        '
        Me.txtUserNameKana.AllowLower = False
        Me.txtUserNameKana.AllowNumber = False
        Me.txtUserNameKana.AllowUpper = False
        Me.txtUserNameKana.BackColorSet = ""
        Me.txtUserNameKana.DecimalPlace = 0
        Me.txtUserNameKana.FormatText = "###,###,###.##"
        Me.txtUserNameKana.FractionMode = False
        Me.txtUserNameKana.FractionType = 1
        Me.txtUserNameKana.HankakuOnly = False
        Me.txtUserNameKana.HighlightText = True
        Me.txtUserNameKana.Location = New System.Drawing.Point(160, 135)
        Me.txtUserNameKana.MaxLength = 20
        Me.txtUserNameKana.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUserNameKana.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUserNameKana.MustBe = False
        Me.txtUserNameKana.Name = "txtUserNameKana"
        Me.txtUserNameKana.ObjectJpName = "請求取引先名（カナ）"
        Me.txtUserNameKana.Size = New System.Drawing.Size(290, 19)
        Me.txtUserNameKana.TabIndex = 6
        Me.txtUserNameKana.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtUserNameKana.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserNameKana.ZenkakuOnly = False
        '
        'lblUserName
        '
        Me.lblUserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUserName.Location = New System.Drawing.Point(16, 105)
        Me.lblUserName.Name = "lblUserName"
        Me.lblUserName.Size = New System.Drawing.Size(144, 23)
        Me.lblUserName.TabIndex = 0
        Me.lblUserName.Text = "利用会社名称"
        Me.lblUserName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblUserNameKana
        '
        Me.lblUserNameKana.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUserNameKana.Location = New System.Drawing.Point(16, 135)
        Me.lblUserNameKana.Name = "lblUserNameKana"
        Me.lblUserNameKana.Size = New System.Drawing.Size(144, 23)
        Me.lblUserNameKana.TabIndex = 0
        Me.lblUserNameKana.Text = "利用会社名称カナ"
        Me.lblUserNameKana.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUserName
        '
        Me.txtUserName.AllowLower = False
        Me.txtUserName.AllowNumber = False
        Me.txtUserName.AllowUpper = False
        Me.txtUserName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtUserName.BackColorSet = ""
        Me.txtUserName.DecimalPlace = 0
        Me.txtUserName.FormatText = "###,###,###.##"
        Me.txtUserName.FractionMode = False
        Me.txtUserName.FractionType = 1
        Me.txtUserName.HankakuOnly = False
        Me.txtUserName.HighlightText = True
        Me.txtUserName.Location = New System.Drawing.Point(160, 105)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUserName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUserName.MustBe = True
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.ObjectJpName = "請求取引先名(漢字)"
        Me.txtUserName.Size = New System.Drawing.Size(290, 19)
        Me.txtUserName.TabIndex = 5
        Me.txtUserName.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.txtUserName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUserName.ZenkakuOnly = False
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbUserCode)
        Me.ctlKeyPanel.Controls.Add(Me.lblUserCode)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(-3, 62)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(478, 61)
        Me.ctlKeyPanel.TabIndex = 6
        '
        'cmbUserCode
        '
        Me.cmbUserCode.AllowLower = False
        Me.cmbUserCode.AllowNumber = False
        Me.cmbUserCode.AllowUpper = False
        Me.cmbUserCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbUserCode.BackColorSet = ""
        Me.cmbUserCode.DecimalPlace = 0
        Me.cmbUserCode.FormatText = "###,###,###.##"
        Me.cmbUserCode.Fraction_Mode = False
        Me.cmbUserCode.FractionType = 1
        Me.cmbUserCode.HankakuOnly = False
        Me.cmbUserCode.HighlightText = True
        Me.cmbUserCode.Location = New System.Drawing.Point(160, 19)
        Me.cmbUserCode.MaxLength = 13
        Me.cmbUserCode.MaxValue = New Decimal(New Integer() {1316134911, 2328, 0, 0})
        Me.cmbUserCode.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbUserCode.MustBe = True
        Me.cmbUserCode.Name = "cmbUserCode"
        Me.cmbUserCode.ObjectJpName = "請求取引先コード"
        Me.cmbUserCode.PressSearchMode = IT2CommonLib.IT2PressSearchMode.Normal
        Me.cmbUserCode.Size = New System.Drawing.Size(161, 20)
        Me.cmbUserCode.SplitChr = ":"
        Me.cmbUserCode.SplitMode = 1
        Me.cmbUserCode.TabIndex = 0
        Me.cmbUserCode.Text = "0"
        Me.cmbUserCode.TextMode = IT2CommonLib.IT2TextMode.Normal
        Me.cmbUserCode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbUserCode.ZenkakuOnly = False
        '
        'lblUserCode
        '
        Me.lblUserCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblUserCode.Location = New System.Drawing.Point(16, 19)
        Me.lblUserCode.Name = "lblUserCode"
        Me.lblUserCode.Size = New System.Drawing.Size(144, 23)
        Me.lblUserCode.TabIndex = 0
        Me.lblUserCode.Text = "利用会社コード"
        Me.lblUserCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmV7CoopSellerMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(470, 388)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7CoopSellerMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmV7CoopSellerMaster"
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents lblAccountCode As System.Windows.Forms.Label
    Friend WithEvents txtAccountCode As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblSellerCode As System.Windows.Forms.Label
    Friend WithEvents txtSellerCode As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblCreate As System.Windows.Forms.Label
    Friend WithEvents txtUserNameKana As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblUserNameKana As System.Windows.Forms.Label
    Friend WithEvents txtUserName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbUserCode As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblUserCode As System.Windows.Forms.Label
    Friend WithEvents lblClaimCode As System.Windows.Forms.Label
    Friend WithEvents txtClaimCode As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtAECode As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblAECode As System.Windows.Forms.Label
End Class
