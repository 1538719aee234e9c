<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmV7CoopStoreMasterList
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmV7CoopStoreMasterList))
        Dim CellStyle1 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Dim CellStyle2 As GrapeCity.Win.MultiRow.CellStyle = New GrapeCity.Win.MultiRow.CellStyle()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ctl_ToolBar_InsDel = New System.Windows.Forms.ToolBar()
        Me.tbbUpdate = New System.Windows.Forms.ToolBarButton()
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton()
        Me.ctl_ToolBar_Print = New System.Windows.Forms.ToolBar()
        Me.tbbPrint = New System.Windows.Forms.ToolBarButton()
        Me.tbbPreview = New System.Windows.Forms.ToolBarButton()
        Me.ctlGamen = New System.Windows.Forms.Panel()
        Me.GcMultiRow1 = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.DataSet1 = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable()
        Me.DataColumn1 = New System.Data.DataColumn()
        Me.DataColumn2 = New System.Data.DataColumn()
        Me.DataColumn3 = New System.Data.DataColumn()
        Me.DataColumn4 = New System.Data.DataColumn()
        Me.DataColumn5 = New System.Data.DataColumn()
        Me.DataColumn6 = New System.Data.DataColumn()
        Me.MrTmpl_CoopStoreList = New CyveVex.mrTmpl_CoopStoreList()
        Me.ctl_ToolBar_check = New System.Windows.Forms.ToolBar()
        Me.toolbtnAllCheck = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnAllClear = New System.Windows.Forms.ToolBarButton()
        Me.ctlToolBer_Exit = New System.Windows.Forms.ToolBar()
        Me.tbbExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlGamen.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ctlImageList.Images.SetKeyName(6, "")
        '
        'ctl_ToolBar_InsDel
        '
        Me.ctl_ToolBar_InsDel.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctl_ToolBar_InsDel.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbUpdate, Me.tbbDelete})
        Me.ctl_ToolBar_InsDel.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctl_ToolBar_InsDel.Divider = False
        Me.ctl_ToolBar_InsDel.Dock = System.Windows.Forms.DockStyle.None
        Me.ctl_ToolBar_InsDel.DropDownArrows = True
        Me.ctl_ToolBar_InsDel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctl_ToolBar_InsDel.ImageList = Me.ctlImageList
        Me.ctl_ToolBar_InsDel.Location = New System.Drawing.Point(14, 3)
        Me.ctl_ToolBar_InsDel.Name = "ctl_ToolBar_InsDel"
        Me.ctl_ToolBar_InsDel.ShowToolTips = True
        Me.ctl_ToolBar_InsDel.Size = New System.Drawing.Size(164, 55)
        Me.ctl_ToolBar_InsDel.TabIndex = 12
        '
        'tbbUpdate
        '
        Me.tbbUpdate.ImageIndex = 0
        Me.tbbUpdate.Name = "tbbUpdate"
        Me.tbbUpdate.Text = "新規/変更(F2)"
        Me.tbbUpdate.ToolTipText = "既存の情報を更新します"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 1
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.Text = "削除(F8)"
        Me.tbbDelete.ToolTipText = "既存の情報を削除します"
        '
        'ctl_ToolBar_Print
        '
        Me.ctl_ToolBar_Print.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctl_ToolBar_Print.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbPrint, Me.tbbPreview})
        Me.ctl_ToolBar_Print.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctl_ToolBar_Print.Divider = False
        Me.ctl_ToolBar_Print.Dock = System.Windows.Forms.DockStyle.None
        Me.ctl_ToolBar_Print.DropDownArrows = True
        Me.ctl_ToolBar_Print.ImageList = Me.ctlImageList
        Me.ctl_ToolBar_Print.Location = New System.Drawing.Point(479, 3)
        Me.ctl_ToolBar_Print.Name = "ctl_ToolBar_Print"
        Me.ctl_ToolBar_Print.ShowToolTips = True
        Me.ctl_ToolBar_Print.Size = New System.Drawing.Size(168, 55)
        Me.ctl_ToolBar_Print.TabIndex = 14
        '
        'tbbPrint
        '
        Me.tbbPrint.ImageIndex = 4
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.Text = "全印刷(F5)"
        Me.tbbPrint.ToolTipText = "全印刷します"
        '
        'tbbPreview
        '
        Me.tbbPreview.ImageIndex = 5
        Me.tbbPreview.Name = "tbbPreview"
        Me.tbbPreview.Text = "全プレビュー(F6)"
        Me.tbbPreview.ToolTipText = "全プレビューします"
        '
        'ctlGamen
        '
        Me.ctlGamen.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(249, Byte), Integer))
        Me.ctlGamen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ctlGamen.Controls.Add(Me.GcMultiRow1)
        Me.ctlGamen.Location = New System.Drawing.Point(-3, 59)
        Me.ctlGamen.Name = "ctlGamen"
        Me.ctlGamen.Size = New System.Drawing.Size(840, 490)
        Me.ctlGamen.TabIndex = 16
        '
        'GcMultiRow1
        '
        Me.GcMultiRow1.AccessibleRole = System.Windows.Forms.AccessibleRole.Equation
        Me.GcMultiRow1.AllowUserToAddRows = False
        Me.GcMultiRow1.AllowUserToDeleteRows = False
        Me.GcMultiRow1.AllowUserToResize = False
        Me.GcMultiRow1.AllowUserToZoom = False
        CellStyle1.BackColor = System.Drawing.Color.Khaki
        CellStyle1.TextAlign = GrapeCity.Win.MultiRow.MultiRowContentAlignment.MiddleCenter
        Me.GcMultiRow1.ColumnHeadersDefaultHeaderCellStyle = CellStyle1
        Me.GcMultiRow1.DataMember = "Table1"
        Me.GcMultiRow1.DataSource = Me.DataSet1
        CellStyle2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        CellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        CellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GcMultiRow1.DefaultCellStyle = CellStyle2
        Me.GcMultiRow1.Location = New System.Drawing.Point(16, 24)
        Me.GcMultiRow1.Name = "GcMultiRow1"
        Me.GcMultiRow1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GcMultiRow1.Size = New System.Drawing.Size(802, 445)
        Me.GcMultiRow1.TabIndex = 1
        Me.GcMultiRow1.Template = Me.MrTmpl_CoopStoreList
        Me.GcMultiRow1.Text = "GcMultiRow1"
        Me.GcMultiRow1.ValidateError = False
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.DataTable1})
        '
        'DataTable1
        '
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6})
        Me.DataTable1.TableName = "Table1"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "ColKey1"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "Column1"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "Column2"
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "Column3"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "Column4"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "Column5"
        '
        'ctl_ToolBar_check
        '
        Me.ctl_ToolBar_check.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctl_ToolBar_check.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnAllCheck, Me.toolbtnAllClear})
        Me.ctl_ToolBar_check.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctl_ToolBar_check.Divider = False
        Me.ctl_ToolBar_check.Dock = System.Windows.Forms.DockStyle.None
        Me.ctl_ToolBar_check.DropDownArrows = True
        Me.ctl_ToolBar_check.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctl_ToolBar_check.ImageList = Me.ctlImageList
        Me.ctl_ToolBar_check.Location = New System.Drawing.Point(238, 3)
        Me.ctl_ToolBar_check.Name = "ctl_ToolBar_check"
        Me.ctl_ToolBar_check.ShowToolTips = True
        Me.ctl_ToolBar_check.Size = New System.Drawing.Size(164, 55)
        Me.ctl_ToolBar_check.TabIndex = 13
        '
        'toolbtnAllCheck
        '
        Me.toolbtnAllCheck.ImageIndex = 2
        Me.toolbtnAllCheck.Name = "toolbtnAllCheck"
        Me.toolbtnAllCheck.Text = "全選択(F10)"
        Me.toolbtnAllCheck.ToolTipText = "全選択します"
        '
        'toolbtnAllClear
        '
        Me.toolbtnAllClear.ImageIndex = 3
        Me.toolbtnAllClear.Name = "toolbtnAllClear"
        Me.toolbtnAllClear.Text = "選択解除(F11)"
        Me.toolbtnAllClear.ToolTipText = "選択解除します"
        '
        'ctlToolBer_Exit
        '
        Me.ctlToolBer_Exit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ctlToolBer_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.ctlToolBer_Exit.ButtonSize = New System.Drawing.Size(32, 32)
        Me.ctlToolBer_Exit.Divider = False
        Me.ctlToolBer_Exit.Dock = System.Windows.Forms.DockStyle.None
        Me.ctlToolBer_Exit.DropDownArrows = True
        Me.ctlToolBer_Exit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ctlToolBer_Exit.ImageList = Me.ctlImageList
        Me.ctlToolBer_Exit.Location = New System.Drawing.Point(765, 3)
        Me.ctlToolBer_Exit.Name = "ctlToolBer_Exit"
        Me.ctlToolBer_Exit.ShowToolTips = True
        Me.ctlToolBer_Exit.Size = New System.Drawing.Size(65, 55)
        Me.ctlToolBer_Exit.TabIndex = 15
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 6
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.Text = "閉じる(F12)"
        Me.tbbExit.ToolTipText = "画面を終了します"
        '
        'FrmV7CoopStoreMasterList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(835, 548)
        Me.Controls.Add(Me.ctl_ToolBar_InsDel)
        Me.Controls.Add(Me.ctl_ToolBar_Print)
        Me.Controls.Add(Me.ctlGamen)
        Me.Controls.Add(Me.ctl_ToolBar_check)
        Me.Controls.Add(Me.ctlToolBer_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmV7CoopStoreMasterList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FrmV7CoopStoreMasterList"
        Me.ctlGamen.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataTable1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents ctlImageList As System.Windows.Forms.ImageList
    Protected WithEvents ctl_ToolBar_InsDel As System.Windows.Forms.ToolBar
    Friend WithEvents tbbUpdate As System.Windows.Forms.ToolBarButton
    Friend WithEvents tbbDelete As System.Windows.Forms.ToolBarButton
    Public WithEvents ctl_ToolBar_Print As System.Windows.Forms.ToolBar
    Public WithEvents tbbPrint As System.Windows.Forms.ToolBarButton
    Public WithEvents tbbPreview As System.Windows.Forms.ToolBarButton
    Public WithEvents ctlGamen As System.Windows.Forms.Panel
    Public GcMultiRow1 As IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
    Friend WithEvents ctl_ToolBar_check As System.Windows.Forms.ToolBar
    Friend WithEvents toolbtnAllCheck As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbtnAllClear As System.Windows.Forms.ToolBarButton
    Public WithEvents ctlToolBer_Exit As System.Windows.Forms.ToolBar
    Public WithEvents tbbExit As System.Windows.Forms.ToolBarButton
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents DataTable1 As System.Data.DataTable
    Friend WithEvents DataColumn1 As System.Data.DataColumn
    Friend WithEvents DataColumn2 As System.Data.DataColumn
    Friend WithEvents DataColumn3 As System.Data.DataColumn
    Friend WithEvents DataColumn4 As System.Data.DataColumn
    Friend WithEvents DataColumn5 As System.Data.DataColumn
    Friend WithEvents DataColumn6 As System.Data.DataColumn
    Friend WithEvents MrTmpl_CoopStoreList As CyveVex.mrTmpl_CoopStoreList
End Class
