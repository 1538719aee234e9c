' Builds the in-memory DataTables that the packing input screen works from, then checks the input
' file against them. The Get*Info methods copy settings rows from Xmlds into DtLoopKeyInfo,
' DtHeaderItemInfo, DtTradeNoInfo, DtShipQuantInfo and DtOrderUpdateInfo, or read names from scr
' and ixml. CreateMemoryInfo reads those tables to build the column sets of the DtMem* tables, so
' every Get*Info method it reads from must run first. PackingDataCheck walks InputFileDt row by
' row, groups rows by loop key, and accumulates rows in DtMemCalcInfo, checking and summarising
' each group when the key changes and once more at the end. Each method wraps any exception in a
' new Exception whose message carries the original message and stack trace.
Imports ShareInfo.My.Resources
Partial Public Class FrmV7PackingDataInput : Inherits IT2InOutCtl.FrmV7InputBase
#Region "入出力データ一時保存DataTable"
    '************************************************************************
    ' 機能      : ループキー情報格納DataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : ループキー情報格納DataTable及びカラムを設定。
    ' 
    ' 備考      : 出荷処理用ループキー情報があらかじめ作成しておく配列を検索し
    '             該当する項目の情報を格納
    '************************************************************************
    Private Sub GetLoopKeyInfo()

        ' Columns are added on every call, so a second call on the same table throws a
        ' duplicate-column error, which the Catch below then wraps.
        Try
            With DtLoopKeyInfo
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            ' ItemArray is copied by position, so the source settings table must hold its columns
            ' in the order rec code, item name, DB column name. A source row with more than three
            ' values makes the assignment throw. A missing c_LOOP_KEY_INFO table gives Nothing
            ' from Tables(), and the loop then fails.
            For Each drw As DataRow In Xmlds.Tables(c_LOOP_KEY_INFO).Select
                Dim newDr As DataRow = DtLoopKeyInfo.NewRow
                newDr.ItemArray = drw.ItemArray
                DtLoopKeyInfo.Rows.Add(newDr)
            Next
        Catch ex As Exception
            ' Only the text of the original exception survives here; its type and its
            ' InnerException are not carried into the new exception.
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Sub


    '************************************************************************
    ' 機能      : ヘッダ項目情報格納DataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : ヘッダ項目情報格納DataTable及びカラムを設定。
    ' 
    ' 備考      : 出荷処理用ヘッダ項目情報があらかじめ作成しておく配列を検索し
    '             該当する項目の情報を格納
    '************************************************************************
    Private Sub GetHeaderItemInfo()
        Try
            With DtHeaderItemInfo
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            ' Only the header settings table is optional. Without it, DtHeaderItemInfo keeps its
            ' two columns but no rows, so CreateMemoryInfo adds no header columns to
            ' DtMemHeaderItemInfo.
            If Xmlds.Tables.Contains(c_HEADER_ITEM_INFO) Then
                For Each drw As DataRow In Xmlds.Tables(c_HEADER_ITEM_INFO).Select
                    Dim newDr As DataRow = DtHeaderItemInfo.NewRow
                    newDr.ItemArray = drw.ItemArray
                    DtHeaderItemInfo.Rows.Add(newDr)
                Next
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : カラム情報格納DataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : カラム情報格納DataTable及びカラムを設定。
    ' 
    ' 備考      : 出荷処理用取引番号情報があらかじめ作成しておく配列を検索し
    '             該当する項目の情報を格納
    '************************************************************************
    Private Sub GetTradeNoInfo()
        Try
            With DtTradeNoInfo
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            ' Same positional copy as the loop-key table, so c_TRADE_NUMBER_INFO must have three
            ' columns in the order defined above.
            For Each drw As DataRow In Xmlds.Tables(c_TRADE_NUMBER_INFO).Select
                Dim newDr As DataRow = DtTradeNoInfo.NewRow
                newDr.ItemArray = drw.ItemArray
                DtTradeNoInfo.Rows.Add(newDr)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub


    '************************************************************************
    ' 機能      : 出荷数情報格納DataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 出荷数情報格納DataTable及びカラムを設定。
    ' 
    ' 備考      : 出荷処理用数量情報の出荷があらかじめ作成しておく配列を検索し
    '             該当する項目の情報を格納
    '************************************************************************
    Private Sub GetShipQuantInfo()
        Try
            With DtShipQuantInfo
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            ' Same positional copy. CreateMemoryInfo later reads only rows with REC_CODE '1' or
            ' '3' from this table.
            For Each drw As DataRow In Xmlds.Tables(c_SHIP_QUANT_INFO).Select
                Dim newDr As DataRow = DtShipQuantInfo.NewRow
                newDr.ItemArray = drw.ItemArray
                DtShipQuantInfo.Rows.Add(newDr)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : 発注数情報格納DataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 発注数情報格納DataTable及びカラムを設定。
    ' 
    ' 備考      : 出荷処理用数量情報の発注があらかじめ作成しておく配列を検索し
    '             該当する項目の情報を格納
    '************************************************************************
    Private Sub GetOrderUpdateInfo()
        Try
            With DtOrderUpdateInfo
                .Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_ITEM_ATTRIBUTE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_INPUT_DB_RELATION, GetType(Integer)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            ' The second and third values of each source row land in Integer columns, so they must
            ' convert to Integer or the assignment throws.
            For Each drw As DataRow In Xmlds.Tables(c_ORDER_UPDATE_INFO).Select
                Dim newDr As DataRow = DtOrderUpdateInfo.NewRow
                newDr.ItemArray = drw.ItemArray
                DtOrderUpdateInfo.Rows.Add(newDr)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : 計算項目の情報を格納するDataTable
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 計算項目の情報を格納するDataTableを作成。
    ' 
    ' 備考      : モード別の計算内容も格納
    '************************************************************************
    Private Sub GetCalcColInfo()

        ' DtCalcColInfo ends up with exactly two rows, one column per mode (order, ship and
        ' c_STO). Row 0 holds the quantity column names and row 1 holds the unit-quantity column
        ' names, so the order of the two Adds below fixes what each row index means.
        Try
            With DtCalcColInfo
                .Columns.Add(New DataColumn(c_ORDER, GetType(String)))
                .Columns.Add(New DataColumn(c_SHIP, GetType(String)))
                .Columns.Add(New DataColumn(c_STO, GetType(String)))
            End With

            Dim newDr As DataRow = DtCalcColInfo.NewRow

            '数量列の設定
            newDr.Item(c_ORDER) = scr.getExtraValue(ex_DETAIL_OD_QUANT)
            newDr.Item(c_SHIP) = scr.getExtraValue(ex_DETAIL_SHIP_QUANT)
            newDr.Item(c_STO) = scr.getExtraValue(ex_DETAIL_STO_QUANT)
            DtCalcColInfo.Rows.Add(newDr)
            ' AcceptChanges marks the new row Unchanged, so the table carries no pending Added
            ' state.
            DtCalcColInfo.AcceptChanges()


            newDr = DtCalcColInfo.NewRow

            '入数列の設定
            newDr.Item(c_ORDER) = scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT)
            newDr.Item(c_SHIP) = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
            newDr.Item(c_STO) = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)
            DtCalcColInfo.Rows.Add(newDr)
            DtCalcColInfo.AcceptChanges()

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Sub

    '************************************************************************
    ' 機能      : 出荷処理の追加・更新に使用するDBの情報を取得する
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 出荷処理の追加・更新に使用するDBの情報をXMLdatasetから取得する。
    ' 
    ' 備考      : 
    '************************************************************************
    Private Sub GetOrderShipDBInfo()
        Try
            ' Each row overwrites the same fields, so only the last row's values remain, and an
            ' empty table leaves the fields as they were. For example, table "A", child "B", key
            ' "A.K" and child key "B.K" give "A INNER JOIN B ON A.K = B.K". The names are inserted
            ' into the text as they stand.
            For Each drw As DataRow In Xmlds.Tables(c_UPDATE_DB_INFO).Select
                '更新対象親テーブル名
                ORDERSHIP_LIST_TABLE_NAME = drw.Item(c_TABLE_NAME)
                '更新対象子テーブル名
                ORDERSHIP_DETAILES_TABLE_NAME = drw.Item(c_CHILD_TABLE_NAME)
                '検索対象キー
                ORDERSHIP_KEY_COLUMN = drw.Item(c_KEY_COLUMN)
                '一覧検索時に使用するキー
                ORDERSHIP_CHILD_KEY_COLUMN = drw.Item(c_CHILD_KEY_COLUMN)

                '2009/08/27 '出荷処理テーブル結合(書込部)
                ORDERSHIP_JOIN_TABLE = ORDERSHIP_LIST_TABLE_NAME & " INNER JOIN " & ORDERSHIP_DETAILES_TABLE_NAME _
                        & " ON " & ORDERSHIP_KEY_COLUMN & " = " & ORDERSHIP_CHILD_KEY_COLUMN
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : INSERT時に使用するDBの情報を取得する
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : パッキング情報及びパッキング明細のテーブル名を取得する。
    ' 
    ' 備考      : 
    '************************************************************************
    Private Sub GetPackingDBInfo()
        ' Table names come from ixml rather than from Xmlds, unlike the order/ship names set in
        ' GetOrderShipDBInfo.
        Try
            'パッキング情報テーブル名
            PACKING_INFO_TABLE_NAME = ixml.getParentTable
            'パッキング明細テーブル名
            PACKING_DETAIL_TABLE_NAME = ixml.getChildTable

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : パッキング処理追加に使用するDB項目情報取得
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : パッキング処理追加に使用するDB項目情報取得
    ' 
    ' 備考      : 
    '************************************************************************
    Private Sub GetInsertDBColumn()

        ' dtPackInfoCol and dtPackDetailCol share one layout (record code, screen item name, DB
        ' column). Each selected CSV item becomes a row in one of them, depending on whether its
        ' DB relation is the parent or the child table.
        Try
            'パッキング情報入力列の作成
            With dtPackInfoCol
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            'パッキング明細入力列の作成
            With dtPackDetailCol
                .Columns.Add(New DataColumn(c_REC_CODE, GetType(Integer)))
                .Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
                .Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))
            End With

            Dim csvNo As ArrayList = New ArrayList
            'メニューで選択されたCSVNo項目をすべて格納(画面項目順)
            csvNo = ixml.getUserSetCsvNo
            'csvNoのCount-1回ループする
            For i As Integer = 0 To csvNo.Count - 1
                '登録ユーザー情報
                Dim dr As DataRow = Nothing
                ' dr starts as Nothing and is read after this call, so this call must supply the
                ' column definition row for the CSV number.
                ixml.getColumnDataRow(dr, csvNo(i))

                '配列ユーザーフラグを判定する
                If ixml.getUserUsed(dr) Then
                    '引数定義
                    Dim wkUsedDr As DataRow = Nothing
                    '配列レコード情報の取得
                    ixml.getRecordDetailDr(wkUsedDr, csvNo(i))
                    ' The record number is read from the record-detail row, not from the column
                    ' row dr.
                    Dim nRecNo As Integer = ixml.getRecordInfoNo(wkUsedDr)

                    'キーの値取得
                    Select Case nRecNo
                        Case RecordNumber.HEAD_REC_NO, RecordNumber.DET_REC_NO
                            nRecNo = 0
                        Case RecordNumber.HEAD_IMAG_REC_NO, RecordNumber.DET_IMAG_REC_NO
                            nRecNo = 1
                        Case RecordNumber.FOOT_REC_NO
                            nRecNo = 2
                        Case RecordNumber.TRAIL_REC_NO
                            nRecNo = 3
                        Case Else
                            '2009/11/16 希望取得時は中に入らないようにする
                            nRecNo = Digit9
                    End Select

                    'データベース接続用情報定義
                    Dim strKeyColName As String = ixml.getItemName(dr)
                    Dim nInsertDBRelation As Integer = ixml.getInputDBRelation(dr)
                    Dim strInsertDBColumn As String = ixml.getInputDBColumn(dr)

                    ' A relation that is neither ParentFlg nor ChildFlg adds no row to either
                    ' table.
                    If nInsertDBRelation = ParentChild.ParentFlg Then

                        ' Parent items are kept only when they name a DB column. Child items below
                        ' are stored even with an empty column name.
                        If strInsertDBColumn <> String.Empty Then
                            Dim newPackInfoDr As DataRow = dtPackInfoCol.NewRow
                            newPackInfoDr(c_REC_CODE) = nRecNo
                            newPackInfoDr(c_KEY_COL_NAME) = strKeyColName
                            newPackInfoDr(c_DB_COL_NAME) = strInsertDBColumn
                            dtPackInfoCol.Rows.Add(newPackInfoDr)
                        End If

                    ElseIf nInsertDBRelation = ParentChild.ChildFlg Then

                        Dim newPackDetailDr As DataRow = dtPackDetailCol.NewRow
                        newPackDetailDr(c_REC_CODE) = nRecNo
                        newPackDetailDr(c_KEY_COL_NAME) = strKeyColName
                        newPackDetailDr(c_DB_COL_NAME) = strInsertDBColumn
                        dtPackDetailCol.Rows.Add(newPackDetailDr)

                    End If
                End If
            Next

            ' Both tables are committed once, after all rows are added, so every row is left
            ' Unchanged.
            dtPackInfoCol.AcceptChanges()
            dtPackDetailCol.AcceptChanges()

            csvNo = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : パッキング情報追加用DataTable作成
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : パッキング情報子テーブル追加用DataTableにカラムを設定
    ' 
    ' 備考      : 
    '************************************************************************
    Private Sub GetInsertDBInfo()
        Try

            ' The detail dataset is fetched before the info dataset, so a failure here stops the
            ' method before dsPackInfo is touched. The key passed in comes from the screen extra
            ' value, not from ixml.
            If Not ParentDBE.getNullDataset(dsPackDetail, _
                                            PACKING_DETAIL_TABLE_NAME, _
                                            scr.getExtraValue(ex_PACK_D_HEADER_INDEX) _
                                            ) Then

                ' This message is wrapped again by the Catch below, so the caller sees it followed
                ' by a stack trace. ParentDBE.ERR_MSG is appended with no separator.
                Throw New Exception("テーブル既存データ取得に失敗しました" & _
                                    ParentDBE.ERR_MSG)
            End If

            ' Only the first table of the filled dataset is kept, so the dataset must contain at
            ' least one table.
            dtPackDetail = dsPackDetail.Tables(0)

            If Not ParentDBE.getNullDataset(dsPackInfo, _
                                            PACKING_INFO_TABLE_NAME, _
                                            scr.getExtraValue(ex_PACK_MGR_NO) _
                                            ) Then

                Throw New Exception("テーブル既存データ取得に失敗しました" & _
                                    ParentDBE.ERR_MSG)
            End If

            dtPackInfo = dsPackInfo.Tables(0)

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    '************************************************************************
    ' 機能      : メモリ情報格納DataTable作成
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 各メモリ情報格納DataTableにカラムを設定。
    ' 
    ' 備考      : 
    '************************************************************************
    Private Sub CreateMemoryInfo()
        Try
            'ループキー情報
            DtMemLoopKeyInfo.Columns.Add(New DataColumn(c_NO, GetType(Integer)))
            ' The filter names the column REC_CODE directly and compares it with quoted strings,
            ' which fits the String column made in GetLoopKeyInfo. It relies on c_REC_CODE naming
            ' that column. There is no Contains check here, so two loop-key rows with the same DB
            ' column name make Add throw.
            For Each drw As DataRow In DtLoopKeyInfo.Select("REC_CODE = '0' OR REC_CODE = '1'")
                Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                DtMemLoopKeyInfo.Columns.Add(New DataColumn(strColName, GetType(String)))
            Next

            'ヘッダ項目情報
            For Each drw As DataRow In DtHeaderItemInfo.Select
                Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                DtMemHeaderItemInfo.Columns.Add(New DataColumn(strColName, GetType(String)))
            Next

            '取引番号情報
            For Each drw As DataRow In DtTradeNoInfo.Select("REC_CODE = '1'")
                Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                DtMemTradeNoInfo.Columns.Add(New DataColumn(strColName, GetType(String)))
            Next

            '出荷処理情報
            With DtMemOrderShipInfo.Columns
                ' Column names come from screen extra values, so two extra values that resolve to
                ' the same name make Add throw.
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_CLAIM_CD), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_TAXTYPE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_TAX_RATE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_SELL_PRICE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_OD_QUANT), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT), GetType(String)))
                ' The over-accept column exists only when CHAIN_MODE equals 17001, so code that
                ' reads it must check the same condition or the column first.
                If info.CHAIN_MODE = 17001 Then
                    .Add(New DataColumn(scr.getExtraValue(ex_OVER_ACCEPT_KEY), GetType(String)))
                End If
            End With

            '計算情報
            With DtMemCalcInfo.Columns
                For Each col As DataColumn In DtMemOrderShipInfo.Columns
                    Dim strColName As String = col.ColumnName
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each col As DataColumn In DtMemTradeNoInfo.Columns
                    Dim strColName As String = col.ColumnName
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '1'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '3'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtOrderUpdateInfo.Select
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                ' The two Boolean flag columns are added without a Contains check, so they must
                ' not share a name with any column added above.
                .Add(New DataColumn(c_SHIP_NULL_FLAG, GetType(Boolean)))
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))
            End With

            'パッキング情報
            With DtMemPackingInfo.Columns
                ' The first six columns are added directly. Only the columns merged in below are
                ' de-duplicated.
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_TAXTYPE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_TAX_RATE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_SELL_PRICE), GetType(String)))

                ' Unlike DtMemCalcInfo, packing info takes no order/ship claim code, order
                ' quantity or unit-quantity columns unless an order-update or ship-quantity row
                ' supplies the same name.
                For Each drw As DataRow In DtOrderUpdateInfo.Select
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each col As DataColumn In DtMemTradeNoInfo.Columns
                    Dim strColName As String = col.ColumnName
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '1'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '3'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                .Add(New DataColumn(c_SHIP_NULL_FLAG, GetType(Boolean)))
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))
            End With

            '欠品情報
            With DtMemStockOutInfo.Columns
                ' Stock-out rows take the two index columns, then every loop-key column, which
                ' includes c_NO.
                .Add(New DataColumn(scr.getExtraValue(ex_HEADER_INDEX), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_INDEX), GetType(String)))

                For Each col As DataColumn In DtMemLoopKeyInfo.Columns
                    Dim strColName As String = col.ColumnName
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each col As DataColumn In DtMemTradeNoInfo.Columns
                    Dim strColName As String = col.ColumnName
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                ' The order quantity and unit-quantity columns are added without a check, so a
                ' loop-key or trade-number column of the same name makes Add throw.
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_OD_QUANT), GetType(String)))
                .Add(New DataColumn(scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT), GetType(String)))

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '1'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                For Each drw As DataRow In DtShipQuantInfo.Select("REC_CODE = '3'")
                    Dim strColName As String = CStr(drw(c_DB_COL_NAME))
                    If Not .Contains(strColName) Then
                        .Add(New DataColumn(strColName, GetType(String)))
                    End If
                Next

                ' Only the c_STO null flag is kept here, unlike the calc and packing tables, which
                ' carry both flags.
                .Add(New DataColumn(c_STO_NULL_FLAG, GetType(Boolean)))
            End With

        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "内部処理"
    '2010/03/03 課題(No.80_納品書発行処理(不具合修正依頼)　№15)
    '************************************************************************
    ' 機能      : パッキングデータチェック
    ' 
    ' 返り値    : True   : 正常
    '           : False  : 異常
    ' 
    ' 機能説明  : P_TABLE_MEMORY_Aにパッキングテーブル明細追加用データを一行分格納
    '             繰返しキー関連をチェックし、明細ごとの数量計算を行う
    ' 
    ' 備考      : 
    '************************************************************************
    Private Function PackingDataCheck() As Boolean
        ' Every flag and err_Trade_No is reset at the start of each call, so results from an
        ' earlier run do not carry over.
        Try

            '初期化
            '入力ファイルINDEX初期化
            Dim intInputFileIndex As Integer = 1
            'フラグ初期化
            disAgreeFlag = False
            stockOutFlag = False
            UnitNullFlag = False
            '2010/03/03 課題(No.80_納品書発行処理(不具合修正依頼)　№15)
            '取引番号保持変数初期化
            err_Trade_No = String.Empty
            ' Rows are processed in InputFileDt order. Grouping by loop key depends on rows with
            ' the same key being next to each other.
            For Each InputFileDr As DataRow In InputFileDt.Rows

                '各変数初期化
                Dim nHeaderIndex As Integer = 0
                'ループキー条件
                Dim nLoopKeyCd As Integer = 0
                'ヘッダ統一フラグ
                Dim HeaderAgreementFlg As Boolean = False
                '取引番号書込みフラグ
                Dim tradeFlg As Boolean = False
                'ヘッダ一致不一致項目名
                Dim strItemName As String = String.Empty

                'INPUTFILE情報のチェック
                'パラメータにINPUTFILE情報を渡す
                If Not DataOrganizeCheck(InputFileDr, intInputFileIndex, nHeaderIndex) Then
                    Return False
                End If

                'ループキー条件が取得できる場合のみ以下の処理

                '入力ファイルに存在するループキー条件を繰返しキーのDataTableから検索
                nLoopKeyCd = GetLoopKeyOnDataCheck(InputFileDr, nHeaderIndex)

                ' Three outcomes: Digit9 means the same loop key has already appeared in an
                ' earlier, separate group. Digit1 means this row starts a new group. Any other
                ' value means it continues the current group.
                If nLoopKeyCd = Digit9 Then

                    'データOK/NGの条件抽出に失敗した場合エラーメッセージを設定
                    ERR_MSG = "繰返しキーが同じデータが離れた行に存在します。" & ControlChars.CrLf & "行：" & InputFileDr(INPUT_ROW).ToString

                    ' ERR_MSG names only the current row number, not the earlier row that has the
                    ' same key.
                    Return False
                ElseIf nLoopKeyCd = Digit1 Then
                    'ループキー条件が新規項目の場合
                    'ヘッダー項目の取得
                    HeaderAgreementFlg = GetHeaderItem(InputFileDr, nHeaderIndex, strItemName)
                    '取引番号項目のフラグ設定
                    tradeFlg = GetTradeNo(InputFileDr, nHeaderIndex)

                    ' On a new group, the rows gathered for the previous group are checked and
                    ' summarised, and DtMemCalcInfo is cleared before this row is added. Header
                    ' agreement is not checked on this path. On the very first group the table is
                    ' empty, so tradeFlg keeps the value GetTradeNo returned.
                    If DtMemCalcInfo.Rows.Count > Digit0 Then

                        'データ整合性チェックを行う
                        If Not CalcDataCheck() Then
                            Return False
                        End If

                        '計算項目を求める
                        GetSummaryData()

                        'メモリクリア
                        DtMemCalcInfo.Clear()

                        '新規ヘッダの場合は、取引番号を0にする
                        tradeFlg = False

                    End If
                Else
                    '値が同じ場合
                    'ヘッダー項目の取得
                    HeaderAgreementFlg = GetHeaderItem(InputFileDr, nHeaderIndex, strItemName)

                    '取引番号項目のフラグ設定
                    tradeFlg = GetTradeNo(InputFileDr, nHeaderIndex)

                    ' Within a group, every header item other than the loop key must match.
                    ' strItemName, filled by GetHeaderItem, names the first mismatch in the
                    ' message.
                    If HeaderAgreementFlg = False Then
                        ERR_MSG = "繰返しキーが同じで、ヘッダの繰返しキー以外の項目が異なるデータが存在します。" & ControlChars.CrLf & _
                                    "行：" & InputFileDr(INPUT_ROW).ToString & ControlChars.CrLf & _
                                    "項目名：" & strItemName
                        Return False
                    End If

                End If


                '入力ファイルと発注データの突合
                If Not ExistsOrderShipData() Then

                    ' When intInputType is 2 the message has no row number. Otherwise it reads,
                    ' for example, "…5行目のデータは" followed by the text that ExistsOrderShipData left
                    ' in ERR_MSG.
                    If intInputType = 2 Then
                        ERR_MSG = "データ整合性エラー：" & ControlChars.CrLf & ERR_MSG
                    Else
                        ERR_MSG = "データ整合性エラー：" & ControlChars.CrLf & InputFileDr(INPUT_ROW).ToString & "行目のデータは" & ERR_MSG
                    End If

                    Return False
                End If

                ' The current row is added to the group only after all checks pass, so a failed
                ' row is never summarised.
                GetCalcData(InputFileDr, nHeaderIndex, tradeFlg)

                '取引番号取得時に使用する入力ファイルINDEX一時保存項目に値を設定
                GetInputFileIndex(nHeaderIndex)


                '入力ファイルINDEXを1増やす
                intInputFileIndex = intInputFileIndex + Digit1
            Next

            ' The last group never meets a following new-key row, so without this final flush its
            ' rows would never be checked or summarised.
            If DtMemCalcInfo.Rows.Count > Digit0 Then
                'データ整合性チェックを行う
                If Not CalcDataCheck() Then
                    Return False
                End If

                '計算項目を求める
                GetSummaryData()
            End If

            '20090516 欠品による整合性無視の場合に集計レコードがない不具合対応
            If DataID <> "PAC" Then
                stockOutFlag = False
                disAgreeFlag = False
            End If

            '欠品
            If stockOutFlag Then
                If MsgBox("入力ファイルに欠品があり、欠品レコードがないデータが存在します" & ControlChars.CrLf & _
                           "欠品レコードを自動作成し、このまま処理を続行してよろしいですか？", _
                           MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, _
                           "欠品レコード作成確認メッセージ") = vbYes Then
                    MsgBox("欠品レコードを作成しました", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "欠品レコード作成")
                Else
                    Return False
                End If
                'ダイアログ前面設定処理
                SetForegraoundWindowDisp()
            End If

            'データ不一致
            If disAgreeFlag Then
                If MsgBox("発注数量と入力ファイルの数量合計が一致しないデータが存在します" & ControlChars.CrLf & _
                           "処理を終了してよろしいですか？" & ControlChars.CrLf & _
                           "数量不一致：取引番号 [" & err_Trade_No & "]" & ControlChars.CrLf & _
                           "       「はい」　→処理を終了します" & ControlChars.CrLf & _
                           "       「いいえ」→数量不一致のデータが入力されます", _
                            MsgBoxStyle.YesNo + MsgBoxStyle.SystemModal, _
                            "データ不一致承認メッセージ") = vbYes Then
                    ERR_MSG = String.Empty
                    Return False
                End If
                'ダイアログ前面設定処理
                SetForegraoundWindowDisp()
            End If

            ' True is reached only after every row passes and the user has accepted any stock-out
            ' or mismatch prompt.
            Return True
        Catch ex As Exception
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Function

#End Region
End Class
