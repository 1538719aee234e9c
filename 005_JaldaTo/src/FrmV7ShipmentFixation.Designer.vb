Partial Class FrmV7ShipmentFixation
    Inherits IT2ScreenCtl.frmBaseListMR

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    ''' <summary>
    ''' デザイナーで必要なメソッドです。
    ''' コード エディタを使用して変更しないでください。
    ''' </summary>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7ShipmentFixation))
        Me.ctlToolBer = New System.Windows.Forms.ToolBar()
        Me.toolbtnFix = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnReleace = New System.Windows.Forms.ToolBarButton()
        Me.ctlToolBer2 = New System.Windows.Forms.ToolBar()
        Me.toolbtnAllCheck = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnAllClear = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnCancel = New System.Windows.Forms.ToolBar()
        Me.ToolBar2 = New System.Windows.Forms.ToolBarButton()
        Me.rdbFixed = New System.Windows.Forms.RadioButton()
        Me.rdbNoFix = New System.Windows.Forms.RadioButton()
        Me.lblMsg = New System.Windows.Forms.Label()
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctlGamen.SuspendLayout()
        Me.GrpWhereAdd.SuspendLayout()
        Me.grpList.SuspendLayout()
        Me.GrpWhereDate.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctlImageList
        '
        Me.ctlImageList.ImageStream = CType(resources.GetObject("ctlImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ctlImageList.Images.SetKeyName(0, "")
        Me.ctlImageList.Images.SetKeyName(1, "")
        Me.ctlImageList.Images.SetKeyName(2, "確定これだ.gif")
        Me.ctlImageList.Images.SetKeyName(3, "確定解除これだ.gif")
        Me.ctlImageList.Images.SetKeyName(4, "20_全チェッククリアこれだ.GIF")
        Me.ctlImageList.Images.SetKeyName(5, "21_全チェックこれだ.GIF")
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        '
        'ctlGamen
        '
        Me.ctlGamen.Location = New System.Drawing.Point(0, 56)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(344, 74)
        Me.Label1.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(320, 24)
        '
        'grpList
        '
        Me.grpList.Size = New System.Drawing.Size(980, 370)
        '
        'GrpWhereDate
        '
        Me.GrpWhereDate.Controls.Add(Me.rdbFixed)
        Me.GrpWhereDate.Controls.Add(Me.rdbNoFix)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.btnSearch, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.txtDateFrom, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.txtDateTo, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.Label1, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.lblWhereDate, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.rdbNoFix, 0)
        Me.GrpWhereDate.Controls.SetChildIndex(Me.rdbFixed, 0)
        '
        'txtDateTo
        '
        Me.txtDateTo.Location = New System.Drawing.Point(378, 73)
        Me.txtDateTo.Visible = False
        '
        'txtDateFrom
        '
        Me.txtDateFrom.Location = New System.Drawing.Point(184, 74)
        Me.txtDateFrom.Visible = False
        '
        'lblWhereDate
        '
        Me.lblWhereDate.Location = New System.Drawing.Point(60, 69)
        '
        'oemImageList
        '
        Me.oemImageList.ImageStream = CType(resources.GetObject("oemImageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.oemImageList.Images.SetKeyName(0, "")
        '
        'ctlToolBer
        '
        Me.ctlToolBer.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnFix, Me.toolbtnReleace})
        Me.ctlToolBer.ButtonSize = New System.Drawing.Size(32, 50)
        Me.ctlToolBer.Divider = False
        Me.ctlToolBer.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer.DropDownArrows = True
        Me.ctlToolBer.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBer.ImageList = Me.ctlImageList
        Me.ctlToolBer.Location = New System.Drawing.Point(8, 3)
        Me.ctlToolBer.Name = "ctlToolBer"
        Me.ctlToolBer.ShowToolTips = True
        Me.ctlToolBer.Size = New System.Drawing.Size(158, 55)
        Me.ctlToolBer.TabIndex = 14
        '
        'toolbtnFix
        '
        Me.toolbtnFix.ImageIndex = 2
        Me.toolbtnFix.Name = "toolbtnFix"
        Me.toolbtnFix.Text = "確定(F6)"
        Me.toolbtnFix.ToolTipText = "確定します"
        '
        'toolbtnReleace
        '
        Me.toolbtnReleace.ImageIndex = 3
        Me.toolbtnReleace.Name = "toolbtnReleace"
        Me.toolbtnReleace.Text = "確定解除(F7)"
        Me.toolbtnReleace.ToolTipText = "確定解除します"
        '
        'ctlToolBer2
        '
        Me.ctlToolBer2.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnAllCheck, Me.toolbtnAllClear})
        Me.ctlToolBer2.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer2.Divider = False
        Me.ctlToolBer2.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer2.DropDownArrows = True
        Me.ctlToolBer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBer2.ImageList = Me.ctlImageList
        Me.ctlToolBer2.Location = New System.Drawing.Point(244, 1)
        Me.ctlToolBer2.Name = "ctlToolBer2"
        Me.ctlToolBer2.ShowToolTips = True
        Me.ctlToolBer2.Size = New System.Drawing.Size(168, 55)
        Me.ctlToolBer2.TabIndex = 15
        '
        'toolbtnAllCheck
        '
        Me.toolbtnAllCheck.ImageIndex = 5
        Me.toolbtnAllCheck.Name = "toolbtnAllCheck"
        Me.toolbtnAllCheck.Text = "全選択（F10)"
        Me.toolbtnAllCheck.ToolTipText = "全選択します"
        '
        'toolbtnAllClear
        '
        Me.toolbtnAllClear.ImageIndex = 4
        Me.toolbtnAllClear.Name = "toolbtnAllClear"
        Me.toolbtnAllClear.Text = "選択解除（F11)"
        Me.toolbtnAllClear.ToolTipText = "選択解除します"
        '
        'toolbtnCancel
        '
        Me.toolbtnCancel.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.toolbtnCancel.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBar2})
        Me.toolbtnCancel.ButtonSize = New System.Drawing.Size(32, 32)
        Me.toolbtnCancel.Divider = False
        Me.toolbtnCancel.Dock = System.Windows.Forms.DockStyle.None
        Me.toolbtnCancel.DropDownArrows = True
        Me.toolbtnCancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.toolbtnCancel.ImageList = Me.ctlImageList
        Me.toolbtnCancel.Location = New System.Drawing.Point(450, 1)
        Me.toolbtnCancel.Name = "toolbtnCancel"
        Me.toolbtnCancel.ShowToolTips = True
        Me.toolbtnCancel.Size = New System.Drawing.Size(60, 55)
        Me.toolbtnCancel.TabIndex = 19
        '
        'ToolBar2
        '
        Me.ToolBar2.ImageIndex = 1
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Text = "取消（F9)"
        Me.ToolBar2.ToolTipText = "取り消します"
        '
        'rdbFixed
        '
        Me.rdbFixed.Location = New System.Drawing.Point(176, 24)
        Me.rdbFixed.Name = "rdbFixed"
        Me.rdbFixed.Size = New System.Drawing.Size(120, 24)
        Me.rdbFixed.TabIndex = 392
        Me.rdbFixed.Text = "確定済データ"
        '
        'rdbNoFix
        '
        Me.rdbNoFix.Checked = True
        Me.rdbNoFix.Location = New System.Drawing.Point(40, 24)
        Me.rdbNoFix.Name = "rdbNoFix"
        Me.rdbNoFix.Size = New System.Drawing.Size(120, 24)
        Me.rdbNoFix.TabIndex = 391
        Me.rdbNoFix.TabStop = True
        Me.rdbNoFix.Text = "未確定データ"
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Red
        Me.lblMsg.Location = New System.Drawing.Point(540, 4)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(393, 52)
        Me.lblMsg.TabIndex = 20
        Me.lblMsg.Visible = False
        '
        'FrmV7ShipmentFixation
        '
        Me.ClientSize = New System.Drawing.Size(1006, 612)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.toolbtnCancel)
        Me.Controls.Add(Me.ctlToolBer2)
        Me.Controls.Add(Me.ctlToolBer)
        Me.Name = "FrmV7ShipmentFixation"
        Me.Controls.SetChildIndex(Me.ctlToolBer_Exit, 0)
        Me.Controls.SetChildIndex(Me.ctlToolBer, 0)
        Me.Controls.SetChildIndex(Me.ctlGamen, 0)
        Me.Controls.SetChildIndex(Me.ctlToolBer2, 0)
        Me.Controls.SetChildIndex(Me.toolbtnCancel, 0)
        Me.Controls.SetChildIndex(Me.lblMsg, 0)
        CType(Me.GcMultiRow1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctlGamen.ResumeLayout(False)
        Me.GrpWhereAdd.ResumeLayout(False)
        Me.grpList.ResumeLayout(False)
        Me.GrpWhereDate.ResumeLayout(False)
        Me.GrpWhereDate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents toolbtnReleace As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnFix As System.Windows.Forms.ToolBarButton
    Friend WithEvents ctlToolBer2 As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnAllCheck As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnAllClear As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnCancel As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents rdbFixed As System.Windows.Forms.RadioButton
    Friend WithEvents rdbNoFix As System.Windows.Forms.RadioButton
    Friend WithEvents ctlToolBer As System.Windows.Forms.ToolBar
End Class
