Public Class clsBelnedex_WeekOrderPlanList


    '<summary>
    '生鮮週間発注書出力レイアウトXSDデータセット作成メソッド
    '</summary>
    '<param name="paraDs" type="System.Data.DataSet">
    '    <para>生鮮週間発注書出力データ</para>
    '</param>
    '<param name="strXsdFile" type="System.string">
    '    <para>出力対象一覧レイアウトXSDファイルパス</para>
    '</param>
    '<param name="PrintDataSet" type="System.Data.DataSet">
    '    <para>XSDにデータセットしたデータセット</para>
    '</param>
    '<returns>True:正常終了、False：異常終了</returns>
    '<remarks>
    '</remarks>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim htEachStoreList As New IT2CommonLib.IT2EXHashTable
            Dim OverMain As Boolean = False

            ' A new data set is made on each call and handed back through ByRef; its tables and
            ' columns come only from the XSD, so every column name written later must exist in
            ' that schema.
            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' Loaded before any row is built because KeyBaseInfoInput reads a weekday name from it
            ' for each print row; an unset CodeListFile makes getWeekDayInfo throw, which ends in
            ' the Catch below.
            htWeekDayList = getWeekDayInfo()

            ' Fills KEY_LIST and KEY_STORE_LIST, which both the store-count check below and
            ' whichever builder is chosen depend on.
            getListData(paraDs)

            '各業者の店舗数が18件を超えているかどうか
            For i = 0 To KEY_STORE_LIST.Count - 1
                htEachStoreList = KEY_STORE_LIST.getItem(i)
                ' Each group's store table has one entry per distinct store, so its Count is the
                ' number of stores in that group.
                If htEachStoreList.Count > MAX_STORE Then OverMain = True
            Next

            ' One group above 18 stores switches the whole run to the paged layout, including
            ' groups that would fit on one page; groups of 12 and 20 stores both go through
            ' CreateXSDData_Over18.
            If OverMain = False Then
                CreateXSDData(paraDs, PrintDataSet)
            Else
                CreateXSDData_Over18(paraDs, PrintDataSet)
            End If

            Return True

        Catch ex As Exception
            ' Errors from every step, each rethrown with a message prefix by the helpers, are
            ' shown to the user here and turned into False instead of being raised, and
            ' PrintDataSet may then hold a partly filled table.
            MsgBox("生鮮週間発注書出力エラー:" & ex.Message & ControlChars.CrLf & ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Path of a code list XML; when set, RowInfoInput loads it to translate unit codes, and
    ''' getWeekDayInfo reads CODE_OrderPlan.xml from the same folder, so it must be assigned before
    ''' setXsd.
    ''' </summary>
    Public CodeListFile As String
    ''' <summary>
    ''' Separator used both for the group key text and for the fields inside OPL_FREE.
    ''' </summary>
    Private Const c_C As String = ","
    ''' <summary>
    ''' Store columns on one sheet; getListData numbers the stores of a group 1 to 18 on each store
    ''' page.
    ''' </summary>
    Private Const MAX_STORE As Integer = 18
    ''' <summary>
    ''' Item rows per sheet in the paged layout only; CreateXSDData puts all items of a group on one
    ''' page.
    ''' </summary>
    Private Const MAX_ITEM As Integer = 7
    Private Const CODE_LIST_XML As String = "CODE_OrderPlan.xml"
    Private comFunc As New IT2CommonLib.ClsFuncDataSet
    Private CodeList As IT2CommonLib.clsCodeListXml = Nothing
    ''' <summary>
    ''' Sort shared by the builders: group key fields first, then item, then store, so the rows of
    ''' one item in one group are adjacent and pages are produced in the same order in every pass.
    ''' </summary>
    Private Const BASE_SORT As String = "OPL_SELLER_CD,OPL_SCHEDULED_START_DATE,OPL_DATA_CREATE_DATE,OPD_ORDER_ITEM_CD,OPL_FINL_DELV_CD"
    ''' <summary>
    ''' Group keys in the order they first appear, each being seller, start date and creation date
    ''' joined by commas; CreateXSDData_Over18 walks this list.
    ''' </summary>
    Private KEY_LIST As New ArrayList
    ''' <summary>
    ''' Group key to a table of store code to "page:column"; the 19th store of a group, for example,
    ''' holds "2:1".
    ''' </summary>
    Private KEY_STORE_LIST As New IT2CommonLib.IT2EXHashTable                                        'ループコントロール用キー値リスト
    ''' <summary>
    ''' Group key to a table of the group's item codes; only its Count is read, to size the page
    ''' grid.
    ''' </summary>
    Private KEY_ITEMS_LIST As New IT2CommonLib.IT2EXHashTable                                        'ループコントロール用キー値リスト
    ''' <summary>
    ''' Weekday code to its display name, filled once per setXsd call.
    ''' </summary>
    Private htWeekDayList As New IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Weekday code (Monday 1 to Sunday 7) to the column 1 to 7 where that day falls in the week
    ''' starting on the group's start date; every KeyBaseInfoInput call rebuilds it.
    ''' </summary>
    Private htWeekCodeList As New IT2CommonLib.IT2EXHashTable

    ''' <summary>
    ''' Builds the single-page layout: one print row per item in each group, all of the group's
    ''' stores as columns on page 1, and quantities summed into the row as its source rows pass by.
    ''' </summary>
    Private Function CreateXSDData(ByVal paraDs As DataSet, ByRef PrintDataSet As DataSet) As Boolean

        Try
            Dim sourcerows As DataRow()
            Dim OutputKey_OrderItem As String = String.Empty
            Dim Old_OutputKey_OrderItem As String = String.Empty
            Dim OutputKey_BaseInfo As String = String.Empty
            Dim Old_OutputKey_BaseInfo As String = String.Empty
            Dim PageNo As Integer = 0
            Dim PrintRow As DataRow = Nothing
            Dim OldStoreHash As New IT2CommonLib.IT2EXHashTable
            Dim Sequential_No As Integer = 0

            ' Sorting by BASE_SORT makes each item's rows consecutive inside a group, so a change
            ' of key alone marks the end of a print row.
            sourcerows = paraDs.Tables(0).Select(String.Empty, BASE_SORT)
            For Each DR As DataRow In sourcerows
                OutputKey_BaseInfo = comFunc.DB2String(DR("OPL_SELLER_CD")) & c_C
                OutputKey_BaseInfo &= comFunc.DB2String(DR("OPL_SCHEDULED_START_DATE")) & c_C
                OutputKey_BaseInfo &= comFunc.DB2String(DR("OPL_DATA_CREATE_DATE"))

                OutputKey_OrderItem = comFunc.DB2String(DR("OPD_ORDER_ITEM_CD"))

                ' A print row is started when the item code or the group key changes.
                If OutputKey_OrderItem <> Old_OutputKey_OrderItem OrElse OutputKey_BaseInfo <> Old_OutputKey_BaseInfo Then
                    ' The pending row is added only once complete; on the first source row nothing
                    ' has been built yet.
                    If Old_OutputKey_OrderItem <> String.Empty Then
                        'ここで前回分の追加を行う
                        PrintDataSet.Tables(0).Rows.Add(PrintRow)
                    End If
                    PrintRow = PrintDataSet.Tables(0).NewRow

                    ' Only a new group starts a new page number and restarts row numbering, so a
                    ' group keeps one page whatever its item count; groups of 3 and 4 items give
                    ' page 1 rows 1 to 3 and page 2 rows 1 to 4.
                    If Old_OutputKey_BaseInfo <> OutputKey_BaseInfo Then
                        'ここで改ページカウントの処理をする
                        PageNo += 1
                        Sequential_No = 1
                    End If
                    comFunc.setObj2DrNoNull(PrintRow, "PAGE_NO", PageNo)
                    comFunc.setObj2DrNoNull(PrintRow, "SEQUENTIAL_NO", Sequential_No)

                    'キー項目
                    KeyBaseInfoInput(PrintRow, DR)
                    ' Store page 1 covers every store here, since this path runs only when no
                    ' group has more than 18 stores; the header was filled just before, which also
                    ' rebuilt htWeekCodeList for this group ahead of setOrderQuant.
                    KeyStoreInfoInput(PrintRow, OutputKey_BaseInfo, 1)
                    RowInfoInput(PrintRow, DR)

                    Sequential_No += 1
                End If
                '発注数量格納
                setOrderQuant(PrintRow, DR, OutputKey_BaseInfo)
                Old_OutputKey_BaseInfo = OutputKey_BaseInfo
                Old_OutputKey_OrderItem = OutputKey_OrderItem
            Next
            'ループの後に残っているデータをセット
            If IsNothing(PrintRow) = False Then
                ' The last item of the last group is still pending after the loop; with no source
                ' rows PrintRow stays Nothing and nothing is added.
                PrintDataSet.Tables(0).Rows.Add(PrintRow)
            End If

            Return True

        Catch ex As Exception
            Throw New Exception("データの作成・取得に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Builds the paged layout group by group in a scratch data set and appends its page tables, in
    ''' the order they were created, to the first table of PrintDataSet.
    ''' </summary>
    Private Function CreateXSDData_Over18(ByVal paraDs As DataSet, ByRef PrintDataSet As DataSet) As Boolean

        Try
            Dim WorkDataSet As New DataSet
            Dim WorkPrintDataSet As New DataSet

            Dim WorkKeyStr As String

            ' Item counts per group must exist before OutputPage sizes its grid.
            getItemListData(paraDs)
            ' Schema-only template; each group gets its own fresh clone of it, so page tables of
            ' one group never mix with those of the next.
            WorkPrintDataSet = PrintDataSet.Clone

            For Each WorkKeyStr In KEY_LIST
                '18店舗毎に作成処理に連結する処理

                WorkDataSet = WorkPrintDataSet.Clone()
                ' OutputPage fetches "PAGE_TABLE_1_1" by name as the template for its other pages,
                ' so the first table must carry exactly this name.
                WorkDataSet.Tables(0).TableName = DS_TABLE_NAME & "1_1"

                ' Page numbers inside OutputPage start again at 1 for each group.
                OutputPage(paraDs, WorkDataSet, WorkKeyStr)

                ' Tables are read in the order OutputPage added them, store pages first inside
                ' each item page; a 2 by 2 grid gives 1_1, 1_2, 2_1, 2_2, matching pages 1 to 4.
                ' ItemArray copies the values, because a row cannot belong to two tables.
                For Each dt As DataTable In WorkDataSet.Tables
                    For Each dr As DataRow In dt.Rows
                        PrintDataSet.Tables(0).Rows.Add(dr.ItemArray())
                    Next
                Next

                WorkDataSet.Dispose()
                WorkDataSet = Nothing

            Next

            Return True
        Catch ex As Exception
            Throw New Exception("データの作成・取得に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try

    End Function

    Private Const DS_TABLE_NAME As String = "PAGE_TABLE_"
    ''' <summary>
    ''' Lays out one group as a grid of tables named PAGE_TABLE_y_x, where y counts blocks of 7
    ''' items and x counts blocks of 18 stores, fills the item rows with header, item data and store
    ''' names, numbers the pages, then has the quantities stored.
    ''' </summary>
    Private Sub OutputPage(ByVal paraDs As DataSet, ByRef PrintDataSet As DataSet, ByVal keystr As String)
        Try

            '出力制御用
            Dim MainHT As New IT2CommonLib.IT2EXHashTable                                                                                '店舗リスト
            Dim ItemHT As New IT2CommonLib.IT2EXHashTable
            Dim PageRowCounter As Integer = 1
            Dim WorkDt As DataTable = Nothing
            Dim sourceStr As DataRow() = Nothing
            '抽出データをキー番号でWhere条件に
            Dim SearchStr As String = String.Empty
            Dim CurrentCode As String = String.Empty
            Dim OldOrderItem As String = String.Empty
            Dim OrderItemList As New ArrayList
            Dim StartYpageCount As Integer = 1
            Dim StartXpageCount As Integer = 1
            Dim CurrentYPageCount As Integer = 1
            Dim CurrentPageNo As Integer = 1
            '店数＋空白を計算
            Dim StoreCount As Integer = 0
            Dim ItemCount As Integer = 0
            Dim StoreWeekCount As Integer = 0
            Dim ItemWeekCount As Integer = 0

            ' Both tables must hold this key: KEY_STORE_LIST from getListData and KEY_ITEMS_LIST
            ' from getItemListData.
            MainHT = KEY_STORE_LIST.Item(keystr)
            ItemHT = KEY_ITEMS_LIST.Item(keystr)

            StoreCount = MainHT.Count
            ' Division with / is floating-point, so 20 stores give Ceiling(1.11) = 2 store pages
            ' and 10 items give 2 item pages, a 2 by 2 grid.
            StoreWeekCount = Math.Ceiling(StoreCount / MAX_STORE)
            ItemCount = ItemHT.Count
            ItemWeekCount = Math.Ceiling(ItemCount / MAX_ITEM)

            Dim TotalPageCount As Integer = StoreWeekCount * ItemWeekCount

            '必要なページ数分のテーブルをあらかじめ作成しておく

            '週数MAX_ITEM店舗分
            For yc As Integer = 1 To ItemWeekCount
                If yc <> 1 Then
                    WorkDt = New DataTable
                    WorkDt = PrintDataSet.Tables("PAGE_TABLE_1_1").Clone
                    WorkDt.TableName = DS_TABLE_NAME & yc & "_1"
                    PrintDataSet.Tables.Add(WorkDt)
                End If
                For xc As Integer = 2 To StoreWeekCount
                    WorkDt = New DataTable
                    WorkDt = PrintDataSet.Tables("PAGE_TABLE_1_1").Clone
                    WorkDt.TableName = DS_TABLE_NAME & yc & "_" & xc
                    PrintDataSet.Tables.Add(WorkDt)
                Next
            Next

            ' The group key is split on commas to rebuild the filter, so none of its three fields
            ' may contain a comma.
            SearchStr = "OPL_SELLER_CD = '" & keystr.Split(c_C)(0).ToString & "' "
            SearchStr &= "AND OPL_SCHEDULED_START_DATE = '" & keystr.Split(c_C)(1).ToString & "' "
            SearchStr &= "AND OPL_DATA_CREATE_DATE = '" & keystr.Split(c_C)(2).ToString & "'"

            sourceStr = paraDs.Tables(0).Select(SearchStr, BASE_SORT)


            '18件以内の処理と同じ
            For Each sourceDR As DataRow In sourceStr
                CurrentCode = comFunc.DB2String(sourceDR("OPD_ORDER_ITEM_CD"))
                ' Only the first row of each item creates a print row; the item's other rows, one
                ' per store, are handled later in setOrderQuant_Over18Main.
                If OrderItemList.Contains(CurrentCode) = False Then
                    ' When the current item page already holds 7 items it is finished: its y_1
                    ' rows are copied to each store page from 2 onward before the next item page
                    ' begins.
                    If OrderItemList.Count = MAX_ITEM Then
                        OrderItemList.Clear()
                        For SY = 2 To StoreWeekCount
                            ' Page numbers run across store pages first; with 2 store pages the
                            ' first item block is pages 1 and 2 and the next block starts at 3.
                            CurrentPageNo += 1
                            ' Copy takes the rows as they are now, with header and item data but
                            ' no quantities yet; only the page number and store names are replaced
                            ' for each store page.
                            Dim workDT03 As DataTable = PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_1").Copy()
                            Dim workdr03 As DataRow
                            For Each workdr03 In workDT03.Rows
                                comFunc.setObj2DrNoNull(workdr03, "PAGE_NO", CurrentPageNo)
                                KeyStoreInfoInput(workdr03, keystr, SY)
                                PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_" & SY).Rows.Add(workdr03.ItemArray)
                            Next
                            PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_" & SY).AcceptChanges()
                        Next
                        CurrentYPageCount += 1
                        CurrentPageNo += 1
                    End If
                    OrderItemList.Add(CurrentCode)

                    '発注品識別データの出力
                    Dim WorkItemDr As DataRow = PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_1").NewRow
                    comFunc.setObj2DrNoNull(WorkItemDr, "PAGE_NO", CurrentPageNo)
                    ' PageRowCounter is not reset at item page breaks, so row numbers continue
                    ' through the whole group; the 8th item gets 8 on its new page.
                    comFunc.setObj2DrNoNull(WorkItemDr, "SEQUENTIAL_NO", PageRowCounter)
                    KeyBaseInfoInput(WorkItemDr, sourceDR)
                    RowInfoInput(WorkItemDr, sourceDR)
                    ' Store names of store page 1 go on the y_1 rows; the copies made for the
                    ' other store pages overwrite them.
                    KeyStoreInfoInput(WorkItemDr, keystr, 1)

                    PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_1").Rows.Add(WorkItemDr)
                    PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_1").AcceptChanges()
                    PageRowCounter += 1

                End If
                OldOrderItem = CurrentCode
            Next

            ' The last item block never reaches the 7-item break, so its copies to the other store
            ' pages are made here, and the quantities are stored only after every page table
            ' exists; with one store page this loop does nothing.
            For SX = 2 To StoreWeekCount
                CurrentPageNo += 1
                Dim workDT04 As DataTable = PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_1").Copy()
                Dim workdr04 As DataRow
                For Each workdr04 In workDT04.Rows
                    comFunc.setObj2DrNoNull(workdr04, "PAGE_NO", CurrentPageNo)
                    KeyStoreInfoInput(workdr04, keystr, SX)
                    PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_" & SX).Rows.Add(workdr04.ItemArray)
                Next
                PrintDataSet.Tables(DS_TABLE_NAME & CurrentYPageCount & "_" & SX).AcceptChanges()
            Next

            '生成された各ページに発注数量を格納する
            setOrderQuant_Over18Main(paraDs, PrintDataSet, keystr)

        Catch ex As Exception
            Throw New Exception("ページ情報出力に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Second pass over the same group rows that puts each quantity on its page: the item page is
    ''' recounted with the same sort and 7-item rule as OutputPage, so it lands on the table that
    ''' holds the item row, while the store page and column come from the store's "page:column"
    ''' entry.
    ''' </summary>
    Private Sub setOrderQuant_Over18Main(ByVal paraDs As DataSet, ByRef PrintDataSet As DataSet, ByVal keystr As String)

        Try

            Dim sourceStr As DataRow() = Nothing
            Dim SearchStr As String = String.Empty
            Dim CurrentStore As New ArrayList
            Dim CurrentItem As New ArrayList
            Dim StoreIndex As Integer = 0
            Dim xPage As Integer = 1
            Dim yPage As Integer = 1

            SearchStr = "OPL_SELLER_CD = '" & keystr.Split(c_C)(0).ToString & "' "
            SearchStr &= "AND OPL_SCHEDULED_START_DATE = '" & keystr.Split(c_C)(1).ToString & "' "
            SearchStr &= "AND OPL_DATA_CREATE_DATE = '" & keystr.Split(c_C)(2).ToString & "'"

            sourceStr = paraDs.Tables(0).Select(SearchStr, BASE_SORT)

            For Each sourceDR As DataRow In sourceStr
                Dim CurrentStoreKey As String = comFunc.DB2String(sourceDR("OPL_FINL_DELV_CD"))
                Dim CurrentItemKey As String = comFunc.DB2String(sourceDR("OPD_ORDER_ITEM_CD"))

                '品数:商品の場合初回以降７件目ごとに改頁
                If CurrentItem.Contains(CurrentItemKey) = False Then
                    If CurrentItem.Count + 1 > MAX_ITEM Then
                        yPage += 1
                        CurrentItem.Clear()
                        CurrentStore.Clear()
                    End If
                    CurrentItem.Add(CurrentItemKey)
                End If

                '１８店舗毎に改頁
                If CurrentStore.Contains(CurrentStoreKey) = False Then
                    If CurrentStore.Count + 1 > MAX_STORE Then
                        CurrentStore.Clear()
                    End If
                    CurrentStore.Add(CurrentStoreKey)
                End If

                Dim WorkPageHs As New IT2CommonLib.IT2EXHashTable
                Dim WorkInputDr As DataRow = Nothing
                WorkPageHs = KEY_STORE_LIST.Item(keystr)
                ' An entry "2:5" means store page 2, column 5, giving StoreIndex 5 and xPage 2.
                StoreIndex = GetIntegerItem(WorkPageHs.Item(comFunc.DB2String(sourceDR("OPL_FINL_DELV_CD"))).ToString.Split(":")(1))
                xPage = GetIntegerItem(WorkPageHs.Item(comFunc.DB2String(sourceDR("OPL_FINL_DELV_CD"))).ToString.Split(":")(0))

                SearchStr = "OPD_ORDER_ITEM_CD = '" & CurrentItemKey & "' "
                ' Each page table holds one row per item, so the first match is that item's row;
                ' every store page received a copy of it in OutputPage.
                WorkInputDr = PrintDataSet.Tables(DS_TABLE_NAME & yPage & "_" & xPage).Select(SearchStr)(0)

                setOrderQuant_Over18(WorkInputDr, sourceDR, PrintDataSet, StoreIndex, xPage, yPage)

            Next

            ' Marks all the values written in this pass as unchanged before the rows are copied
            ' out by CreateXSDData_Over18.
            PrintDataSet.AcceptChanges()

        Catch ex As Exception
            Throw New Exception("発注数量格納メイン処理（18店舗以上）に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Same summing as setOrderQuant, on the row of the right page; for store pages after the
    ''' first, the delivery-run totals are also added to the item's row on store page 1, so that row
    ''' carries the run totals of all stores.
    ''' </summary>
    Private Sub setOrderQuant_Over18(ByRef InputDr As DataRow, ByVal readDr As DataRow, _
                         ByRef PrintDataSet As DataSet, _
                         ByVal StoreIndex As Integer, _
                         ByVal xPage As Integer, _
                         ByVal yPage As Integer)

        Try

            Dim WeekCounter As Integer = 0
            Dim WeekCode As Integer = 0
            Dim OrderItemKey As String = String.Empty
            Dim OrderItemValue As Decimal = 0
            Dim ItemTotal As Decimal = 0
            Dim BaseTotal As Decimal = 0
            Dim BinTotal_1 As Decimal = 0
            Dim BinTotal_2 As Decimal = 0
            Dim BaseTotalKey As String = String.Empty
            Dim BinTotalKey As String = String.Empty


            'オリジナル指定があるかどうか判断する

            If comFunc.DB2String(readDr("OPL_FREE")) <> String.Empty Then
                If comFunc.DB2String(readDr("OPL_FREE")).Split(c_C).Length >= 4 Then
                    ' The fourth comma field of OPL_FREE is read as a weekday code; a missing,
                    ' blank or non-numeric field gives 0, which falls back to 1 below.
                    WeekCounter = GetIntegerItem(comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(3).ToString)
                End If
            End If
            'デフォルト値として１を設定
            If WeekCounter = 0 Then WeekCounter = 1
            ' Turns the weekday code into this sheet's day column through the map KeyBaseInfoInput
            ' built for this group.
            WeekCode = GetIntegerItem(htWeekCodeList.Item(WeekCounter))

            OrderItemKey = "ORDER_QUANT_" & StoreIndex & "_" & WeekCode
            BaseTotalKey = "WEEK_FINL_DELV_CALC_" & StoreIndex

            OrderItemValue = GetDecimalItem(readDr("OPD_ORDER_QUANT"))

            ' An empty cell takes the value, otherwise it is added, so several rows for the same
            ' store, item and day sum up: 5 then 3 gives 8.
            If IsDBNull(InputDr(OrderItemKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, OrderItemValue)
            Else
                ItemTotal = GetDecimalItem(InputDr(OrderItemKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, ItemTotal)
            End If

            '便合計の計算          
            If comFunc.DB2String(readDr("OPL_DELV_SERVICE_CD")) = "01" Then
                OrderItemKey = "BIN_CALC_1_" & WeekCode
                BinTotalKey = "BIN_WEEK_CALC_1"
            Else
                OrderItemKey = "BIN_CALC_2_" & WeekCode
                BinTotalKey = "BIN_WEEK_CALC_2"
            End If

            If IsDBNull(InputDr(OrderItemKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, OrderItemValue)
            Else
                BinTotal_1 = GetDecimalItem(InputDr(OrderItemKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, BinTotal_1)
            End If
            '便週計の集計
            If IsDBNull(InputDr(BinTotalKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, BinTotalKey, OrderItemValue)
            Else
                BinTotal_2 = GetDecimalItem(InputDr(BinTotalKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, BinTotalKey, BinTotal_2)
            End If

            '基本集計項目
            '週計集計
            If IsDBNull(InputDr(BaseTotalKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, BaseTotalKey, OrderItemValue)
            Else
                BaseTotal = GetDecimalItem(InputDr(BaseTotalKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, BaseTotalKey, BaseTotal)
            End If

            ' Example: store A on store page 1 orders 4 and store B on store page 2 orders 6, both
            ' run 1 on the same day; the 1_1 row then shows 10 in that run total and the 1_2 row
            ' shows 6, while each store's own week total stays on its own page.
            If xPage > 1 Then
                Dim SearchStr As String = String.Empty
                Dim OrderItemDr02 As DataRow = Nothing
                Dim CurrentStoreKey As String = comFunc.DB2String(readDr("OPL_FINL_DELV_CD"))
                Dim CurrentItemKey As String = comFunc.DB2String(readDr("OPD_ORDER_ITEM_CD"))
                SearchStr = "OPD_ORDER_ITEM_CD = '" & CurrentItemKey & "' "
                OrderItemDr02 = PrintDataSet.Tables(DS_TABLE_NAME & yPage & "_1").Select(SearchStr)(0)

                'ほぼ上と同じだがInputDrを新たに取得するDRに置き換えている
                If comFunc.DB2String(readDr("OPL_DELV_SERVICE_CD")) = "01" Then
                    OrderItemKey = "BIN_CALC_1_" & WeekCode
                    BinTotalKey = "BIN_WEEK_CALC_1"
                Else
                    OrderItemKey = "BIN_CALC_2_" & WeekCode
                    BinTotalKey = "BIN_WEEK_CALC_2"
                End If

                '便計集計
                If IsDBNull(OrderItemDr02(OrderItemKey)) = True Then
                    comFunc.setObj2DrNoNull(OrderItemDr02, OrderItemKey, OrderItemValue)
                Else
                    BinTotal_1 = GetDecimalItem(OrderItemDr02(OrderItemKey)) + OrderItemValue
                    comFunc.setObj2DrNoNull(OrderItemDr02, OrderItemKey, BinTotal_1)
                End If

                '便週計の集計
                If IsDBNull(OrderItemDr02(BinTotalKey)) = True Then
                    comFunc.setObj2DrNoNull(OrderItemDr02, BinTotalKey, OrderItemValue)
                Else
                    BinTotal_2 = GetDecimalItem(OrderItemDr02(BinTotalKey)) + OrderItemValue
                    comFunc.setObj2DrNoNull(OrderItemDr02, BinTotalKey, BinTotal_2)
                End If
            End If

        Catch ex As Exception
            Throw New Exception("発注数量格納処理（18店舗以上）に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the header fields of a print row (seller, creation date, start date and the date two
    ''' days after it, each as two-digit year, month, day and weekday name) plus the seven day
    ''' columns of the week starting on the start date, and rebuilds htWeekCodeList for that week.
    ''' </summary>
    Private Sub KeyBaseInfoInput(ByRef InputDr As DataRow, ByVal readDr As DataRow)

        Try
            Dim workStartDate As DateTime = DateTime.MinValue
            Dim OrderWeekStart As String = String.Empty
            Dim printStartDate As DateTime = DateTime.MinValue
            Dim printEditDate As DateTime = DateTime.MinValue
            Dim chkDayOfWeek As Integer = 0
            Dim workStr As String = String.Empty                 'キー内容文字列一時格納

            'キー項目出力
            workStr = comFunc.DB2String(readDr("OPL_SELLER_CD")) & c_C
            workStr &= comFunc.DB2String(readDr("OPL_SCHEDULED_START_DATE")) & c_C
            workStr &= comFunc.DB2String(readDr("OPL_DATA_CREATE_DATE"))

            '納品予定開始日の整形
            If comFunc.DB2String(readDr("OPL_SCHEDULED_START_DATE")) = String.Empty Then
                ' Stops with an error instead of trying to parse an empty start date.
                Throw New Exception("納品予定開始日が入力されていないデータが存在します")
            End If
            ' The start date must be eight digits yyyymmdd; CInt and the 0000/00/00 format insert
            ' slashes before parsing, and a non-numeric value throws here.
            workStartDate = DateTime.Parse(Format(CInt(comFunc.DB2String(readDr("OPL_SCHEDULED_START_DATE"))), "0000/00/00"))
            OrderWeekStart = comFunc.DB2String(readDr("OPL_DATA_CREATE_DATE"))
            ' Hyphens are dropped and only the first 8 characters kept, so a yyyy-mm-dd value,
            ' with anything after it, becomes the same eight-digit form as the start date.
            OrderWeekStart = Replace(OrderWeekStart, "-", "")
            OrderWeekStart = Left(OrderWeekStart, 8)
            printStartDate = DateTime.Parse(Format(CInt(OrderWeekStart), "0000/00/00"))
            ' The edit date printed on the sheet is the start date plus two days.
            printEditDate = workStartDate.AddDays(2)

            comFunc.setObj2DrNoNull(InputDr, "OPL_SELLER_CD", readDr("OPL_SELLER_CD"))
            comFunc.setObj2DrNoNull(InputDr, "OPL_SELLER_NAME", readDr("OPL_SELLER_NAME"))
            comFunc.setObj2DrNoNull(InputDr, "CREATE_DATE", readDr("OPL_DATA_CREATE_DATE"))
            comFunc.setObj2DrNoNull(InputDr, "ORDER_START_DATE", readDr("OPL_SCHEDULED_START_DATE"))

            ' Only the last two digits of the year are printed.
            comFunc.setObj2DrNoNull(InputDr, "CREATE_DATE_Y", CInt(Right(printStartDate.Year.ToString, 2)))
            comFunc.setObj2DrNoNull(InputDr, "CREATE_DATE_M", printStartDate.Month)
            comFunc.setObj2DrNoNull(InputDr, "CREATE_DATE_D", printStartDate.Day)
            comFunc.setObj2DrNoNull(InputDr, "CREATE_DATE_W", "（" & WeekdayName(Weekday(printStartDate, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.System) & "）")

            comFunc.setObj2DrNoNull(InputDr, "ORDER_START_DATE_Y", CInt(Right(workStartDate.Year.ToString, 2)))
            comFunc.setObj2DrNoNull(InputDr, "ORDER_START_DATE_M", workStartDate.Month)
            comFunc.setObj2DrNoNull(InputDr, "ORDER_START_DATE_D", workStartDate.Day)
            comFunc.setObj2DrNoNull(InputDr, "ORDER_START_DATE_W", "（" & WeekdayName(Weekday(workStartDate, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.System) & "）")

            comFunc.setObj2DrNoNull(InputDr, "ORDER_EDIT_DATE_Y", CInt(Right(printEditDate.Year.ToString, 2)))
            comFunc.setObj2DrNoNull(InputDr, "ORDER_EDIT_DATE_M", printEditDate.Month)
            comFunc.setObj2DrNoNull(InputDr, "ORDER_EDIT_DATE_D", printEditDate.Day)
            comFunc.setObj2DrNoNull(InputDr, "ORDER_EDIT_DATE_W", "（" & WeekdayName(Weekday(printEditDate, FirstDayOfWeek.Sunday), False, FirstDayOfWeek.System) & "）")

            ' Weekday counts Sunday as 1; this turns it into Monday 1 to Sunday 7, so Wednesday 4
            ' becomes 3.
            chkDayOfWeek = Weekday(workStartDate, FirstDayOfWeek.Sunday)
            If chkDayOfWeek = 1 Then
                chkDayOfWeek = 7
            Else
                chkDayOfWeek = chkDayOfWeek - 1
            End If

            Dim loopCount As Integer = chkDayOfWeek

            htWeekCodeList = New IT2CommonLib.IT2EXHashTable

            ' Column i shows the day of the month of start + i - 1 while loopCount walks the
            ' weekday codes, wrapping from 7 to 1; a Wednesday start gives columns 1 to 7 the
            ' codes 3,4,5,6,7,1,2, so htWeekCodeList maps 3 to 1 and Monday's 1 to 6.
            For i = 1 To 7

                comFunc.setObj2DrNoNull(InputDr, "DELV_DATE_" & i, workStartDate.AddDays(i - 1).Day)
                ' htWeekDayList is keyed by the code list entries as text, so the lookup uses the
                ' code's string form.
                comFunc.setObj2DrNoNull(InputDr, "WEEK_DAY_" & i, htWeekDayList.Item(loopCount.ToString))
                comFunc.setObj2DrNoNull(InputDr, "WEEK_DAY_CODE_" & i, loopCount.ToString)

                htWeekCodeList.Add(loopCount, i)

                If loopCount = 7 Then
                    loopCount = 1
                Else
                    loopCount += 1
                End If

            Next i
        Catch ex As Exception
            Throw New Exception("キー共通情報作成に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes store codes into the 18 store-name columns of a row for one store page: every column
    ''' is cleared, then each store whose entry has this page goes into its column; with 20 stores,
    ''' page 2 fills columns 1 and 2 and leaves 3 to 18 empty.
    ''' </summary>
    Private Sub KeyStoreInfoInput(ByRef InputDr As DataRow, ByVal keystr As String, ByVal page As Integer)
        Try

            Dim workPageHt As New IT2CommonLib.IT2EXHashTable
            workPageHt = KEY_STORE_LIST.Item(keystr)
            For kInput = 1 To MAX_STORE
                ' Clearing matters for copied rows, which still hold the names from store page 1.
                comFunc.setObj2DrNoNull(InputDr, "FINL_DELV_NAME_" & kInput, DBNull.Value)

            Next
            For kSetup = 0 To workPageHt.Count - 1

                ' Entries not of the form page:column are skipped.
                If workPageHt.getItem(kSetup).ToString.Split(":").Length = 2 Then
                    If CDbl(workPageHt.getItem(kSetup).ToString.Split(":")(0)) = page Then
                        comFunc.setObj2DrNoNull(InputDr, "FINL_DELV_NAME_" & workPageHt.getItem(kSetup).ToString.Split(":")(1), workPageHt.getKey(kSetup).ToString)

                    End If
                End If
            Next

        Catch ex As Exception
            Throw New Exception("店舗情報作成に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the item fields of a print row: item code and names, unit code, category, the two
    ''' texts taken from OPL_FREE, and the list and selling prices cut into groups of three digits
    ''' for separate columns.
    ''' </summary>
    Private Function RowInfoInput(ByRef InputDr As DataRow, ByVal readDr As DataRow) As Boolean
        Try
            ' The code list is reloaded on every call while CodeListFile is set; when it is not
            ' set, CodeList keeps whatever it held, Nothing if never loaded.
            If CodeListFile <> String.Empty Then
                CodeList = New IT2CommonLib.clsCodeListXml(CodeListFile)
                CodeList.initCodeList()
            End If

            '発注品名コード　発注品名　発注品名カナ摘要　単位コード　単位名称　生販分類コード
            '商品名１（コード、規格、容量）　上代　売価　機能性
            '発注品名コード
            comFunc.setObj2DrNoNull(InputDr, "OPD_ORDER_ITEM_CD", readDr("OPD_ORDER_ITEM_CD"))
            comFunc.setObj2DrNoNull(InputDr, "OPD_ITEM_NAME", readDr("OPD_ITEM_NAME"))
            'Kana摘要
            comFunc.setObj2DrNoNull(InputDr, "OPD_ITEM_SPEC_KANA", readDr("OPD_ITEM_SPEC_KANA"))
            '単位コード
            If IsDBNull(readDr("OPD_ORDER_UNIT_CD")) = True Then
                comFunc.setObj2DrNoNull(InputDr, "OPD_ORDER_UNIT_CD", String.Empty)
            Else
                ' With a code list loaded, the unit code is looked up in its UNIT_CODE list;
                ' without one it is copied unchanged.
                If IsNothing(CodeList) = False Then
                    comFunc.setObj2DrNoNull(InputDr, "OPD_ORDER_UNIT_CD", CodeList.getFindCodeToNoCode("UNIT_CODE", CStr(readDr("OPD_ORDER_UNIT_CD")), 1, ":"))
                Else
                    comFunc.setObj2DrNoNull(InputDr, "OPD_ORDER_UNIT_CD", readDr("OPD_ORDER_UNIT_CD"))
                End If
            End If
            '単位名称
            comFunc.setObj2DrNoNull(InputDr, "OPD_ORDER_UNIT", readDr("OPD_ORDER_UNIT"))
            '生販分類コード
            comFunc.setObj2DrNoNull(InputDr, "OPL_GOODS_CATEG_CD", readDr("OPL_GOODS_CATEG_CD"))

            If comFunc.DB2String(readDr("OPL_FREE")) <> String.Empty Then
                '商品名１（コード、規格、容量）
                If comFunc.DB2String(readDr("OPL_FREE")).Split(c_C).Length >= 5 Then
                    comFunc.setObj2DrNoNull(InputDr, "OPL_FREE_1", comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(4).ToString)
                End If
            End If

            Dim wOrigin As String = String.Empty
            Dim wSell As String = String.Empty
            Dim wString As String = String.Empty

            '上代
            wOrigin = comFunc.DB2String(readDr("OPD_ORIGNL_PRICE"))

            '売価
            wSell = comFunc.DB2String(readDr("OPD_SELL_PRICE"))

            '上代の整形出力
            If wOrigin.Split(".").Length > 1 Then
                comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_4", CDec(wOrigin.Split(".")(1)))
                wOrigin = wOrigin.Split(".")(0)
            End If
            ' Digits are cut into threes from the right: "1234567" gives 1, 234 and 567 in columns
            ' 1, 2 and 3, "12345" gives 12 and 345, and three digits or fewer go to column 3
            ' alone.
            If Len(wOrigin) > 3 Then
                If Len(wOrigin) > 6 Then
                    comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_3", Right(wOrigin, 3))
                    comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_2", Mid(wOrigin, Len(wOrigin) - 5, 3))
                    comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_1", Mid(wOrigin, 1, Len(wOrigin) - 6))
                Else
                    comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_3", Right(wOrigin, 3))
                    comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_2", Mid(wOrigin, 1, Len(wOrigin) - 3))
                End If
            Else
                comFunc.setObj2DrNoNull(InputDr, "ORIGNL_PRICE_3", wOrigin)
            End If

            '売価の整形出力
            If Len(wSell) > 3 Then
                If Len(wSell) > 6 Then
                    comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_3", Right(wSell, 3))
                    comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_2", Mid(wSell, Len(wSell) - 5, 3))
                    comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_1", Mid(wSell, 1, Len(wSell) - 6))
                Else
                    comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_3", Right(wSell, 3))
                    comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_2", Mid(wSell, 1, Len(wSell) - 3))
                End If
            Else
                comFunc.setObj2DrNoNull(InputDr, "SELL_PRICE_3", wSell)
            End If

            wString = String.Empty
            If comFunc.DB2String(readDr("OPL_FREE")) <> String.Empty Then
                '商品名2（100g178円、生じょうゆ、生の証）
                If comFunc.DB2String(readDr("OPL_FREE")).Split(c_C).Length >= 3 Then
                    wString = comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(0).ToString
                    wString &= Space(1) & comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(1).ToString
                    wString &= Space(1) & comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(2).ToString
                    comFunc.setObj2DrNoNull(InputDr, "OPL_FREE_2", wString)
                End If
            End If


        Catch ex As Exception
            Throw New Exception("行基本情報作成に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Adds one source row's quantity to a single-page print row: to the cell for its store column
    ''' and day column, to the day and week totals of its delivery run, and to the store's week
    ''' total.
    ''' </summary>
    Private Sub setOrderQuant(ByRef InputDr As DataRow, ByVal readDr As DataRow, ByVal keyStr As String)
        Try

            Dim WeekCounter As Integer = 0
            Dim WeekCode As Integer = 0
            Dim StoreIndex As Integer = 0
            Dim OrderItemKey As String = String.Empty
            Dim OrderItemValue As Decimal = 0
            Dim ItemTotal As Decimal = 0
            Dim BaseTotal As Decimal = 0
            Dim BinTotal_1 As Decimal = 0
            Dim BinTotal_2 As Decimal = 0
            Dim BaseTotalKey As String = String.Empty
            Dim BinTotalKey As String = String.Empty

            'オリジナル指定があるかどうか判断する
            If comFunc.DB2String(readDr("OPL_FREE")) <> String.Empty Then
                If comFunc.DB2String(readDr("OPL_FREE")).Split(c_C).Length >= 4 Then
                    ' As in setOrderQuant_Over18, the fourth OPL_FREE field is the weekday code,
                    ' and 0 from a missing or bad value becomes 1.
                    WeekCounter = GetIntegerItem(comFunc.DB2String(readDr("OPL_FREE")).Split(c_C)(3).ToString)
                End If
            End If
            'デフォルト値として１を設定
            If WeekCounter = 0 Then WeekCounter = 1
            ' htWeekCodeList must be the one built for this group; CreateXSDData calls
            ' KeyBaseInfoInput on each new print row before the first call here for that row.
            WeekCode = GetIntegerItem(htWeekCodeList.Item(WeekCounter))

            'ストアインデックスの計算
            Dim WorkPageHs As New IT2CommonLib.IT2EXHashTable
            WorkPageHs = KEY_STORE_LIST.Item(keyStr)
            ' Only the column part of "page:column" is used, since every store is on page 1 in
            ' this layout; store column 3 and day column 6 give ORDER_QUANT_3_6.
            StoreIndex = GetIntegerItem(WorkPageHs.Item(comFunc.DB2String(readDr("OPL_FINL_DELV_CD"))).ToString.Split(":")(1))

            OrderItemKey = "ORDER_QUANT_" & StoreIndex & "_" & WeekCode
            BaseTotalKey = "WEEK_FINL_DELV_CALC_" & StoreIndex

            OrderItemValue = GetDecimalItem(readDr("OPD_ORDER_QUANT"))

            ' Empty cells take the value, otherwise the quantity is added, so repeated rows for
            ' one store and day accumulate.
            If IsDBNull(InputDr(OrderItemKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, OrderItemValue)
            Else
                ItemTotal = GetDecimalItem(InputDr(OrderItemKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, ItemTotal)
            End If

            '便合計の計算          
            If comFunc.DB2String(readDr("OPL_DELV_SERVICE_CD")) = "01" Then
                OrderItemKey = "BIN_CALC_1_" & WeekCode
                BinTotalKey = "BIN_WEEK_CALC_1"
            Else
                OrderItemKey = "BIN_CALC_2_" & WeekCode
                BinTotalKey = "BIN_WEEK_CALC_2"
            End If

            If IsDBNull(InputDr(OrderItemKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, OrderItemValue)
            Else
                BinTotal_1 = GetDecimalItem(InputDr(OrderItemKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, OrderItemKey, BinTotal_1)
            End If
            '便週計の集計
            If IsDBNull(InputDr(BinTotalKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, BinTotalKey, OrderItemValue)
            Else
                BinTotal_2 = GetDecimalItem(InputDr(BinTotalKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, BinTotalKey, BinTotal_2)
            End If

            '基本集計項目
            '週計集計
            If IsDBNull(InputDr(BaseTotalKey)) = True Then
                comFunc.setObj2DrNoNull(InputDr, BaseTotalKey, OrderItemValue)
            Else
                BaseTotal = GetDecimalItem(InputDr(BaseTotalKey)) + OrderItemValue
                comFunc.setObj2DrNoNull(InputDr, BaseTotalKey, BaseTotal)
            End If

        Catch ex As Exception
            Throw New Exception("発注数量格納処理に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the WEEKDAY list from CODE_OrderPlan.xml in the folder of CodeListFile and returns
    ''' each list entry mapped to what getFindCodeToNoCode gives for it with field 1 and ':'.
    ''' </summary>
    Private Function getWeekDayInfo() As IT2CommonLib.IT2EXHashTable
        Try
            Dim rethash As New IT2CommonLib.IT2EXHashTable
            ' GetDirectoryName of an unset CodeListFile gives Nothing and Path.Combine then
            ' throws, which ends in the error below; the combined path always has the file name,
            ' so the check that follows always loads the list.
            Dim CodeListXmlFile As String = IO.Path.Combine(IO.Path.GetDirectoryName(CodeListFile), CODE_LIST_XML)
            Dim workCodeList As IT2CommonLib.clsCodeListXml = Nothing
            Dim itemlist As Object() = Nothing

            If CodeListXmlFile <> String.Empty Then
                workCodeList = New IT2CommonLib.clsCodeListXml(CodeListXmlFile)
                workCodeList.initCodeList()
            End If

            itemlist = workCodeList.getCodeList("WEEKDAY", False)
            For Each wstr As String In itemlist
                rethash.Add(wstr, workCodeList.getFindCodeToNoCode("WEEKDAY", wstr, 1, ":"))
            Next
            Return rethash

        Catch ex As Exception
            Throw New Exception("曜日情報取得に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Function


    '店数計算処理、キーの生成を同時に行う
    Private Sub getListData(ByVal paraDs As DataSet)

        ' Groups the rows by seller, start date and creation date, sorted by store inside each
        ' group, and numbers each distinct store of a group as "page:column": columns run 1 to 18
        ' and the 19th store opens page 2 at column 1.
        Try
            Dim sourcerows As DataRow()
            Dim Base_String As String = String.Empty                 '前回キー項目内容格納
            Dim workStr As String = String.Empty                 'キー内容文字列一時格納
            Dim CodeHS As New IT2CommonLib.IT2EXHashTable
            Dim KeyHS As New IT2CommonLib.IT2EXHashTable
            Dim CheckCount As Integer = 1
            Dim WeekPageCount As Integer = 1

            ' Store is the last sort field here, so numbering follows store code order inside a
            ' group.
            sourcerows = paraDs.Tables(0).Select(String.Empty, "OPL_SELLER_CD,OPL_SCHEDULED_START_DATE,OPL_DATA_CREATE_DATE,OPL_FINL_DELV_CD")

            For Each DS As DataRow In sourcerows
                workStr = comFunc.DB2String(DS("OPL_SELLER_CD")) & c_C
                workStr &= comFunc.DB2String(DS("OPL_SCHEDULED_START_DATE")) & c_C
                workStr &= comFunc.DB2String(DS("OPL_DATA_CREATE_DATE"))

                If workStr <> Base_String Then
                    ' A group is stored only when the next one begins, and its counters restart
                    ' then; the last group is added after the loop.
                    If Base_String <> String.Empty Then
                        KEY_STORE_LIST.Add(Base_String, CodeHS)
                        KEY_LIST.Add(Base_String)
                        WeekPageCount = 1
                        CheckCount = 1
                    End If

                    CodeHS = New IT2CommonLib.IT2EXHashTable
                End If

                '店の数をカウント
                If CodeHS.Contains(comFunc.DB2String(DS("OPL_FINL_DELV_CD"))) = False Then
                    ' Later rows of a store keep its first number; 20 stores get 1:1 to 1:18, then
                    ' 2:1 and 2:2.
                    CodeHS.Add(comFunc.DB2String(DS("OPL_FINL_DELV_CD")), WeekPageCount & ":" & CheckCount)
                    ' After column 18, CheckCount drops to 0 and is raised to 1 just below while
                    ' the page advances.
                    If CheckCount = MAX_STORE Then
                        CheckCount = 0
                        WeekPageCount += 1
                    End If
                    CheckCount += 1
                End If

                Base_String = workStr
            Next
            ' Adds the final group; with no rows at all, one entry under the initial empty key
            ' with no stores is still added.
            KEY_LIST.Add(Base_String)
            If IsNothing(CodeHS) = False Then
                KEY_STORE_LIST.Add(Base_String, CodeHS)
            End If

        Catch ex As Exception
            Throw New Exception("店・商品情報取得に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Builds KEY_ITEMS_LIST as getListData builds the store tables, but with the distinct item
    ''' codes of each group; OutputPage reads only their count.
    ''' </summary>
    Private Sub getItemListData(ByVal paraDs As DataSet)

        Try
            Dim sourcerows As DataRow()
            Dim Base_String As String = String.Empty                 '前回キー項目内容格納
            Dim workStr As String = String.Empty                 'キー内容文字列一時格納
            Dim KeyHS As New IT2CommonLib.IT2EXHashTable
            Dim ItemCount As Integer = 1


            sourcerows = paraDs.Tables(0).Select(String.Empty, BASE_SORT)

            For Each DS As DataRow In sourcerows
                '品目識別コード取得
                workStr = comFunc.DB2String(DS("OPL_SELLER_CD")) & c_C
                workStr &= comFunc.DB2String(DS("OPL_SCHEDULED_START_DATE")) & c_C
                workStr &= comFunc.DB2String(DS("OPL_DATA_CREATE_DATE"))
                If workStr <> Base_String Then
                    '品目数計算用
                    If Base_String <> String.Empty Then
                        KEY_ITEMS_LIST.Add(Base_String, KeyHS)
                    End If
                    KeyHS = New IT2CommonLib.IT2EXHashTable
                End If

                If KeyHS.Contains(comFunc.DB2String(DS("OPD_ORDER_ITEM_CD"))) = False Then
                    KeyHS.Add(comFunc.DB2String(DS("OPD_ORDER_ITEM_CD")), ItemCount)
                    ' The running number is not reset per group, so values continue across groups;
                    ' only the number of keys is used.
                    ItemCount += 1
                End If
                Base_String = workStr

            Next

            ' Adds the last group, which the loop itself never stores.
            If IsNothing(KeyHS) = False Then
                KEY_ITEMS_LIST.Add(Base_String, KeyHS)
            End If

        Catch ex As Exception
            Throw New Exception("店・商品情報取得に失敗しました" & ControlChars.CrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns a value as text, with DBNull or any error giving an empty string.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            Return obj.ToString()
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Parses a value as Decimal: DBNull or an exception gives 0, text that does not parse gives
    ''' OverFlowDec (0 by default), so a non-numeric quantity adds nothing.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim dec As Decimal = 0
            If IsDBNull(obj) Then
                Return 0
            End If
            If Decimal.TryParse(obj, dec) Then
                Return dec
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Parses a value as Integer; DBNull, text such as "1.5" or "abc", and errors all give 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim int As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If
            If Integer.TryParse(obj, int) Then
                Return int
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Parses a value as a date, giving DateTime.MinValue for DBNull, unparseable text or any
    ''' error.
    ''' </summary>
    Private Function GetDateItem(ByVal obj As Object) As DateTime
        Try
            Dim dat As DateTime = DateTime.MinValue
            If IsDBNull(obj) Then
                Return DateTime.MinValue
            End If
            If DateTime.TryParse(obj, dat) Then
                Return dat
            Else
                Return DateTime.MinValue
            End If
        Catch ex As Exception
            Return DateTime.MinValue
        End Try
    End Function


End Class
