Namespace IT2ScreenCtl

    ''' 明細(MultiRow)付き詳細画面の基本: 検索条件(grpWhere)で伝票番号(cboKeyNo)を選び、一覧部(grpList)と明細グリッド(GcMultiRow1)を表示・編集する。
    Partial Public Class frmBaseDetailsMR

        ''' <summary>
        ''' Read by DataNextEditCheck. While it is True, choosing another document, paging with
        ''' back/next or closing the form asks before discarding. setDisplayShow and NoDataShow
        ''' reset it to False.
        ''' </summary>
        Protected blnDataChange As Boolean
        ''' <summary>
        ''' When True, OnClosing skips the discard confirmation, so the form closes even while
        ''' blnDataChange is set.
        ''' </summary>
        Protected blnNoMsg As Boolean
        ''' <summary>
        ''' Format string with two placeholders. String.Format with 2 and 3 gives "明細表示切替 (2/3)".
        ''' </summary>
        Protected Const BTN_SWITCH_TITLE As String = "明細表示切替 ({0}/{1})"
        Protected Const c_BTN_HEADER As String = "ヘッダ入力"
        Protected Const c_BTN_MEISAI As String = "明細入力"
        Protected Const COL_REC_DELV_ASP As String = "DELV_ASP"
        Protected Const COL_REC_ORDER_QUANT As String = "ORDER_QUANT"
        Protected Const COL_REC_ORDER_UNIT As String = "ORDER_UNIT"
        Protected Const COL_REC_ORDER_WEIGHT As String = "ORDER_WEIGHT"
        Protected Const COL_REC_SHIP_QUANT As String = "SHIP_QUANT"
        Protected Const COL_REC_SHIP_UNIT As String = "SHIP_UNIT"
        Protected Const COL_REC_SHIP_WEIGHT As String = "SHIP_WEIGHT"
        Protected Const COL_REC_STO_CD As String = "STO_CD"
        Protected Const COL_REC_STO_QUANT As String = "STO_QUANT"
        Protected Const COL_REC_STO_UNIT As String = "STO_UNIT"
        Protected colLineNo As String = "LINE_NO"
        ''' <summary>
        ''' Holds every row of the search-condition group query. It starts as an empty array, so
        ''' makeKeyNoCombo's loop and RecPageMax = Length work before anything is loaded.
        ''' </summary>
        Protected ComboMakeDataDrAry As DataRow() = New DataRow() {}
        ''' <summary>
        ''' Its single table is created in the constructor and is the binding target passed to
        ''' setMultiRow and setGirdDataBind. DisplayInit and NoDataShow empty it.
        ''' </summary>
        Protected DataSet1 As New DataSet
        Protected DataTBName As String = "Table1"
        Protected DefTemplate As GrapeCity.Win.MultiRow.Template
        ''' <summary>
        ''' Only remembered so that ClickpicBefore and ClickpicNext can re-show the detail after
        ''' switching views. The binding itself always receives the whole row array.
        ''' </summary>
        Protected DetailRowNo As Integer
        Protected DetailsDataDataRowAry As Object = New DataRow() {}   '呼び出し元に .Item(i) で読むものがあるので Object
        Protected DetailWHash As IT2CommonLib.IT2EXHashTable
        ''' <summary>
        ''' 1 when the form is opened from a list screen with a document number, otherwise 0.
        ''' MakeInitDisplay branches on it.
        ''' </summary>
        Protected DispayMode As Integer
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        Protected drAry As DataRow()
        Protected draryBuyer As DataRow()
        Protected Const DS_COL_INDEX As String = "ColKey"
        Protected Const ex_DELV_CD As String = "DELV_CD"
        Protected Const ex_DELV_NAME As String = "DELV_NAME"
        Protected Const ex_DELV_ORDER_QUANT As String = "DELV_ORDER_QUANT"
        Protected Const ex_DELV_ORDER_UNIT_QUANT As String = "DELV_ORDER_UNIT_QUANT"
        Protected Const ex_DELV_ORDER_WEIGHT As String = "DELV_ORDER_WEIGHT"
        Protected Const ex_DELV_SHIP_AMOUNT_SELL_PRICE As String = "DELV_SHIP_AMOUNT_SELL_PRICE"
        Protected Const ex_DELV_SHIP_QUANT As String = "DELV_SHIP_QUANT"
        Protected Const ex_DELV_SHIP_UNIT_QUANT As String = "DELV_SHIP_UNIT_QUANT"
        Protected Const ex_DELV_SHIP_WEIGHT As String = "DELV_SHIP_WEIGHT"
        Protected Const ex_DELV_STOCKOUT_QUANT As String = "DELV_STOCKOUT_QUANT"
        Protected Const ex_DELV_STOCKOUT_UNIT_QUANT As String = "DELV_STOCKOUT_UNIT_QUANT"
        Protected Const ex_DETAIL_UP_DATE As String = "DETAIL_UP_DATE"
        Protected Const ex_FINL_DELV_CD As String = "FINL_DELV_CD"
        Protected Const ex_FINL_DELV_NAME As String = "FINL_DELV_NAME"
        Protected Const ex_INDEX As String = "INDEX"
        Protected Const ex_LINE_NO As String = "LINE_NO"
        Protected Const ex_LIST_UP_DATE As String = "LIST_UP_DATE"
        Protected Const ex_ORDER_ITEM_WEIGHT As String = "ORDER_ITEM_WEIGHT"
        Protected Const ex_ORDER_UNIT As String = "ORDER_UNIT"
        Protected Const ex_ORDER_UNIT_WEIGHT_CD As String = "ORDER_UNIT_WEIGHT_CD"
        Protected Const ex_PICKLIST_DATE As String = "PICKLIST_DATE"
        Protected Const ex_RECLIST_CODE_LIST As String = "RECLIST_CODE_LIST"
        Protected Const ex_RECV_DATE As String = "RECV_DATE"
        Protected Const ex_SHIP_AMOUNT_ORIGNL_PRICE As String = "SHIP_AMOUNT_ORIGNL_PRICE"
        Protected Const ex_SHIP_AMOUNT_SELL_PRICE As String = "SHIP_AMOUNT_SELL_PRICE"
        Protected Const ex_SHIP_ITEM_TAX As String = "SHIP_ITEM_TAX"
        Protected Const ex_SHIP_ORIGNL_PRICE As String = "SHIP_ORIGNL_PRICE"
        Protected Const ex_SHIP_QUANT As String = "SHIP_QUANT"
        Protected Const ex_SHIP_SELL_PRICE As String = "SHIP_SELL_PRICE"
        Protected Const ex_SHIP_TAX_TOTAL As String = "SHIP_TAX_TOTAL"
        Protected Const ex_SHIP_UNIT_QUANT As String = "SHIP_UNIT_QUANT"
        Protected Const ex_SHIP_WEIGHT As String = "SHIP_WEIGHT"
        Protected Const ex_SHIPFIX_DATE As String = "SHIPFIX_DATE"
        Protected Const ex_SHIPTRANS_DATE As String = "SHIPTRANS_DATE"
        Protected Const ex_STOCKOUT_CD As String = "STOCKOUT_CD"
        Protected Const ex_STOCKOUT_QUANT As String = "STOCKOUT_QUANT"
        Protected Const ex_STOCKOUT_UNIT_QUANT As String = "STOCKOUT_UNIT_QUANT"
        Protected Const ex_TAX_RATE As String = "TAX_RATE"
        Protected Const ex_TAXTYPE_CD As String = "TAXTYPE_CD"
        Protected Const ex_TRADE_NUMBER As String = "TRADE_NUMBER"
        Protected Const FILE_MASTER_BUYER As String = "GN_BuyerManage.xml"
        Protected Const FILE_MASTER_ITEM_CONNECT As String = "DISP_FrmV7TradeTelephoneSubGN.xml"
        Protected Const FILE_MASTER_PAYER As String = "GN_PayerManage.xml"
        Protected GnXml As IT2CommonLib.clsGeneralXml
        Protected gnXmlBuyer As IT2CommonLib.clsGeneralXml
        Protected gnXmlPayer As IT2CommonLib.clsGeneralXml
        Protected GRID_NAME As String = "mrTmpl_Detail"
        Protected Info As IT2ShareInfo.clsShareInfo
        Protected inOutAuto As IT2InOutCtl.clsV7AutoNumber
        Protected InputViewID As Integer
        Protected KeyNo As String
        Protected ListDr As DataRow
        Protected ListObjCollection As New Microsoft.VisualBasic.Collection
        Protected ListWHash As IT2CommonLib.IT2EXHashTable
        ''' <summary>
        ''' Number of detail views in the screen definition, read in MakeInitDisplay. viewID is kept
        ''' within 0 to MaxPage-1. The initial 1 keeps viewID at 0 until the definition is read.
        ''' </summary>
        Protected MaxPage As Integer = 1
        Protected MyDefaultTemplate As GrapeCity.Win.MultiRow.Template
        Protected overFlag As Boolean
        Protected page As Integer = 1
        ''' <summary>
        ''' 1-based position of the chosen document in cboKeyNo. For example, SelectedIndex 2 gives
        ''' RecPage 3.
        ''' </summary>
        Protected RecPage As Integer
        ''' <summary>
        ''' First set to the number of condition rows, then overwritten by makeKeyNoCombo with the
        ''' number of distinct document numbers.
        ''' </summary>
        Protected RecPageMax As Integer
        Protected scr As clsScreenCtl
        Protected strDBEname As String
        Protected strSQLID As String
        Protected tmpDBEngine As IT2DBEngine.clsBaseEngine
        ''' <summary>
        ''' Index of the detail view being shown. It is passed as a string to setMultiRow and
        ''' setGirdDataBind, changed by the picBefore/picNext buttons and loaded by
        ''' GetDetailSwitchXML.
        ''' </summary>
        Protected viewID As Integer

        Protected Enum ActionMode
            msAppendMode = 0
            msCustomAppendMode = 1
            msUpdateMode = 2
            msDeleteMode = 3
        End Enum
        Protected Class ConstSys
            ' 電話受注入力の保存がチェーン別の処理を選ぶ CHAIN_MODE（Info.CHAIN_MODE と比べる）
            Public Enum DiChainMode
                XMAS = 17001
                TOBE = 18001
                METRO = 21001
                BELNERIX = 14003
            End Enum
            ''' <summary>
            ''' CHILD_DATA and DATAFIXATION_ON both equal 1, so a comparison against either name
            ''' matches the same value.
            ''' </summary>
            Public Enum DiNoAction
                PARENT_DATA = 0
                CHILD_DATA = 1
                DATAFIXATION_ON = 1
            End Enum
        End Class

        ''' <summary>
        ''' Every constructor overload chains here. The table and its index column must exist before
        ''' MakeInitDisplay hands DataSet1.Tables(0) to setMultiRow.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            DataSet1.Tables.Add(DataTBName)
            DataSet1.Tables(0).Columns.Add(DS_COL_INDEX)
        End Sub

        ''' <summary>
        ''' Info must be set before MakeInitDisplay, which reads the DB control, chain code, user
        ''' code and XML folder from it.
        ''' </summary>
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            Info = paraInfo
        End Sub

        ''' 一覧画面から伝票番号を指定して開く (DispayMode 1)
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
            Me.New(paraInfo)
            KeyNo = strKeyNo
            ' With mode 1, MakeInitDisplay hides the other search combos and the back/next bar and
            ' loads only this document.
            DispayMode = 1
        End Sub

#Region "初期表示"
        ''' 画面定義を読み、検索条件・伝票番号コンボを作る。一覧からの表示はその伝票を表示する
        Public Overridable Sub MakeInitDisplay()
            ' Any exception while building the screen shows a message and disposes the form.
            Try
                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
                Me.Text = scr.getMyTitle()
                scr.setGroupBoxAllObjectProperty(grpWhere)
                scr.setGroupBoxAllObjectProperty(grpList)
                scr.setGroupBoxAllObjectProperty(grpDetails, True)
                scr.setSimpleObjectProperty(cboKeyNo)
                scr.setSimpleObjectProperty(lblKeyNo)
                ' Combos are registered with the where group before setComboMakeDataRowAry fills
                ' their items.
                setComboWhereGroup()
                ' The collection must be filled before setListShow or NoDataShow iterates it.
                setListObject2Collection()
                setToolButton()
                ' MaxPage is read before the grid is set up, because viewID must stay below it.
                MaxPage = scr.getGridMaxPage(GRID_NAME)
                MyDefaultTemplate = GcMultiRow1.Template
                scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
                If DispayMode = 1 Then
                    setBackNextButtonVisible(False)
                    setCboWhereVisible(False)
                    setComboMakeDataRowAryFromListForm()
                Else
                    ' Normal mode fills the combos, sets the back/next bar, then blanks and
                    ' disables the list and detail parts until a document is chosen.
                    setComboMakeDataRowAry()
                    setBackNextButton()
                    NoDataShow()
                End If
                Info.setProcHistory(Me.Text, "画面開始", 0)
            Catch ex As Exception
                MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                Me.Dispose()
            End Try
        End Sub

        ''' 検索条件グループのデータ (伝票番号一覧) を読み、条件と伝票番号のコンボを作る
        Public Overridable Sub setComboMakeDataRowAry()
            scr.setGroupDBData(grpWhere.Name)
            ' ComboMakeDataDrAry receives all rows of the where-group query. Both the condition
            ' combos and the document-number combo are built from it.
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)
            RecPageMax = ComboMakeDataDrAry.Length
            ' Handlers are detached while items are rebuilt, so filling the combos does not fire
            ' WhereComboChanged or KeyNoComboChanged.
            setWhereComboHandle(False)
            makeWhereCombo()
            setWhereComboHandle(True)
            setKeyNoComboHandle(False)
            makeKeyNoCombo()
            setKeyNoComboHandle(True)
        End Sub

        ''' 一覧画面から渡された KeyNo だけで伝票番号コンボを作り、その伝票を表示する
        Protected Sub setComboMakeDataRowAryFromListForm()
            ' With the handler detached, setting SelectedIndex does not run KeyNoComboChanged.
            ' setDisplayShow is called directly instead, without the edit check.
            setKeyNoComboHandle(False)
            cboKeyNo.Items.Clear()
            cboKeyNo.Items.Add(KeyNo)
            cboKeyNo.SelectedIndex = 0
            setKeyNoComboHandle(True)
            setDisplayShow()
        End Sub

        Protected Sub setComboWhereGroup()
            For Each c As Control In grpWhere.Controls
                ' cboKeyNo is excluded because it is the list being filtered, not a filter.
                If TypeOf c Is IT2CommonLib.IT2EXCcmbBox AndAlso c IsNot cboKeyNo Then scr.setComboSQLWhereGroup(grpWhere.Name, CType(c, IT2CommonLib.IT2EXCcmbBox))
            Next
        End Sub

        Public Overridable Sub makeWhereCombo()
            scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, ComboMakeDataDrAry)
        End Sub

        ''' 検索条件で絞った伝票番号を cboKeyNo に入れる
        Public Overridable Sub makeKeyNoCombo()
            ' Name of the DB column bound to cboKeyNo. It is used both to drop the key from the
            ' filter and to read each row's document number.
            Dim col As String = scr.getGroupBindDBColumnName(cboKeyNo.Name)
            Dim rows() As DataRow = ComboMakeDataDrAry
            Dim h As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)
            ' The key column is removed from the filter so the current document number does not
            ' narrow its own list.
            If h.ContainsKey(col) Then h.Remove(col)
            ' With no other condition chosen, the full ComboMakeDataDrAry is used. Otherwise the
            ' rows are read again from the group data filtered by h.
            If h.Count > 0 Then scr.getGroupDBDataRowArray(rows, grpWhere.Name, h)
            cboKeyNo.Items.Clear()
            For Each r As DataRow In rows
                ' Null and blank values are skipped and duplicates kept once, in first-seen order.
                ' For example, rows A, A, null, B give items A and B and RecPageMax 2.
                Dim v As String = If(IsDBNull(r(col)), "", CStr(r(col)))
                If v <> "" AndAlso Not cboKeyNo.Items.Contains(v) Then cboKeyNo.Items.Add(v)
            Next
            RecPageMax = cboKeyNo.Items.Count
        End Sub

        Public Overridable Sub setListObject2Collection()
            ' A new collection is created on each call, so calling it again does not add the same
            ' controls twice.
            ListObjCollection = New Microsoft.VisualBasic.Collection
            scr.setCollectionInGroupBox(ListObjCollection, grpList)
            scr.setCollectionInGroupBox(ListObjCollection, grpDetails)   '合計欄
        End Sub

        Protected Sub setToolButton()
            ' The record button is hidden and disabled in this base form.
            setRecButtonVisible(False)
            setRecButtonEnabled(False)
        End Sub
#End Region

#Region "表示"
        ''' 選んだ伝票の一覧部・明細部を読んで表示する
        Public Overridable Sub setDisplayShow()
            ' Order matters. Rows and error marks are cleared first, and the list part is read and
            ' shown before getDetailData, which reads txtDetailKey.Text.
            DisplayInit()
            getListData()
            setListShow()
            getDetailData()
            setDetailShow(0)
            ' Freshly loaded data counts as unchanged, so moving on does not prompt.
            blnDataChange = False
            setRecButtonEnabled(False)
        End Sub

        Public Overridable Sub DisplayInit()
            DataSet1.Tables(0).Rows.Clear()
            ' Clearing ValidateErrorCells keeps error marks from the previous document off the new
            ' one. Re-enabling undoes NoDataShow.
            GcMultiRow1.ValidateErrorCells.Clear()
            grpList.Enabled = True
            grpDetails.Enabled = True
        End Sub

        ''' 伝票番号で一覧部 (grpList) の1行を読む
        Public Overridable Sub getListData()
            ListWHash = New IT2CommonLib.IT2EXHashTable
            ' The condition is the trimmed cboKeyNo text under the DB column bound to cboKeyNo.
            ListWHash.Add(scr.getGroupBindDBColumnName(cboKeyNo.Name), cboKeyNo.Text.Trim)
            scr.setGroupDBData(grpList.Name, ListWHash)
            ' Only row 0 of the result is used. setListShow checks ListDr for Nothing before
            ' binding.
            scr.getSingleDBDataRow(ListDr, grpList.Name, 0)
        End Sub

        Protected Sub setListShow()
            ' With no row, the list controls keep whatever text they had.
            If ListDr Is Nothing Then Exit Sub
            For Each c As Control In ListObjCollection
                scr.setSingleObjectDataBind(c.Name, c, ListDr)
            Next
        End Sub

        ''' 一覧部のキー (txtDetailKey) で明細 (グリッド) を読む。条件の列は定義の grpDetails のキー
        Public Overridable Sub getDetailData()
            DetailWHash = New IT2CommonLib.IT2EXHashTable
            ' The detail condition is built from txtDetailKey.Text under the key defined for
            ' grpDetails.
            scr.setSingleBindDBWhere(grpDetails.Name, txtDetailKey.Text, DetailWHash)
            scr.setGridDBData(GRID_NAME, DetailWHash)
            scr.getGridDBDataRowAry(DetailsDataDataRowAry, GRID_NAME, False)
        End Sub

        Public Overridable Sub setDetailShow(ByVal dataRowNo As Integer)
            DetailRowNo = dataRowNo
            ' dataRowNo is only stored. The binding receives the whole DetailsDataDataRowAry
            ' together with the current viewID.
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), DetailsDataDataRowAry, viewID.ToString)
        End Sub

        Public Sub setDetailShow()
            ' Always shows the detail from row 0.
            setDetailShow(0)
        End Sub

        ''' 該当データなし: 一覧部・明細を空にして操作できなくする
        Public Overridable Sub NoDataShow()
            DataSet1.Tables(0).Rows.Clear()
            For Each c As Control In ListObjCollection
                c.Text = String.Empty
            Next
            ' With ListDr cleared, a later setListShow does nothing until getListData loads a row.
            ListDr = Nothing
            grpList.Enabled = False
            grpDetails.Enabled = False
            blnDataChange = False
            setRecButtonEnabled(False)
        End Sub
#End Region

#Region "イベント"
        ''' <summary>
        ''' Removing before adding means repeated calls never attach the handler twice. In VB,
        ''' RemoveHandler on a handler that is not attached does nothing.
        ''' </summary>
        Protected Sub setWhereComboHandle(ByVal setMode As Boolean)
            For Each c As Control In grpWhere.Controls
                If TypeOf c Is IT2CommonLib.IT2EXCcmbBox AndAlso c IsNot cboKeyNo Then
                    RemoveHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf WhereComboChanged
                    If setMode Then AddHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf WhereComboChanged
                End If
            Next
        End Sub

        Protected Sub setKeyNoComboHandle(ByVal setMode As Boolean)
            RemoveHandler cboKeyNo.SelectedIndexChanged, AddressOf KeyNoComboChanged
            If setMode Then AddHandler cboKeyNo.SelectedIndexChanged, AddressOf KeyNoComboChanged
        End Sub

        Public Overridable Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' The document list is rebuilt without firing KeyNoComboChanged. The display is then
            ' cleared, because the shown document may be missing from the new list.
            setKeyNoComboHandle(False)
            makeKeyNoCombo()
            setKeyNoComboHandle(True)
            NoDataShow()
            setBackNextButton()
        End Sub

        Public Overridable Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' An empty selection is ignored.
            If cboKeyNo.Text.Trim = "" Then Exit Sub
            ' If the user answers No, the current display is left as it is.
            If Not DataNextEditCheck() Then Exit Sub
            RecPage = cboKeyNo.SelectedIndex + 1
            setDisplayShow()
            setBackNextButton()
        End Sub

        ''' 編集中なら破棄してよいか確かめる
        Protected Function DataNextEditCheck() As Boolean
            ' With no pending edits, no prompt is shown.
            If Not blnDataChange Then Return True
            ' Only a Yes answer allows discarding. No returns False.
            Return MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes
        End Function

        ''' 前(0)/次(1)の伝票へ（先頭は空の項目：前へは 1 番目より前へ行かない）
        Protected Sub MoveData(ByVal direction As Integer)
            ' Direction 0 steps back and any other value steps forward. A SelectedIndex of -1
            ' counts as 0, so "next" with nothing selected gives i = 1.
            Dim i As Integer = Math.Max(cboKeyNo.SelectedIndex, 0) + If(direction = 0, -1, 1)
            ' Index 0 and indexes past the end are never selected. Out-of-range moves are ignored,
            ' and a change in SelectedIndex raises KeyNoComboChanged.
            If i >= 1 AndAlso i < cboKeyNo.Items.Count Then cboKeyNo.SelectedIndex = i
        End Sub

        Private Sub toolbtnB_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolbtnB.ButtonClick
            ' The clicked button's index is the direction: button 0 moves back, and any other
            ' button moves forward.
            MoveData(toolbtnB.Buttons.IndexOf(e.Button))
        End Sub

        Protected Sub setBackNextButton()
            setBackNextButtonEnabled(cboKeyNo.Items.Count > 0)
            If toolbtnB.Buttons.Count >= 2 Then
                ' This matches MoveData's lower bound. With 5 items and SelectedIndex 1, back is
                ' disabled (1 > 1 is False) and next is enabled (1 < 4).
                toolbtnB.Buttons(0).Enabled = cboKeyNo.SelectedIndex > 1
                toolbtnB.Buttons(1).Enabled = cboKeyNo.SelectedIndex < cboKeyNo.Items.Count - 1
            End If
        End Sub

        Protected Sub setBackNextButtonEnabled(ByVal enabled As Boolean)
            toolbtnB.Enabled = enabled
        End Sub

        Protected Sub setBackNextButtonVisible(ByVal visible As Boolean)
            toolbtnB.Visible = visible
        End Sub

        Protected Sub setCboWhereVisible(ByVal visible As Boolean)
            For Each c As Control In grpWhere.Controls
                ' The document-number combo and its label stay visible, so a form opened from a
                ' list still shows its document number.
                If c IsNot cboKeyNo AndAlso c IsNot lblKeyNo Then c.Visible = visible
            Next
        End Sub

        Protected Sub setRecButtonEnabled(ByVal enabled As Boolean)
            toolbtnRec.Enabled = enabled
        End Sub

        Protected Sub setRecButtonVisible(ByVal visible As Boolean)
            toolbtnRec.Visible = visible
        End Sub

        Private Sub picBefore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBefore.Click
            ClickpicBefore()
        End Sub

        Private Sub picNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picNext.Click
            ClickpicNext()
        End Sub

        ''' 明細の表示切替 (前の表示ID)
        Public Overridable Sub ClickpicBefore()
            ' viewID never goes below 0. The detail is bound again for the remembered row.
            If viewID > 0 Then viewID -= 1 : setDetailShow(DetailRowNo)
        End Sub

        Public Overridable Sub ClickpicNext()
            ' With MaxPage 3 and viewID 2, nothing happens. viewID stays within 0 to MaxPage-1.
            If viewID < MaxPage - 1 Then viewID += 1 : setDetailShow(DetailRowNo)
        End Sub

        Private Sub toolBtn1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolBtn1.ButtonClick
            ' Only the exit button is handled here. Closing goes through OnClosing's edit check.
            If e.Button Is tbbExit Then Me.Close()
        End Sub

        ''' 編集中の終了は確認する
        Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
            ' e.Cancel is set before the base method raises Closing, so Closing handlers see the
            ' cancellation.
            If Not blnNoMsg AndAlso Not DataNextEditCheck() Then e.Cancel = True
            MyBase.OnClosing(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            ' F2 to F4 are empty hooks for derived forms. PageUp and PageDown move to the previous
            ' and next document. The form only receives these keys when it has focus itself or
            ' KeyPreview is on.
            Select Case e.KeyCode
                Case Keys.F2 : KEY_F2_Press()
                Case Keys.F3 : KEY_F3_Press()
                Case Keys.F4 : KEY_F4_Press()
                Case Keys.PageUp : KEY_PageUp_Press()
                Case Keys.PageDown : KEY_PageDown_Press()
            End Select
            ' The base call still raises the KeyDown event after the hook runs.
            MyBase.OnKeyDown(e)
        End Sub

        Public Overridable Sub KEY_F2_Press()
        End Sub
        Public Overridable Sub KEY_F3_Press()
        End Sub
        Public Overridable Sub KEY_F4_Press()
        End Sub
        Public Overridable Sub KEY_PageUp_Press()
            MoveData(0)
        End Sub
        Public Overridable Sub KEY_PageDown_Press()
            MoveData(1)
        End Sub
#End Region

#Region "共通関数"
        ''' <summary>
        ''' Acts as add-or-replace. A null or empty key is silently ignored.
        ''' </summary>
        Protected Sub setHashTable(ByVal hash As IT2CommonLib.IT2EXHashTable, ByVal key As String, ByVal value As Object)
            If String.IsNullOrEmpty(key) Then Exit Sub
            If hash.ContainsKey(key) Then hash.Remove(key)
            hash.Add(key, value)
        End Sub

        Protected Function GetStringItem(ByVal value As Object) As String
            ' Nothing and DBNull both become an empty string.
            If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
            Return CStr(value)
        End Function

        Protected Function GetIntegerItem(ByVal value As String) As Integer
            ' Non-numeric input gives 0. CInt rounds to even, so "2.5" gives 2. A numeric string
            ' beyond the Integer range throws OverflowException.
            If value Is Nothing OrElse Not IsNumeric(value) Then Return 0
            Return CInt(value)
        End Function

        ''' 数値でなければ def を返す
        Protected Function GetDecimalItem(ByVal value As Object, Optional ByVal def As Decimal = 0D) As Decimal
            ' For example, "abc" or DBNull returns def, and "12.5" returns 12.5.
            If value Is Nothing OrElse IsDBNull(value) OrElse Not IsNumeric(value) Then Return def
            Return CDec(value)
        End Function

        Protected Function GetDecRound(ByVal value As Decimal, ByVal digits As Integer) As Decimal
            ' Midpoints round away from zero. 2.345 to 2 digits gives 2.35 and -2.345 gives -2.35,
            ' where the default banker's rounding would give 2.34.
            Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
        End Function

        ''' GLN列: コードが無ければ null、コードがあって GLN が空なら "0"（FrmV7TradeTelephoneForNorritro の GetGLNValue と同じ）
        Protected Function GetGLNValue(ByVal value As Object, ByVal keyCode As Object) As Object
            ' A blank key code returns DBNull whatever the value. Key code "123" with a blank
            ' value returns "0", and with value " 45 " returns "45".
            If GetStringItem(keyCode).Trim = "" Then Return DBNull.Value
            Dim s As String = GetStringItem(value).Trim
            Return If(s = "", "0", s)
        End Function

        ''' 一覧部の日付入力 (TextMode が Date) が空か yyyyMMdd の正しい日付か
        Protected Function grpListTextBoxDateCheck() As Boolean
            For Each c As Control In grpList.Controls
                ' Only text box controls placed directly in grpList are checked. Nested containers
                ' are not searched.
                If Not TypeOf c Is IT2CommonLib.IT2EXCtextBox Then Continue For
                Dim tb As IT2CommonLib.IT2EXCtextBox = CType(c, IT2CommonLib.IT2EXCtextBox)
                ' Read-only boxes and boxes not in date mode are skipped.
                If tb.ReadOnly OrElse tb.TextMode <> IT2CommonLib.IT2EXCtextBox.InputMode.Date Then Continue For
                Dim s As String = tb.Text.Trim
                ' Blank is accepted. Otherwise exactly eight digits forming a real calendar date
                ' are required. For example, a month of 13 fails.
                If s <> "" AndAlso Not Date.TryParseExact(s, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, Nothing) Then
                    ' Checking stops at the first bad field, with one message.
                    MsgBox("日付の入力形式が正しくありません。" & vbCrLf & "日付フォーマットは、「YYYYMMDD」で入力して下さい。", MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            Next
            Return True
        End Function

        ''' 明細表示切替 XML (GN_DETAIL_SWITCH.xml: ユーザ・画面ID → 表示ID) を読む
        Protected Sub GetDetailSwitchXML()
            ' Reset first, so any early exit leaves the first view.
            viewID = 0
            ' With no XML object, or if reading fails, viewID stays 0.
            If GnXml Is Nothing OrElse Not GnXml.initReadXml() Then Exit Sub
            Dim v As String = GnXml.getValue(CStr(Info.USER_CODE), DISPLAY_ID)
            ' The value is looked up by user code and screen ID. A non-numeric value leaves 0.
            If IsNumeric(v) Then viewID = CInt(v)
            ' Out-of-range views fall back to 0. For example, a stored 5 with MaxPage 3 gives 0.
            ' MaxPage must already be read.
            If viewID >= MaxPage Then viewID = 0
        End Sub
#End Region

    End Class

End Namespace
