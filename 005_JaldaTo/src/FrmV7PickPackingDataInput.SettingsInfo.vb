' Prepares the settings tables and string fields that the pickup-packing data input relies on,
' then checks each input row against the existing order-ship records in the database. The Get*
' routines copy settings from the Xmlds dataset, ixml and scr into DataTables and fields.
' CreateMemoryInfo then derives the column layouts of the DtMem* work tables from those tables, so
' it has to run after them. PackingDataCheck walks InputFileDt row by row and groups rows by
' repeat key. For each row it calls ExistsOrderShipData, which builds its WHERE clause through
' GetOrderShipListWhereString, and each finished group goes through CalcDataCheck and
' GetSummaryData.
Imports CommonLib.clsCommon
Imports IT2DBEngine.clsDBEngine
Imports IT2InOutCtl.clsInputXml
Imports IT2InOutCtl.clsInputFileLib
Imports IT2InOutCtl.FrmV3InputBase
Imports IT2logger.clsLogger
Imports IT2Communication.clsParameterInfo
Imports IT2Communication.FrmV3BaseDesp

Partial Public Class FrmV7PickPackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

    ' 出荷実績データ数量情報の項目情報を取得
    Private Sub GetShipQuantInfo()
        ' Gives DtShipQuantInfo three text columns and copies every row of the c_SHIP_QUANT_INFO
        ' settings table into it. Rows are left in the Added state. CreateMemoryInfo later filters
        ' this table on REC_CODE '1' and '3', and because REC_CODE is a String column here, those
        ' filters compare text.
        Try
            With Me.DtShipQuantInfo
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

                Dim dsdr() As DataRow
                Dim dr As DataRow
                Dim newDr As DataRow
                dsdr = Me.Xmlds.Tables(c_SHIP_QUANT_INFO).Select()
                For Each dr In dsdr
                    newDr = Me.DtShipQuantInfo.NewRow
                    ' ItemArray matches values by position, not by column name, so the settings
                    ' columns must come in this same order; a source row with more values than the
                    ' three columns makes the assignment throw.
                    newDr.ItemArray = dr.ItemArray
                    Me.DtShipQuantInfo.Rows.Add(newDr)
                Next
            End With
        Catch ex As Exception
            ' Wraps the failure in a new plain Exception, keeping only the original message
            ' followed by its stack trace on a new line; the original exception type and
            ' InnerException are not carried over, so callers can inspect only the text.
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' 発注項目内訳情報を取得
    Private Sub GetOrderUpdateInfo()
        ' Uses the same copy-by-position pattern as GetShipQuantInfo, for the c_ORDER_UPDATE_INFO
        ' settings. Here the attribute and input-DB-relation columns are Integer, so the source
        ' values must convert to Integer when ItemArray is assigned. Every row's c_DB_COL_NAME
        ' becomes a column of DtMemCalcInfo and DtMemPackingInfo in CreateMemoryInfo, so this must
        ' run first.
        Try
            With Me.DtOrderUpdateInfo
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_ATTRIBUTE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_INPUT_DB_RELATION, GetType(Integer)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

                Dim dsdr() As DataRow
                Dim dr As DataRow
                Dim newDr As DataRow
                dsdr = Me.Xmlds.Tables(c_ORDER_UPDATE_INFO).Select()
                For Each dr In dsdr
                    newDr = Me.DtOrderUpdateInfo.NewRow
                    newDr.ItemArray = dr.ItemArray
                    Me.DtOrderUpdateInfo.Rows.Add(newDr)
                Next
            End With
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' 計算用数量項目名称の情報を取得
    Private Sub GetCalcColInfo()
        ' Builds a fixed two-row lookup of column names read from scr extra values. Row 0 holds
        ' the order, ship and STO quantity column names, and row 1 holds the matching per-unit
        ' breakdown names, so the row index tells the two kinds apart. Calling AcceptChanges after
        ' each Add leaves both rows Unchanged rather than Added.
        Try
            With Me.DtCalcColInfo
                .Columns.Add(New DataColumn(c_ORDER, GetType(String)))
                .Columns.Add(New DataColumn(c_SHIP, GetType(String)))
                .Columns.Add(New DataColumn(c_STO, GetType(String)))
                Dim newDr As DataRow
                ' 発注数量
                newDr = Me.DtCalcColInfo.NewRow
                newDr.Item(c_ORDER) = scr.getExtraValue(ex_DETAIL_OD_QUANT)
                newDr.Item(c_SHIP) = scr.getExtraValue(ex_DETAIL_SHIP_QUANT)
                newDr.Item(c_STO) = scr.getExtraValue(ex_DETAIL_STO_QUANT)
                Me.DtCalcColInfo.Rows.Add(newDr)
                Me.DtCalcColInfo.AcceptChanges()
                ' 発注内訳数量
                newDr = Me.DtCalcColInfo.NewRow
                newDr.Item(c_ORDER) = scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT)
                newDr.Item(c_SHIP) = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                newDr.Item(c_STO) = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
                Me.DtCalcColInfo.Rows.Add(newDr)
                Me.DtCalcColInfo.AcceptChanges()

            End With
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' 出荷（送品）データ登録テーブル関連情報を設定
    Private Sub GetOrderShipDBInfo()
        ' Reads table and key names for the order-ship list and detail tables from
        ' c_UPDATE_DB_INFO into fields. Each row overwrites the same fields, so with several rows
        ' the last one wins, and with no rows the fields keep their earlier values.
        Try
            Dim dsdr() As DataRow
            Dim dr As DataRow
            dsdr = Me.Xmlds.Tables(c_UPDATE_DB_INFO).Select()
            For Each dr In dsdr
                ORDERSHIP_LIST_TABLE_NAME = CType(dr(c_TABLE_NAME), String)
                ORDERSHIP_DETAILES_TABLE_NAME = CType(dr(c_CHILD_TABLE_NAME), String)
                ORDERSHIP_KEY_COLUMN = CType(dr(c_KEY_COLUMN), String)
                ORDERSHIP_CHILD_KEY_COLUMN = CType(dr(c_CHILD_KEY_COLUMN), String)
                ' Builds the join fragment inserting the names as written; for example list
                ' SHIP_H, details SHIP_D, keys H_NO and D_NO give "SHIP_H INNER JOIN SHIP_D ON
                ' H_NO = D_NO". ExistsOrderShipData also uses ORDERSHIP_KEY_COLUMN to read a value
                ' from a list-table result row, so it must match that result's column name.
                ORDERSHIP_JOIN_TABLE = ORDERSHIP_LIST_TABLE_NAME _
                    & " INNER JOIN " _
                    & ORDERSHIP_DETAILES_TABLE_NAME _
                    & " ON " _
                    & ORDERSHIP_KEY_COLUMN _
                    & " = " _
                    & ORDERSHIP_CHILD_KEY_COLUMN
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' ピックアップ梱包データ登録テーブル関連情報を設定
    Private Sub GetPackingDBInfo()
        ' Takes the parent and child packing table names from ixml; GetInsertDBInfo passes both to
        ' the database engine, so this must run before it.
        Try
            PACKING_INFO_TABLE_NAME = ixml.getParentTable
            PACKING_DETAIL_TABLE_NAME = ixml.getChildTable

        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' ピックアップ梱包データ情報登録用管理情報を取得
    Private Sub GetInsertDBColumn()
        ' Builds two mapping tables: dtPackInfoCol for header columns and dtPackDetailCol for
        ' detail columns. Each row pairs a record code, an item name and a DB column. Only items
        ' that ixml reports as user-used are mapped, in the order of the CSV numbers from
        ' getUserSetCsvNo.
        Try
            With Me.dtPackInfoCol
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With
            With Me.dtPackDetailCol
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With
            ' The empty ArrayList created here is replaced at once by the list returned from
            ' getUserSetCsvNo.
            Dim ValueList As ArrayList = New ArrayList()
            Dim loop1 As Integer
            ValueList = ixml.getUserSetCsvNo()
            For loop1 = 0 To ValueList.Count - 1
                Dim dr As DataRow = Nothing
                ' dr is filled by reference with the column-definition row for this CSV number.
                ixml.getColumnDataRow(dr, ValueList(loop1))
                'ユーザー更新項目内訳情報を処理
                If ixml.getUserUsed(dr) Then
                    ' 該当レコードが既に存在している事を前提とする
                    Dim recDr As DataRow = Nothing
                    ' Looks up the record-detail row for the same CSV number. As the comment above
                    ' says, that row is taken to exist, and nothing here checks whether recDr was
                    ' filled.
                    ixml.getRecordDetailDr(recDr, CInt(ValueList(loop1)))
                    Dim recInfoNo As Integer = ixml.getRecordInfoNo(recDr)
                    ' Collapses record info numbers into record codes: 1 or 2 give 0, 3 or 4 give
                    ' 1, 5 gives 2, 6 gives 3 and anything else gives 9. For example, an item on
                    ' record info 4 is stored with REC_CODE 1.
                    Select Case recInfoNo
                        Case 1, 2
                            recInfoNo = 0
                        Case 3, 4
                            recInfoNo = 1
                        Case 5
                            recInfoNo = 2
                        Case 6
                            recInfoNo = 3
                        Case Else
                            recInfoNo = 9
                    End Select
                    Dim strName As String = ixml.getItemName(dr)
                    Dim intKeyType As Integer = ixml.getInputDBRelation(dr)
                    Dim dbColumn As String = ixml.getInputDBColumn(dr)
                    ' Relation 0 maps the item to the header table and relation 1 to the detail
                    ' table; items with any other relation are not mapped at all.
                    If intKeyType = 0 Then
                        ' ヘッダ用のキー：ヘッダ項目情報に追加
                        If (Not (dbColumn = String.Empty)) Then
                            Dim newDr As DataRow = Me.dtPackInfoCol.NewRow
                            newDr.Item(c_REC_CODE) = recInfoNo
                            newDr.Item(c_KEY_COL_NAME) = strName
                            newDr.Item(c_DB_COL_NAME) = dbColumn
                            Me.dtPackInfoCol.Rows.Add(newDr)
                        End If
                    ElseIf intKeyType = 1 Then
                        ' 明細内訳
                        Dim newDr As DataRow = Me.dtPackDetailCol.NewRow
                        newDr.Item(c_REC_CODE) = recInfoNo
                        newDr.Item(c_KEY_COL_NAME) = strName
                        newDr.Item(c_DB_COL_NAME) = dbColumn
                        Me.dtPackDetailCol.Rows.Add(newDr)
                    End If
                End If
            Next
            ' Marks all mapping rows Unchanged once both tables are complete.
            Me.dtPackInfoCol.AcceptChanges()
            Me.dtPackDetailCol.AcceptChanges()
            ValueList = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' データ登録用既存データセットを作成
    Private Sub GetInsertDBInfo()
        ' Fetches a dataset for each packing table through ParentDBE.getNullDataset, passing the
        ' table names set by GetPackingDBInfo and a value from scr. The first table of each result
        ' is kept as dtPackDetail and dtPackInfo. A False result aborts with the engine's ERR_MSG
        ' appended. The detail table is fetched first, so a failure there leaves dtPackInfo
        ' untouched.
        Try

            If Not Me.ParentDBE.getNullDataset(dsPackDetail, _
                                               PACKING_DETAIL_TABLE_NAME, _
                                               Me.scr.getExtraValue(ex_PACK_D_HEADER_INDEX)) Then
                Throw New Exception("テーブル既存データ取得に失敗しました" & Me.ParentDBE.ERR_MSG)
            End If
            dtPackDetail = dsPackDetail.Tables(0)

            If Not Me.ParentDBE.getNullDataset(dsPackInfo, _
                                               PACKING_INFO_TABLE_NAME, _
                                               Me.scr.getExtraValue(ex_PACK_MGR_NO)) Then
                Throw New Exception("テーブル既存データ取得に失敗しました" & Me.ParentDBE.ERR_MSG)
            End If
            dtPackInfo = dsPackInfo.Tables(0)

        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' 出荷データチェック用テーブル項目作成
    Private Sub CreateMemoryInfo()
        ' Defines only the columns, never rows, of the in-memory work tables used while checking
        ' input. These cover loop keys, header items, trade numbers, order-ship values, per-group
        ' calculation, packing and stock-out. It reads DtLoopKeyInfo, DtHeaderItemInfo,
        ' DtTradeNoInfo, DtShipQuantInfo and DtOrderUpdateInfo, so those must be filled first.
        ' Apart from DtMemLoopKeyInfo's NO and the Boolean null flags, every column added is
        ' String.
        Try
            Dim dRows() As DataRow
            Dim loop1 As Integer
            Dim strDbColName As String

            ' NO is the only Integer column; GetOrderShipListWhereString selects the row with NO =
            ' 0 from this table to read loop-key values.
            Me.DtMemLoopKeyInfo.Columns.Add(New DataColumn(c_NO, GetType(Integer)))
            ' Only loop keys with REC_CODE 0 or 1 get a column. The loops for loop keys, header
            ' items and trade numbers do not check for duplicates, so a DB column name repeated
            ' within one source table makes Columns.Add throw a DuplicateNameException.
            dRows = Me.DtLoopKeyInfo.Select("REC_CODE = '0' OR REC_CODE = '1'")
            For loop1 = 0 To dRows.Length - 1
                strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                Me.DtMemLoopKeyInfo.Columns.Add(New DataColumn(strDbColName, GetType(String)))
            Next

            dRows = Me.DtHeaderItemInfo.Select
            For loop1 = 0 To dRows.Length - 1
                strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                Me.DtMemHeaderItemInfo.Columns.Add(New DataColumn(strDbColName, GetType(String)))
            Next

            dRows = Me.DtTradeNoInfo.Select("REC_CODE = '1'")
            For loop1 = 0 To dRows.Length - 1
                strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                Me.DtMemTradeNoInfo.Columns.Add(New DataColumn(strDbColName, GetType(String)))
            Next
            With Me.DtMemOrderShipInfo.Columns
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_CLAIM_CD), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_TAXTYPE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_TAX_RATE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_SELL_PRICE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_OD_QUANT), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT), GetType(String)))
                ' The over-accept key column is added only when CHAIN_MODE equals 17001.
                ' DtMemCalcInfo copies every column of this table below, so it gets that column
                ' too.
                If info.CHAIN_MODE = 17001 Then
                    .Add(New DataColumn(Me.scr.getExtraValue(ex_OVER_ACCEPT_KEY), GetType(String)))

                End If
            End With

            ' DtMemCalcInfo merges columns from several sources, in this order: order-ship, trade
            ' number, ship quantities with REC_CODE 1 and then 3, and order-update items. The
            ' Contains checks let a DB column that appears in more than one source be added once
            ' instead of raising a duplicate-name error.
            With Me.DtMemCalcInfo.Columns
                For Each col As DataColumn In Me.DtMemOrderShipInfo.Columns
                    Dim colName As String
                    colName = col.ColumnName
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                For Each col As DataColumn In Me.DtMemTradeNoInfo.Columns
                    Dim colName As String
                    colName = col.ColumnName
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                dRows = Me.DtShipQuantInfo.Select("REC_CODE = '1'")
                For loop1 = 0 To dRows.Length - 1
                    strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                    If Not .Contains(strDbColName) Then
                        .Add(New DataColumn(strDbColName, GetType(String)))
                    End If
                Next
                dRows = Me.DtShipQuantInfo.Select("REC_CODE = '3'")
                For loop1 = 0 To dRows.Length - 1
                    strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                    If Not .Contains(strDbColName) Then
                        .Add(New DataColumn(strDbColName, GetType(String)))
                    End If
                Next
                dRows = Me.DtOrderUpdateInfo.Select
                For loop1 = 0 To dRows.Length - 1
                    strDbColName = CType(dRows(loop1)(c_DB_COL_NAME), String)
                    If Not .Contains(strDbColName) Then
                        .Add(New DataColumn(strDbColName, GetType(String)))
                    End If
                Next
                ' The two Boolean flags are added last and without a Contains check.
                .Add(New DataColumn(c_SHIP_NULL_FLAG, GetType(Boolean)))
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))
            End With


            ' ピックアップ梱包データチェック用テーブル項目作成
            With Me.DtMemPackingInfo.Columns
                ' The fixed part repeats the order-ship layout without the claim code, the two
                ' order quantities and the optional over-accept key. Order-update, trade-number
                ' and REC_CODE 1 and 3 ship quantity columns follow, skipping any names already
                ' present.
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_TAXTYPE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_TAX_RATE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_SELL_PRICE), GetType(String)))
                For Each dr As DataRow In Me.DtOrderUpdateInfo.Select
                    Dim colName As String
                    ' Assigning the Object cell to a String relies on implicit conversion, which
                    ' throws for a DBNull value.
                    colName = dr(c_DB_COL_NAME)
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                For Each col As DataColumn In Me.DtMemTradeNoInfo.Columns
                    Dim colName As String
                    colName = col.ColumnName
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                For Each dr As DataRow In Me.DtShipQuantInfo.Select("REC_CODE = '1'")
                    Dim colName As String
                    colName = dr(c_DB_COL_NAME)
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                For Each dr As DataRow In Me.DtShipQuantInfo.Select("REC_CODE = '3'")
                    Dim colName As String
                    colName = dr(c_DB_COL_NAME)
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                .Add(New DataColumn(c_SHIP_NULL_FLAG, GetType(Boolean)))
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))

            End With

            ' 欠品データ作成用項目作成
            With Me.DtMemStockOutInfo.Columns
                ' The stock-out table takes the header and detail index and every loop-key column,
                ' including NO, which becomes a String here. It also gets trade numbers, both
                ' order quantities and the REC_CODE 1 and 3 ship quantity columns.
                .Add(New DataColumn(Me.scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))
                For Each col As DataColumn In Me.DtMemLoopKeyInfo.Columns
                    Dim colName As String
                    colName = col.ColumnName
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                For Each col As DataColumn In Me.DtMemTradeNoInfo.Columns
                    Dim colName As String
                    colName = col.ColumnName
                    If Not .Contains(colName) Then
                        .Add(New DataColumn(colName, GetType(String)))
                    End If
                Next
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_OD_QUANT), GetType(String)))
                .Add(New DataColumn(Me.scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT), GetType(String)))

                Dim dsdr() As DataRow
                Dim dr As DataRow
                Dim strStoColName As String
                dsdr = Me.DtShipQuantInfo.Select("REC_CODE = '1'")
                For Each dr In dsdr
                    strStoColName = dr(c_DB_COL_NAME)
                    If Not .Contains(strStoColName) Then
                        .Add(New DataColumn(strStoColName, GetType(String)))
                    End If
                Next
                dsdr = Me.DtShipQuantInfo.Select("REC_CODE = '3'")
                For Each dr In dsdr
                    strStoColName = dr(c_DB_COL_NAME)
                    If Not .Contains(strStoColName) Then
                        .Add(New DataColumn(strStoColName, GetType(String)))
                    End If
                Next
                ' Unlike the calculation and packing tables, this table gets only the STO null
                ' flag.
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))
            End With
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Sub

    ' ピックアップ梱包データチェック
    Private Function PackingDataCheck() As Boolean
        ' Checks the whole input file and returns True when processing may go on. Rows are handled
        ' in file order and grouped by repeat key, with each group's rows gathering in
        ' DtMemCalcInfo. A group is checked and summarised when the next key starts, and once more
        ' after the last row. The first failing check leaves its reason in ERR_MSG and returns
        ' False at once, so later rows are not checked.
        Try
            Dim rowCnt As Integer = 1
            ' The flags and err_Trade_No are reset before the loop, so their final values reflect
            ' only this run's rows.
            disAgreeFlag = False
            stockOutFlag = False
            UnitNullFlag = False
            err_Trade_No = String.Empty
            For Each dr As DataRow In Me.InputFileDt.Rows
                Dim fileIndex As Integer = 0
                Dim loopKeyNo As Integer = 0
                Dim bolHeaderFlag As Boolean = False
                Dim bolTradeNoFlag As Boolean = False
                Dim strErrItemName As String = String.Empty

                'データの体裁チェック
                If Not DataOrganizeCheck(dr, rowCnt, fileIndex) Then
                    Return False
                End If

                ' A result of 9 rejects a row whose repeat key matches an earlier group that other
                ' rows separate from it. A result of 1 starts a new group, and any other value
                ' continues the current one.
                loopKeyNo = GetLoopKeyOnDataCheck(dr, fileIndex)
                If loopKeyNo = 9 Then
                    ERR_MSG = "繰返しキーが同じデータが離れた行に存在します。" _
                        & ControlChars.CrLf _
                        & "行：" _
                        & dr(INPUT_ROW).ToString
                    Return False
                End If
                ' Both are evaluated for every row before the group decision; the header
                ' comparison is used only for rows that continue a group and is ignored at a key
                ' break.
                bolHeaderFlag = GetHeaderItem(dr, fileIndex, strErrItemName)
                bolTradeNoFlag = GetTradeNo(dr, fileIndex)

                If loopKeyNo = 1 Then
                    ' キーブレイク時
                    If Me.DtMemCalcInfo.Rows.Count > 0 Then
                        If Not CalcDataCheck() Then
                            Return False
                        End If
                        Call GetSummaryData()
                        Me.DtMemCalcInfo.Clear()
                        bolTradeNoFlag = False
                    End If
                Else
                    If bolHeaderFlag = False Then
                        ERR_MSG = "繰返しキーが同じで、ヘッダの繰返しキー以外の項目が異なるデータが存在します。" _
                            & ControlChars.CrLf _
                            & "行：" _
                            & dr(INPUT_ROW).ToString _
                            & ControlChars.CrLf _
                            & "項目名：" _
                            & strErrItemName
                        Return False
                    End If
                End If
                ' 出荷データデータチェック
                If Not ExistsOrderShipData() Then
                    ERR_MSG = "データ整合性エラー：" _
                        & ControlChars.CrLf _
                        & dr(INPUT_ROW).ToString _
                        & "行目のデータは" _
                        & ERR_MSG
                    Return False
                End If

                ' The row joins the current group only after all of its checks have passed.
                GetCalcData(dr, fileIndex, bolTradeNoFlag)
                GetInputFileIndex(fileIndex)
                rowCnt += 1
            Next
            ' Flushes the final group, which no later key break would reach. An empty input file
            ' skips this and returns True, because both flags stay False.
            If Me.DtMemCalcInfo.Rows.Count > 0 Then
                If Not CalcDataCheck() Then
                    Return False
                End If
                GetSummaryData()
            End If
            ' For any data ID other than PAC both warnings are cleared, so the two dialogs below
            ' can appear only for PAC.
            If Not DataID = "PAC" Then
                stockOutFlag = False
                disAgreeFlag = False
            End If
            ' Answering No to the stock-out prompt returns False without touching ERR_MSG.
            ' Answering Yes shows a confirmation and goes on to the mismatch check.
            If stockOutFlag Then
                If MsgBox("入力ファイルに欠品があり、欠品レコードがないデータが存在します" _
                        & ControlChars.CrLf _
                        & "欠品レコードを自動作成し、このまま処理を続行してよろしいですか？", _
                        CType(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.SystemModal, MsgBoxStyle), _
                        "欠品レコード作成確認メッセージ") = MsgBoxResult.Yes Then
                    MsgBox("欠品レコードを作成しました", _
                            CType(MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.SystemModal, MsgBoxStyle), _
                            "欠品レコード作成")

                Else
                    Return False
                End If
                Call SetForegraoundWindowDisp()
            End If
            ' Here Yes means stop, so ERR_MSG is emptied and False is returned. No accepts the
            ' mismatched quantities and lets the method return True; err_Trade_No is the value
            ' shown as the mismatched trade number.
            If disAgreeFlag Then
                If MsgBox("発注数量と入力ファイルの数量合計が一致しないデータが存在します" _
                    & ControlChars.CrLf _
                    & "処理を終了してよろしいですか？" _
                    & ControlChars.CrLf _
                    & "数量不一致：取引番号 [" _
                    & err_Trade_No _
                    & "]" _
                    & ControlChars.CrLf _
                    & "       「はい」　→処理を終了します" _
                    & ControlChars.CrLf _
                    & "       「いいえ」→数量不一致のデータが入力されます", _
                    CType(MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1 + MsgBoxStyle.SystemModal, MsgBoxStyle), _
                    "データ不一致承認メッセージ") = MsgBoxResult.Yes Then
                    ERR_MSG = String.Empty
                    Return False
                Else
                    Call SetForegraoundWindowDisp()
                End If
            End If
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Function

    ' 出荷データ整合性チェック
    Private Function ExistsOrderShipData() As Boolean
        ' Checks the current row against the database in two steps. First the order-ship list
        ' table is queried with a WHERE clause built from the configured key items. Then the
        ' detail table is queried using the list row's key value. It returns False with a reason
        ' in ERR_MSG when no list row exists, when the first list row is already sent, or when no
        ' detail rows exist. Database errors are thrown instead.
        Try
            Dim whereString As String
            Dim strSQL As String
            Dim dsOrderShipList As New DataSet
            Dim dsOrderShipDetaiels As New DataSet
            Dim strSendeNo As String = String.Empty

            whereString = GetOrderShipListWhereString()
            strSQL = "SELECT * FROM " _
                    & ORDERSHIP_LIST_TABLE_NAME _
                    & " WHERE " _
                    & whereString

            If Not Me.ParentDBE.getDataDataSet(dsOrderShipList, _
                ORDERSHIP_LIST_TABLE_NAME, strSQL) Then
                Throw New Exception(Me.ParentDBE.ERR_MSG)
            End If
            If dsOrderShipList.Tables(0).Rows.Count = 0 Then
                ERR_MSG = "既存データは存在しません" _
                    & ControlChars.CrLf _
                    & "入力ファイル名[" _
                    & System.IO.Path.GetFileName(Me.strInputFile) _
                    & "]" _
                    & ControlChars.CrLf _
                    & ControlChars.CrLf _
                    & "既存データの存在しないデータのキー項目" _
                    & ControlChars.CrLf _
                    & Me.GetErrorDetailString
                Return False
            End If
            ' Only the first matching list row is examined. A non-null value in the configured
            ' ship-transmission date column counts as already sent.
            If Not IsDBNull(dsOrderShipList.Tables(0).Rows(0) _
                (Me.scr.getExtraValue(ex_HEADER_SHIPTRANS_DATE))) Then
                ERR_MSG = "既存データは既に送信済みです" _
                    & ControlChars.CrLf _
                    & "入力ファイル名[" _
                    & System.IO.Path.GetFileName(Me.strInputFile) _
                    & "]" _
                    & ControlChars.CrLf _
                    & ControlChars.CrLf _
                    & "送信済み既存データのキー項目" _
                    & ControlChars.CrLf _
                    & Me.GetErrorDetailString
                Return False
            End If
            ' The key column value of that first row is what links it to its detail rows through
            ' GetOrderShipDetailsWhereString.
            strSendeNo = dsOrderShipList.Tables(0).Rows(0).Item(ORDERSHIP_KEY_COLUMN).ToString

            whereString = GetOrderShipDetailsWhereString(strSendeNo)
            strSQL = "SELECT * FROM " _
                    & ORDERSHIP_DETAILES_TABLE_NAME _
                    & " WHERE " _
                    & whereString
            If Not Me.ParentDBE.getDataDataSet(dsOrderShipDetaiels, _
                ORDERSHIP_DETAILES_TABLE_NAME, strSQL) Then
                Throw New Exception(Me.ParentDBE.ERR_MSG)
            End If
            If dsOrderShipDetaiels.Tables(0).Rows.Count = 0 Then
                ERR_MSG = "既存データに明細が存在しません" _
                    & ControlChars.CrLf _
                    & "入力ファイル名[" _
                    & System.IO.Path.GetFileName(Me.strInputFile) _
                    & "]" _
                    & ControlChars.CrLf _
                    & ControlChars.CrLf _
                    & "既存データの明細が存在しないデータのキー項目" _
                    & ControlChars.CrLf _
                    & Me.GetErrorDetailString
                Return False
            End If
            ' Only when all three checks pass are both result sets handed to
            ' GetOrderShipListDBData, before being disposed.
            Me.GetOrderShipListDBData(dsOrderShipList, dsOrderShipDetaiels)
            dsOrderShipList.Dispose()
            dsOrderShipDetaiels.Dispose()
            dsOrderShipList = Nothing
            dsOrderShipDetaiels = Nothing

            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Function

    ' 出荷データ一覧ＷＨＥＲＥ句の文字列を取得
    Private Function GetOrderShipListWhereString() As String
        ' Builds one "column = value" condition per row of DtOrderShipListWhereKeyInfo, joined by
        ' AND, with each value quoted and its single quotes doubled. Key type 0 takes the chain
        ' code and type 1 the user code. Type 2 takes the same-named column of the
        ' DtMemLoopKeyInfo row with NO 0, and type 3 the same-named column of the first
        ' DtMemTradeNoInfo row.
        Try
            Dim strWhere As String = String.Empty
            ' Indexing the Select result with (0) throws if no row has NO = 0.
            Dim dr As DataRow = Me.DtMemLoopKeyInfo.Select("NO = 0")(0)
            For Each dRow As DataRow In Me.DtOrderShipListWhereKeyInfo.Rows
                Dim intKeyType As Integer
                Dim strDBColName As String
                intKeyType = Me.GetIntegerItem(dRow(c_KEY_TYPE))
                strDBColName = Me.GetStringItem(dRow(c_DB_COL_NAME))
                strWhere &= strDBColName & " = "

                Select Case intKeyType
                    Case 0
                        ' チェーンコード
                        strWhere &= "'" & Replace(Me.strChainCode, "'", "''") & "'"
                    Case 1
                        ' ユーザーコード
                        strWhere &= "'" & Replace(Me.strUserCode, "'", "''") & "'"
                    Case 2
                        ' ループキー
                        strWhere &= "'" & Replace(dr(strDBColName).ToString, "'", "''") & "'"
                    Case 3
                        ' 取引番号(発注-取引番号)
                        strWhere &= "'" & Replace(Me.DtMemTradeNoInfo.Rows(0)(strDBColName).ToString, "'", "''") & "'"
                End Select
                strWhere &= " AND "
            Next
            ' Cuts the trailing " AND " (five characters). For example, rows (type 0, CHAIN_CD)
            ' and (type 2, SLIP_NO) with chain code 12 and loop key A'1 give CHAIN_CD = '12' AND
            ' SLIP_NO = 'A''1'. With no key rows the string is empty, so the length becomes -5 and
            ' Mid throws.
            strWhere = Mid(strWhere, 1, Len(strWhere) - 5)
            Return strWhere
        Catch ex As Exception
            Throw New Exception(ex.Message _
                & ControlChars.CrLf _
                & ex.StackTrace)
        End Try
    End Function
End Class
