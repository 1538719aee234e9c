<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7CoopOrderCoopMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7CoopOrderCoopMaster))
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctlDataPanel = New System.Windows.Forms.Panel
        Me.lblKeyName = New System.Windows.Forms.Label
        Me.txtKeyName = New IT2CommonLib.IT2EXCtextBox(Me.components)
        Me.ctlKeyPanel = New System.Windows.Forms.Panel
        Me.cmbKeyCode = New IT2CommonLib.IT2EXCcmbBox(Me.components)
        Me.lblKeyCode = New System.Windows.Forms.Label
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.ctlToolBar = New System.Windows.Forms.ToolBar
        Me.tbbHome = New System.Windows.Forms.ToolBarButton
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbCommit = New System.Windows.Forms.ToolBarButton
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
        'ctlDataPanel
        '
        Me.ctlDataPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlDataPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlDataPanel.Controls.Add(Me.lblKeyName)
        Me.ctlDataPanel.Controls.Add(Me.txtKeyName)
        Me.ctlDataPanel.Location = New System.Drawing.Point(-5, 125)
        Me.ctlDataPanel.Name = "ctlDataPanel"
        Me.ctlDataPanel.Size = New System.Drawing.Size(432, 78)
        Me.ctlDataPanel.TabIndex = 7
        '
        'lblKeyName
        '
        Me.lblKeyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyName.Location = New System.Drawing.Point(16, 24)
        Me.lblKeyName.Name = "lblKeyName"
        Me.lblKeyName.Size = New System.Drawing.Size(136, 23)
        Me.lblKeyName.TabIndex = 0
        Me.lblKeyName.Text = "発注生協名"
        Me.lblKeyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKeyName
        '
        Me.txtKeyName.AllowLower = False
        Me.txtKeyName.AllowNumber = False
        Me.txtKeyName.AllowUpper = False
        Me.txtKeyName.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.txtKeyName.BackColorSet = ""
        Me.txtKeyName.DecimalPlace = 0
        Me.txtKeyName.FormatText = "###,###,###.##"
        Me.txtKeyName.FractionMode = False
        Me.txtKeyName.FractionType = 1
        Me.txtKeyName.HankakuOnly = False
        Me.txtKeyName.HighlightText = True
        Me.txtKeyName.Location = New System.Drawing.Point(160, 24)
        Me.txtKeyName.MaxLength = 20
        Me.txtKeyName.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.txtKeyName.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.txtKeyName.MustBe = True
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.ObjectJpName = "部支所区分名"
        Me.txtKeyName.Size = New System.Drawing.Size(240, 19)
        Me.txtKeyName.TabIndex = 4
        Me.txtKeyName.TextMode = 0
        Me.txtKeyName.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtKeyName.ZenkakuOnly = False
        '
        'ctlKeyPanel
        '
        Me.ctlKeyPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlKeyPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlKeyPanel.Controls.Add(Me.cmbKeyCode)
        Me.ctlKeyPanel.Controls.Add(Me.lblKeyCode)
        Me.ctlKeyPanel.Location = New System.Drawing.Point(-5, 58)
        Me.ctlKeyPanel.Name = "ctlKeyPanel"
        Me.ctlKeyPanel.Size = New System.Drawing.Size(432, 67)
        Me.ctlKeyPanel.TabIndex = 6
        '
        'cmbKeyCode
        '
        Me.cmbKeyCode.AllowLower = False
        Me.cmbKeyCode.AllowNumber = False
        Me.cmbKeyCode.AllowUpper = False
        Me.cmbKeyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(209, Byte), Integer))
        Me.cmbKeyCode.BackColorSet = ""
        Me.cmbKeyCode.DecimalPlace = 0
        Me.cmbKeyCode.FormatText = "###,###,###.##"
        Me.cmbKeyCode.Fraction_Mode = False
        Me.cmbKeyCode.FractionType = 1
        Me.cmbKeyCode.HankakuOnly = False
        Me.cmbKeyCode.HighlightText = True
        Me.cmbKeyCode.Location = New System.Drawing.Point(160, 19)
        Me.cmbKeyCode.MaxLength = 20
        Me.cmbKeyCode.MaxValue = New Decimal(New Integer() {1410065407, 2, 0, 0})
        Me.cmbKeyCode.MinValue = New Decimal(New Integer() {1410065407, 2, 0, -2147483648})
        Me.cmbKeyCode.MustBe = True
        Me.cmbKeyCode.Name = "cmbKeyCode"
        Me.cmbKeyCode.ObjectJpName = "部支所区分"
        Me.cmbKeyCode.PressSearchMode = 0
        Me.cmbKeyCode.Size = New System.Drawing.Size(240, 20)
        Me.cmbKeyCode.SplitChr = ":"
        Me.cmbKeyCode.SplitMode = 1
        Me.cmbKeyCode.TabIndex = 0
        Me.cmbKeyCode.Text = "0"
        Me.cmbKeyCode.TextMode = 0
        Me.cmbKeyCode.ValueText = New Decimal(New Integer() {0, 0, 0, 0})
        Me.cmbKeyCode.ZenkakuOnly = False
        '
        'lblKeyCode
        '
        Me.lblKeyCode.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.lblKeyCode.Location = New System.Drawing.Point(16, 19)
        Me.lblKeyCode.Name = "lblKeyCode"
        Me.lblKeyCode.Size = New System.Drawing.Size(144, 23)
        Me.lblKeyCode.TabIndex = 1
        Me.lblKeyCode.Text = "発注生協コード"
        Me.lblKeyCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.ctlToolBar_Exit.Location = New System.Drawing.Point(354, 3)
        Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.ShowToolTips = True
        Me.ctlToolBar_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBar_Exit.TabIndex = 5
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
        Me.ctlToolBar.Location = New System.Drawing.Point(5, 3)
        Me.ctlToolBar.Name = "ctlToolBar"
        Me.ctlToolBar.ShowToolTips = True
        Me.ctlToolBar.Size = New System.Drawing.Size(270, 55)
        Me.ctlToolBar.TabIndex = 4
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
        'FrmV7CoopOrderCoopMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(425, 203)
        Me.Controls.Add(Me.ctlDataPanel)
        Me.Controls.Add(Me.ctlKeyPanel)
        Me.Controls.Add(Me.ctlToolBar_Exit)
        Me.Controls.Add(Me.ctlToolBar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7CoopOrderCoopMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "発注生協マスタメンテナンス"
        Me.ctlDataPanel.ResumeLayout(False)
        Me.ctlDataPanel.PerformLayout()
        Me.ctlKeyPanel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Friend WithEvents ctlDataPanel As System.Windows.Forms.Panel
    Friend WithEvents lblKeyName As System.Windows.Forms.Label
    Friend WithEvents txtKeyName As IT2CommonLib.IT2EXCtextBox
    Friend WithEvents ctlKeyPanel As System.Windows.Forms.Panel
    Friend WithEvents cmbKeyCode As IT2CommonLib.IT2EXCcmbBox
    Friend WithEvents lblKeyCode As System.Windows.Forms.Label
    Protected WithEvents ctlToolBar_Exit As System.Windows.Forms.ToolBar
    Protected WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Protected WithEvents ctlToolBar As System.Windows.Forms.ToolBar
    Protected WithEvents tbbHome As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbNew As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Protected WithEvents tbbCommit As System.Windows.Forms.ToolBarButton
End Class
