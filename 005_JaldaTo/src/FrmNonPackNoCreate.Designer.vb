<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmNonPackNoCreate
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpTarget As System.Windows.Forms.GroupBox
    Friend WithEvents lblDirectDelv As System.Windows.Forms.Label
    Friend WithEvents lblFinalDelv As System.Windows.Forms.Label
    Friend WithEvents lblDelvService As System.Windows.Forms.Label
    Friend WithEvents lblKagotenaNo As System.Windows.Forms.Label
    Friend WithEvents lblShipDate As System.Windows.Forms.Label
    Friend WithEvents txtDirectDelv As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtFinalDelv As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtDelvService As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtKagotenaNo As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtShipDate As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblPackageCount As System.Windows.Forms.Label
    Friend WithEvents txtPackageCount As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents lblPiece As System.Windows.Forms.Label
    Friend WithEvents dgdPackageList As System.Windows.Forms.DataGrid
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents grpPackage As System.Windows.Forms.GroupBox
    Friend WithEvents lblPackageNo As System.Windows.Forms.Label
    Friend WithEvents lblCampainStartDate As System.Windows.Forms.Label
    Friend WithEvents lblDispSpaceCD As System.Windows.Forms.Label
    Friend WithEvents lblDispSpaceName As System.Windows.Forms.Label
    Friend WithEvents lblDispSpaceKana As System.Windows.Forms.Label
    Friend WithEvents txtPackageNo As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents cboCampainStartDate As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents cboDispSpaceCD As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents txtDispSpaceName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtDispSpaceKana As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents toolbtnClose As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnReleace As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnFix As System.Windows.Forms.ToolBarButton
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmNonPackNoCreate))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpPackage = New System.Windows.Forms.GroupBox
        Me.txtDispSpaceKana = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtDispSpaceName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.cboDispSpaceCD = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.cboCampainStartDate = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.txtPackageNo = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblDispSpaceKana = New System.Windows.Forms.Label
        Me.lblDispSpaceName = New System.Windows.Forms.Label
        Me.lblDispSpaceCD = New System.Windows.Forms.Label
        Me.lblCampainStartDate = New System.Windows.Forms.Label
        Me.lblPackageNo = New System.Windows.Forms.Label
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnInsert = New System.Windows.Forms.Button
        Me.dgdPackageList = New System.Windows.Forms.DataGrid
        Me.lblPiece = New System.Windows.Forms.Label
        Me.txtPackageCount = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblPackageCount = New System.Windows.Forms.Label
        Me.grpTarget = New System.Windows.Forms.GroupBox
        Me.txtShipDate = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtKagotenaNo = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtDelvService = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtFinalDelv = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.txtDirectDelv = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.lblShipDate = New System.Windows.Forms.Label
        Me.lblKagotenaNo = New System.Windows.Forms.Label
        Me.lblDelvService = New System.Windows.Forms.Label
        Me.lblFinalDelv = New System.Windows.Forms.Label
        Me.lblDirectDelv = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.toolbtnClose = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.toolbtnReleace = New System.Windows.Forms.ToolBarButton
        Me.ToolBar2 = New System.Windows.Forms.ToolBar
        Me.toolbtnFix = New System.Windows.Forms.ToolBarButton
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1.SuspendLayout()
        Me.grpPackage.SuspendLayout()
        CType(Me.dgdPackageList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTarget.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Beige
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.grpPackage)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnUpdate)
        Me.Panel1.Controls.Add(Me.btnInsert)
        Me.Panel1.Controls.Add(Me.dgdPackageList)
        Me.Panel1.Controls.Add(Me.lblPiece)
        Me.Panel1.Controls.Add(Me.txtPackageCount)
        Me.Panel1.Controls.Add(Me.lblPackageCount)
        Me.Panel1.Controls.Add(Me.grpTarget)
        Me.Panel1.Location = New System.Drawing.Point(0, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(960, 472)
        Me.Panel1.TabIndex = 0
        '
        'grpPackage
        '
        Me.grpPackage.BackColor = System.Drawing.Color.Transparent
        Me.grpPackage.Controls.Add(Me.txtDispSpaceKana)
        Me.grpPackage.Controls.Add(Me.txtDispSpaceName)
        Me.grpPackage.Controls.Add(Me.cboDispSpaceCD)
        Me.grpPackage.Controls.Add(Me.cboCampainStartDate)
        Me.grpPackage.Controls.Add(Me.txtPackageNo)
        Me.grpPackage.Controls.Add(Me.lblDispSpaceKana)
        Me.grpPackage.Controls.Add(Me.lblDispSpaceName)
        Me.grpPackage.Controls.Add(Me.lblDispSpaceCD)
        Me.grpPackage.Controls.Add(Me.lblCampainStartDate)
        Me.grpPackage.Controls.Add(Me.lblPackageNo)
        Me.grpPackage.Location = New System.Drawing.Point(16, 320)
        Me.grpPackage.Name = "grpPackage"
        Me.grpPackage.Size = New System.Drawing.Size(816, 120)
        Me.grpPackage.TabIndex = 8
        Me.grpPackage.TabStop = False
        Me.grpPackage.Text = "grpPackage"
        '
        'txtDispSpaceKana
        '
        Me.txtDispSpaceKana.AllowLower = False
        Me.txtDispSpaceKana.AllowNumber = False
        Me.txtDispSpaceKana.AllowUpper = False
        Me.txtDispSpaceKana.DecimalPlace = 0
        Me.txtDispSpaceKana.FormatText = ""
        Me.txtDispSpaceKana.FractionMode = False
        Me.txtDispSpaceKana.FractionType = 1
        Me.txtDispSpaceKana.HankakuOnly = False
        Me.txtDispSpaceKana.HighlightText = True
        Me.txtDispSpaceKana.Location = New System.Drawing.Point(510, 78)
        Me.txtDispSpaceKana.MaxLength = 0
        Me.txtDispSpaceKana.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceKana.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceKana.MustBe = False
        Me.txtDispSpaceKana.Name = "txtDispSpaceKana"
        Me.txtDispSpaceKana.ObjectJpName = ""
        Me.txtDispSpaceKana.Size = New System.Drawing.Size(176, 19)
        Me.txtDispSpaceKana.TabIndex = 9
        Me.txtDispSpaceKana.Text = "txtDispSpaceKana"
        Me.txtDispSpaceKana.TextMode = 0
        Me.txtDispSpaceKana.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceKana.ZenkakuOnly = False
        '
        'txtDispSpaceName
        '
        Me.txtDispSpaceName.AllowLower = False
        Me.txtDispSpaceName.AllowNumber = False
        Me.txtDispSpaceName.AllowUpper = False
        Me.txtDispSpaceName.DecimalPlace = 0
        Me.txtDispSpaceName.FormatText = ""
        Me.txtDispSpaceName.FractionMode = False
        Me.txtDispSpaceName.FractionType = 1
        Me.txtDispSpaceName.HankakuOnly = False
        Me.txtDispSpaceName.HighlightText = True
        Me.txtDispSpaceName.Location = New System.Drawing.Point(164, 78)
        Me.txtDispSpaceName.MaxLength = 0
        Me.txtDispSpaceName.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceName.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceName.MustBe = False
        Me.txtDispSpaceName.Name = "txtDispSpaceName"
        Me.txtDispSpaceName.ObjectJpName = ""
        Me.txtDispSpaceName.Size = New System.Drawing.Size(176, 19)
        Me.txtDispSpaceName.TabIndex = 8
        Me.txtDispSpaceName.Text = "txtDispSpaceName"
        Me.txtDispSpaceName.TextMode = 0
        Me.txtDispSpaceName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDispSpaceName.ZenkakuOnly = False
        '
        'cboDispSpaceCD
        '
        Me.cboDispSpaceCD.AllowLower = False
        Me.cboDispSpaceCD.AllowNumber = False
        Me.cboDispSpaceCD.AllowUpper = False
        Me.cboDispSpaceCD.DecimalPlace = 0
        Me.cboDispSpaceCD.FormatText = ""
        Me.cboDispSpaceCD.Fraction_Mode = False
        Me.cboDispSpaceCD.FractionType = 1
        Me.cboDispSpaceCD.HankakuOnly = False
        Me.cboDispSpaceCD.HighlightText = True
        Me.cboDispSpaceCD.Location = New System.Drawing.Point(164, 48)
        Me.cboDispSpaceCD.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDispSpaceCD.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDispSpaceCD.MustBe = False
        Me.cboDispSpaceCD.Name = "cboDispSpaceCD"
        Me.cboDispSpaceCD.ObjectJpName = ""
        Me.cboDispSpaceCD.PressSearchMode = 0
        Me.cboDispSpaceCD.Size = New System.Drawing.Size(176, 20)
        Me.cboDispSpaceCD.SplitChr = ":"
        Me.cboDispSpaceCD.SplitMode = 0
        Me.cboDispSpaceCD.TabIndex = 7
        Me.cboDispSpaceCD.Text = "cboDispSpaceCD"
        Me.cboDispSpaceCD.TextMode = 0
        Me.cboDispSpaceCD.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboDispSpaceCD.ZenkakuOnly = False
        '
        'cboCampainStartDate
        '
        Me.cboCampainStartDate.AllowLower = False
        Me.cboCampainStartDate.AllowNumber = False
        Me.cboCampainStartDate.AllowUpper = False
        Me.cboCampainStartDate.DecimalPlace = 0
        Me.cboCampainStartDate.FormatText = ""
        Me.cboCampainStartDate.Fraction_Mode = False
        Me.cboCampainStartDate.FractionType = 1
        Me.cboCampainStartDate.HankakuOnly = False
        Me.cboCampainStartDate.HighlightText = True
        Me.cboCampainStartDate.Location = New System.Drawing.Point(510, 17)
        Me.cboCampainStartDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboCampainStartDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboCampainStartDate.MustBe = False
        Me.cboCampainStartDate.Name = "cboCampainStartDate"
        Me.cboCampainStartDate.ObjectJpName = ""
        Me.cboCampainStartDate.PressSearchMode = 0
        Me.cboCampainStartDate.Size = New System.Drawing.Size(176, 20)
        Me.cboCampainStartDate.SplitChr = ":"
        Me.cboCampainStartDate.SplitMode = 0
        Me.cboCampainStartDate.TabIndex = 6
        Me.cboCampainStartDate.Text = "cboCampainStartDate"
        Me.cboCampainStartDate.TextMode = 0
        Me.cboCampainStartDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cboCampainStartDate.ZenkakuOnly = False
        '
        'txtPackageNo
        '
        Me.txtPackageNo.AllowLower = False
        Me.txtPackageNo.AllowNumber = False
        Me.txtPackageNo.AllowUpper = False
        Me.txtPackageNo.DecimalPlace = 0
        Me.txtPackageNo.FormatText = ""
        Me.txtPackageNo.FractionMode = False
        Me.txtPackageNo.FractionType = 1
        Me.txtPackageNo.HankakuOnly = False
        Me.txtPackageNo.HighlightText = True
        Me.txtPackageNo.Location = New System.Drawing.Point(164, 17)
        Me.txtPackageNo.MaxLength = 0
        Me.txtPackageNo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageNo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageNo.MustBe = False
        Me.txtPackageNo.Name = "txtPackageNo"
        Me.txtPackageNo.ObjectJpName = ""
        Me.txtPackageNo.Size = New System.Drawing.Size(176, 19)
        Me.txtPackageNo.TabIndex = 5
        Me.txtPackageNo.Text = "txtPackageNo"
        Me.txtPackageNo.TextMode = 0
        Me.txtPackageNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageNo.ZenkakuOnly = False
        '
        'lblDispSpaceKana
        '
        Me.lblDispSpaceKana.Location = New System.Drawing.Point(368, 80)
        Me.lblDispSpaceKana.Name = "lblDispSpaceKana"
        Me.lblDispSpaceKana.Size = New System.Drawing.Size(136, 16)
        Me.lblDispSpaceKana.TabIndex = 4
        Me.lblDispSpaceKana.Text = "lblDispSpaceKana"
        '
        'lblDispSpaceName
        '
        Me.lblDispSpaceName.Location = New System.Drawing.Point(24, 80)
        Me.lblDispSpaceName.Name = "lblDispSpaceName"
        Me.lblDispSpaceName.Size = New System.Drawing.Size(136, 16)
        Me.lblDispSpaceName.TabIndex = 3
        Me.lblDispSpaceName.Text = "lblDispSpaceName"
        '
        'lblDispSpaceCD
        '
        Me.lblDispSpaceCD.Location = New System.Drawing.Point(24, 50)
        Me.lblDispSpaceCD.Name = "lblDispSpaceCD"
        Me.lblDispSpaceCD.Size = New System.Drawing.Size(136, 16)
        Me.lblDispSpaceCD.TabIndex = 2
        Me.lblDispSpaceCD.Text = "lblDispSpaceCD"
        '
        'lblCampainStartDate
        '
        Me.lblCampainStartDate.Location = New System.Drawing.Point(368, 20)
        Me.lblCampainStartDate.Name = "lblCampainStartDate"
        Me.lblCampainStartDate.Size = New System.Drawing.Size(136, 16)
        Me.lblCampainStartDate.TabIndex = 1
        Me.lblCampainStartDate.Text = "lblCampainStartDate"
        '
        'lblPackageNo
        '
        Me.lblPackageNo.Location = New System.Drawing.Point(24, 20)
        Me.lblPackageNo.Name = "lblPackageNo"
        Me.lblPackageNo.Size = New System.Drawing.Size(136, 16)
        Me.lblPackageNo.TabIndex = 0
        Me.lblPackageNo.Text = "lblPackageNo"
        '
        'btnDelete
        '
        Me.btnDelete.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnDelete.Location = New System.Drawing.Point(608, 288)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(168, 24)
        Me.btnDelete.TabIndex = 7
        Me.btnDelete.Text = "btnDelete"
        '
        'btnUpdate
        '
        Me.btnUpdate.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnUpdate.Location = New System.Drawing.Point(336, 285)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(168, 24)
        Me.btnUpdate.TabIndex = 6
        Me.btnUpdate.Text = "btnUpdate"
        '
        'btnInsert
        '
        Me.btnInsert.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.btnInsert.Location = New System.Drawing.Point(64, 285)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(168, 24)
        Me.btnInsert.TabIndex = 5
        Me.btnInsert.Text = "btnInsert"
        '
        'dgdPackageList
        '
        Me.dgdPackageList.AllowSorting = False
        Me.dgdPackageList.AlternatingBackColor = System.Drawing.Color.OldLace
        Me.dgdPackageList.BackColor = System.Drawing.Color.OldLace
        Me.dgdPackageList.BackgroundColor = System.Drawing.Color.Tan
        Me.dgdPackageList.CaptionBackColor = System.Drawing.Color.SaddleBrown
        Me.dgdPackageList.CaptionForeColor = System.Drawing.Color.OldLace
        Me.dgdPackageList.DataMember = ""
        Me.dgdPackageList.FlatMode = True
        Me.dgdPackageList.ForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdPackageList.GridLineColor = System.Drawing.Color.Tan
        Me.dgdPackageList.HeaderBackColor = System.Drawing.Color.Wheat
        Me.dgdPackageList.HeaderForeColor = System.Drawing.Color.SaddleBrown
        Me.dgdPackageList.LinkColor = System.Drawing.Color.DarkSlateBlue
        Me.dgdPackageList.Location = New System.Drawing.Point(26, 128)
        Me.dgdPackageList.Name = "dgdPackageList"
        Me.dgdPackageList.ParentRowsBackColor = System.Drawing.Color.OldLace
        Me.dgdPackageList.ParentRowsForeColor = System.Drawing.Color.DarkSlateGray
        Me.dgdPackageList.ReadOnly = True
        Me.dgdPackageList.SelectionBackColor = System.Drawing.Color.SlateGray
        Me.dgdPackageList.SelectionForeColor = System.Drawing.Color.White
        Me.dgdPackageList.Size = New System.Drawing.Size(791, 152)
        Me.dgdPackageList.TabIndex = 4
        Me.dgdPackageList.TabStop = False
        '
        'lblPiece
        '
        Me.lblPiece.BackColor = System.Drawing.Color.Transparent
        Me.lblPiece.Location = New System.Drawing.Point(312, 104)
        Me.lblPiece.Name = "lblPiece"
        Me.lblPiece.Size = New System.Drawing.Size(120, 16)
        Me.lblPiece.TabIndex = 3
        Me.lblPiece.Text = "lblPiece"
        '
        'txtPackageCount
        '
        Me.txtPackageCount.AllowLower = False
        Me.txtPackageCount.AllowNumber = False
        Me.txtPackageCount.AllowUpper = False
        Me.txtPackageCount.DecimalPlace = 0
        Me.txtPackageCount.FormatText = ""
        Me.txtPackageCount.FractionMode = False
        Me.txtPackageCount.FractionType = 1
        Me.txtPackageCount.HankakuOnly = False
        Me.txtPackageCount.HighlightText = True
        Me.txtPackageCount.Location = New System.Drawing.Point(176, 102)
        Me.txtPackageCount.MaxLength = 0
        Me.txtPackageCount.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageCount.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageCount.MustBe = False
        Me.txtPackageCount.Name = "txtPackageCount"
        Me.txtPackageCount.ObjectJpName = ""
        Me.txtPackageCount.Size = New System.Drawing.Size(128, 19)
        Me.txtPackageCount.TabIndex = 2
        Me.txtPackageCount.Text = "txtPackageCount"
        Me.txtPackageCount.TextMode = 0
        Me.txtPackageCount.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtPackageCount.ZenkakuOnly = False
        '
        'lblPackageCount
        '
        Me.lblPackageCount.BackColor = System.Drawing.Color.Transparent
        Me.lblPackageCount.Location = New System.Drawing.Point(56, 104)
        Me.lblPackageCount.Name = "lblPackageCount"
        Me.lblPackageCount.Size = New System.Drawing.Size(120, 16)
        Me.lblPackageCount.TabIndex = 1
        Me.lblPackageCount.Text = "lblPackageCount"
        '
        'grpTarget
        '
        Me.grpTarget.BackColor = System.Drawing.Color.Transparent
        Me.grpTarget.Controls.Add(Me.txtShipDate)
        Me.grpTarget.Controls.Add(Me.txtKagotenaNo)
        Me.grpTarget.Controls.Add(Me.txtDelvService)
        Me.grpTarget.Controls.Add(Me.txtFinalDelv)
        Me.grpTarget.Controls.Add(Me.txtDirectDelv)
        Me.grpTarget.Controls.Add(Me.lblShipDate)
        Me.grpTarget.Controls.Add(Me.lblKagotenaNo)
        Me.grpTarget.Controls.Add(Me.lblDelvService)
        Me.grpTarget.Controls.Add(Me.lblFinalDelv)
        Me.grpTarget.Controls.Add(Me.lblDirectDelv)
        Me.grpTarget.Location = New System.Drawing.Point(16, 8)
        Me.grpTarget.Name = "grpTarget"
        Me.grpTarget.Size = New System.Drawing.Size(816, 88)
        Me.grpTarget.TabIndex = 0
        Me.grpTarget.TabStop = False
        Me.grpTarget.Text = "grpTarget"
        '
        'txtShipDate
        '
        Me.txtShipDate.AllowLower = False
        Me.txtShipDate.AllowNumber = False
        Me.txtShipDate.AllowUpper = False
        Me.txtShipDate.DecimalPlace = 0
        Me.txtShipDate.FormatText = ""
        Me.txtShipDate.FractionMode = False
        Me.txtShipDate.FractionType = 1
        Me.txtShipDate.HankakuOnly = False
        Me.txtShipDate.HighlightText = True
        Me.txtShipDate.Location = New System.Drawing.Point(376, 53)
        Me.txtShipDate.MaxLength = 0
        Me.txtShipDate.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipDate.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipDate.MustBe = False
        Me.txtShipDate.Name = "txtShipDate"
        Me.txtShipDate.ObjectJpName = ""
        Me.txtShipDate.Size = New System.Drawing.Size(136, 19)
        Me.txtShipDate.TabIndex = 9
        Me.txtShipDate.Text = "txtShipDate"
        Me.txtShipDate.TextMode = 0
        Me.txtShipDate.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtShipDate.ZenkakuOnly = False
        '
        'txtKagotenaNo
        '
        Me.txtKagotenaNo.AllowLower = False
        Me.txtKagotenaNo.AllowNumber = False
        Me.txtKagotenaNo.AllowUpper = False
        Me.txtKagotenaNo.DecimalPlace = 0
        Me.txtKagotenaNo.FormatText = ""
        Me.txtKagotenaNo.FractionMode = False
        Me.txtKagotenaNo.FractionType = 1
        Me.txtKagotenaNo.HankakuOnly = False
        Me.txtKagotenaNo.HighlightText = True
        Me.txtKagotenaNo.Location = New System.Drawing.Point(104, 53)
        Me.txtKagotenaNo.MaxLength = 0
        Me.txtKagotenaNo.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKagotenaNo.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKagotenaNo.MustBe = False
        Me.txtKagotenaNo.Name = "txtKagotenaNo"
        Me.txtKagotenaNo.ObjectJpName = ""
        Me.txtKagotenaNo.Size = New System.Drawing.Size(136, 19)
        Me.txtKagotenaNo.TabIndex = 8
        Me.txtKagotenaNo.Text = "txtKagotenaNo"
        Me.txtKagotenaNo.TextMode = 0
        Me.txtKagotenaNo.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKagotenaNo.ZenkakuOnly = False
        '
        'txtDelvService
        '
        Me.txtDelvService.AllowLower = False
        Me.txtDelvService.AllowNumber = False
        Me.txtDelvService.AllowUpper = False
        Me.txtDelvService.DecimalPlace = 0
        Me.txtDelvService.FormatText = ""
        Me.txtDelvService.FractionMode = False
        Me.txtDelvService.FractionType = 1
        Me.txtDelvService.HankakuOnly = False
        Me.txtDelvService.HighlightText = True
        Me.txtDelvService.Location = New System.Drawing.Point(648, 21)
        Me.txtDelvService.MaxLength = 0
        Me.txtDelvService.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDelvService.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDelvService.MustBe = False
        Me.txtDelvService.Name = "txtDelvService"
        Me.txtDelvService.ObjectJpName = ""
        Me.txtDelvService.Size = New System.Drawing.Size(136, 19)
        Me.txtDelvService.TabIndex = 7
        Me.txtDelvService.Text = "txtDelvService"
        Me.txtDelvService.TextMode = 0
        Me.txtDelvService.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDelvService.ZenkakuOnly = False
        '
        'txtFinalDelv
        '
        Me.txtFinalDelv.AllowLower = False
        Me.txtFinalDelv.AllowNumber = False
        Me.txtFinalDelv.AllowUpper = False
        Me.txtFinalDelv.DecimalPlace = 0
        Me.txtFinalDelv.FormatText = ""
        Me.txtFinalDelv.FractionMode = False
        Me.txtFinalDelv.FractionType = 1
        Me.txtFinalDelv.HankakuOnly = False
        Me.txtFinalDelv.HighlightText = True
        Me.txtFinalDelv.Location = New System.Drawing.Point(376, 21)
        Me.txtFinalDelv.MaxLength = 0
        Me.txtFinalDelv.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFinalDelv.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFinalDelv.MustBe = False
        Me.txtFinalDelv.Name = "txtFinalDelv"
        Me.txtFinalDelv.ObjectJpName = ""
        Me.txtFinalDelv.Size = New System.Drawing.Size(136, 19)
        Me.txtFinalDelv.TabIndex = 6
        Me.txtFinalDelv.Text = "txtFinalDelv"
        Me.txtFinalDelv.TextMode = 0
        Me.txtFinalDelv.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtFinalDelv.ZenkakuOnly = False
        '
        'txtDirectDelv
        '
        Me.txtDirectDelv.AllowLower = False
        Me.txtDirectDelv.AllowNumber = False
        Me.txtDirectDelv.AllowUpper = False
        Me.txtDirectDelv.DecimalPlace = 0
        Me.txtDirectDelv.FormatText = ""
        Me.txtDirectDelv.FractionMode = False
        Me.txtDirectDelv.FractionType = 1
        Me.txtDirectDelv.HankakuOnly = False
        Me.txtDirectDelv.HighlightText = True
        Me.txtDirectDelv.Location = New System.Drawing.Point(104, 21)
        Me.txtDirectDelv.MaxLength = 0
        Me.txtDirectDelv.MaxValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDelv.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDelv.MustBe = False
        Me.txtDirectDelv.Name = "txtDirectDelv"
        Me.txtDirectDelv.ObjectJpName = ""
        Me.txtDirectDelv.Size = New System.Drawing.Size(136, 19)
        Me.txtDirectDelv.TabIndex = 5
        Me.txtDirectDelv.Text = "txtDirectDelv"
        Me.txtDirectDelv.TextMode = 0
        Me.txtDirectDelv.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtDirectDelv.ZenkakuOnly = False
        '
        'lblShipDate
        '
        Me.lblShipDate.Location = New System.Drawing.Point(296, 56)
        Me.lblShipDate.Name = "lblShipDate"
        Me.lblShipDate.Size = New System.Drawing.Size(80, 16)
        Me.lblShipDate.TabIndex = 4
        Me.lblShipDate.Text = "lblShipDate"
        '
        'lblKagotenaNo
        '
        Me.lblKagotenaNo.Location = New System.Drawing.Point(24, 56)
        Me.lblKagotenaNo.Name = "lblKagotenaNo"
        Me.lblKagotenaNo.Size = New System.Drawing.Size(80, 16)
        Me.lblKagotenaNo.TabIndex = 3
        Me.lblKagotenaNo.Text = "lblKagotenaNo"
        '
        'lblDelvService
        '
        Me.lblDelvService.Location = New System.Drawing.Point(568, 24)
        Me.lblDelvService.Name = "lblDelvService"
        Me.lblDelvService.Size = New System.Drawing.Size(80, 16)
        Me.lblDelvService.TabIndex = 2
        Me.lblDelvService.Text = "lblDelvService"
        '
        'lblFinalDelv
        '
        Me.lblFinalDelv.Location = New System.Drawing.Point(296, 24)
        Me.lblFinalDelv.Name = "lblFinalDelv"
        Me.lblFinalDelv.Size = New System.Drawing.Size(80, 16)
        Me.lblFinalDelv.TabIndex = 1
        Me.lblFinalDelv.Text = "lblFinalDelv"
        '
        'lblDirectDelv
        '
        Me.lblDirectDelv.Location = New System.Drawing.Point(24, 24)
        Me.lblDirectDelv.Name = "lblDirectDelv"
        Me.lblDirectDelv.Size = New System.Drawing.Size(80, 16)
        Me.lblDirectDelv.TabIndex = 0
        Me.lblDirectDelv.Text = "lblDirectDelv"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'toolbtnClose
        '
        Me.toolbtnClose.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnClose.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1})
        Me.toolbtnClose.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnClose.Divider = False
        Me.toolbtnClose.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnClose.DropDownArrows = True
        Me.toolbtnClose.ImageList = Me.ImageList1
        Me.toolbtnClose.Location = New System.Drawing.Point(796, 0)
        Me.toolbtnClose.Name = "toolbtnClose"
        Me.toolbtnClose.ShowToolTips = True
        Me.toolbtnClose.Size = New System.Drawing.Size(50, 55)
        Me.toolbtnClose.TabIndex = 1
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.ImageIndex = 1
        Me.ToolBarButton1.Text = "閉じる"
        Me.ToolBarButton1.ToolTipText = "画面を終了します"
        '
        'ToolBar1
        '
        Me.ToolBar1.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnReleace})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.ImageList = Me.ImageList1
        Me.ToolBar1.Location = New System.Drawing.Point(8, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar1.TabIndex = 2
        '
        'toolbtnReleace
        '
        Me.toolbtnReleace.ImageIndex = 0
        Me.toolbtnReleace.Text = "取消"
        Me.toolbtnReleace.ToolTipText = "取消します"
        '
        'ToolBar2
        '
        Me.ToolBar2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnFix})
        Me.ToolBar2.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ToolBar2.Divider = False
        Me.ToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar2.DropDownArrows = True
        Me.ToolBar2.ImageList = Me.ImageList1
        Me.ToolBar2.Location = New System.Drawing.Point(56, 0)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.ShowToolTips = True
        Me.ToolBar2.Size = New System.Drawing.Size(50, 55)
        Me.ToolBar2.TabIndex = 3
        '
        'toolbtnFix
        '
        Me.toolbtnFix.ImageIndex = 2
        Me.toolbtnFix.Text = "確定"
        Me.toolbtnFix.ToolTipText = "確定します"
        '
        'oemImageList
        '
        Me.oemImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.oemImageList.ImageSize = New System.Drawing.Size(32, 32)
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'FrmNonPackNoCreate
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(848, 526)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.toolbtnClose)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmNonPackNoCreate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmNonPackNoCreate"
        Me.Panel1.ResumeLayout(False)
        Me.grpPackage.ResumeLayout(False)
        CType(Me.dgdPackageList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTarget.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
