' Turns matched picking (stock-out) rows into in-memory packing detail and packing header rows,
' then recalculates order-ship detail line totals and writes them to the database in one
' transaction. InsertSTOInLoopkey builds a filter from the loop-key values, selects matching rows
' from DtMemStockOutInfo and passes them to InsertDBPackingDetailFromSTOInfo. That method adds one
' row to dtPackDetail and one to dtPackInfo for each selected row, numbering them from the shared
' LoopPackManageNo counter and from GetPackingSEQNo, which counts rows already in dtPackDetail.
' UpdateDetailLineSum reads DtMemPackingInfo, queues one UPDATE per header/line key in
' htUpdOrderShipListSQL and runs the queue through ParentDBE. The remaining members convert cell
' values without throwing, read settings tables, clear the form's tables and block some function
' keys.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.VisualBasic.Conversion
Imports Microsoft.VisualBasic.DateAndTime
Imports GrapeCity.Win.MultiRow
Imports System
Imports IT2DBEngine
Imports IT2CommonLib
Imports CyveVex
Imports IT2ShareInfo
Imports IT2InOutCtl

Partial Public Class FrmV7PickPackingDataInput
    Inherits FrmV7InputBase
    ''' <summary>
    ''' ピッキングデータDBを梱包DBに挿入するメソッド
    ''' </summary>
    ''' <param name="inputDr">入力データの行</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InsertSTOInLoopkey(ByVal inputDr As DataRow) As Integer
        Try
            ' Collects a DataTable.Select filter of the form "COL='value' AND " for each loop-key
            ' column that also exists in the stock-out table.
            Dim strChangeIndex As String = String.Empty
            Dim insertDr() As DataRow

            'メモリテーブルからループキーの"値"を取得
            For Each dr As DataRow In DtMemLoopKeyInfo.Rows
                ' Every row of DtMemLoopKeyInfo adds its own conditions, so with several rows the
                ' same column is ANDed more than once and only rows satisfying all of them match.
                For Each dc As DataColumn In DtMemLoopKeyInfo.Columns
                    Dim dbColname As String = dc.ColumnName
                    ' The c_NO column is left out, and a column is used only if DtMemStockOutInfo
                    ' has it, because Select fails on an unknown column name.
                    If dbColname <> c_NO Then
                        If DtMemStockOutInfo.Columns.Contains(dbColname) Then
                            Dim strKey As String = GetStringItem(dr(dbColname))
                            ' Single quotes are doubled so that a value such as A'B becomes
                            ' COL='A''B' and stays one literal inside the filter.
                            strChangeIndex &= dbColname & "='" & Replace(strKey, "'", "''") & "'" & " AND "
                        End If
                    End If
                Next
            Next

            ''インデックス結合した行を取得
            strChangeIndex = Microsoft.VisualBasic.Left(strChangeIndex, Len(strChangeIndex) - 5)
            ' Left drops the trailing " AND " (five characters). If no column qualified, the
            ' string is empty, Left receives a negative length and the resulting exception is
            ' rewrapped by the Catch.
            insertDr = DtMemStockOutInfo.Select(strChangeIndex)

            'メモリテーブルから行取得でない場合
            If insertDr.Length = 0 Then
                ' The three results are: 0 when no stock-out row matched the key, 2 when building
                ' packing rows failed (ERR_MSG is then set), and 1 when the rows were added.
                Return 0
            End If

            '梱包DBに挿入
            If InsertDBPackingDetailFromSTOInfo(insertDr, inputDr) = False Then
                Return 2
            End If

            Return 1
        Catch Exc As Exception
            ' The new exception carries the original message plus its stack trace as text, so
            ' callers always receive a plain Exception, not the original type.
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 直送情報でメモリテーブルを梱包テーブルに挿入するメソッド
    ''' </summary>
    ''' <param name="STODr">直送データの行</param>
    ''' <param name="inputDr">入力データの行</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InsertDBPackingDetailFromSTOInfo(ByVal STODr() As DataRow, ByVal inputDr As DataRow) As Boolean
        Try
            Dim strHeaderIndex As String = String.Empty
            Dim strDetailIndex As String = String.Empty
            ' Each stock-out row yields one packing detail row and one packing header row, and the
            ' two share a new manage number.
            For Each aRow As DataRow In STODr

                ''インデックス項目取得
                strHeaderIndex = GetStringItem(aRow(scr.getExtraValue(ex_HEADER_INDEX)))
                strDetailIndex = GetStringItem(aRow(scr.getExtraValue(ex_DETAIL_INDEX)))

                ''梱包管理番号インクリメント
                LoopPackManageNo += 1
                ' The counter is incremented before the check. A counter at 21 nines becomes 22
                ' digits and stops the loop. Rows added in earlier iterations stay in dtPackDetail
                ' and dtPackInfo.
                If LoopPackManageNo.ToString.Length > 21 Then
                    ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                    Return False
                End If

                ''梱包管理番号
                Dim strPackMNo As String = GetStringItem(LoopPackManageNo)
                ''現在日時
                Dim dtNow As DateTime = Now
                ''梱包SEQ番号
                Dim intSEQNo As Integer = GetPackingSEQNo(strHeaderIndex, strDetailIndex)

                'メモリテーブルの数量、単位数量、検品数量、検品単位数量取得
                Dim STOquant_label As String = scr.getExtraValue(ex_DETAIL_OD_QUANT)
                Dim STOUQuant_label As String = scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT)
                Dim STOquant_kennoy_label As String = scr.getExtraValue(ex_DETAIL_SHIP_QUANT)
                Dim STOUQuant_kennoy_label As String = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                ' GetDecimalItem turns DBNull or text that cannot be parsed into 0, so a missing
                ' quantity counts as zero in the subtraction below.
                Dim STOquant As Decimal = GetDecimalItem(aRow(STOquant_label))
                Dim STOUQuant As Decimal = GetDecimalItem(aRow(STOUQuant_label))
                Dim STOquant_kennoy As Decimal = GetDecimalItem(aRow(STOquant_kennoy_label))
                Dim STOUQuant_kennoy As Decimal = GetDecimalItem(aRow(STOUQuant_kennoy_label))

                ''梱包明細DB挿入行作成
                Dim newPackDetailDr As DataRow = dtPackDetail.NewRow()

                '梱包明細DBへの項目セット
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_HEADER_INDEX)) = strHeaderIndex
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_DETAIL_INDEX)) = strDetailIndex
                ' The SEQ is the count of detail rows already in dtPackDetail for this header,
                ' detail and chain, plus one. Each row is added to dtPackDetail before the next
                ' iteration, so a second row for the same key gets 2, and so on.
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_SEQ)) = intSEQNo
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_CHAIN_CD)) = strChainCode
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_USER_CD)) = strUserCode
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_MGR_NO)) = strPackMNo
                ' The stored quantity is the ordered quantity minus the inspected quantity. For
                ' example, 10 ordered and 4 inspected gives 6.
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_STO_QUANT)) = STOquant - STOquant_kennoy

                ' When the row's null flag is set, the unit quantity is stored as DBNull rather
                ' than the difference of two zero-converted values.
                If GetBoolItem(aRow(c_STO_NULL_FLAG)) Then
                    '単位数量サムがNullの場合
                    newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_STO_UNIT_QUANT)) = DBNull.Value
                Else
                    newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_STO_UNIT_QUANT)) = STOUQuant - STOUQuant_kennoy
                End If

                ' The single dtNow value is used for the update and add dates of both the detail
                ' row and the header row, so all four timestamps match.
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_UP_DATE)) = dtNow
                newPackDetailDr.Item(scr.getExtraValue(ex_PACK_D_ADD_DATE)) = dtNow

                '梱包明細DBへの行追加
                dtPackDetail.Rows.Add(newPackDetailDr)

                ' ''梱包DB挿入行作成
                Dim newPackInfoDr As DataRow = dtPackInfo.NewRow()

                '梱包DBへの項目セット
                newPackInfoDr.Item(scr.getExtraValue(ex_PACK_MGR_NO)) = strPackMNo
                newPackInfoDr.Item(scr.getExtraValue(ex_PACK_CHAIN_CD)) = strChainCode
                newPackInfoDr.Item(scr.getExtraValue(ex_PACK_USER_CD)) = strUserCode
                newPackInfoDr.Item(scr.getExtraValue(ex_PACK_UP_DATE)) = dtNow
                newPackInfoDr.Item(scr.getExtraValue(ex_PACK_ADD_DATE)) = dtNow

                '単項目の内容設定
                Dim dr() As DataRow = dtPackInfoCol.Select("REC_CODE = 0")
                ' Each settings row with REC_CODE 0 maps a packing column to a column of the input
                ' row. The input value is copied as text, with DBNull becoming an empty string.
                For Each drow As DataRow In dr
                    Dim strDBColName As String = GetStringItem(drow(c_DB_COL_NAME))
                    ' Indexing inputDr with a name it does not have throws before GetStringItem is
                    ' called, and the outer Catch rewraps that exception.
                    Dim strKeyColVal As String = GetStringItem(inputDr(GetStringItem(drow(c_KEY_COL_NAME))))
                    ' A mapping that names a column already set above, such as the chain code,
                    ' overwrites that value.
                    newPackInfoDr.Item(strDBColName) = strKeyColVal
                Next

                '相手先行項目は設定なし

                '梱包DBの行追加
                dtPackInfo.Rows.Add(newPackInfoDr)

                'SEQ番号インクリメント
                intSEQNo += 1

            Next

            ' An empty STODr array reaches this point without adding any rows and still returns
            ' True.
            Return True
        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 梱包管理番号
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPackingManageNo() As String
        ' The manage number is a 15-digit timestamp (yyMMddHHmmssfff) followed by a 5-digit
        ' serial, 20 characters in all.
        Dim strTradeNo As String = String.Empty

        Try

            'nowを既にとってあるため登録時刻と発生時刻がずれてしまうケースがある。そこで
            'もう一度nowを取り直す
            strTradeNo = DateTime.Now.ToString("yyMMddHHmmssfff")

            '連番でファイルの登録の一意性を保証する
            If save_index = strTradeNo Then
                ' save_index and Serial_No are fields that keep their values between calls. Two
                ' calls in the same millisecond give a serial of 00001 and then 00002, and a new
                ' millisecond resets the serial to 1.
                Serial_No += 1
            Else
                Serial_No = 1
                save_index = strTradeNo
            End If
            ' D5 pads the serial to five digits. A serial above 99999 within one millisecond would
            ' produce six digits and a longer number.
            strTradeNo = strTradeNo & String.Format("{0:D5}", Serial_No)

            GetPackingManageNo = strTradeNo

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 梱包ＳＥＱ番号
    ''' </summary>
    ''' <param name="H_Index">ヘッダインデックス</param>
    ''' <param name="D_Index">明細インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPackingSEQNo(ByVal H_Index As String, ByVal D_Index As String) As Integer
        Dim ds As New DataSet
        Dim sql As String

        Try
            ''梱包明細テーブルから直送データ数をカウント

            'ヘッダインデックス
            sql = scr.getExtraValue(ex_PACK_D_HEADER_INDEX) & " = '" & Replace(H_Index, "'", "''") & "'"
            'AND 明細インデックス
            sql &= " AND " & scr.getExtraValue(ex_PACK_D_DETAIL_INDEX) & " = '" & Replace(D_Index, "'", "''") & "'"
            'AND 発注チェーンコード
            sql &= " AND " & scr.getExtraValue(ex_PACK_D_CHAIN_CD) & " = '" & Replace(strChainCode, "'", "''") & "'"

            ' Only rows already in the in-memory dtPackDetail are counted. Rows already stored in
            ' the database do not affect the SEQ.
            Dim dr() As DataRow = dtPackDetail.Select(sql)
            Dim intCnt As Integer = 0

            '梱包明細にデータがなければ1をセット
            'それ以外は梱包明細の数+1
            If dr.Length = 0 Then
                ' Both branches give count plus one: no rows gives 1, and two existing rows give
                ' 3.
                intCnt = 1
            Else
                intCnt = dr.Length + 1
            End If

            GetPackingSEQNo = intCnt

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        Finally
            ' The DataSet is disposed in Finally, so this happens on both the success path and the
            ' failure path.
            ds.Dispose()
            ds = Nothing
        End Try


    End Function

    ''' <summary>
    ''' 他必須項目リスト取得
    ''' </summary>
    ''' <param name="ixmlInfoDs">他必須項目情報メモリテーブル</param>
    ''' <returns>他必須項目リスト</returns>
    ''' <remarks></remarks>
    Private Function GetOtherMustInfo(ByVal ixmlInfoDs As DataSet) As ArrayList
        Dim stCsvRowInfoAry() As DataRow = Nothing
        Dim otherMust As New ArrayList

        Try

            'メモリテーブルから行を抽出
            stCsvRowInfoAry = ixmlInfoDs.Tables(c_INPUT_DATA_MUST).Select

            ' DataTable.Select returns an array rather than Nothing, so an empty table gives an
            ' empty list here.
            If IsNothing(stCsvRowInfoAry) Then
                'メモリテーブルから行取得できない場合
                Return Nothing
            End If

            '取得行の項目名をArrayListにセット
            For j As Integer = 0 To stCsvRowInfoAry.Length - 1
                ' Each required column name is added as text, and a DBNull name becomes an empty
                ' string.
                otherMust.Add(GetStringItem(stCsvRowInfoAry(j).Item(c_MUST_COL_NAME)))
            Next

            Return otherMust
        Catch Exc As Exception
            ' Any failure, including a missing c_INPUT_DATA_MUST table (Tables returns Nothing,
            ' and Select then throws), is reported as Nothing, so callers must check for it.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    '''  使用CSVレコード行取得
    ''' </summary>
    ''' <param name="ixmlInfoDs">メモリテーブル</param>
    ''' <param name="csvHash">Csv情報格納ハッシュ</param>
    ''' <returns>true/false</returns>
    ''' <remarks></remarks>
    Private Function GetUseCSVRecordInfo(ByVal ixmlInfoDs As DataSet, ByRef csvHash As Hashtable) As Boolean
        ' Fills csvHash with one entry per record, mapping the record number (REC_NO) to its
        ' integer used flag.
        Dim stCsvRowInfoAry() As DataRow
        Dim intUsed As Integer = 0
        Dim recNo As Integer = 0
        Dim strDetailIndex As String = String.Empty

        Try

            'メモリテーブルを抽出
            stCsvRowInfoAry = ixmlInfoDs.Tables(c_CSV_RECORD_USED).Select

            If IsNothing(stCsvRowInfoAry) Then
                'メモリテーブルから行取得でない場合
                Return False
            End If

            '行分csvHashに設定
            For j As Integer = 0 To stCsvRowInfoAry.Length - 1
                recNo = GetIntegerItem(stCsvRowInfoAry(j).Item("REC_NO"))
                intUsed = GetIntegerItem(stCsvRowInfoAry(j).Item(c_USED))
                ' Hashtable.Add throws on a duplicate REC_NO. The Catch then returns False, and
                ' the entries added before the duplicate remain in csvHash.
                csvHash.Add(recNo, intUsed)
            Next

            Return True

        Catch Exc As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 梱包管理番号の最大値を取得( + "0000000000000"(13個))
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getMaxPackManageNo() As Decimal
        Dim ds As New DataSet
        Dim sql As String

        Try
            'インデックス取得SQL
            sql = "SELECT MAX(Right(" & strParentSEQ & " + 1000000000000000000000, 21)) AS INDEX_MAX "
            ' Adding 10^21 (a 1 followed by 21 zeros) and keeping the rightmost 21 characters pads
            ' the sequence to a fixed width. For example, 42 becomes twenty-one characters ending
            ' in 42, so MAX on these strings orders them like the numbers.
            sql += "FROM " & ixml.getParentTable()

            Dim inxMax As String = String.Empty
            If ParentDBE.getDataDataSet(ds, ixml.getParentTable, sql) = False Then
                ' A failed query throws with the engine's message, so the caller never receives a
                ' partial result.
                Throw New Exception("getMaxIndex:インデックス最大値取得に失敗しました" & ParentDBE.ERR_MSG)
            End If
            If ds.Tables(0).Rows.Count = 0 Then
                ' With no result row, NEW_PMNO is returned as the starting value.
                Return NEW_PMNO
            Else
                '取得行から先頭の行をとってくる
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                inxMax = GetStringItem(dr.Item("INDEX_MAX"))
                If inxMax = String.Empty Then
                    ' MAX over an empty table comes back as null, which GetStringItem turns into
                    ' an empty string, so NEW_PMNO is used here too.
                    Return NEW_PMNO
                End If

                ' Converting to Decimal removes leading zeros, so this checks the magnitude. A
                ' stored maximum of 42 gives "42", length 2, and NEW_PMNO is returned; only values
                ' of at least 10^20 are returned as they are.
                If GetDecimalItem(inxMax).ToString.Length >= 21 Then
                    Return GetDecimalItem(inxMax)
                Else
                    Return NEW_PMNO

                End If
            End If

        Catch Exc As Exception
            Throw Exc
        Finally
            ' The DataSet is disposed whether the query succeeded or threw.
            If IsNothing(ds) = False Then
                ds.Dispose()
                ds = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' 梱包管理番号の最大値取得（ 13個の0をセットしたあとの数値)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getMaxPackManageNoForDB() As Decimal
        Dim ds As New DataSet
        Dim sql As String

        Try
            'インデックス取得SQL
            sql = "SELECT MAX(Right(" & strParentSEQ & " + 1000000000000000000000, 21)) AS INDEX_MAX "
            sql += "FROM " & ixml.getParentTable()

            Dim inxMax As String = String.Empty
            If ParentDBE.getDataDataSet(ds, ixml.getParentTable, sql) = False Then
                Throw New Exception("getMaxIndexForDB:既存データインデックス最大値取得に失敗しました" & ParentDBE.ERR_MSG)
            End If
            If ds.Tables(0).Rows.Count = 0 Then
                ' This runs the same query as getMaxPackManageNo but returns the raw maximum. No
                ' row gives 0, and a null maximum also gives 0 through GetDecimalItem, with no
                ' fallback to NEW_PMNO.
                getMaxPackManageNoForDB = 0
            Else
                '取得行から先頭の行をとってくる
                Dim dr As DataRow = ds.Tables(0).Rows(0)
                getMaxPackManageNoForDB = GetDecimalItem(dr.Item("INDEX_MAX"))
            End If

        Catch Exc As Exception
            Throw Exc
        Finally
            If IsNothing(ds) = False Then
                ds.Dispose()
                ds = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' ピッキングテーブルに合計金額等を計算後更新
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UpdateDetailLineSum() As Boolean
        Try
            Dim strHeaderIndex As String = String.Empty '発注出荷DB検索用
            Dim strDetailIndex As String = String.Empty
            Dim CalClass As IT2CommonLib.IT2EXHashTable '計算用クラス

            Dim DetailSumDR() As DataRow = Nothing
            Dim strChainTaxation As String = String.Empty
            Dim decChainTaxRate As Decimal = 0
            Dim decOrgnlPrice As Decimal = 0
            Dim decSellPrice As Decimal = 0

            Dim strFirstDirect As String = String.Empty
            Dim strWhere As String = String.Empty

            Dim strSql As String = String.Empty
            Dim strPackInfoDeleteSQL As String = String.Empty

            htUpdOrderShipListSQL = New Hashtable

            '前回取得したメモリテーブル行分ループ
            For Each aRow As DataRow In DtMemPackingInfo.Select("", scr.getExtraValue(ex_HEADER_INDEX))

                ' Rows are taken sorted by header index. htUpdOrderShipListSQL is recreated on
                ' each call, so statements from an earlier run are not executed again.
                strHeaderIndex = GetStringItem(aRow(scr.getExtraValue(ex_HEADER_INDEX)))
                strDetailIndex = GetStringItem(aRow(scr.getExtraValue(ex_DETAIL_LINE_NO)))

                strChainTaxation = GetStringItem(aRow(scr.getExtraValue(ex_HEADER_TAXTYPE)))
                decChainTaxRate = GetDecimalItem(aRow(scr.getExtraValue(ex_HEADER_TAX_RATE)))
                decOrgnlPrice = GetDecimalItem(aRow(scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE)))
                decSellPrice = GetDecimalItem(aRow(scr.getExtraValue(ex_DETAIL_SELL_PRICE)))

                '出荷明細を取得する
                CalClass = New IT2CommonLib.IT2EXHashTable
                ' A new condition table is made for each row and the result array is cleared, so
                ' the header and line conditions do not carry over from the previous row.
                DetailSumDR = Nothing
                CalClass.Add(scr.getExtraValue(ex_DETAIL_HEADER_INDEX), strHeaderIndex)
                CalClass.Add(scr.getExtraValue(ex_DETAIL_LINE_NO), strDetailIndex)
                scr.setSingleDBData("DETAIL_SUM", CalClass)
                ' The "DETAIL_SUM" query is run through scr with this header and line as
                ' conditions. Only the first result row's sums are used below.
                scr.getSingleDBDataRowAry(DetailSumDR, "DETAIL_SUM")
                ' When no detail row exists, no UPDATE is queued for this header and line.
                If DetailSumDR.Length > 0 Then
                    '明細行が存在する
                    Dim STOQuantSum_LabelText As String = scr.getExtraValue(ex_DETAIL_LINE_QUANT_SUM)
                    Dim STOUnitSum_LabelText As String = scr.getExtraValue(ex_DETAIL_LINE_UNIT_SUM)
                    Dim STOKennoy_LabelText As String = scr.getExtraValue(ex_DETAIL_LINE_STO_QUANT_SUM)
                    Dim STOUnitKennoy_LabelText As String = scr.getExtraValue(ex_DETAIL_LINE_STO_UNIT_SUM)
                    Dim decQuantSum As Decimal = GetDecimalItem(DetailSumDR(0)(STOQuantSum_LabelText))
                    Dim decUnitSum As Decimal = GetDecimalItem(DetailSumDR(0)(STOUnitSum_LabelText))
                    Dim decStoSum As Decimal = GetDecimalItem(DetailSumDR(0)(STOKennoy_LabelText))
                    Dim decStoUnitSum As Decimal = GetDecimalItem(DetailSumDR(0)(STOUnitKennoy_LabelText))

                    ''行伝票額計＝原単価×数量合計（端数処理付き）
                    Dim decSalseSum As Decimal = calc.GetMoneyOfCost(decQuantSum, decOrgnlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                    ''行売上額計＝売価単価×数量合計（端数処理付き）
                    Dim decSellPriceSum As Decimal = calc.GetMoneyOfSalePrice(decQuantSum, decSellPrice, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                    ''出荷消費税
                    Dim decShipTotalVat As Decimal = calc.GetShipmentAmountOfTax(decSalseSum, strChainTaxation, decChainTaxRate, info.CHAIN_TAX_RATE, info.CHAIN_DECIMAL_TAX_CALC, info.MAX_ITEM_TAX)

                    '更新SQL作成
                    strSql = "UPDATE " & ORDERSHIP_DETAILES_TABLE_NAME & " SET "

                    ''where句作成
                    strWhere = " WHERE " & scr.getExtraValue(ex_DETAIL_HEADER_INDEX) & " = '" & Replace(strHeaderIndex, "'", "''") & "'"
                    ' Both key values have their quotes doubled before being placed in the WHERE
                    ' clause, in the same way as the in-memory filters.
                    strWhere &= " AND " & scr.getExtraValue(ex_DETAIL_LINE_NO) & " = '" & Replace(strDetailIndex, "'", "''") & "'"

                    ' The SET list is rebuilt from empty for each row. It ends without a trailing
                    ' comma because the tax column is appended last.
                    strFirstDirect = String.Empty

                    ''更新セット項目指定SQL

                    '数量合計での項目名と値を設定
                    strFirstDirect &= STOQuantSum_LabelText & " = " & decQuantSum & ","
                    '単位数量合計での項目名と値を設定
                    If GetBoolItem(aRow(c_SHIP_NULL_FLAG)) Then
                        '単位数量サムがNullの場合
                        strFirstDirect &= STOUnitSum_LabelText & " = NULL" & ","
                    Else
                        ' Decimal values are written into the SQL as literals through string
                        ' concatenation. Null-flagged unit sums are written as NULL instead.
                        strFirstDirect &= STOUnitSum_LabelText & " = " & decUnitSum & ","
                    End If

                    '検品数量合計での項目名と値を設定
                    strFirstDirect &= STOKennoy_LabelText & " = " & decStoSum & ","
                    '検品単位数量合計での項目名と値を設定
                    If GetBoolItem(aRow(c_STO_NULL_FLAG)) Then
                        '検品単位数量サムがNullの場合
                        strFirstDirect &= STOUnitKennoy_LabelText & " = NULL" & ","
                    Else
                        strFirstDirect &= STOUnitKennoy_LabelText & " = " & decStoUnitSum & ","
                    End If

                    '原単価を元にした行伝票額計
                    strFirstDirect &= scr.getExtraValue(ex_DETAIL_SA_ORG_PRICE) & " = " & decSalseSum & ","
                    '売上額の行計
                    strFirstDirect &= scr.getExtraValue(ex_DETAIL_LINE_SA_SELL_PRICE_SUM) & " = " & decSellPriceSum & ","

                    '出荷消費税
                    strFirstDirect &= scr.getExtraValue(ex_DETAIL_SHIP_TAX) & " = " & decShipTotalVat


                    'SQLの結合
                    strSql = strSql & strFirstDirect & strWhere

                    '取得行分更新SQLを作成。htUpdOrderShipListSQLに追加する。
                    '同じハッシュキーが既にある場合は追加しない
                    If Not htUpdOrderShipListSQL.Contains(strHeaderIndex & vbTab & strDetailIndex) Then
                        htUpdOrderShipListSQL.Add(strHeaderIndex & vbTab & strDetailIndex, strSql)
                    End If

                End If
            Next


            'トランザクション開始
            If ParentDBE.engineTransStart() = False Then
                ' The transaction starts only after every statement has been built, so an error
                ' while building them leaves the database untouched.
                ERR_MSG = "明細行計計算処理時のＤＢトランザクション開始処理に失敗しました。" & Chr(13) & Chr(10) & ParentDBE.ERR_MSG & Chr(13) & Chr(10)
                Return False
            End If


            '更新SQL分ループ
            For Each AIndex As String In htUpdOrderShipListSQL.Keys
                strPackInfoDeleteSQL = htUpdOrderShipListSQL.Item(AIndex).ToString

                'SQL実行
                If ParentDBE.executeSQL(strPackInfoDeleteSQL) > 0 Then
                    ERR_MSG = "明細行計計算処理時の発注出荷明細ＤＢ更新処理に失敗しました。" & Chr(13) & Chr(10) & ParentDBE.ERR_MSG
                    ParentDBE.engineTransRollBack()
                    Return False
                End If
            Next


            'コミット
            '失敗ならロールバックして終わり
            If ParentDBE.engineTransCommit = False Then
                ' A failed commit is followed by a rollback. Both outcomes return False, and a
                ' failed rollback only adds its own message to ERR_MSG.
                ERR_MSG = "明細行計計算処理時のＤＢコミット処理に失敗しました。" & Chr(13) & Chr(10) & ParentDBE.ERR_MSG & Chr(13) & Chr(10)
                'コミット失敗：ロールバック
                If ParentDBE.engineTransRollBack() = False Then
                    '失敗：既に通知するべきエラーメッセージ有り
                    ERR_MSG &= "明細行計計算処理時のＤＢロールバック処理に失敗しました。" & Chr(13) & Chr(10) & ParentDBE.ERR_MSG & Chr(13) & Chr(10)
                    Return False
                Else
                    Return False
                End If
            End If
            Return True

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 再チェック時発注出荷明細の出荷数量、ヘッダの入力完了日付をNullにする処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ReturnNoSipFix() As Boolean

        Try
            Dim strFirstDirect As String = String.Empty
            Dim strWhere As String = String.Empty
            Dim strSql As String = String.Empty
            Dim strSecondDirect As String = String.Empty

            Dim TryDBE As New IT2DBEngine.clsSQLEdit
            Dim CalClass As New IT2CommonLib.IT2EXHashTable

            'SQLの作成
            strSql = "UPDATE " & ORDERSHIP_LIST_TABLE_NAME & " SET "

            ''更新セット項目指定SQL

            '入力完了日付をNullに
            strFirstDirect = scr.getExtraValue(ex_HEADER_FIX_DATE) & " = NULL "

            ''where句作成
            CalClass.Add(scr.getExtraValue(ex_HEADER_UP_DATE), fixDate)
            ' The WHERE clause comes from makeSQLWhere with a single condition: the header update
            ' date equals the fixDate field.
            strWhere = TryDBE.makeSQLWhere(CalClass, "")

            'SQLの結合
            strSql = strSql & strFirstDirect & strWhere

            'トランザクション開始
            If ParentDBE.engineTransStart() = False Then
                ' Unlike UpdateDetailLineSum, this method does not set ERR_MSG on any failure
                ' path; it only returns False.
                Return False
            End If

            'SQL実行
            If ParentDBE.executeSQL(strSql) > 0 Then
                ' The same "greater than zero means failure" rule applies to the single UPDATE,
                ' which is rolled back.
                ParentDBE.engineTransRollBack()
                Return False

            End If

            'トランザクション終了
            If ParentDBE.engineTransCommit = False Then
                ' When the commit fails, a rollback is attempted and its result is not checked.
                ParentDBE.engineTransRollBack()
                Return False
            End If

            Return True

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try

    End Function


    ''' <summary>
    ''' テーブルのDispose
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObjectDispose()
        Try
            ' Only the references are set to Nothing; Dispose is not called. Any method that reads
            ' these tables afterwards, such as InsertSTOInLoopkey, fails with a null reference
            ' until the tables are assigned again.
            dsPackDetail = Nothing      'インデックス結合にて挿入する梱包明細DBの項目リストメモリテーブル

            dsPackInfo = Nothing        'キー結合にて挿入する梱包DBの項目リストメモリテーブル

            InputFileDt = Nothing                       ''入力ファイルをDtに移したもの
            DtOrderShipListWhereKeyInfo = Nothing       ''発注出荷DBを抽出するためのWhere句作成情報が入っている
            DtOrderShipDetailsWhereKeyInfo = Nothing    ''発注出荷明細DBを抽出するためのWhere句作成情報が入っている
            DtDelPackingDetailKey = Nothing             ''入力データの連結キーで梱包明細を削除するときのWhere句作成情報が入っている
            DtDelPackingInfoKey = Nothing               ''入力データの連結キーで梱包を削除するときのWhere句作成情報が入っている
            DtMustInfo = Nothing                        ''入力ファイルの連結キーをテキスト情報順で取得する
            DtLoopKeyInfo = Nothing                     ''入力データの連結キーをテキスト情報順で取得する
            DtHeaderItemInfo = Nothing                  ''IMNXMLに定義された必須入力項目にのみ使うメモリテーブルへのセット情報
            DtTradeNoInfo = Nothing                     ''入力データの連結キーをテキスト情報順で格納するメモリテーブルへのセット情報
            DtShipQuantInfo = Nothing                   ''EXCEL入力データの出荷数量をテキスト情報順で取得する
            DtOrderUpdateInfo = Nothing                 ''発注出荷明細DB更新用にメモリテーブルに設定した項目情報を持つマネージャ
            DtCalcColInfo = Nothing                     ''単価項目マネージャー
            DtMemLoopKeyInfo = Nothing                  ''入力データの連結キーをテキスト情報順で格納するメモリテーブル
            DtMemHeaderItemInfo = Nothing               ''入力行のメモリテーブル
            DtMemTradeNoInfo = Nothing                  ''入力行に対応する伝票情報メモリテーブル
            DtMemOrderShipInfo = Nothing                ''伝票情報に対応する発注情報メモリテーブル
            DtMemCalcInfo = Nothing                     ''発注情報に対応した発注明細情報メモリテーブル
            DtMemPackingInfo = Nothing                  ''発注出荷明細情報メモリテーブル
            DtMemStockOutInfo = Nothing                 ''メモリ上の直送テーブル

            dtRecInfo = Nothing                         ''＜ＣＳＶレコード情報＞項目記述ファイル解析用のレコード情報
            dtRecDetail = Nothing                       ''＜ＣＳＶ項目情報＞項目記述ファイル解析用のレコード情報毎の項目定義情報
            dtCsvColInfo = Nothing                      ''対象CSVの単項目定義部分
            dtCompCSV = Nothing                         ''梱包information単項目データテーブル
            dtPackInfoCol = Nothing                     ''梱包IMNXMLの単項目部分の操作マネージャー
            dtPackDetailCol = Nothing                   ''梱包Dｂ明細行IMNXMLの単項目部分の操作マネージャー
            dtPackDetail = Nothing                      ''挿入用の梱包明細情報のディテール行
            dtPackInfo = Nothing                        ''挿入用の梱包情報のディテール行

            htDelPackDetailSQL = Nothing                ''梱包明細テーブルの削除リストを格納するハッシュテーブル
            htDelPackInfoSQL = Nothing                  ''梱包テーブルの削除リストを格納するハッシュテーブル
            htUpdOrderShipListSQL = Nothing             ''発注出荷明細の更新をするハッシュテーブル
            htUpdOrderShipDetailSQL = Nothing           ''発注出荷明細の更新をするハッシュテーブル

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' NEW_DISPと同名のプロセスのウインドウを前面表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetForegraoundWindowDisp()
        Try

            '実行中のプロセスからウインドウを持つ対象プロセスを探す
            For Each Proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()
                ' Processes without a main window are skipped before the name comparison.
                If Proc.MainWindowHandle <> IntPtr.Zero Then
                    ' The name must match NEW_DISP exactly. Each matching process is brought
                    ' forward in turn, so when several match, the last one in the enumeration ends
                    ' up on top.
                    If Proc.ProcessName = NEW_DISP Then
                        SetForegroundWindow(CType(Proc.MainWindowHandle, Long))
                    End If
                End If
            Next

        Catch Exc As Exception
            Throw New Exception(Exc.Message & ControlChars.NewLine & Exc.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' オブジェクトの文字変換
    ''' オブジェクトがDBNULLの場合にはstring.empty
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns>文字列</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull becomes an empty string. Nothing makes ToString throw, and that is also
            ' caught and returns an empty string.
            If IsDBNull(obj) Then
                Return String.Empty
            End If

            Return obj.ToString

        Catch Exc As Exception
            Return String.Empty

        End Try
    End Function

    ''' <summary>
    ''' オブジェクトのDECIMAL変換
    ''' オブジェクトがDBEXCEPTION、またはDBNULLの場合0
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns>DECIMAL型数</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        Try
            Dim dec As Decimal = 0

            If IsDBNull(obj) Then
                Return 0
            End If

            ' With Option Strict Off, obj is converted to text and parsed. For example, "12.50"
            ' gives 12.5, while "abc" or Nothing gives 0, so a bad value can look the same as a
            ' real zero.
            If Decimal.TryParse(obj, dec) Then
                Return CType(dec, Decimal)
            Else
                Return 0
            End If

        Catch Exc As Exception
            Return 0

        End Try
    End Function

    ''' <summary>
    ''' オブジェクトのINTEGER変換
    ''' オブジェクトがDBEXCEPTION、またはDBNULLの場合0
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns>整数型数</returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim int As Integer = 0

            If IsDBNull(obj) Then
                Return 0
            End If

            ' Integer.TryParse does not accept fractions, so "12.5" gives 0 rather than 12 or 13.
            If Integer.TryParse(obj, int) Then
                Return CType(int, Integer)
            Else
                Return 0
            End If

        Catch Exc As Exception
            Return 0

        End Try
    End Function

    ''' <summary>
    ''' オブジェクトのBOOLEAN変換
    ''' オブジェクトがDBEXCEPTION、またはDBNULLの場合FALSE
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns>BOOLEAN型</returns>
    ''' <remarks></remarks>
    Private Function GetBoolItem(ByVal obj As Object) As Boolean
        Try
            Dim bln As Boolean = False

            If IsDBNull(obj) Then
                Return False
            End If

            ' Boolean.TryParse accepts only the words True or False, in any letter case. "1" or
            ' "yes" therefore gives False, while a Boolean True value converts to "True" and
            ' parses.
            If Boolean.TryParse(obj, bln) Then
                Return CType(bln, Boolean)
            Else
                Return False
            End If

        Catch Exc As Exception
            Return False

        End Try
    End Function

    ''' <summary>
    ''' F4キーの使用不許可
    ''' </summary>
    ''' <param name="msg">Message構造体をバッファリングする場所</param>
    ''' <param name="keyData">キーバッファ。特殊キーはKeysの列挙定数が入っている</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' KeyPreview is switched off while a key is handled and switched back on in Finally,
            ' even when the handling throws.
            Me.KeyPreview = False
            Select Case keyData
                ' Returning True marks F4 and F10 as handled, so the base form never sees them.
                ' Because keyData includes modifier keys, Shift+F4 does not match and is passed to
                ' the base class.
                Case Keys.F4     'F4キーイベント
                    Return True
                Case Keys.F10     'F10キーイベント
                    Return True
                Case Keys.F12   'F12キーイベント 終了

                    ' F12 closes the form and is also reported as handled.
                    Me.Close()
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select
        Catch Exc As Exception
            ' A failure is shown to the user in a message box instead of being rethrown, and
            ' returning False reports the key as not handled.
            MsgBox("画面処理に失敗しました" & Chr(13) & Chr(10) & Exc.Message & Chr(13) & Chr(10) & Exc.StackTrace _
                   , MsgBoxStyle.Exclamation, Me.Text)
            Return False
        Finally
            Me.KeyPreview = True
        End Try

    End Function
End Class
