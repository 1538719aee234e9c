<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChainManage
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents lblPayerCd As System.Windows.Forms.Label
    Friend WithEvents lblPayerGln As System.Windows.Forms.Label
    Friend WithEvents lblPayerName As System.Windows.Forms.Label
    Friend WithEvents lblPayerKANA As System.Windows.Forms.Label
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents lblBuyerGln As System.Windows.Forms.Label
    Friend WithEvents lblBuyerName As System.Windows.Forms.Label
    Friend WithEvents lblBuyerCd As System.Windows.Forms.Label
    Friend WithEvents lblBuyerKANA As System.Windows.Forms.Label
    Friend WithEvents grpMulti As System.Windows.Forms.GroupBox
    Friend WithEvents cmbPayerCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtPayerGln As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPayerNAME As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtBuyerKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtBuyerNAME As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtBuyerGln As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtBuyerCd As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtPayerKANA As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents grpTargetData As System.Windows.Forms.GroupBox
    Friend WithEvents dgdBuyerCd As System.Windows.Forms.DataGrid
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Public WithEvents oemImageList As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmChainManage))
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
        Me.cmbPayerCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblPayerCd = New System.Windows.Forms.Label
        Me.lblPayerGln = New System.Windows.Forms.Label
        Me.lblPayerName = New System.Windows.Forms.Label
        Me.lblPayerKANA = New System.Windows.Forms.Label
        Me.txtPayerGln = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtPayerNAME = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.txtPayerKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.grpMulti = New System.Windows.Forms.GroupBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.grpTargetData = New System.Windows.Forms.GroupBox
        Me.txtBuyerCd = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblBuyerCd = New System.Windows.Forms.Label
        Me.lblBuyerGln = New System.Windows.Forms.Label
        Me.lblBuyerName = New System.Windows.Forms.Label
        Me.lblBuyerKANA = New System.Windows.Forms.Label
        Me.txtBuyerGln = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtBuyerNAME = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtBuyerKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnInsert = New System.Windows.Forms.Button
        Me.dgdBuyerCd = New System.Windows.Forms.DataGrid
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlKeyPanel.SuspendLayout()
        Me.ctlDataPanel.SuspendLayout()
        Me.grpMulti.SuspendLayout()
        Me.grpTargetData.SuspendLayout()
        CType(Me.dgdBuyerCd, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(448, 0)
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
        Me.ctlKeyPanel.Controls.Add(Me.cmbPayerCd)
        Me.ctlKeyPanel.Controls.Add(Me.lblPayerCd)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(-8, 56)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(936, 65)
        Me.ctlKeyPanel.TabIndex = 2
        '
        'cmbPayerCd
        '
        Me.cmbPayerCd.AllowLower = False
        Me.cmbPayerCd.AllowNumber = False
        Me.cmbPayerCd.AllowUpper = False
        Me.cmbPayerCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbPayerCd.DecimalPlace = 0
        Me.cmbPayerCd.FormatText = "###,###,###.##"
        Me.cmbPayerCd.Fraction_Mode = False
        Me.cmbPayerCd.FractionType = 1
        Me.cmbPayerCd.HankakuOnly = False
        Me.cmbPayerCd.HighlightText = True
        Me.cmbPayerCd.Location = New System.Drawing.Point(176, 24)
        Me.cmbPayerCd.MaxLength = 20
        Me.cmbPayerCd.MaxValue = CType(9999999999, Long)
        Me.cmbPayerCd.MinValue = CType(-9999999999, Long)
        Me.cmbPayerCd.MustBe = True
        Me.cmbPayerCd.Name = "cmbPayerCd"
        Me.cmbPayerCd.ObjectJpName = "支払法人コード"
        Me.cmbPayerCd.PressSearchMode = 0
        Me.cmbPayerCd.Size = New System.Drawing.Size(272, 20)
        Me.cmbPayerCd.SplitChr = ":"
        Me.cmbPayerCd.SplitMode = 1
        Me.cmbPayerCd.TabIndex = 1
        Me.cmbPayerCd.TextMode = 0
        Me.cmbPayerCd.ValueText = CType(0, Long)
        Me.cmbPayerCd.ZenkakuOnly = False
        '
        'lblPayerCd
        '
        Me.lblPayerCd.BackColor = System.Drawing.Color.Transparent
        Me.lblPayerCd.Location = New System.Drawing.Point(32, 24)
        Me.lblPayerCd.Name = "lblPayerCd"
        Me.lblPayerCd.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerCd.TabIndex = 2
        Me.lblPayerCd.Text = "支払法人コード"
        Me.lblPayerCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayerGln
        '
        Me.lblPayerGln.BackColor = System.Drawing.Color.Transparent
        Me.lblPayerGln.Location = New System.Drawing.Point(32, 16)
        Me.lblPayerGln.Name = "lblPayerGln"
        Me.lblPayerGln.Size = New System.Drawing.Size(136, 23)
        Me.lblPayerGln.TabIndex = 4
        Me.lblPayerGln.Text = "支払法人GLN"
        Me.lblPayerGln.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayerName
        '
        Me.lblPayerName.BackColor = System.Drawing.Color.Transparent
        Me.lblPayerName.Location = New System.Drawing.Point(32, 48)
        Me.lblPayerName.Name = "lblPayerName"
        Me.lblPayerName.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerName.TabIndex = 5
        Me.lblPayerName.Text = "支払法人名（漢字）"
        Me.lblPayerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayerKANA
        '
        Me.lblPayerKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblPayerKANA.Location = New System.Drawing.Point(32, 80)
        Me.lblPayerKANA.Name = "lblPayerKANA"
        Me.lblPayerKANA.Size = New System.Drawing.Size(144, 23)
        Me.lblPayerKANA.TabIndex = 6
        Me.lblPayerKANA.Text = "支払法人名（カナ）"
        Me.lblPayerKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPayerGln
        '
        Me.txtPayerGln.AllowLower = False
        Me.txtPayerGln.AllowNumber = False
        Me.txtPayerGln.AllowUpper = False
        Me.txtPayerGln.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtPayerGln.DecimalPlace = 0
        Me.txtPayerGln.FormatText = "###,###,###.##"
        Me.txtPayerGln.FractionMode = False
        Me.txtPayerGln.FractionType = 1
        Me.txtPayerGln.HankakuOnly = False
        Me.txtPayerGln.HighlightText = True
        Me.txtPayerGln.Location = New System.Drawing.Point(176, 16)
        Me.txtPayerGln.MaxLength = 20
        Me.txtPayerGln.MaxValue = CType(9999999999, Long)
        Me.txtPayerGln.MinValue = CType(-9999999999, Long)
        Me.txtPayerGln.MustBe = True
        Me.txtPayerGln.Name = "txtPayerGln"
        Me.txtPayerGln.ObjectJpName = "支払法人GLN"
        Me.txtPayerGln.Size = New System.Drawing.Size(272, 19)
        Me.txtPayerGln.TabIndex = 2
        Me.txtPayerGln.Text = ""
        Me.txtPayerGln.TextMode = 0
        Me.txtPayerGln.ValueText = CType(0, Long)
        Me.txtPayerGln.ZenkakuOnly = False
        '
        'txtPayerNAME
        '
        Me.txtPayerNAME.AllowLower = False
        Me.txtPayerNAME.AllowNumber = False
        Me.txtPayerNAME.AllowUpper = False
        Me.txtPayerNAME.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtPayerNAME.DecimalPlace = 0
        Me.txtPayerNAME.FormatText = "###,###,###.##"
        Me.txtPayerNAME.FractionMode = False
        Me.txtPayerNAME.FractionType = 1
        Me.txtPayerNAME.HankakuOnly = False
        Me.txtPayerNAME.HighlightText = True
        Me.txtPayerNAME.Location = New System.Drawing.Point(176, 48)
        Me.txtPayerNAME.MaxLength = 20
        Me.txtPayerNAME.MaxValue = CType(9999999999, Long)
        Me.txtPayerNAME.MinValue = CType(-9999999999, Long)
        Me.txtPayerNAME.MustBe = True
        Me.txtPayerNAME.Name = "txtPayerNAME"
        Me.txtPayerNAME.ObjectJpName = "支払法人名（漢字）"
        Me.txtPayerNAME.Size = New System.Drawing.Size(272, 19)
        Me.txtPayerNAME.TabIndex = 3
        Me.txtPayerNAME.Text = ""
        Me.txtPayerNAME.TextMode = 0
        Me.txtPayerNAME.ValueText = CType(0, Long)
        Me.txtPayerNAME.ZenkakuOnly = False
        '
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.Beige
        Me.ctlDataPanel.BackgroundImage = CType(resources.GetObject("ctlDataPanel.BackgroundImage"), System.Drawing.Image)
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.txtPayerKANA)
        Me.ctlDataPanel.Controls.Add(Me.lblPayerGln)
        Me.ctlDataPanel.Controls.Add(Me.lblPayerName)
        Me.ctlDataPanel.Controls.Add(Me.lblPayerKANA)
        Me.ctlDataPanel.Controls.Add(Me.txtPayerGln)
        Me.ctlDataPanel.Controls.Add(Me.txtPayerNAME)
        Me.ctlDataPanel.Controls.Add(Me.grpMulti)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-8, 120)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(936, 496)
        Me.ctlDataPanel.TabIndex = 3
        '
        'txtPayerKANA
        '
        Me.txtPayerKANA.AllowLower = False
        Me.txtPayerKANA.AllowNumber = False
        Me.txtPayerKANA.AllowUpper = False
        Me.txtPayerKANA.DecimalPlace = 0
        Me.txtPayerKANA.FormatText = "###,###,###.##"
        Me.txtPayerKANA.FractionMode = False
        Me.txtPayerKANA.FractionType = 1
        Me.txtPayerKANA.HankakuOnly = False
        Me.txtPayerKANA.HighlightText = True
        Me.txtPayerKANA.Location = New System.Drawing.Point(176, 80)
        Me.txtPayerKANA.MaxLength = 20
        Me.txtPayerKANA.MaxValue = CType(9999999999, Long)
        Me.txtPayerKANA.MinValue = CType(-9999999999, Long)
        Me.txtPayerKANA.MustBe = False
        Me.txtPayerKANA.Name = "txtPayerKANA"
        Me.txtPayerKANA.ObjectJpName = "支払法人名（カナ）"
        Me.txtPayerKANA.Size = New System.Drawing.Size(272, 19)
        Me.txtPayerKANA.TabIndex = 4
        Me.txtPayerKANA.Text = ""
        Me.txtPayerKANA.TextMode = 0
        Me.txtPayerKANA.ValueText = CType(0, Long)
        Me.txtPayerKANA.ZenkakuOnly = False
        '
        'grpMulti
        '
        Me.grpMulti.BackColor = System.Drawing.Color.Transparent
        Me.grpMulti.Controls.Add(Me.btnUpdate)
        Me.grpMulti.Controls.Add(Me.grpTargetData)
        Me.grpMulti.Controls.Add(Me.btnDelete)
        Me.grpMulti.Controls.Add(Me.btnInsert)
        Me.grpMulti.Controls.Add(Me.dgdBuyerCd)
        Me.grpMulti.ForeColor = System.Drawing.Color.Black
        Me.grpMulti.Location = New System.Drawing.Point(16, 120)
        Me.grpMulti.Name = "grpMulti"
        Me.grpMulti.Size = New System.Drawing.Size(478, 320)
        Me.grpMulti.TabIndex = 51
        Me.grpMulti.TabStop = False
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnUpdate.Location = New System.Drawing.Point(180, 136)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(110, 23)
        Me.btnUpdate.TabIndex = 13
        Me.btnUpdate.Text = "変更データを選択"
        '
        'grpTargetData
        '
        Me.grpTargetData.BackColor = System.Drawing.Color.Transparent
        Me.grpTargetData.Controls.Add(Me.txtBuyerCd)
        Me.grpTargetData.Controls.Add(Me.lblBuyerCd)
        Me.grpTargetData.Controls.Add(Me.lblBuyerGln)
        Me.grpTargetData.Controls.Add(Me.lblBuyerName)
        Me.grpTargetData.Controls.Add(Me.lblBuyerKANA)
        Me.grpTargetData.Controls.Add(Me.txtBuyerGln)
        Me.grpTargetData.Controls.Add(Me.txtBuyerNAME)
        Me.grpTargetData.Controls.Add(Me.txtBuyerKANA)
        Me.grpTargetData.Location = New System.Drawing.Point(8, 168)
        Me.grpTargetData.Name = "grpTargetData"
        Me.grpTargetData.Size = New System.Drawing.Size(424, 136)
        Me.grpTargetData.TabIndex = 0
        Me.grpTargetData.TabStop = False
        Me.grpTargetData.Text = "対象データ"
        '
        'txtBuyerCd
        '
        Me.txtBuyerCd.AllowLower = False
        Me.txtBuyerCd.AllowNumber = False
        Me.txtBuyerCd.AllowUpper = False
        Me.txtBuyerCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtBuyerCd.DecimalPlace = 0
        Me.txtBuyerCd.FormatText = "###,###,###.##"
        Me.txtBuyerCd.FractionMode = False
        Me.txtBuyerCd.FractionType = 1
        Me.txtBuyerCd.HankakuOnly = False
        Me.txtBuyerCd.HighlightText = True
        Me.txtBuyerCd.Location = New System.Drawing.Point(168, 24)
        Me.txtBuyerCd.MaxLength = 20
        Me.txtBuyerCd.MaxValue = CType(9999999999, Long)
        Me.txtBuyerCd.MinValue = CType(-9999999999, Long)
        Me.txtBuyerCd.MustBe = True
        Me.txtBuyerCd.Name = "txtBuyerCd"
        Me.txtBuyerCd.ObjectJpName = "発注者コード"
        Me.txtBuyerCd.Size = New System.Drawing.Size(240, 19)
        Me.txtBuyerCd.TabIndex = 6
        Me.txtBuyerCd.Text = ""
        Me.txtBuyerCd.TextMode = 0
        Me.txtBuyerCd.ValueText = CType(0, Long)
        Me.txtBuyerCd.ZenkakuOnly = False
        '
        'lblBuyerCd
        '
        Me.lblBuyerCd.BackColor = System.Drawing.Color.Transparent
        Me.lblBuyerCd.Location = New System.Drawing.Point(16, 24)
        Me.lblBuyerCd.Name = "lblBuyerCd"
        Me.lblBuyerCd.Size = New System.Drawing.Size(88, 23)
        Me.lblBuyerCd.TabIndex = 21
        Me.lblBuyerCd.Text = "発注者コード"
        Me.lblBuyerCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyerGln
        '
        Me.lblBuyerGln.BackColor = System.Drawing.Color.Transparent
        Me.lblBuyerGln.Location = New System.Drawing.Point(16, 48)
        Me.lblBuyerGln.Name = "lblBuyerGln"
        Me.lblBuyerGln.Size = New System.Drawing.Size(120, 23)
        Me.lblBuyerGln.TabIndex = 23
        Me.lblBuyerGln.Text = "発注者GLN"
        Me.lblBuyerGln.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyerName
        '
        Me.lblBuyerName.BackColor = System.Drawing.Color.Transparent
        Me.lblBuyerName.Location = New System.Drawing.Point(16, 72)
        Me.lblBuyerName.Name = "lblBuyerName"
        Me.lblBuyerName.Size = New System.Drawing.Size(120, 23)
        Me.lblBuyerName.TabIndex = 22
        Me.lblBuyerName.Text = "発注者名（漢字）"
        Me.lblBuyerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblBuyerKANA
        '
        Me.lblBuyerKANA.BackColor = System.Drawing.Color.Transparent
        Me.lblBuyerKANA.Location = New System.Drawing.Point(16, 96)
        Me.lblBuyerKANA.Name = "lblBuyerKANA"
        Me.lblBuyerKANA.Size = New System.Drawing.Size(120, 23)
        Me.lblBuyerKANA.TabIndex = 20
        Me.lblBuyerKANA.Text = "発注者名（カナ）"
        Me.lblBuyerKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBuyerGln
        '
        Me.txtBuyerGln.AllowLower = False
        Me.txtBuyerGln.AllowNumber = False
        Me.txtBuyerGln.AllowUpper = False
        Me.txtBuyerGln.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtBuyerGln.DecimalPlace = 0
        Me.txtBuyerGln.FormatText = "###,###,###.##"
        Me.txtBuyerGln.FractionMode = False
        Me.txtBuyerGln.FractionType = 1
        Me.txtBuyerGln.HankakuOnly = False
        Me.txtBuyerGln.HighlightText = True
        Me.txtBuyerGln.Location = New System.Drawing.Point(168, 48)
        Me.txtBuyerGln.MaxLength = 20
        Me.txtBuyerGln.MaxValue = CType(9999999999, Long)
        Me.txtBuyerGln.MinValue = CType(-9999999999, Long)
        Me.txtBuyerGln.MustBe = True
        Me.txtBuyerGln.Name = "txtBuyerGln"
        Me.txtBuyerGln.ObjectJpName = "発注者GLN"
        Me.txtBuyerGln.Size = New System.Drawing.Size(240, 19)
        Me.txtBuyerGln.TabIndex = 7
        Me.txtBuyerGln.Text = ""
        Me.txtBuyerGln.TextMode = 0
        Me.txtBuyerGln.ValueText = CType(0, Long)
        Me.txtBuyerGln.ZenkakuOnly = False
        '
        'txtBuyerNAME
        '
        Me.txtBuyerNAME.AllowLower = False
        Me.txtBuyerNAME.AllowNumber = False
        Me.txtBuyerNAME.AllowUpper = False
        Me.txtBuyerNAME.DecimalPlace = 0
        Me.txtBuyerNAME.FormatText = "###,###,###.##"
        Me.txtBuyerNAME.FractionMode = False
        Me.txtBuyerNAME.FractionType = 1
        Me.txtBuyerNAME.HankakuOnly = False
        Me.txtBuyerNAME.HighlightText = True
        Me.txtBuyerNAME.Location = New System.Drawing.Point(168, 72)
        Me.txtBuyerNAME.MaxLength = 20
        Me.txtBuyerNAME.MaxValue = CType(9999999999, Long)
        Me.txtBuyerNAME.MinValue = CType(-9999999999, Long)
        Me.txtBuyerNAME.MustBe = False
        Me.txtBuyerNAME.Name = "txtBuyerNAME"
        Me.txtBuyerNAME.ObjectJpName = "発注者名（漢字）"
        Me.txtBuyerNAME.Size = New System.Drawing.Size(240, 19)
        Me.txtBuyerNAME.TabIndex = 8
        Me.txtBuyerNAME.Text = ""
        Me.txtBuyerNAME.TextMode = 0
        Me.txtBuyerNAME.ValueText = CType(0, Long)
        Me.txtBuyerNAME.ZenkakuOnly = False
        '
        'txtBuyerKANA
        '
        Me.txtBuyerKANA.AllowLower = False
        Me.txtBuyerKANA.AllowNumber = False
        Me.txtBuyerKANA.AllowUpper = False
        Me.txtBuyerKANA.DecimalPlace = 0
        Me.txtBuyerKANA.FormatText = "###,###,###.##"
        Me.txtBuyerKANA.FractionMode = False
        Me.txtBuyerKANA.FractionType = 1
        Me.txtBuyerKANA.HankakuOnly = False
        Me.txtBuyerKANA.HighlightText = True
        Me.txtBuyerKANA.Location = New System.Drawing.Point(168, 96)
        Me.txtBuyerKANA.MaxLength = 20
        Me.txtBuyerKANA.MaxValue = CType(9999999999, Long)
        Me.txtBuyerKANA.MinValue = CType(-9999999999, Long)
        Me.txtBuyerKANA.MustBe = False
        Me.txtBuyerKANA.Name = "txtBuyerKANA"
        Me.txtBuyerKANA.ObjectJpName = "発注者名（カナ）"
        Me.txtBuyerKANA.Size = New System.Drawing.Size(240, 19)
        Me.txtBuyerKANA.TabIndex = 9
        Me.txtBuyerKANA.Text = ""
        Me.txtBuyerKANA.TextMode = 0
        Me.txtBuyerKANA.ValueText = CType(0, Long)
        Me.txtBuyerKANA.ZenkakuOnly = False
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnDelete.Location = New System.Drawing.Point(330, 136)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(110, 23)
        Me.btnDelete.TabIndex = 14
        Me.btnDelete.Text = "削除　"
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnInsert.Location = New System.Drawing.Point(30, 136)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(110, 23)
        Me.btnInsert.TabIndex = 12
        Me.btnInsert.Text = "↑新規追加↑"
        '
        'dgdBuyerCd
        '
        Me.dgdBuyerCd.AllowSorting = False
        Me.dgdBuyerCd.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgdBuyerCd.BackColor = System.Drawing.Color.OldLace
        Me.dgdBuyerCd.BackgroundColor = System.Drawing.Color.Tan
        Me.dgdBuyerCd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgdBuyerCd.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgdBuyerCd.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgdBuyerCd.DataMember = ""
        Me.dgdBuyerCd.FlatMode = True
        Me.dgdBuyerCd.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.dgdBuyerCd.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdBuyerCd.GridLineColor = System.Drawing.Color.Tan
        Me.dgdBuyerCd.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgdBuyerCd.HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.dgdBuyerCd.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgdBuyerCd.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgdBuyerCd.Location = New System.Drawing.Point(8, 16)
        Me.dgdBuyerCd.Name = "dgdBuyerCd"
        Me.dgdBuyerCd.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgdBuyerCd.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdBuyerCd.ReadOnly = True
        Me.dgdBuyerCd.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgdBuyerCd.SelectionForeColor = System.Drawing.Color.White
        Me.dgdBuyerCd.Size = New System.Drawing.Size(460, 112)
        Me.dgdBuyerCd.TabIndex = 46
        Me.dgdBuyerCd.TabStop = False
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmChainManage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(495, 580)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmChainManage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "チェーン管理マスタメンテ"
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ctlDataPanel.ResumeLayout(False)
        Me.grpMulti.ResumeLayout(False)
        Me.grpTargetData.ResumeLayout(False)
        CType(Me.dgdBuyerCd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
