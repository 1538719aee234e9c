'デザイナコード: 部品の生成と配置
Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.oemImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlHead = New System.Windows.Forms.Panel()
        Me.ToolBar1 = New System.Windows.Forms.ToolBar()
        Me.toolbtnNew = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnSave = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar2 = New System.Windows.Forms.ToolBar()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnHome = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar3 = New System.Windows.Forms.ToolBar()
        Me.toolbtnNohinMst = New System.Windows.Forms.ToolBarButton()
        Me.toolbtnSiharaiMst = New System.Windows.Forms.ToolBarButton()
        Me.ToolBar4 = New System.Windows.Forms.ToolBar()
        Me.toolbtnInvoiceMst = New System.Windows.Forms.ToolBarButton()
        Me.ctlToolBar_Exit = New System.Windows.Forms.ToolBar()
        Me.toolbtnExit = New System.Windows.Forms.ToolBarButton()
        Me.ctlGamen = New System.Windows.Forms.Panel()
        Me.pnlDetails = New System.Windows.Forms.Panel()
        Me.lblHojin = New System.Windows.Forms.Label()
        Me.lblHojinNM = New System.Windows.Forms.Label()
        Me.lblHojinCDNM = New System.Windows.Forms.Label()
        Me.GcMRHojinList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.lblKeijyo = New System.Windows.Forms.Label()
        Me.GcMRKeizyoList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.GrpWhereAdd = New System.Windows.Forms.GroupBox()
        Me.lblInvoiceKbn = New System.Windows.Forms.Label()
        Me.cmbInvoiceKbn = New IT2CommonLib.IT2EXCcmbBox()
        Me.lblInvoice = New System.Windows.Forms.Label()
        Me.cmbInvoiceNaiyo = New IT2CommonLib.IT2EXCcmbBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbHojin = New IT2CommonLib.IT2EXCcmbBox()
        Me.lblKeijoDT = New System.Windows.Forms.Label()
        Me.cmbKeijyoBusyo = New IT2CommonLib.IT2EXCcmbBox()
        Me.cmbKeijyoFrom = New IT2CommonLib.IT2EXCcmbBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbKeijyoTo = New IT2CommonLib.IT2EXCcmbBox()
        Me.lblTorihiki = New System.Windows.Forms.Label()
        Me.cmbToriCDFrom = New IT2CommonLib.IT2EXCcmbBox()
        Me.cmbToriCDTo = New IT2CommonLib.IT2EXCcmbBox()
        Me.btnMakeTradeNoCombo = New System.Windows.Forms.Button()
        Me.grpInvoiceList = New System.Windows.Forms.GroupBox()
        Me.btnEDI = New System.Windows.Forms.Button()
        Me.btnEDIGA = New System.Windows.Forms.Button()
        Me.btnTotalChek = New System.Windows.Forms.Button()
        Me.btnTotalUnChek = New System.Windows.Forms.Button()
        Me.btnInvoiceAdd = New System.Windows.Forms.Button()
        Me.btnRowAdd = New System.Windows.Forms.Button()
        Me.GcMRInvoiceList = New IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow()
        Me.GrpInvoiceSumList = New System.Windows.Forms.GroupBox()
        Me.lblColA = New System.Windows.Forms.Label()
        Me.txtColA = New IT2CommonLib.IT2EXCtextBox()
        Me.lblColB = New System.Windows.Forms.Label()
        Me.txtColB = New IT2CommonLib.IT2EXCtextBox()
        Me.mrTmpl_EDIList = New mrTmpl_EDIList()
        Me.mrTmpl_HojinList = New mrTmpl_HojinList()
        Me.mrTmpl_KeijyoList = New mrTmpl_KeijyoList()
        '
        '表示用データセット (列名は Column&番号、ColKey1 は明細キー)
        '
        Me.g_DspDsInvoiceList = New System.Data.DataSet()
        Me.g_DspDsHojinList = New System.Data.DataSet()
        Me.g_DspDsKeizyoList = New System.Data.DataSet()
        Me.DataTable1 = New System.Data.DataTable("DataTable1")
        Me.DataTable2 = New System.Data.DataTable("DataTable2")
        Me.DataTable3 = New System.Data.DataTable("DataTable3")
        Me.DataColumn1 = New System.Data.DataColumn("Column1") : Me.DataColumn2 = New System.Data.DataColumn("Column2")
        Me.DataColumn3 = New System.Data.DataColumn("Column3") : Me.DataColumn4 = New System.Data.DataColumn("Column4")
        Me.DataColumn5 = New System.Data.DataColumn("Column5") : Me.DataColumn6 = New System.Data.DataColumn("Column6")
        Me.DataColumn7 = New System.Data.DataColumn("Column7") : Me.DataColumn8 = New System.Data.DataColumn("Column8")
        Me.DataColumn9 = New System.Data.DataColumn("Column9") : Me.DataColumn10 = New System.Data.DataColumn("Column10")
        Me.DataColumn11 = New System.Data.DataColumn("Column11") : Me.DataColumn12 = New System.Data.DataColumn("Column12")
        Me.DataColumn13 = New System.Data.DataColumn("Column13") : Me.DataColumn14 = New System.Data.DataColumn("Column14")
        Me.DataColumn15 = New System.Data.DataColumn("Column15") : Me.DataColumn16 = New System.Data.DataColumn("Column16")
        Me.DataColumn17 = New System.Data.DataColumn("Column17") : Me.DataColumn18 = New System.Data.DataColumn("Column18")
        Me.DataColumn19 = New System.Data.DataColumn("Column19") : Me.DataColumn20 = New System.Data.DataColumn("Column20")
        Me.DataColumn21 = New System.Data.DataColumn("Column21") : Me.DataColumn22 = New System.Data.DataColumn("Column22")
        Me.DataColumn23 = New System.Data.DataColumn("Column23") : Me.DataColumn24 = New System.Data.DataColumn("Column24")
        Me.DataColumn25 = New System.Data.DataColumn("Column25") : Me.DataColumn26 = New System.Data.DataColumn("Column26")
        Me.DataColumn27 = New System.Data.DataColumn("Column27") : Me.DataColumn28 = New System.Data.DataColumn("Column28")
        Me.DataColumn29 = New System.Data.DataColumn("Column29") : Me.DataColumn30 = New System.Data.DataColumn("ColKey1")
        Me.DataColumn_Ho1 = New System.Data.DataColumn("Column1") : Me.DataColumn_Ho2 = New System.Data.DataColumn("Column2")
        Me.DataColumn_Ho3 = New System.Data.DataColumn("Column3") : Me.DataColumn_Ho4 = New System.Data.DataColumn("Column4")
        Me.DataColumn_Ho5 = New System.Data.DataColumn("Column5")
        Me.DataColumn_Ke1 = New System.Data.DataColumn("Column1") : Me.DataColumn_Ke2 = New System.Data.DataColumn("Column2")
        Me.DataColumn_Ke3 = New System.Data.DataColumn("Column3") : Me.DataColumn_Ke4 = New System.Data.DataColumn("Column4")
        Me.DataColumn_Ke5 = New System.Data.DataColumn("Column5")
        Me.DataTable1.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn30})
        Me.DataTable2.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn_Ho1, Me.DataColumn_Ho2, Me.DataColumn_Ho3, Me.DataColumn_Ho4, Me.DataColumn_Ho5})
        Me.DataTable3.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn_Ke1, Me.DataColumn_Ke2, Me.DataColumn_Ke3, Me.DataColumn_Ke4, Me.DataColumn_Ke5})
        Me.g_DspDsInvoiceList.Tables.Add(Me.DataTable1)
        Me.g_DspDsHojinList.Tables.Add(Me.DataTable2)
        Me.g_DspDsKeizyoList.Tables.Add(Me.DataTable3)
        Me.pnlHead.SuspendLayout()
        Me.ctlGamen.SuspendLayout()
        Me.SuspendLayout()
        '
        'ツールバー (ボタンの並び順が処理番号)
        '
        Me.toolbtnNew.Text = "当月請求作成(F2)"
        Me.toolbtnSave.Text = "登録(F4)"
        Me.toolbtnSave.Enabled = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNew, Me.toolbtnSave})
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        Me.toolbtnHome.Text = "初期画面(F9)"
        Me.toolbtnHome.Enabled = False
        Me.ToolBar2.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton2, Me.toolbtnHome})
        Me.toolbtnNohinMst.Text = "取引先マスタ(F10)"
        Me.toolbtnSiharaiMst.Text = "支払先マスタ(F11)"
        Me.ToolBar3.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnNohinMst, Me.toolbtnSiharaiMst})
        Me.toolbtnInvoiceMst.Text = "一覧印刷(F6)"
        Me.ToolBar4.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnInvoiceMst})
        Me.toolbtnExit.Text = "閉じる(F12)"
        Me.ctlToolBar_Exit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.toolbtnExit})
        Me.ToolBar1.Name = "ToolBar1" : Me.ToolBar2.Name = "ToolBar2" : Me.ToolBar3.Name = "ToolBar3"
        Me.ToolBar4.Name = "ToolBar4" : Me.ctlToolBar_Exit.Name = "ctlToolBar_Exit"
        Me.ctlToolBar_Exit.Dock = System.Windows.Forms.DockStyle.Right
        Me.ctlToolBar_Exit.AutoSize = False : Me.ctlToolBar_Exit.Width = 100
        For Each tb As System.Windows.Forms.ToolBar In New System.Windows.Forms.ToolBar() {Me.ToolBar4, Me.ToolBar3, Me.ToolBar2, Me.ToolBar1}
            tb.Dock = System.Windows.Forms.DockStyle.Left
            tb.AutoSize = False
            tb.Divider = False
            tb.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
            tb.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
            tb.ButtonSize = New System.Drawing.Size(120, 36)
        Next
        Me.ToolBar1.Width = 250 : Me.ToolBar2.Width = 130 : Me.ToolBar3.Width = 250 : Me.ToolBar4.Width = 130
        Me.pnlHead.Controls.Add(Me.ToolBar4)
        Me.pnlHead.Controls.Add(Me.ToolBar3)
        Me.pnlHead.Controls.Add(Me.ToolBar2)
        Me.pnlHead.Controls.Add(Me.ToolBar1)
        Me.pnlHead.Controls.Add(Me.ctlToolBar_Exit)
        Me.pnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHead.Name = "pnlHead"
        Me.pnlHead.Size = New System.Drawing.Size(1010, 44)
        '
        '法人リスト・計上日リスト
        '
        Me.lblHojin.Location = New System.Drawing.Point(4, 4) : Me.lblHojin.Size = New System.Drawing.Size(120, 18)
        Me.lblHojin.Name = "lblHojin" : Me.lblHojin.Text = "法人"
        Me.lblHojinNM.Location = New System.Drawing.Point(4, 24) : Me.lblHojinNM.Size = New System.Drawing.Size(60, 18)
        Me.lblHojinNM.Name = "lblHojinNM" : Me.lblHojinNM.Text = "選択法人"
        Me.lblHojinCDNM.Location = New System.Drawing.Point(66, 24) : Me.lblHojinCDNM.Size = New System.Drawing.Size(310, 18)
        Me.lblHojinCDNM.Name = "lblHojinCDNM" : Me.lblHojinCDNM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GcMRHojinList.Location = New System.Drawing.Point(4, 46) : Me.GcMRHojinList.Size = New System.Drawing.Size(390, 240)
        Me.GcMRHojinList.Name = "GcMRHojinList" : Me.GcMRHojinList.Template = Me.mrTmpl_HojinList
        Me.lblKeijyo.Location = New System.Drawing.Point(4, 292) : Me.lblKeijyo.Size = New System.Drawing.Size(120, 18)
        Me.lblKeijyo.Name = "lblKeijyo" : Me.lblKeijyo.Text = "計上日"
        Me.GcMRKeizyoList.Location = New System.Drawing.Point(4, 312) : Me.GcMRKeizyoList.Size = New System.Drawing.Size(390, 300)
        Me.GcMRKeizyoList.Name = "GcMRKeizyoList" : Me.GcMRKeizyoList.Template = Me.mrTmpl_KeijyoList
        Me.pnlDetails.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblHojin, Me.lblHojinNM, Me.lblHojinCDNM, Me.GcMRHojinList, Me.lblKeijyo, Me.GcMRKeizyoList})
        Me.pnlDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDetails.Name = "pnlDetails"
        Me.pnlDetails.Size = New System.Drawing.Size(400, 620)
        '
        '抽出条件 GrpWhereAdd
        '
        Me.lblInvoiceKbn.Location = New System.Drawing.Point(8, 20) : Me.lblInvoiceKbn.Size = New System.Drawing.Size(70, 20)
        Me.lblInvoiceKbn.Name = "lblInvoiceKbn" : Me.lblInvoiceKbn.Text = "請求区分"
        Me.cmbInvoiceKbn.Location = New System.Drawing.Point(80, 18) : Me.cmbInvoiceKbn.Size = New System.Drawing.Size(130, 20)
        Me.cmbInvoiceKbn.Name = "cmbInvoiceKbn"
        Me.lblInvoice.Location = New System.Drawing.Point(220, 20) : Me.lblInvoice.Size = New System.Drawing.Size(70, 20)
        Me.lblInvoice.Name = "lblInvoice" : Me.lblInvoice.Text = "請求内容"
        Me.cmbInvoiceNaiyo.Location = New System.Drawing.Point(292, 18) : Me.cmbInvoiceNaiyo.Size = New System.Drawing.Size(130, 20)
        Me.cmbInvoiceNaiyo.Name = "cmbInvoiceNaiyo"
        Me.Label1.Location = New System.Drawing.Point(430, 20) : Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.Name = "Label1" : Me.Label1.Text = "法人"
        Me.cmbHojin.Location = New System.Drawing.Point(472, 18) : Me.cmbHojin.Size = New System.Drawing.Size(120, 20)
        Me.cmbHojin.Name = "cmbHojin"
        Me.lblKeijoDT.Location = New System.Drawing.Point(8, 46) : Me.lblKeijoDT.Size = New System.Drawing.Size(70, 20)
        Me.lblKeijoDT.Name = "lblKeijoDT" : Me.lblKeijoDT.Text = "計上部署"
        Me.cmbKeijyoBusyo.Location = New System.Drawing.Point(80, 44) : Me.cmbKeijyoBusyo.Size = New System.Drawing.Size(130, 20)
        Me.cmbKeijyoBusyo.Name = "cmbKeijyoBusyo"
        Me.cmbKeijyoFrom.Location = New System.Drawing.Point(220, 44) : Me.cmbKeijyoFrom.Size = New System.Drawing.Size(110, 20)
        Me.cmbKeijyoFrom.Name = "cmbKeijyoFrom"
        Me.Label2.Location = New System.Drawing.Point(332, 46) : Me.Label2.Size = New System.Drawing.Size(20, 20)
        Me.Label2.Name = "Label2" : Me.Label2.Text = "～"
        Me.cmbKeijyoTo.Location = New System.Drawing.Point(354, 44) : Me.cmbKeijyoTo.Size = New System.Drawing.Size(110, 20)
        Me.cmbKeijyoTo.Name = "cmbKeijyoTo"
        Me.lblTorihiki.Location = New System.Drawing.Point(8, 72) : Me.lblTorihiki.Size = New System.Drawing.Size(70, 20)
        Me.lblTorihiki.Name = "lblTorihiki" : Me.lblTorihiki.Text = "取引番号"
        Me.cmbToriCDFrom.Location = New System.Drawing.Point(80, 70) : Me.cmbToriCDFrom.Size = New System.Drawing.Size(130, 20)
        Me.cmbToriCDFrom.Name = "cmbToriCDFrom"
        Me.cmbToriCDTo.Location = New System.Drawing.Point(220, 70) : Me.cmbToriCDTo.Size = New System.Drawing.Size(130, 20)
        Me.cmbToriCDTo.Name = "cmbToriCDTo"
        Me.btnMakeTradeNoCombo.Location = New System.Drawing.Point(356, 68) : Me.btnMakeTradeNoCombo.Size = New System.Drawing.Size(80, 24)
        Me.btnMakeTradeNoCombo.Name = "btnMakeTradeNoCombo" : Me.btnMakeTradeNoCombo.Text = "候補作成"
        Me.GrpWhereAdd.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblInvoiceKbn, Me.cmbInvoiceKbn, Me.lblInvoice, Me.cmbInvoiceNaiyo, Me.Label1, Me.cmbHojin, Me.lblKeijoDT, Me.cmbKeijyoBusyo, Me.cmbKeijyoFrom, Me.Label2, Me.cmbKeijyoTo, Me.lblTorihiki, Me.cmbToriCDFrom, Me.cmbToriCDTo, Me.btnMakeTradeNoCombo})
        Me.GrpWhereAdd.Location = New System.Drawing.Point(404, 4)
        Me.GrpWhereAdd.Name = "GrpWhereAdd"
        Me.GrpWhereAdd.Size = New System.Drawing.Size(604, 100)
        Me.GrpWhereAdd.Text = "抽出条件"
        '
        '請求予定一覧 grpInvoiceList
        '
        Me.btnEDI.Location = New System.Drawing.Point(8, 16) : Me.btnEDI.Size = New System.Drawing.Size(80, 24)
        Me.btnEDI.Name = "btnEDI" : Me.btnEDI.Text = "EDI"
        Me.btnEDIGA.Location = New System.Drawing.Point(90, 16) : Me.btnEDIGA.Size = New System.Drawing.Size(80, 24)
        Me.btnEDIGA.Name = "btnEDIGA" : Me.btnEDIGA.Text = "EDI外"
        Me.btnTotalChek.Location = New System.Drawing.Point(190, 16) : Me.btnTotalChek.Size = New System.Drawing.Size(80, 24)
        Me.btnTotalChek.Name = "btnTotalChek" : Me.btnTotalChek.Text = "全選択"
        Me.btnTotalUnChek.Location = New System.Drawing.Point(272, 16) : Me.btnTotalUnChek.Size = New System.Drawing.Size(80, 24)
        Me.btnTotalUnChek.Name = "btnTotalUnChek" : Me.btnTotalUnChek.Text = "全解除"
        Me.btnInvoiceAdd.Location = New System.Drawing.Point(372, 16) : Me.btnInvoiceAdd.Size = New System.Drawing.Size(100, 24)
        Me.btnInvoiceAdd.Name = "btnInvoiceAdd" : Me.btnInvoiceAdd.Text = "請求追加"
        Me.btnRowAdd.Location = New System.Drawing.Point(474, 16) : Me.btnRowAdd.Size = New System.Drawing.Size(100, 24)
        Me.btnRowAdd.Name = "btnRowAdd" : Me.btnRowAdd.Text = "行追加"
        Me.GcMRInvoiceList.Location = New System.Drawing.Point(8, 44) : Me.GcMRInvoiceList.Size = New System.Drawing.Size(588, 370)
        Me.GcMRInvoiceList.Name = "GcMRInvoiceList" : Me.GcMRInvoiceList.Template = Me.mrTmpl_EDIList
        Me.GcMRInvoiceList.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.grpInvoiceList.Controls.AddRange(New System.Windows.Forms.Control() {Me.btnEDI, Me.btnEDIGA, Me.btnTotalChek, Me.btnTotalUnChek, Me.btnInvoiceAdd, Me.btnRowAdd, Me.GcMRInvoiceList})
        Me.grpInvoiceList.Location = New System.Drawing.Point(404, 108)
        Me.grpInvoiceList.Name = "grpInvoiceList"
        Me.grpInvoiceList.Size = New System.Drawing.Size(604, 420)
        Me.grpInvoiceList.Text = "請求予定一覧"
        '
        '集計 GrpInvoiceSumList
        '
        Me.lblColA.Location = New System.Drawing.Point(8, 22) : Me.lblColA.Size = New System.Drawing.Size(80, 20)
        Me.lblColA.Name = "lblColA" : Me.lblColA.Text = "件数"
        Me.txtColA.Location = New System.Drawing.Point(90, 20) : Me.txtColA.Size = New System.Drawing.Size(110, 20)
        Me.txtColA.Name = "txtColA" : Me.txtColA.ReadOnly = True : Me.txtColA.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblColB.Location = New System.Drawing.Point(220, 22) : Me.lblColB.Size = New System.Drawing.Size(80, 20)
        Me.lblColB.Name = "lblColB" : Me.lblColB.Text = "金額"
        Me.txtColB.Location = New System.Drawing.Point(302, 20) : Me.txtColB.Size = New System.Drawing.Size(150, 20)
        Me.txtColB.Name = "txtColB" : Me.txtColB.ReadOnly = True : Me.txtColB.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.GrpInvoiceSumList.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblColA, Me.txtColA, Me.lblColB, Me.txtColB})
        Me.GrpInvoiceSumList.Location = New System.Drawing.Point(404, 532)
        Me.GrpInvoiceSumList.Name = "GrpInvoiceSumList"
        Me.GrpInvoiceSumList.Size = New System.Drawing.Size(604, 52)
        Me.GrpInvoiceSumList.Text = "集計"
        '
        'ctlGamen
        '
        Me.ctlGamen.Controls.AddRange(New System.Windows.Forms.Control() {Me.GrpWhereAdd, Me.grpInvoiceList, Me.GrpInvoiceSumList, Me.pnlDetails})
        Me.ctlGamen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlGamen.Name = "ctlGamen"
        '
        'frmV7InvoiceList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1014, 680)
        Me.Controls.Add(Me.ctlGamen)
        Me.Controls.Add(Me.pnlHead)
        Me.KeyPreview = True
        Me.Name = "frmV7InvoiceList"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmV7InvoiceList"
        Me.pnlHead.ResumeLayout(False)
        Me.ctlGamen.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
