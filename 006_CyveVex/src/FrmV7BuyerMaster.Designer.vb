<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7BuyerMaster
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

  Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
  Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
  Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
  Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
  Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
  Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
  Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
  Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
  Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
  Friend WithEvents lblBuyerName As System.Windows.Forms.Label
  Friend WithEvents lblBuyerKANA As System.Windows.Forms.Label
  Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents txtBuyerName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents txtBuyerKANA As IT2CommonLib.IT2EXCtextBox
    Public WithEvents oemImageList As System.Windows.Forms.ImageList

  'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
  'Windows フォーム デザイナを使用して変更できます。  
  'コード エディタを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7BuyerMaster))
    Me.ctlToolBar = New System.Windows.Forms.ToolBar
    Me.tbbHome = New System.Windows.Forms.ToolBarButton
    Me.tbbNew = New System.Windows.Forms.ToolBarButton
    Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
    Me.tbbDelete = New System.Windows.Forms.ToolBarButton
    Me.tbbCommit = New System.Windows.Forms.ToolBarButton
    Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
    Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
    Me.tbbExit = New System.Windows.Forms.ToolBarButton
    Me.lblBuyerName = New System.Windows.Forms.Label
    Me.lblBuyerKANA = New System.Windows.Forms.Label
    Me.txtBuyerName = New IT2CommonLib.IT2EXCtextBox(Me.components)
    Me.ctlDataPanel = New System.Windows.Forms.Panel
    Me.txtBuyerKANA = New IT2CommonLib.IT2EXCtextBox(Me.components)
    Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
    Me.lblBuyerGLN = New System.Windows.Forms.Label
    Me.cmbBuyerGLN = New IT2CommonLib.IT2EXCcmbBox(Me.components)
    Me.ctlKeyPanel = New System.Windows.Forms.Panel
    Me.cmbBuyerCd = New IT2CommonLib.IT2EXCcmbBox(Me.components)
    Me.lblBuyerCd = New System.Windows.Forms.Label
    Me.ctlDataPanel.SuspendLayout()
    Me.ctlKeyPanel.SuspendLayout()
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
    Me.ctlToolBar.Size = New System.Drawing.Size(270, 55)
    Me.ctlToolBar.TabIndex = 0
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
    Me.ctlToolBar_Exit.Location = New System.Drawing.Point(359, 1)
    Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
    Me.ctlToolBar_Exit.ShowToolTips = True
    Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
    Me.ctlToolBar_Exit.TabIndex = 1
    '
    'tbbExit
    '
    Me.tbbExit.ImageIndex = 2
    Me.tbbExit.Name = "tbbExit"
    Me.tbbExit.Text = "閉じる(F12)"
    Me.tbbExit.ToolTipText = "画面を終了します"
    '
    'lblBuyerName
    '
    Me.lblBuyerName.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.lblBuyerName.Location = New System.Drawing.Point(16, 24)
    Me.lblBuyerName.Name = "lblBuyerName"
    Me.lblBuyerName.Size = New System.Drawing.Size(136, 23)
    Me.lblBuyerName.TabIndex = 0
    Me.lblBuyerName.Text = "発注者名（漢字）"
    Me.lblBuyerName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'lblBuyerKANA
    '
    Me.lblBuyerKANA.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.lblBuyerKANA.Location = New System.Drawing.Point(16, 88)
    Me.lblBuyerKANA.Name = "lblBuyerKANA"
    Me.lblBuyerKANA.Size = New System.Drawing.Size(144, 23)
    Me.lblBuyerKANA.TabIndex = 0
    Me.lblBuyerKANA.Text = "発注者名（カナ）"
    Me.lblBuyerKANA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'txtBuyerName
    '
    Me.txtBuyerName.AllowLower = False
    Me.txtBuyerName.AllowNumber = False
    Me.txtBuyerName.AllowUpper = False
    Me.txtBuyerName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
    Me.txtBuyerName.BackColorSet = ""
    Me.txtBuyerName.DecimalPlace = 0
    Me.txtBuyerName.FormatText = "###,###,###.##"
    Me.txtBuyerName.FractionMode = False
    Me.txtBuyerName.FractionType = 1
    Me.txtBuyerName.HankakuOnly = False
    Me.txtBuyerName.HighlightText = True
    Me.txtBuyerName.Location = New System.Drawing.Point(160, 24)
    Me.txtBuyerName.MaxLength = 20
    Me.txtBuyerName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
    Me.txtBuyerName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
    Me.txtBuyerName.MustBe = True
    Me.txtBuyerName.Name = "txtBuyerName"
    Me.txtBuyerName.ObjectJpName = "発注者名（漢字）"
    Me.txtBuyerName.Size = New System.Drawing.Size(240, 19)
    Me.txtBuyerName.TabIndex = 4
    Me.txtBuyerName.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeConstants.Hankaku
    Me.txtBuyerName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtBuyerName.ZenkakuOnly = False
    '
    'ctlDataPanel
    '
    Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.ctlDataPanel.Controls.Add(Me.txtBuyerKANA)
    Me.ctlDataPanel.Controls.Add(Me.lblBuyerName)
    Me.ctlDataPanel.Controls.Add(Me.lblBuyerKANA)
    Me.ctlDataPanel.Controls.Add(Me.txtBuyerName)
    Me.ctlDataPanel.Location = New System.Drawing.Point(0, 168)
    Me.ctlDataPanel.Name = "ctlDataPanel"
    Me.ctlDataPanel.Size = New System.Drawing.Size(432, 232)
    Me.ctlDataPanel.TabIndex = 3
    '
    'txtBuyerKANA
    '
    Me.txtBuyerKANA.AllowLower = False
    Me.txtBuyerKANA.AllowNumber = False
    Me.txtBuyerKANA.AllowUpper = False
    Me.txtBuyerKANA.BackColorSet = ""
    Me.txtBuyerKANA.DecimalPlace = 0
    Me.txtBuyerKANA.FormatText = "###,###,###.##"
    Me.txtBuyerKANA.FractionMode = False
    Me.txtBuyerKANA.FractionType = 1
    Me.txtBuyerKANA.HankakuOnly = False
    Me.txtBuyerKANA.HighlightText = True
    Me.txtBuyerKANA.Location = New System.Drawing.Point(160, 88)
    Me.txtBuyerKANA.MaxLength = 20
    Me.txtBuyerKANA.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
    Me.txtBuyerKANA.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
    Me.txtBuyerKANA.MustBe = False
    Me.txtBuyerKANA.Name = "txtBuyerKANA"
    Me.txtBuyerKANA.ObjectJpName = "発注者名（カナ）"
    Me.txtBuyerKANA.Size = New System.Drawing.Size(240, 19)
    Me.txtBuyerKANA.TabIndex = 6
    Me.txtBuyerKANA.TextMode = IT2CommonLib.IT2EXCtextBox.TextModeConstants.Hankaku
    Me.txtBuyerKANA.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
    Me.txtBuyerKANA.ZenkakuOnly = False
    '
    'oemImageList
    '
    Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.oemImageList.TransparentColor = System.Drawing.Color.Transparent
    Me.oemImageList.Images.SetKeyName(0, "")
    '
    'lblBuyerGLN
    '
    Me.lblBuyerGLN.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.lblBuyerGLN.Location = New System.Drawing.Point(16, 51)
    Me.lblBuyerGLN.Name = "lblBuyerGLN"
    Me.lblBuyerGLN.Size = New System.Drawing.Size(144, 23)
    Me.lblBuyerGLN.TabIndex = 0
    Me.lblBuyerGLN.Text = "発注者GLN"
    Me.lblBuyerGLN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cmbBuyerGLN
    '
    Me.cmbBuyerGLN.AllowLower = False
    Me.cmbBuyerGLN.AllowNumber = False
    Me.cmbBuyerGLN.AllowUpper = False
    Me.cmbBuyerGLN.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
    Me.cmbBuyerGLN.BackColorSet = ""
    Me.cmbBuyerGLN.DecimalPlace = 0
    Me.cmbBuyerGLN.FormatText = "###,###,###.##"
    Me.cmbBuyerGLN.Fraction_Mode = False
    Me.cmbBuyerGLN.FractionType = 1
    Me.cmbBuyerGLN.HankakuOnly = False
    Me.cmbBuyerGLN.HighlightText = True
    Me.cmbBuyerGLN.Location = New System.Drawing.Point(160, 51)
    Me.cmbBuyerGLN.MaxLength = 20
    Me.cmbBuyerGLN.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
    Me.cmbBuyerGLN.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
    Me.cmbBuyerGLN.MustBe = True
    Me.cmbBuyerGLN.Name = "cmbBuyerGLN"
    Me.cmbBuyerGLN.ObjectJpName = "発注者GLN"
    Me.cmbBuyerGLN.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModeConstants.NOT_SEARCH
    Me.cmbBuyerGLN.Size = New System.Drawing.Size(240, 20)
    Me.cmbBuyerGLN.SplitChr = ":"
    Me.cmbBuyerGLN.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModeConstants.SPLIT_ON
    Me.cmbBuyerGLN.TabIndex = 2
    Me.cmbBuyerGLN.Text = "0"
    Me.cmbBuyerGLN.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModeConstants.Hankaku
    Me.cmbBuyerGLN.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
    Me.cmbBuyerGLN.ZenkakuOnly = False
    '
    'ctlKeyPanel
    '
    Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.ctlKeyPanel.Controls.Add(Me.cmbBuyerCd)
    Me.ctlKeyPanel.Controls.Add(Me.lblBuyerCd)
    Me.ctlKeyPanel.Controls.Add(Me.cmbBuyerGLN)
    Me.ctlKeyPanel.Controls.Add(Me.lblBuyerGLN)
    Me.ctlKeyPanel.Location = New System.Drawing.Point(0, 56)
    Me.ctlKeyPanel.Name = "ctlKeyPanel"
    Me.ctlKeyPanel.Size = New System.Drawing.Size(432, 112)
    Me.ctlKeyPanel.TabIndex = 2
    '
    'cmbBuyerCd
    '
    Me.cmbBuyerCd.AllowLower = False
    Me.cmbBuyerCd.AllowNumber = False
    Me.cmbBuyerCd.AllowUpper = False
    Me.cmbBuyerCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
    Me.cmbBuyerCd.BackColorSet = ""
    Me.cmbBuyerCd.DecimalPlace = 0
    Me.cmbBuyerCd.FormatText = "###,###,###.##"
    Me.cmbBuyerCd.Fraction_Mode = False
    Me.cmbBuyerCd.FractionType = 1
    Me.cmbBuyerCd.HankakuOnly = False
    Me.cmbBuyerCd.HighlightText = True
    Me.cmbBuyerCd.Location = New System.Drawing.Point(160, 19)
    Me.cmbBuyerCd.MaxLength = 20
    Me.cmbBuyerCd.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
    Me.cmbBuyerCd.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
    Me.cmbBuyerCd.MustBe = True
    Me.cmbBuyerCd.Name = "cmbBuyerCd"
    Me.cmbBuyerCd.ObjectJpName = "発注者コード"
    Me.cmbBuyerCd.PressSearchMode = IT2CommonLib.IT2EXCcmbBox.PressSearchModeConstants.NOT_SEARCH
    Me.cmbBuyerCd.Size = New System.Drawing.Size(240, 20)
    Me.cmbBuyerCd.SplitChr = ":"
    Me.cmbBuyerCd.SplitMode = IT2CommonLib.IT2EXCcmbBox.SplitModeConstants.SPLIT_ON
    Me.cmbBuyerCd.TabIndex = 0
    Me.cmbBuyerCd.Text = "0"
    Me.cmbBuyerCd.TextMode = IT2CommonLib.IT2EXCcmbBox.TextModeConstants.Hankaku
    Me.cmbBuyerCd.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
    Me.cmbBuyerCd.ZenkakuOnly = False
    '
    'lblBuyerCd
    '
    Me.lblBuyerCd.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
    Me.lblBuyerCd.Location = New System.Drawing.Point(16, 19)
    Me.lblBuyerCd.Name = "lblBuyerCd"
    Me.lblBuyerCd.Size = New System.Drawing.Size(144, 23)
    Me.lblBuyerCd.TabIndex = 1
    Me.lblBuyerCd.Text = "発注者コード"
    Me.lblBuyerCd.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'FrmV7BuyerMaster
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
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.Name = "FrmV7BuyerMaster"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "発注者マスタ"
    Me.ctlDataPanel.ResumeLayout(False)
    Me.ctlDataPanel.PerformLayout()
    Me.ctlKeyPanel.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
    Friend WithEvents lblBuyerGLN As System.Windows.Forms.Label
    Friend WithEvents cmbBuyerGLN As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbBuyerCd As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblBuyerCd As System.Windows.Forms.Label

End Class
