<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmStoreMaster
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents rdbStore As System.Windows.Forms.RadioButton
    Friend WithEvents rdbCenter As System.Windows.Forms.RadioButton
    Friend WithEvents lblSoreCD As System.Windows.Forms.Label
    Friend WithEvents lblStoreGLN As System.Windows.Forms.Label
    Friend WithEvents lblStoreNM As System.Windows.Forms.Label
    Friend WithEvents lblStoreKANA As System.Windows.Forms.Label
    Friend WithEvents lblUpdate As System.Windows.Forms.Label
    Friend WithEvents lblCreate As System.Windows.Forms.Label
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents txtUpdate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtCreate_DT As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cmbStoreCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtStoreGLN As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtStoreNM As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtStoreKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents grpKind As System.Windows.Forms.GroupBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmStoreMaster))
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.cmbStoreCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblSoreCD = New System.Windows.Forms.Label
        Me.grpKind = New System.Windows.Forms.GroupBox
        Me.rdbStore = New System.Windows.Forms.RadioButton
        Me.rdbCenter = New System.Windows.Forms.RadioButton
        Me.lblStoreGLN = New System.Windows.Forms.Label
        Me.lblStoreNM = New System.Windows.Forms.Label
        Me.lblStoreKANA = New System.Windows.Forms.Label
        Me.txtStoreGLN = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtStoreNM = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.txtUpdate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtCreate_DT = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblUpdate = New System.Windows.Forms.Label
        Me.lblCreate = New System.Windows.Forms.Label
        Me.txtStoreKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlKeyPanel.SuspendLayout()
        Me.grpKind.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
        Me.SuspendLayout()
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
        Me.ctlToolBar.Location = New System.Drawing.Point(10, 1)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(200, 55)
        Me.ctlToolBar.TabIndex = 0
        '
        'tbbHome
        '
        Me.tbbHome.ImageIndex = 1
        Me.tbbHome.Text = "取消"
        Me.tbbHome.ToolTipText = "入力の取り消しを行います"
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Text = "新規"
        Me.tbbNew.ToolTipText = "新しい情報を登録します"
        '
        'tbbUpdate
        '
        Me.tbbUpdate.ImageIndex = 4
        Me.tbbUpdate.Text = "変更"
        Me.tbbUpdate.ToolTipText = "既存の情報を更新します"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 5
        Me.tbbDelete.Text = "削除"
        Me.tbbDelete.ToolTipText = "既存の情報を削除します"
        '
        'tbbCommit
        '
        Me.tbbCommit.ImageIndex = 3
        Me.tbbCommit.Text = "保存"
        Me.tbbCommit.ToolTipText = "入力内容を確定します"
        '
        'ctlImageList
        '
        Me.ctlImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ctlImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.TransparentColor = System.Drawing.Color.Green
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(376, 1)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(50, 55)
        Me.ctlToolBar_Exit.TabIndex = 1
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 2
        Me.tbbExit.Text = "閉じる"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlKeyPanel.BackgroundImage = CType(resources.GetObject("ctlKeyPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbStoreCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblSoreCD)
        Me.ctlKeyPanel.Controls.Add(Me.grpKind)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(432, 112)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbStoreCd
        '
        Me.cmbStoreCd.AllowLower = False
        Me.cmbStoreCd.AllowNumber = False
        Me.cmbStoreCd.AllowUpper = False
        Me.cmbStoreCd.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.cmbStoreCd.DecimalPlace = 0
        Me.cmbStoreCd.FormatText = "###,###,###.##"
        Me.cmbStoreCd.Fraction_Mode = False
        Me.cmbStoreCd.FractionType = 1
        Me.cmbStoreCd.HankakuOnly = False
        Me.cmbStoreCd.HighlightText = True
        Me.cmbStoreCd.Location = New System.Drawing.Point(160, 72)
        Me.cmbStoreCd.MaxLength = 20
        Me.cmbStoreCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbStoreCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbStoreCd.MustBe = True
        Me.cmbStoreCd.Name = "cmbStoreCd"
        Me.cmbStoreCd.ObjectJpName = "店舗／センターコード"
        Me.cmbStoreCd.PressSearchMode = 0
        Me.cmbStoreCd.Size = New System.Drawing.Size(240, 20)
        Me.cmbStoreCd.SplitChr = ":"
        Me.cmbStoreCd.SplitMode = 1
        Me.cmbStoreCd.TabIndex = 0
        Me.cmbStoreCd.TextMode = 0
        Me.cmbStoreCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbStoreCd.ZenkakuOnly = False
        '
        'lblSoreCD
        '
        Me.lblSoreCD.BackColor = System.Drawing.Color.Transparent
        Me.lblSoreCD.Location = New System.Drawing.Point(16, 72)
        Me.lblSoreCD.Name = "lblSoreCD"
        Me.lblSoreCD.Size = New System.Drawing.Size(144, 23)
        Me.lblSoreCD.TabIndex = 0
        Me.lblSoreCD.Text = "店舗／センターコード"
        Me.lblSoreCD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'grpKind
        '
        Me.grpKind.BackColor = System.Drawing.Color.Transparent
        Me.grpKind.Controls.Add(Me.rdbStore)
        Me.grpKind.Controls.Add(Me.rdbCenter)
        Me.grpKind.Location = New System.Drawing.Point(16, 8)
        Me.grpKind.Name = "grpKind"
        Me.grpKind.Size = New System.Drawing.Size(272, 48)
        Me.grpKind.TabIndex = 0
        Me.grpKind.TabStop = False
        Me.grpKind.Text = "種類"
        '
        'rdbStore
        '
        Me.rdbStore.BackColor = System.Drawing.Color.Transparent
        Me.rdbStore.Checked = True
        Me.rdbStore.Location = New System.Drawing.Point(48, 16)
        Me.rdbStore.Name = "rdbStore"
        Me.rdbStore.TabIndex = 1
        Me.rdbStore.TabStop = True
        Me.rdbStore.Text = "店舗"
        '
        'rdbCenter
        '
        Me.rdbCenter.BackColor = System.Drawing.Color.Transparent
        Me.rdbCenter.Location = New System.Drawing.Point(152, 16)
        Me.rdbCenter.Name = "rdbCenter"
        Me.rdbCenter.TabIndex = 2
        Me.rdbCenter.Text = "センター"
        '
        'lblStoreGLN
        '
        Me.lblStoreGLN.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreGLN.Location = New System.Drawing.Point(16, 24)
        Me.lblStoreGLN.Name = "lblStoreGLN"
        Me.lblStoreGLN.Size = New System.Drawing.Size(136, 23)
        Me.lblStoreGLN.TabIndex = 0
        Me.lblStoreGLN.Text = "店舗／センターGLN"
        Me.lblStoreGLN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStoreNM
        '
        Me.lblStoreNM.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreNM.Location = New System.Drawing.Point(16, 56)
        Me.lblStoreNM.Name = "lblStoreNM"
        Me.lblStoreNM.Size = New System.Drawing.Size(144, 23)
        Me.lblStoreNM.TabIndex = 0
        Me.lblStoreNM.Text = "店舗／センター名（漢字）"
        Me.lblStoreNM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStoreKANA
        '
        Me.lblStoreKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblStoreKANA.Location = New System.Drawing.Point(16, 88)
        Me.lblStoreKANA.Name = "lblStoreKANA"
        Me.lblStoreKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblStoreKANA.TabIndex = 0
        Me.lblStoreKANA.Text = "店舗／センター名（カナ）"
        Me.lblStoreKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStoreGLN
        '
        Me.txtStoreGLN.AllowLower = False
        Me.txtStoreGLN.AllowNumber = False
        Me.txtStoreGLN.AllowUpper = False
        Me.txtStoreGLN.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtStoreGLN.DecimalPlace = 0
        Me.txtStoreGLN.FormatText = "###,###,###.##"
        Me.txtStoreGLN.FractionMode = False
        Me.txtStoreGLN.FractionType = 1
        Me.txtStoreGLN.HankakuOnly = False
        Me.txtStoreGLN.HighlightText = True
        Me.txtStoreGLN.Location = New System.Drawing.Point(160, 24)
        Me.txtStoreGLN.MaxLength = 20
        Me.txtStoreGLN.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtStoreGLN.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtStoreGLN.MustBe = True
        Me.txtStoreGLN.Name = "txtStoreGLN"
        Me.txtStoreGLN.ObjectJpName = "店舗／センターGLN"
        Me.txtStoreGLN.Size = New System.Drawing.Size(240, 19)
        Me.txtStoreGLN.TabIndex = 4
        Me.txtStoreGLN.Text = ""
        Me.txtStoreGLN.TextMode = 0
        Me.txtStoreGLN.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStoreGLN.ZenkakuOnly = False
        '
        'txtStoreNM
        '
        Me.txtStoreNM.AllowLower = False
        Me.txtStoreNM.AllowNumber = False
        Me.txtStoreNM.AllowUpper = False
        Me.txtStoreNM.BackColor = System.Drawing.Color.FromArgb(255, 208, 209)
        Me.txtStoreNM.DecimalPlace = 0
        Me.txtStoreNM.FormatText = "###,###,###.##"
        Me.txtStoreNM.FractionMode = False
        Me.txtStoreNM.FractionType = 1
        Me.txtStoreNM.HankakuOnly = False
        Me.txtStoreNM.HighlightText = True
        Me.txtStoreNM.Location = New System.Drawing.Point(160, 56)
        Me.txtStoreNM.MaxLength = 20
        Me.txtStoreNM.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtStoreNM.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtStoreNM.MustBe = True
        Me.txtStoreNM.Name = "txtStoreNM"
        Me.txtStoreNM.ObjectJpName = "店舗センター名(漢字)"
        Me.txtStoreNM.Size = New System.Drawing.Size(240, 19)
        Me.txtStoreNM.TabIndex = 5
        Me.txtStoreNM.Text = ""
        Me.txtStoreNM.TextMode = 0
        Me.txtStoreNM.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStoreNM.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlDataPanel.BackgroundImage = CType(resources.GetObject("ctlDataPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.txtUpdate_DT)
        Me.ctlDataPanel.Controls.Add(Me.txtCreate_DT)
        Me.ctlDataPanel.Controls.Add(Me.lblUpdate)
        Me.ctlDataPanel.Controls.Add(Me.lblCreate)
        Me.ctlDataPanel.Controls.Add(Me.txtStoreKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreGLN)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreNM)
        Me.ctlDataPanel.Controls.Add(Me.lblStoreKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtStoreGLN)
        Me.ctlDataPanel.Controls.Add(Me.txtStoreNM)
        Me.ctlDataPanel.Location = New System.Drawing.Point(0, 168)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(432, 232)
        Me.ctlDataPanel.TabIndex = 3
        '
        'txtUpdate_DT
        '
        Me.txtUpdate_DT.AllowLower = False
        Me.txtUpdate_DT.AllowNumber = False
        Me.txtUpdate_DT.AllowUpper = False
        Me.txtUpdate_DT.DecimalPlace = 0
        Me.txtUpdate_DT.FormatText = "###,###,###.##"
        Me.txtUpdate_DT.FractionMode = False
        Me.txtUpdate_DT.FractionType = 1
        Me.txtUpdate_DT.HankakuOnly = False
        Me.txtUpdate_DT.HighlightText = False
        Me.txtUpdate_DT.Location = New System.Drawing.Point(264, 168)
        Me.txtUpdate_DT.MaxLength = 20
        Me.txtUpdate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtUpdate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtUpdate_DT.MustBe = False
        Me.txtUpdate_DT.Name = "txtUpdate_DT"
        Me.txtUpdate_DT.ObjectJpName = "更新日"
        Me.txtUpdate_DT.ReadOnly = True
        Me.txtUpdate_DT.Size = New System.Drawing.Size(136, 19)
        Me.txtUpdate_DT.TabIndex = 13
        Me.txtUpdate_DT.Text = ""
        Me.txtUpdate_DT.TextMode = 0
        Me.txtUpdate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtUpdate_DT.ZenkakuOnly = False
        '
        'txtCreate_DT
        '
        Me.txtCreate_DT.AllowLower = False
        Me.txtCreate_DT.AllowNumber = False
        Me.txtCreate_DT.AllowUpper = False
        Me.txtCreate_DT.DecimalPlace = 0
        Me.txtCreate_DT.FormatText = "###,###,###.##"
        Me.txtCreate_DT.FractionMode = False
        Me.txtCreate_DT.FractionType = 1
        Me.txtCreate_DT.HankakuOnly = False
        Me.txtCreate_DT.HighlightText = False
        Me.txtCreate_DT.Location = New System.Drawing.Point(72, 168)
        Me.txtCreate_DT.MaxLength = 20
        Me.txtCreate_DT.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtCreate_DT.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtCreate_DT.MustBe = False
        Me.txtCreate_DT.Name = "txtCreate_DT"
        Me.txtCreate_DT.ObjectJpName = "作成日"
        Me.txtCreate_DT.ReadOnly = True
        Me.txtCreate_DT.Size = New System.Drawing.Size(120, 19)
        Me.txtCreate_DT.TabIndex = 12
        Me.txtCreate_DT.Text = ""
        Me.txtCreate_DT.TextMode = 0
        Me.txtCreate_DT.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtCreate_DT.ZenkakuOnly = False
        '
        'lblUpdate
        '
        Me.lblUpdate.BackColor = System.Drawing.Color.Transparent
        Me.lblUpdate.Location = New System.Drawing.Point(208, 168)
        Me.lblUpdate.Name = "lblUpdate"
        Me.lblUpdate.Size = New System.Drawing.Size(64, 23)
        Me.lblUpdate.TabIndex = 11
        Me.lblUpdate.Text = "更新日"
        Me.lblUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCreate
        '
        Me.lblCreate.BackColor = System.Drawing.Color.Transparent
        Me.lblCreate.Location = New System.Drawing.Point(16, 168)
        Me.lblCreate.Name = "lblCreate"
        Me.lblCreate.Size = New System.Drawing.Size(64, 23)
        Me.lblCreate.TabIndex = 10
        Me.lblCreate.Text = "作成日"
        Me.lblCreate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStoreKANA
        '
        Me.txtStoreKANA.AllowLower = False
        Me.txtStoreKANA.AllowNumber = False
        Me.txtStoreKANA.AllowUpper = False
        Me.txtStoreKANA.DecimalPlace = 0
        Me.txtStoreKANA.FormatText = "###,###,###.##"
        Me.txtStoreKANA.FractionMode = False
        Me.txtStoreKANA.FractionType = 1
        Me.txtStoreKANA.HankakuOnly = False
        Me.txtStoreKANA.HighlightText = True
        Me.txtStoreKANA.Location = New System.Drawing.Point(160, 88)
        Me.txtStoreKANA.MaxLength = 20
        Me.txtStoreKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtStoreKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtStoreKANA.MustBe = False
        Me.txtStoreKANA.Name = "txtStoreKANA"
        Me.txtStoreKANA.ObjectJpName = "店舗／センター名（カナ）"
        Me.txtStoreKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtStoreKANA.TabIndex = 6
        Me.txtStoreKANA.Text = ""
        Me.txtStoreKANA.TextMode = 0
        Me.txtStoreKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtStoreKANA.ZenkakuOnly = False
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmStoreMaster
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(426, 399)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmStoreMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "納品先マスタ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.grpKind.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
