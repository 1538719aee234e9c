'==========================================================================================
'   機能      : 請求一覧（振込額）画面
'   備考      :
'==========================================================================================
Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

#Region "部品共用体の宣言"
    '2017/03/03 ADD 営業所連動対応 -------------------- START
    '2017/03/03 ADD 営業所連動対応 -------------------- END
#End Region

#Region "フォームロード処理"
    '==========================================================================================
    '   機能      : フォームロード
    '   返り値    : 無し
    '==========================================================================================
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' dsDef keeps a structure-only copy of the invoice dataset, taken before anything else
        ' runs. LP_InitForm and LP_ControlEvent_Master later rebuild g_DspDsInvoiceList from it,
        ' so it must be set before either can run.
        Try
            dsDef = g_DspDsInvoiceList.Clone
            MakeInitDisplay()
        Catch oExcept As Exception
            ' Any failure while building the screen shows the message and stack trace, then
            ' disposes the form so it is not left half-built.
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub
#End Region

#Region "画面初期処理"
    '==========================================================================================
    '   機能      : コントロール初期処理
    '   返り値    : 無し
    '   機能説明  : 画面初期処理
    '==========================================================================================
    Private Sub MakeInitDisplay()
        Try
            ' The screen controller is created once here and shared by every method in this file.
            ' All later template, grid, combo and column lookups go through scr, so it must exist
            ' before any of them.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The layout XML is looked up in the chain-specific directory, with its file name
            ' built from a fixed prefix and the form name.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_" & "FrmV7InvoiceListGeneral.xml"))
            Me.Text = scr.getMyTitle()
            scr.setGroupBoxAllObjectProperty(Me.GrpInvoiceSumList, False)
            scr.setGroupBoxAllObjectProperty(Me.GrpWhereAdd, False)
            scr.setGroupBoxAllObjectProperty(Me.grpInvoiceList, False)
            '立替と請求の表示処理　V6-9-24  ---------->>>>
            '請求チェーンの場合
            If Info.CHAIN_MODE = IT2ShareInfo.clsShareInfo.eMODE.clmMode Then
                ' In the mode compared here, the third and fourth toolbars are hidden, so their
                ' branches in ctlToolBar_ButtonClick cannot be reached from the screen.
                ToolBar3.Visible = False
                ToolBar4.Visible = False
            End If

            SetComboWhereGroup()

            ' The templates now on the three grids are kept in shared fields, so setMultiRow below
            ' and the later rebuilds can reapply them.
            g_MyHojinTemplate = Me.GcMRHojinList.Template
            g_MyKeijyoTemplate = Me.GcMRKeizyoList.Template
            g_MyInvoiceTemplate = Me.GcMRInvoiceList.Template
            ''2017/03/14 仕入先名減額対応 追加
            DefInvoiceEDIListTemplete = Me.GcMRInvoiceList.Template
            ''2019/10/07 ADD 消費増税対応 「EDI外」のTemplate取得対応 ------
            DefInvoiceEDIGaiListTemplete = Me.GcMRInvoiceList.Template
            ''2019/10/07 MOD 消費増税対応 「EDI外」のTemplate取得対応 ------

            ''2018/03/20 ADD Store新単価対応 ５次対応-------------------------->>>>>
            Dim subHash As New IT2CommonLib.IT2EXHashTable     '2018/02/22 ADD 改行項目のグリッド追加対応
            ' CHAIN_CLAIM_EDI_TYPE picks which invoice list variants are built. 0 builds variant
            ' "0" (EDI) and "1" (EDI外), 1 builds only "0", and 2 builds only "1". Each result is
            ' stored in htListDataInfo under key 0 or 1. Any other value builds neither and leaves
            ' g_MyInvoiceTemplate as taken from the grid.
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 0 'EDI区分
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIListTemplete, Info.DIR_CHAIN_XML, subHash, "0")
                    htListDataInfo.Add(0, subHash)
                    ' A fresh table is made for the second variant, so key 1 does not share the
                    ' table already stored under key 0.
                    subHash = Nothing
                    '2017/03/02 ADD 営業所連動対応 -------------------- START
                    subHash = New IT2CommonLib.IT2EXHashTable     '2018/02/22 ADD 改行項目のグリッド追加対応
                    ''2019/10/07 MOD 消費増税対応 「EDI外」のTemplate取得対応 ------
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIGaiListTemplete, Info.DIR_CHAIN_XML, subHash, "1")
                    htListDataInfo.Add(1, subHash)
                    ' With both variants present, the EDI one is shown first, matching g_ViewMode
                    ' = 0 set further down.
                    g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
                Case 1 'EDI区分
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIListTemplete, Info.DIR_CHAIN_XML, subHash, "0")
                    htListDataInfo.Add(0, subHash)
                    g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
                Case 2 'EDI区分
                    ''2019/10/07 MOD 消費増税対応 「EDI外」のTemplate取得対応 ------
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIGaiListTemplete, Info.DIR_CHAIN_XML, subHash, "1")
                    htListDataInfo.Add(1, subHash)
                    g_MyInvoiceTemplate = DefInvoiceEDIGaiListTemplete
            End Select
            ''2018/03/20 ADD Store新単価対応 ５次対応<--------------------------------------

            scr.setMultiRow(Me.GcMRHojinList, g_MyHojinTemplate, g_DspDsHojinList.Tables(0), "mrTmpl_HojinList", "")
            ' The corporate and booking grids are bound to the first tables of their shared
            ' datasets. The invoice grid below also passes g_ViewMode as the variant, read before
            ' the later Select assigns it, so it uses whatever value the field holds at this
            ' point.
            scr.setMultiRow(Me.GcMRKeizyoList, g_MyKeijyoTemplate, g_DspDsKeizyoList.Tables(0), "mrTmpl_KeijyoList", "")
            '2017/03/02 MOD 営業所連動対応 -------------------- START
            scr.setMultiRow(Me.GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)
            '2017/03/02 MOD 営業所連動対応 -------------------- END
            SetListEnabled(False)
            ' Lists and buttons start disabled. The first button of ToolBar1 enables them in
            ' LP_ControlEvent_NEW.
            SetButtonEnabled(False)
            SetTotalGroup()
            ' These three loaders fill the summary, corporate and booking data. LP_InitForm calls
            ' the same three in the same order when the screen is reset.
            GetInvoiceTotal()
            GetInvoiceHojin()
            GetInvoiceKeijo()

            'コンボボックスのセット
            scr.setComboBoxItem(cmbInvoiceKbn, Nothing)
            scr.setComboBoxItem(cmbInvoiceNaiyo, Nothing)

            ' Index 0 selects the first item loaded just above. An empty combo would make this
            ' assignment throw, which the Catch turns into the failure message and disposal.
            cmbInvoiceKbn.SelectedIndex = 0
            cmbInvoiceNaiyo.SelectedIndex = 0

            ' The six search range fields start empty. LP_InitForm clears the same six.
            cmbHojin.Text = String.Empty
            cmbKeijyoBusyo.Text = String.Empty
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
            getWhereSwitch()
            scr.setSimpleObjectProperty(Label3)

            '2017/03/03 ADD 営業所連動対応 -------------------- START
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                'ビューモードの設定
                Case 0 'EDI区分
                    ' Button states mirror the variants built above. Type 0 allows both views,
                    ' type 1 only EDI, and type 2 only EDI外 with row adding shown. The active
                    ' view's button is drawn white on blue, and g_ViewMode records it as 0 or 1.
                    btnEDI.Enabled = True
                    btnEDIGA.Enabled = True
                    btnRowAdd.Visible = False
                    btnEDI.BackColor = Color.Blue
                    btnEDI.ForeColor = Color.White
                    g_ViewMode = 0
                Case 1 'EDI区分
                    btnEDI.Enabled = True
                    btnEDIGA.Enabled = False
                    btnRowAdd.Visible = False
                    btnEDI.BackColor = Color.Blue
                    btnEDI.ForeColor = Color.White
                    g_ViewMode = 0
                Case 2 'EDI区分
                    btnEDI.Enabled = False
                    btnEDIGA.Enabled = True
                    btnRowAdd.Visible = True
                    btnEDIGA.BackColor = Color.Blue
                    btnEDIGA.ForeColor = Color.White
                    g_ViewMode = 1
            End Select
            '2017/03/03 ADD 営業所連動対応 -------------------- END

            '2020/02/14 ADD 消費税軽減対応 -----------------------------------START
            GetCalcSettings()
            ' This call and GetCalcSettings just above both key their results by the variant
            ' numbers 0 and 1, as htListDataInfo does. They loop over the same range chosen from
            ' CHAIN_CLAIM_EDI_TYPE.
            getNoReadOnlyColNoList()
            '2020/02/14 ADD 消費税軽減対応 -----------------------------------END

            'ログの保存
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch oExcept As Exception
            ' Because OnLoad calls this method, errors caught here dispose the form before
            ' OnLoad's own handler could see them.
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub
#End Region

    '2020/02/14 ADD 消費税軽減対応 -----------------------------------START
#Region "消費税計算処理 設定情報取得処理"
    '==========================================================================================
    '   機能      : 消費税計算処理 設定情報取得処理
    '   機能説明  : 消費税計算処理の設定情報を取得する
    '==========================================================================================
    Private Sub GetCalcSettings()
        ' For each invoice variant, builds a map from four column names (price, total tax, tax
        ' type, tax rate) to their grid column numbers. Each map is stored in htListCalcInfo under
        ' the variant number.
        Try

            '列位置
            Dim intTotalPriceColNo As Integer = 0
            Dim intTotalTaxColNo As Integer = 0
            Dim intTaxTypeColNo As Integer = 0
            Dim intTaxRateColNo As Integer = 0

            Dim subHash As New IT2CommonLib.IT2EXHashTable
            ' The column names come from Info and are also kept in form fields, so other code can
            ' read htListCalcInfo entries with the same keys.
            COL_NAME_MONEY = Info.DBCOLUMN_CLAIM_PRICE
            COL_NAME_TOTAL_TAX = Info.DBCOLUMN_TOTAL_TAX
            COL_NAME_TAX_TYPE = Info.DBCOLUMN_TAXTYPE_CD
            COL_NAME_TAX_RATE = Info.DBCOLUMN_TAX_RATE

            '消費税軽減税率適用画面判定
            If Info.CHAIN_EXECAL_INVOICE_TAX = 0 Then
                ' CALC_USE is True only when CHAIN_EXECAL_INVOICE_TAX is 0. Any other value turns
                ' it off.
                CALC_USE = True
            Else
                CALC_USE = False
            End If

            ' The loop bounds default to both variants, 0 to 1. Type 1 narrows this to 0 to 0 and
            ' type 2 to 1 to 1, so only the variants built in MakeInitDisplay are queried. Any
            ' other type keeps 0 to 1.
            Dim i_Start As Integer = 0
            Dim i_End As Integer = 1
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 1 'EDI区分
                    i_End = 0
                Case 2 'EDI外区分
                    i_Start = 1
            End Select

            For i As Integer = i_Start To i_End
                ' The variant number goes to the controller as a string, so i = 1 becomes "1", the
                ' same key used with MakeMultiRowCombo.
                intTotalPriceColNo = scr.getGridDBColNoFromBindColName("mrTmpl_EDIList", COL_NAME_MONEY, i.ToString)
                intTotalTaxColNo = scr.getGridDBColNoFromBindColName("mrTmpl_EDIList", COL_NAME_TOTAL_TAX, i.ToString)
                intTaxTypeColNo = scr.getGridDBColNoFromBindColName("mrTmpl_EDIList", COL_NAME_TAX_TYPE, i.ToString)
                intTaxRateColNo = scr.getGridDBColNoFromBindColName("mrTmpl_EDIList", COL_NAME_TAX_RATE, i.ToString)

                ' A new table on each pass keeps the variant 0 and variant 1 entries separate.
                subHash = New IT2CommonLib.IT2EXHashTable
                subHash.Add(COL_NAME_MONEY, intTotalPriceColNo)
                subHash.Add(COL_NAME_TOTAL_TAX, intTotalTaxColNo)
                subHash.Add(COL_NAME_TAX_TYPE, intTaxTypeColNo)
                subHash.Add(COL_NAME_TAX_RATE, intTaxRateColNo)

                ' For type 0 this leaves two entries, keys 0 and 1. For types 1 and 2 it leaves
                ' one.
                htListCalcInfo.Add(i, subHash)
            Next
        Catch oExcept As Exception
            ' Errors are rethrown so MakeInitDisplay's handler reports them and disposes the form.
            Throw oExcept
        End Try

    End Sub
#End Region

#Region "商品数量の編集可能項目"
    '==========================================================================================
    '   機能      : 商品数量の編集可能項目
    '   機能説明  : 請求（EDI）の場合の商品数量の編集可能セル列インデックスの取得
    '==========================================================================================
    Private Sub getNoReadOnlyColNoList()
        ' For each variant, collects the controller's editable cell column numbers and stores them
        ' in htListNoReadOnlyColNo.
        Try
            '編集可能セル情報
            Dim alNoReadOnlyColNoList As ArrayList

            'ループ用開始位置
            Dim i_Start As Integer = 0
            'ループ用終了位置
            Dim i_End As Integer = 1
            ' These are the same bounds as in GetCalcSettings: both variants for type 0, only 0
            ' for type 1, and only 1 for type 2.
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 1 'EDI区分
                    'ループ用終了位置
                    i_End = 0
                Case 2 'EDI外区分
                    'ループ用開始位置
                    i_Start = 1
            End Select

            For i As Integer = i_Start To i_End
                alNoReadOnlyColNoList = New ArrayList
                '全編集可能セル列取得
                alNoReadOnlyColNoList = scr.getNotReadOnlyCellColNo("mrTmpl_EDIList", i.ToString)
                ' A variant with no editable columns gets no entry at all. Readers of
                ' htListNoReadOnlyColNo must therefore allow a missing key rather than expect an
                ' empty list.
                If alNoReadOnlyColNoList.Count > 0 Then
                    htListNoReadOnlyColNo.Add(i, alNoReadOnlyColNoList)
                End If
            Next
        Catch oExcept As Exception
            ' The error is rethrown so MakeInitDisplay's handler reports it.
            Throw oExcept
        End Try

    End Sub
#End Region
    '2020/02/14 ADD 消費税軽減対応 -----------------------------------END

#Region "ツールバークリック処理"
    '==========================================================================================
    '   機能      : ボタンクリックイベント
    '   返り値    : 無し
    '   機能説明  : ボタンクリックイベント
    '==========================================================================================
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick, ToolBar2.ButtonClick, ToolBar3.ButtonClick, ToolBar4.ButtonClick, ctlToolBar_Exit.ButtonClick

        ' One handler serves all five toolbars and dispatches on the sender's Name, so renaming a
        ' toolbar breaks its case here. The sub-handlers receive the clicked button's position,
        ' taken with IndexOf, not the button itself.
        Try
            Select Case CType(sender, ToolBar).Name
                Case "ctlToolBar_Exit"
                    Me.Close()
                Case "ToolBar1"
                    LP_ControlEvent_NEW(ToolBar1.Buttons.IndexOf(e.Button))
                Case "ToolBar2"
                    LP_InitForm()
                Case "ToolBar3"
                    LP_ControlEvent_Master(ToolBar3.Buttons.IndexOf(e.Button))
                Case "ToolBar4"
                    LP_ControlEvent_List(ToolBar4.Buttons.IndexOf(e.Button))
            End Select
        Catch oExcept As Exception
            ' As in the load path, any error in a toolbar action disposes the whole form.
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub
#End Region

#Region "ツールバークリック（当月請求作成以降の処理）"
    '==========================================================================================
    '   機能      : ボタンクリックイベント（当月請求作成以降の処理）
    '   返り値    : 無し
    '   機能説明  : ボタンクリックイベント（当月請求作成以降の処理）
    '==========================================================================================
    Private Sub LP_ControlEvent_NEW(ByVal intBtnIndex As Integer)
        Dim intI As Integer

        Try

            ' Index 0 starts the current-month edit session and index 1 saves it. Any other index
            ' only clears TradeNoLIstFlag.
            Select Case intBtnIndex

                Case 0      '当月請求作成
                    ' Once editing begins, New and master are locked and Save and Home unlocked.
                    ' LP_InitForm reverses the first two, and LP_ControlEvent_Master reads
                    ' toolbtnNew.Enabled = False as a sign that a session is active.
                    toolbtnInvoiceMst.Enabled = False
                    toolbtnNew.Enabled = False
                    toolbtnSave.Enabled = True
                    toolbtnHome.Enabled = True

                    GrpWhereAdd.Enabled = True
                    grpInvoiceList.Enabled = True

                    '2017/03/03 ADD 営業所連動対応 -------------------- START
                    If g_ViewMode = 0 Then
                        ' Row adding is offered only in the EDI外 view, where g_ViewMode is 1.
                        btnRowAdd.Visible = False
                    Else
                        btnRowAdd.Visible = True
                    End If
                    '2017/03/03 ADD 営業所連動対応 -------------------- END

                    For intI = 0 To Me.GcMRKeizyoList.RowCount - 1
                        ' Enables the button cell Btn_Cell4 on every booking row. With zero rows
                        ' the loop runs from 0 to -1 and does nothing.
                        Me.GcMRKeizyoList(intI, "Btn_Cell4").Enabled = True
                    Next intI
                    SetComboItems()

                    GetInvoiceDATA()

                    ' LP_InitForm detaches these same two handlers with False, so each True set
                    ' here is paired with that reset.
                    SetCellLeaveHandle(True)
                    SetWhereAddComboHandle(True)

                Case 1      '登録

                    ' EndEdit commits the cell still being edited, so its value is included in the
                    ' input check and the update.
                    Me.GcMRInvoiceList.EndEdit()

                    ' A failed check leaves the session open with nothing saved.
                    If IsCheckInputError() Then Exit Sub

                    ' On success the screen returns to its initial state through LP_InitForm. On
                    ' failure the entered data stays so the user can retry.
                    If Not LP_UpdateProc() Then
                        MsgBox("データ更新に失敗しました", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text)
                    Else
                        LP_InitForm()
                    End If

            End Select
            ' This is reached after both cases, but not when the input check exits early in the
            ' save branch.
            TradeNoLIstFlag = False
        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub

#End Region

#Region "ツールバークリック（マスタ設定の処理）"
    '==========================================================================================
    '   機能      : ボタンクリックイベント（マスタ設定の処理）
    '   返り値    : 無し
    '   機能説明  : ボタンクリックイベント（マスタ設定の処理）
    '==========================================================================================
    Private Sub LP_ControlEvent_Master(ByVal intBtnIndex As Integer)

        Try
            Dim subHash As IT2CommonLib.IT2EXHashTable       ''2018/03/20 ADD Store新単価対応 ５次対応<--
            ' Indexes 0 and 1 each open a master form, but only after the input check passes. An
            ' input error exits before any of the rebuild below.
            Select Case intBtnIndex

                'マスタ更新ボタン押下
                Case 0  '取引先マスタ更新

                    If IsCheckInputError() Then Exit Sub

                    Dim oFrmStoreMst As CyveVex.FrmV7StoreMasterList = New CyveVex.FrmV7StoreMasterList(Info)

                    ' ShowDialog blocks until the master form closes, and this form is then
                    ' re-enabled explicitly.
                    oFrmStoreMst.ShowDialog() : Me.Enabled = True

                Case 1  '払出先マスタ更新

                    If IsCheckInputError() Then Exit Sub

                    Dim oFrmStoreMst As CyveVex.FrmV7PayerMaster = New CyveVex.FrmV7PayerMaster(Info)

                    oFrmStoreMst.ShowDialog() : Me.Enabled = True
            End Select

            '2018/02/22 ADD ----->>>>>
            subHash = New IT2CommonLib.IT2EXHashTable
            ' After any index, the variant templates are rebuilt with the same Select as
            ' MakeInitDisplay. htListDataInfo is replaced rather than added to, so keys 0 and 1 go
            ' into a fresh table.
            htListDataInfo = New IT2CommonLib.IT2EXHashTable
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                Case 0 'EDI区分
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIListTemplete, Info.DIR_CHAIN_XML, subHash, "0")
                    htListDataInfo.Add(0, subHash)
                    subHash = Nothing
                    '2017/03/02 ADD 営業所連動対応 -------------------- START
                    subHash = New IT2CommonLib.IT2EXHashTable     '2018/02/22 ADD 改行項目のグリッド追加対応
                    ''2019/10/07 MOD 消費増税対応 「EDI外」のTemplate取得対応 ------
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIGaiListTemplete, Info.DIR_CHAIN_XML, subHash, "1")
                    htListDataInfo.Add(1, subHash)
                    g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
                Case 1 'EDI区分
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIListTemplete, Info.DIR_CHAIN_XML, subHash, "0")
                    htListDataInfo.Add(0, subHash)
                    g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
                Case 2 'EDI区分
                    ''2019/10/07 MOD 消費増税対応 「EDI外」のTemplate取得対応 ------
                    scr.MakeMultiRowCombo("mrTmpl_EDIList", DefInvoiceEDIGaiListTemplete, Info.DIR_CHAIN_XML, subHash, "1")
                    htListDataInfo.Add(1, subHash)
                    g_MyInvoiceTemplate = DefInvoiceEDIGaiListTemplete
            End Select
            '2017/03/02 ADD 営業所連動対応 -------------------- END

            'メモリの解放処理
            Me.GcMRInvoiceList.DataSource = Nothing
            ' The grid is unbound before the dataset is disposed, then rebound to a new empty copy
            ' of dsDef. Any rows shown before this point are dropped.
            g_DspDsInvoiceList.Dispose()
            g_DspDsInvoiceList = Nothing
            g_DspDsInvoiceList = dsDef.Clone
            Me.GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)
            '2017/03/02 MOD 営業所連動対応 -------------------- START
            scr.setMultiRow(Me.GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)
            '2017/03/02 MOD 営業所連動対応 -------------------- END

            If toolbtnNew.Enabled = False AndAlso chkManualWhere.Checked = False Then
                ' The list is reloaded only during an edit session (New disabled) with manual
                ' conditions unchecked. The leave and combo handlers are off while
                ' SetInvoiceDataListShow runs and are reattached afterwards.
                SetWhereAddComboHandle(False)
                GrpWhereAdd.Focus()
                SetCellLeaveHandle(False)
                SetInvoiceDataListShow(False)
                SetCellLeaveHandle(True)
                SetWhereAddComboHandle(True)
            End If

        Catch oExcept As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try

    End Sub
#End Region

#Region "ツールバークリック（一覧処理）"
    '==========================================================================================
    '   機能      : ボタンクリックイベント（一覧処理）
    '   返り値    : 無し
    '   機能説明  : ボタンクリックイベント（一覧処理）
    '==========================================================================================
    Private Sub LP_ControlEvent_List(ByVal para As Integer)
        '一覧を表示する
        LP_InvoiceList()
    End Sub
#End Region

#Region "各コントロールの初期化"
    '==========================================================================================
    '   機能      : コントロール初期処理
    '   返り値    : 無し
    '   機能説明  : ｺﾝﾄﾛｰﾙ初期化処理
    '==========================================================================================
    Private Sub LP_InitForm()
        Try
            ' Returns the screen to its post-load state: the edit flag is cleared, handlers
            ' detached, lists reloaded, search fields emptied, and an empty invoice dataset bound.
            g_IsEditFlg = False 'グリッドの編集中フラグを解除

            toolbtnNew.Enabled = True
            toolbtnInvoiceMst.Enabled = True

            SetCellLeaveHandle(False)
            ' RemoveHandler does nothing when the handler is not attached, so this reset can run
            ' whether or not RowEnter was hooked.
            RemoveHandler GcMRInvoiceList.RowEnter, AddressOf GcMRInvoiceList_RowEnter
            SetWhereAddComboHandle(False)

            SetListEnabled(False)
            SetButtonEnabled(False)
            GetInvoiceTotal()
            GetInvoiceHojin()
            GetInvoiceKeijo()


            lblHojinCDNM.Text = String.Empty

            ' The booking rows that GetInvoiceKeijo loaded just above are cleared here, so the
            ' booking grid is empty after a reset. Clearing rows keeps the table schema.
            g_DspDsKeizyoList.Tables(0).Rows.Clear()
            g_DspDsInvoiceList.Tables(0).Rows.Clear()

            cmbHojin.Text = String.Empty
            cmbKeijyoBusyo.Text = String.Empty
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
            '2017/03/03 ADD 営業所連動対応 -------------------- START
            Select Case Info.CHAIN_CLAIM_EDI_TYPE
                ' Unlike MakeInitDisplay, this sets explicit colours on both buttons, so whichever
                ' view was highlighted during the session is reset. Types 0 and 1 start on EDI and
                ' type 2 on EDI外. Any other type leaves g_ViewMode unchanged.
                Case 0, 1
                    g_ViewMode = 0
                    btnEDI.BackColor = Color.Blue
                    btnEDI.ForeColor = Color.White
                    btnEDIGA.BackColor = Color.LightGray
                    btnEDIGA.ForeColor = Color.Black
                Case 2
                    g_ViewMode = 1
                    btnEDI.BackColor = Color.LightGray
                    btnEDI.ForeColor = Color.Black
                    btnEDIGA.BackColor = Color.Blue
                    btnEDIGA.ForeColor = Color.White
            End Select
            ' The template follows g_ViewMode, not the type directly.
            If g_ViewMode = 0 Then
                g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
            Else
                g_MyInvoiceTemplate = DefInvoiceEDIGaiListTemplete      ''2019/10/07 ADD 消費増税対応 「EDI外」のTemplate取得対応
            End If
            '2017/03/03 ADD 営業所連動対応 -------------------- END
            'メモリの解放処理
            Me.GcMRInvoiceList.DataSource = Nothing
            ' Same unbind, dispose and rebind order as in LP_ControlEvent_Master, giving an empty
            ' copy of dsDef.
            g_DspDsInvoiceList.Dispose()
            g_DspDsInvoiceList = Nothing
            g_DspDsInvoiceList = dsDef.Clone
            Me.GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)
            ' Error marks from the previous session are cleared, since the rows they referred to
            ' are gone.
            GcMRInvoiceList.ValidateErrorCells.Clear()

            TradeNoLIstFlag = False

        Catch oExcept As Exception
            ' Unlike the other handlers, a failure here shows the message but does not dispose the
            ' form.
            MsgBox("画面の作成に失敗しました" + vbCrLf + oExcept.Message + vbCrLf + oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

    End Sub
#End Region

End Class
