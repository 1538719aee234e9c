' Turns the rows of a loaded input file into packing data and then into SQL text that updates
' order-shipment header and detail rows. GetDBInsertDataProc walks the input rows in file order
' and passes each to InsertPackingInfoData. That method adds one packing-detail row per input row
' and a packing-info row whenever a new packing management number is issued. DBUpdateProc then
' walks the packing rows grouped by header, totals them per header, and stores one UPDATE
' statement per detail key and per header in two hashtables instead of executing them. Any failure
' is rethrown as a plain Exception whose message carries the original message and stack trace.
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2CommonLib
Imports GrapeCity.Win.MultiRow
Imports SelsaRex
Imports IT2History
Imports IT2InOutCtl

Partial Public Class FrmV7PickPackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase

#Region "ロードイベント"

    ''' <summary>
    ''' Builds the WHERE body that identifies packing-detail rows, taking the key columns and their
    ''' order from the rows of DtDelPackingDetailKey.
    ''' </summary>
    Private Function GetPackingDetailWhereString(ByVal index As String, ByVal detail_index As String) As String
        Try
            ' The function name serves as the result variable, so each pass of the loop appends to
            ' it.
            GetPackingDetailWhereString = String.Empty

            '検索条件
            For Each dr As DataRow In DtDelPackingDetailKey.Rows
                ' The key type picks the value: 0 is the header index, 1 the detail index, 2 the
                ' chain code and 3 the user code. Only these four types supply a value after the
                ' equals sign.
                Dim keyType As Integer = GetIntegerItem(dr(c_KEY_TYPE))
                GetPackingDetailWhereString += GetStringItem(dr(c_KEY_COL_NAME)) & " = "

                ' データテーブルの型によって処理を分ける
                Select Case keyType
                    Case 0
                        GetPackingDetailWhereString += QuoteSqlText(index)
                    Case 1
                        GetPackingDetailWhereString += QuoteSqlText(detail_index)
                    Case 2
                        GetPackingDetailWhereString += QuoteSqlText(strChainCode)
                    Case 3
                        GetPackingDetailWhereString += QuoteSqlText(strUserCode)
                End Select

                ' Each pair ends with the five-character " AND ", and the step after the loop cuts
                ' the last five characters. Two key rows A and B give "A = 'x' AND B = 'y'". The
                ' key table needs at least one row: with none, Strings.Left gets a length of -5
                ' and throws, and the Catch rethrows.
                GetPackingDetailWhereString += " AND " '検索情報テーブルのINDEX2(型)により
            Next

            ' Andをカッット
            GetPackingDetailWhereString = Strings.Left(GetPackingDetailWhereString, Len(GetPackingDetailWhereString) - 5)

        Catch ex As Exception
            ' Rethrowing as a new Exception loses the original exception type, so callers can only
            ' tell failures apart by message text.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Same pattern as GetPackingDetailWhereString, but over DtDelPackingInfoKey. Key type 1 takes
    ''' the management number here, and type 0 supplies no value.
    ''' </summary>
    Private Function GetPackingInfoWhereString(ByVal manageNo As String) As String
        Try
            GetPackingInfoWhereString = String.Empty

            '検索条件
            For Each dr As DataRow In DtDelPackingInfoKey.Rows
                Dim keyType As Integer = GetIntegerItem(dr(c_KEY_TYPE))
                GetPackingInfoWhereString += GetStringItem(dr(c_KEY_COL_NAME)) & " = "

                ' データテーブルの型によって処理を分ける
                Select Case keyType
                    Case 1
                        GetPackingInfoWhereString += QuoteSqlText(manageNo)
                    Case 2
                        GetPackingInfoWhereString += QuoteSqlText(strChainCode)
                    Case 3
                        GetPackingInfoWhereString += QuoteSqlText(strUserCode)
                End Select

                ' As in the detail version, the trailing " AND " is cut after the loop, so at
                ' least one key row is needed.
                GetPackingInfoWhereString += " AND " ' 検索情報テーブルのINDEX2(型)により
            Next

            ' Andをカッット
            GetPackingInfoWhereString = Strings.Left(GetPackingInfoWhereString, Len(GetPackingInfoWhereString) - 5)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only after every input row has been turned into packing data. An Exit Function
    ''' path returns False, the default value of a Boolean Function.
    ''' </summary>
    Private Function GetDBInsertDataProc() As Boolean
        Try
            ' One-based counter. Each ARRAY_INPUTFILE_* array is read at lngLoopCount - 1, so
            ' those arrays must run parallel to InputFileDt.Rows in the same order.
            Dim lngLoopCount As Integer = 1                             'ループのカウント
            Dim PreviousPackingNo As String = String.Empty              '判定用前梱包番号
            Dim PreviousPackManageNo As String = String.Empty           '判定用前梱包管理番号
            Dim CurrentHeader As String = String.Empty                  '現行ヘッダー番号
            Dim CurrentDetail As String = String.Empty                  '現行明細番号
            Dim PreviousDataRow As DataRow = Nothing

            ' Loopinfoテーブルを参照（DB登録情報１）
            DtMemLoopKeyInfo.Rows.Clear()

            '梱包管理番号をゲットする
            LoopPackManageNo = getMaxPackManageNo()
            ' NEW_PMNO_DB keeps the starting maximum, while LoopPackManageNo is raised by
            ' InsertPackingInfoData for each new package.
            NEW_PMNO_DB = LoopPackManageNo

            For Each drInputFile As DataRow In InputFileDt.Rows

                ' The record code decides how InsertPackingInfoData numbers packages, and which
                ' column-mapping rows it uses.
                Dim recCode As Integer = GetIntegerItem(ARRAY_INPUTFILE_REC_CODE(lngLoopCount - 1))

                ' When no loop key is found, PreviousPackingNo becomes the text "0". The next
                ' record-code-1 row then differs from it unless its own pack number is "0", so it
                ' gets a fresh management number. If InsertSTOInLoopkey returns 2, the method
                ' leaves with False.
                If Me.GetLoopKey(drInputFile, recCode) = False Then

                    '更新前パッキングNO
                    PreviousPackingNo = 0

                    '更新前のデータを取得
                    If lngLoopCount = 1 Then
                        ' The first row has no earlier row, so it is handed in as its own previous
                        ' row. Later rows hand in the row processed just before them.
                        PreviousDataRow = drInputFile
                    End If

                    '該当レコードがなかった場合Loopinfoに新規データ登録
                    If Me.InsertSTOInLoopkey(PreviousDataRow) = 2 Then Exit Function

                End If

                CurrentHeader = ARRAY_INPUTFILE_INDEX(lngLoopCount - 1).ToString
                CurrentDetail = ARRAY_INPUTFILE_INDEX_CHILD(lngLoopCount - 1).ToString
                ' PreviousPackingNo and PackingManageNo are passed ByRef, so each call leaves the
                ' current pack number and management number in them for the next row. This lets
                ' consecutive record-code-1 rows with the same pack number share one management
                ' number. A False result means ERR_MSG was set.
                If Me.InsertPackingInfoData(drInputFile, lngLoopCount, CurrentHeader, CurrentDetail, recCode, PreviousPackingNo, PackingManageNo) = False Then Exit Function

                ' Set after the insert, so on the next pass PreviousDataRow is the row before the
                ' one being checked.
                PreviousDataRow = drInputFile

                lngLoopCount += 1
            Next

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Builds UPDATE statements without running them. Detail statements go into
    ''' htUpdOrderShipDetailSQL and header statements into htUpdOrderShipListSQL. It returns True
    ''' even when DtMemPackingInfo is empty, and in that case no header statement is added.
    ''' </summary>
    Private Function DBUpdateProc() As Boolean
        Try
            Dim CurrentHeader As String = String.Empty                  '現行ヘッダー番号
            Dim PreviousHeader As String = String.Empty                 '判定用前ヘッダー番号
            Dim CurrentDetail As String = String.Empty                  '現行明細番号
            Dim i As Integer = 1
            Dim tmpSQL As String = String.Empty
            Dim tmpSet As String = String.Empty
            Dim tmpwhere As String = String.Empty
            ' One timestamp is taken for the whole call, so every statement and fixDate carry the
            ' same update time.
            Dim cu_time As DateTime = Now()
            Dim TotalQuant As Decimal = 0
            Dim TotalUnitQuant As Decimal = 0
            Dim TotalOrignlPrice As Decimal = 0
            Dim TotalSellPrice As Decimal = 0
            Dim TotalShipTax As Decimal = 0
            Dim PreviousDataRow As DataRow = Nothing
            Dim StrTaxtype As String = String.Empty
            Dim DecTaxrate As Decimal = 0
            Dim shipTaxtotal As Decimal
            Dim sngOdQuant As Decimal
            Dim sngOdUnitQuant As Decimal
            Dim sngShipQuant As Decimal
            Dim sngShipUnitQuant As Decimal
            Dim sngStoShipQuant As Decimal
            Dim sngStoShipUnitQuant As Decimal
            Dim ValOverQuant As Decimal
            Dim ValOverUnitQuant As Decimal
            Dim valOrignlPrice As Decimal
            Dim valSellPrice As Decimal
            Dim valShipTax As Decimal
            Dim strStoWhere As String

            fixDate = cu_time

            ' An empty filter with a sort on the header index puts rows of the same header next to
            ' each other. A change of header therefore ends a group. For sorted headers A, A, B,
            ' the third row flushes A's totals from rows one and two, and the loop's end flushes
            ' B.
            For Each drPackingInfo As DataRow In DtMemPackingInfo.Select("", scr.getExtraValue(ex_HEADER_INDEX))

                ' ヘッダーID更新フラグをクリア
                Dim doListUpdate As Boolean = False

                ' After the loop these still hold the last row's tax type and rate, which the
                ' final header flush uses.
                StrTaxtype = GetStringItem(drPackingInfo(scr.getExtraValue(ex_HEADER_TAXTYPE)))
                DecTaxrate = GetDecimalItem(drPackingInfo(scr.getExtraValue(ex_HEADER_TAX_RATE)))

                ' ヘッダーインデックスを取得
                CurrentHeader = GetStringItem(drPackingInfo(scr.getExtraValue(ex_HEADER_INDEX)))
                ' 詳細インデックスを取得
                CurrentDetail = GetStringItem(drPackingInfo(scr.getExtraValue(ex_DETAIL_INDEX)))

                ' 現行と前ヘッダーインデックスを比較（１件目は除く）
                If i <> 1 Then
                    ' The first row is skipped because PreviousHeader is still empty and there is
                    ' no finished group to flush.
                    If CurrentHeader <> PreviousHeader Then
                        ' 現行と前ヘッダーインデックスが等しくない場合、一覧テーブル更新SQL文を作成
                        ' 更新
                        doListUpdate = True
                    End If
                End If

                ' Writes the header statement for the group that just ended, before the current
                ' row's amounts are added to the totals.
                If doListUpdate Then
                    ' 更新SQL文の設定
                    ' update文
                    tmpSQL = "UPDATE " & ORDERSHIP_LIST_TABLE_NAME & " SET "

                    ' where
                    tmpwhere = " WHERE " & scr.getExtraValue(ex_HEADER_INDEX) & " = " & QuoteSqlText(PreviousHeader)

                    ' Tax type and rate come from PreviousDataRow, the last row of the finished
                    ' group, not from the current row.
                    shipTaxtotal = calc.GetShipmentAmountOfTaxTotal(TotalOrignlPrice, TotalShipTax, GetStringItem(PreviousDataRow(scr.getExtraValue(ex_HEADER_TAXTYPE))), GetDecimalItem(PreviousDataRow(scr.getExtraValue(ex_HEADER_TAX_RATE))), info.CHAIN_TAX_RATE, info.CHAIN_DECIMAL_TAXSUM_CALC, info.MAX_TAX_TOTAL)

                    tmpSet = String.Empty

                    ' 受注更新情報テーブルから
                    For Each DrOrderUpdateInfo As DataRow In DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 0")
                        ' Rows with INPUT_DB_RELATION 0 name the header columns to copy. Their
                        ' values are read from the group's last row, and an empty value is written
                        ' as NULL.
                        Dim DbColname As String = GetStringItem(DrOrderUpdateInfo(c_DB_COL_NAME))
                        Dim type As Integer = GetIntegerItem(DrOrderUpdateInfo(c_ITEM_ATTRIBUTE))
                        Dim keyword As String = GetStringItem(PreviousDataRow(DbColname))

                        If keyword = String.Empty Then
                            tmpSet += DbColname & " = NULL,"
                        Else
                            ' Attribute 0 is quoted as text. Other attributes are written as a
                            ' bare number when the value parses, and quoted otherwise.
                            tmpSet += DbColname & " = " & ToSqlValue(keyword, type) & ","
                        End If

                    Next

                    ' Only the quantity total is rounded by getQuantTotal. The unit-quantity and
                    ' amount totals are written unrounded.
                    tmpSet += scr.getExtraValue(ex_HEADER_QUANT_TOTAL) + " = " & getQuantTotal(TotalQuant) & ","
                    ' The NULL choice follows the ship-null flag of the group's last row only.
                    If GetBoolItem(PreviousDataRow(c_SHIP_NULL_FLAG)) Then
                        tmpSet += scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) + " = NULL,"
                    Else
                        tmpSet += scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) + " = " + CStr(TotalUnitQuant) + ","
                    End If
                    tmpSet += scr.getExtraValue(ex_HEADER_ORIGNL_PRICE_TOTAL) + " = " + CStr(TotalOrignlPrice) + ","
                    tmpSet += scr.getExtraValue(ex_HEADER_SELL_PRICE_TOTAL) + " = " + CStr(TotalSellPrice) + ","
                    tmpSet += scr.getExtraValue(ex_HEADER_SHIP_TAX_TOTAL) + " = " + CStr(shipTaxtotal) + ","
                    tmpSet += scr.getExtraValue(ex_HEADER_FIX_DATE) + " = '" + CStr(cu_time) + "',"
                    tmpSet += scr.getExtraValue(ex_HEADER_UP_DATE) + " = '" + CStr(cu_time) + "'"

                    tmpSQL += tmpSet + tmpwhere

                    ' Only the first statement for a header is kept, including any entry added
                    ' earlier in the same hashtable.
                    If Not htUpdOrderShipListSQL.Contains(PreviousHeader) Then
                        htUpdOrderShipListSQL.Add(PreviousHeader, tmpSQL)
                    End If

                    ' 一覧用項目を初期化
                    TotalQuant = 0
                    ' The totals are cleared before the current row is added, because that row
                    ' opens the next group.
                    TotalUnitQuant = 0
                    TotalOrignlPrice = 0
                    TotalSellPrice = 0
                    TotalShipTax = 0

                End If

                ' 更新SQL文の設定
                tmpSQL = "UPDATE " & ORDERSHIP_DETAILES_TABLE_NAME & " SET "
                ' Each detail statement is keyed by header index and detail index together.
                tmpwhere = " WHERE " & scr.getExtraValue(ex_DETAIL_HEADER_INDEX) & " = " & QuoteSqlText(CurrentHeader)
                tmpwhere += " AND " & scr.getExtraValue(ex_DETAIL_INDEX) & " = " & QuoteSqlText(CurrentDetail)

                Dim strOdQuant As String = scr.getExtraValue(ex_DETAIL_OD_QUANT)
                Dim strOdUnitQuant As String = scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT)
                Dim strShipQuant As String = scr.getExtraValue(ex_DETAIL_SHIP_QUANT)
                Dim strShipUnitQuant As String = scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                Dim strOverQuant As String = scr.getExtraValue(ex_DETAIL_STO_QUANT)
                Dim strOverUnitQuant As String = scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)

                sngShipQuant = GetDecimalItem(drPackingInfo(strShipQuant))
                sngShipUnitQuant = GetDecimalItem(drPackingInfo(strShipUnitQuant))
                ' By default the over quantities come from the packing row's stock-out columns.
                ValOverQuant = GetDecimalItem(drPackingInfo(strOverQuant))
                ValOverUnitQuant = GetDecimalItem(drPackingInfo(strOverUnitQuant))
                Dim quantOrignlPrice As Decimal = GetDecimalItem(drPackingInfo(scr.getExtraValue(ex_DETAIL_ORIGNL_PRICE)))
                Dim quantSellPrice As Decimal = GetDecimalItem(drPackingInfo(scr.getExtraValue(ex_DETAIL_SELL_PRICE)))

                'この部分は出荷数量を変えた時 %%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%%
                strStoWhere = scr.getExtraValue(ex_HEADER_INDEX) & " = " & QuoteSqlText(CurrentHeader)
                strStoWhere += " AND " & scr.getExtraValue(ex_DETAIL_INDEX) & " = " & QuoteSqlText(CurrentDetail)
                ' When stock-out rows match this header and detail, each match replaces the over
                ' quantities with order quantity minus stock-out ship quantity, so the last match
                ' wins. For an order of 10 with 7 shipped, the over quantity is 3.
                Dim tmpar() As DataRow = DtMemStockOutInfo.Select(strStoWhere)
                If tmpar.Length <> 0 Then
                    For Each dr As DataRow In tmpar
                        sngOdQuant = GetDecimalItem(dr(strOdQuant))
                        sngOdUnitQuant = GetDecimalItem(dr(strOdUnitQuant))
                        sngStoShipQuant = GetDecimalItem(dr(strShipQuant))
                        sngStoShipUnitQuant = GetDecimalItem(dr(strShipUnitQuant))

                        ValOverQuant = sngOdQuant - sngStoShipQuant
                        ValOverUnitQuant = sngOdUnitQuant - sngStoShipUnitQuant
                    Next
                End If

                '  原単価を求める
                valOrignlPrice = calc.GetMoneyOfCost(sngShipQuant, quantOrignlPrice, _
                                        info.CHAIN_CAL_ORIGNL_PRICE, _
                                        info.MAX_AMOUNT_ORIGNL_PRICE)

                ' 売単価を求める
                valSellPrice = calc.GetMoneyOfSalePrice(sngShipQuant, quantSellPrice, _
                                            info.CHAIN_CAL_SELL_PRICE, _
                                            info.MAX_AMOUNT_SELL_PRICE)
                ' The line tax is computed from the cost amount (valOrignlPrice), not from the
                ' sell amount.
                valShipTax = calc.GetShipmentAmountOfTax(valOrignlPrice, StrTaxtype, DecTaxrate, info.CHAIN_TAX_RATE, _
                                        info.CHAIN_DECIMAL_TAX_CALC, info.MAX_ITEM_TAX)
                tmpSet = String.Empty

                ' 受注更新情報テーブルから
                For Each DrOrderUpdateInfo As DataRow In DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 1")
                    Dim DbColname As String = GetStringItem(DrOrderUpdateInfo(c_DB_COL_NAME))
                    Dim type As Integer = GetIntegerItem(DrOrderUpdateInfo(c_ITEM_ATTRIBUTE))
                    ' Rows with INPUT_DB_RELATION 1 name the detail columns. Their values come
                    ' from the current packing row.
                    Dim keyword As String = GetStringItem(drPackingInfo(DbColname))

                    If keyword = String.Empty Then
                        tmpSet += DbColname & " = NULL,"
                    Else
                        tmpSet += DbColname & " = " & ToSqlValue(keyword, type) & ","
                    End If
                Next

                tmpSet += strShipQuant + " = " & sngShipQuant & ","
                If GetBoolItem(drPackingInfo(c_SHIP_NULL_FLAG)) Then
                    tmpSet += strShipUnitQuant + " = NULL,"
                Else
                    tmpSet += strShipUnitQuant + " = " & sngShipUnitQuant & ","
                End If
                ' The over quantity written here is either the packing-row value or the
                ' stock-out-derived value from above.
                tmpSet += strOverQuant + " = " & ValOverQuant & ","
                ' The stock-out unit quantity has its own null flag, separate from the ship-null
                ' flag used for the ship unit quantity.
                If GetBoolItem(drPackingInfo(c_STO_NULL_FLAG)) Then
                    tmpSet += strOverUnitQuant + " = NULL,"
                Else
                    tmpSet += strOverUnitQuant + " = " & ValOverUnitQuant & ","
                End If
                tmpSet += scr.getExtraValue(ex_DETAIL_SA_ORG_PRICE) + " = " + CStr(valOrignlPrice) + ","
                tmpSet += scr.getExtraValue(ex_DETAIL_SA_SELL_PRICE) + " = " + CStr(valSellPrice) + ","
                tmpSet += scr.getExtraValue(ex_DETAIL_SHIP_TAX) + " = " + CStr(valShipTax) + ","
                tmpSet += scr.getExtraValue(ex_DETAIL_UP_DATE) + " = '" + CStr(cu_time) + "'"

                tmpSQL += tmpSet + tmpwhere

                ' The key is header index and detail index joined as text with a tab between
                ' them. Only the first statement for a key is kept.
                If Not htUpdOrderShipDetailSQL.Contains(CurrentHeader & vbTab & CurrentDetail) Then
                    htUpdOrderShipDetailSQL.Add(CurrentHeader & vbTab & CurrentDetail, tmpSQL)
                End If

                ' Totals grow only after any flush, so each row counts toward its own header.
                TotalQuant += sngShipQuant
                TotalUnitQuant += sngShipUnitQuant
                TotalOrignlPrice += valOrignlPrice
                TotalSellPrice += valSellPrice
                TotalShipTax += valShipTax

                ' 更新前ヘッダー番号に現在の番号を設定
                PreviousHeader = CurrentHeader
                PreviousDataRow = drPackingInfo

                ' The counter only marks the first row, so that it skips the header-change check.
                i += 1

            Next

            ' 受注更新情報
            If PreviousDataRow Is Nothing = False Then
                ' 更新SQL文の設定
                tmpSQL = "UPDATE " & ORDERSHIP_LIST_TABLE_NAME & " SET "

                ' where
                tmpwhere = " WHERE " & scr.getExtraValue(ex_HEADER_INDEX) & " = " & QuoteSqlText(PreviousHeader)

                ' Final flush for the last header group, which the loop never closes. StrTaxtype
                ' and DecTaxrate hold the same row's values that PreviousDataRow would give.
                shipTaxtotal = calc.GetShipmentAmountOfTaxTotal(TotalOrignlPrice, TotalShipTax, StrTaxtype, DecTaxrate, info.CHAIN_TAX_RATE, info.CHAIN_DECIMAL_TAXSUM_CALC, info.MAX_TAX_TOTAL)

                tmpSet = String.Empty

                ' 受注更新情報テーブルから
                For Each DrOrderUpdateInfo As DataRow In DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 0")
                    Dim DbColname As String = GetStringItem(DrOrderUpdateInfo(c_DB_COL_NAME))
                    Dim type As Integer = GetIntegerItem(DrOrderUpdateInfo(c_ITEM_ATTRIBUTE))
                    Dim keyword As String = GetStringItem(PreviousDataRow(DbColname))

                    If keyword = String.Empty Then
                        tmpSet += DbColname & " = NULL,"
                    Else
                        tmpSet += DbColname & " = " & ToSqlValue(keyword, type) & ","
                    End If
                Next

                ' Same column layout as the in-loop header statement, so both paths produce
                ' matching SQL for a header.
                tmpSet += scr.getExtraValue(ex_HEADER_QUANT_TOTAL) + " = " & getQuantTotal(TotalQuant) & ","
                If GetBoolItem(PreviousDataRow(c_SHIP_NULL_FLAG)) Then
                    tmpSet += scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) + " = NULL,"
                Else
                    tmpSet += scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) + " = " + CStr(TotalUnitQuant) + ","
                End If

                tmpSet += scr.getExtraValue(ex_HEADER_ORIGNL_PRICE_TOTAL) + " = " + CStr(TotalOrignlPrice) + ","
                tmpSet += scr.getExtraValue(ex_HEADER_SELL_PRICE_TOTAL) + " = " + CStr(TotalSellPrice) + ","
                tmpSet += scr.getExtraValue(ex_HEADER_SHIP_TAX_TOTAL) + " = " + CStr(shipTaxtotal) + ","
                tmpSet += scr.getExtraValue(ex_HEADER_FIX_DATE) + " = '" + CStr(cu_time) + "',"
                tmpSet += scr.getExtraValue(ex_HEADER_UP_DATE) + " = '" + CStr(cu_time) + "'"

                tmpSQL += tmpSet + tmpwhere

                ' If the last header already has an entry, this statement is dropped.
                If Not htUpdOrderShipListSQL.Contains(PreviousHeader) Then
                    htUpdOrderShipListSQL.Add(PreviousHeader, tmpSQL)
                End If
            End If

            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Wraps text in single quotes and doubles any embedded quote, so it's becomes 'it''s'. Nothing
    ''' becomes ''.
    ''' </summary>
    Private Function QuoteSqlText(ByVal value As String) As String
        If value Is Nothing Then value = String.Empty
        Return "'" & value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Type 0 always yields quoted text. Any other type gives an unquoted invariant-culture number
    ''' when the text parses, so "1,234.5" becomes 1234.5. Text that does not parse falls back to
    ''' quoted text.
    ''' </summary>
    Private Function ToSqlValue(ByVal keyword As String, ByVal type As Integer) As String
        If type = 0 Then Return QuoteSqlText(keyword)
        Dim num As Decimal
        If Decimal.TryParse(keyword, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, num) Then
            Return num.ToString(Globalization.CultureInfo.InvariantCulture)
        End If
        Return QuoteSqlText(keyword)
    End Function

    ''' <summary>
    ''' Rounds a quantity total by the chain setting CHAIN_CAL_QUANT_TOTAL. Setting 1 rounds down
    ''' (-2.5 to -3), setting 2 rounds up, and any other setting rounds half away from zero.
    ''' </summary>
    Private Function getQuantTotal(ByVal valTotalQuant As Decimal) As Decimal
        Try
            Select Case info.CHAIN_CAL_QUANT_TOTAL

                Case 1
                    valTotalQuant = Math.Floor(valTotalQuant)
                Case 2
                    valTotalQuant = Math.Ceiling(valTotalQuant)
                Case Else
                    ' Adding half with the value's sign, then truncating, gives 2.5 to 3, 2.4 to 2
                    ' and -2.5 to -3. The arithmetic runs in Double before the result returns to
                    ' Decimal.
                    valTotalQuant = Fix((CDbl(valTotalQuant)) + 0.5# * Math.Sign(valTotalQuant))
            End Select


            Return valTotalQuant

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Adds one packing-detail row for an input row, and a packing-info row whenever a new
    ''' management number is issued. packingNo and packManageNo carry state between calls from
    ''' GetDBInsertDataProc. It returns False, with ERR_MSG set, when the management number grows
    ''' past 21 characters.
    ''' </summary>
    Private Function InsertPackingInfoData(ByVal dr As DataRow, ByVal fileLineNo As Integer, ByVal H_Index As String, ByVal D_Index As String, ByVal recCode As Integer, ByRef packingNo As String, ByRef packManageNo As String) As Boolean

        Try
            Dim cu_time As DateTime = Now()
            Dim chk_packmanage_flg As Boolean = False
            Dim SeqNo As Integer

            Dim drPackDetail As DataRow '梱包明細
            Dim drPackInfo As DataRow   '梱包情報

            Dim strTmpPackingNo As String = String.Empty

            ' レコード識別区分が「1」か？
            If recCode = 1 Then
                '梱包番号が異なっていれば自動採番（梱包情報）
                strTmpPackingNo = GetStringItem(dr(scr.getExtraValue(ex_PACK_NO)))
                ' A record-code-1 row whose pack number equals the previous one reuses
                ' packManageNo and adds no packing-info row.
                If packingNo <> strTmpPackingNo Then
                    packingNo = strTmpPackingNo
                    LoopPackManageNo += 1
                    ' The limit is on the length of the number's text: 21 digits pass and 22 fail.
                    If LoopPackManageNo.ToString.Length > 21 Then
                        ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                        Return False
                    End If
                    packManageNo = GetStringItem(LoopPackManageNo)
                    chk_packmanage_flg = True
                End If
            Else

                ' それ以外の場合フラグの初期化
                packingNo = String.Empty

                ' 梱包管理番号を採番（梱包情報）
                LoopPackManageNo += 1
                ' Other record codes always take a new management number. Clearing packingNo first
                ' makes the next record-code-1 row start a new package too.
                If LoopPackManageNo.ToString.Length > 21 Then
                    ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                    Return False
                End If
                packManageNo = GetStringItem(LoopPackManageNo)

                chk_packmanage_flg = True

            End If

            '梱包明細用連番を取得
            SeqNo = GetPackingSEQNo(H_Index, D_Index)

            ' 梱包明細にデータを追加する

            drPackDetail = dtPackDetail.NewRow

            ' The header index, detail index and sequence number tie the detail row to its order
            ' line. The claim code is read from the parallel array at fileLineNo - 1.
            drPackDetail(scr.getExtraValue(ex_PACK_D_HEADER_INDEX)) = H_Index
            drPackDetail(scr.getExtraValue(ex_PACK_D_DETAIL_INDEX)) = D_Index
            drPackDetail(scr.getExtraValue(ex_PACK_D_SEQ)) = SeqNo
            drPackDetail(scr.getExtraValue(ex_PACK_D_CHAIN_CD)) = strChainCode
            drPackDetail(scr.getExtraValue(ex_PACK_D_USER_CD)) = ARRAY_INPUTFILE_CLAIM_CD(fileLineNo - 1)
            drPackDetail(scr.getExtraValue(ex_PACK_D_MGR_NO)) = packManageNo
            drPackDetail(scr.getExtraValue(ex_PACK_D_UP_DATE)) = cu_time
            drPackDetail(scr.getExtraValue(ex_PACK_D_ADD_DATE)) = cu_time

            Dim ArrayInputPackDetail() As DataRow

            ' Mapping rows for this record code and for code 9 (which applies to every record
            ' code) list which input column fills which packing-detail column.
            ArrayInputPackDetail = dtPackDetailCol.Select("REC_CODE = " & recCode & " OR REC_CODE = " & 9)
            Dim intLoopCnt As Integer = 0
            Dim dr2 As DataRow
            Dim DbColname As String
            Dim keystrname As String
            Dim keyword As String
            Dim dc As DataColumn
            Dim stype As String
            Dim valINT As Integer
            Dim valDEC As Decimal

            While intLoopCnt < ArrayInputPackDetail.Length

                ' 検索情報用データテーブル
                dr2 = ArrayInputPackDetail(intLoopCnt)

                ' DB列名
                DbColname = GetStringItem(dr2(c_DB_COL_NAME))
                ' 検索キー項目
                keystrname = GetStringItem(dr2(c_KEY_COL_NAME))
                ' キーワード
                keyword = GetStringItem(dr(keystrname))

                ' データテーブルの列情報を取得
                If dtPackDetail.Columns.Contains(DbColname) = True Then
                    ' Mapping rows naming a column missing from dtPackDetail are skipped.
                    dc = dtPackDetail.Columns(DbColname)
                    ' データタイプを取得（比較用にString型に変換）
                    ' 値が'NULLまたは空の場合
                    If IsDBNull(dr(keystrname)) = True OrElse keyword = String.Empty Then
                        ' Both DBNull and empty text are stored as DBNull.
                        drPackDetail(DbColname) = DBNull.Value
                    Else
                        ' 値が'NULLでない場合
                        stype = dc.DataType.ToString

                        '値が空でない場合、データタイプによってセットする
                        If stype = Type.GetType("System.String").ToString Then
                            '  文字列型
                            drPackDetail(DbColname) = keyword

                        ElseIf stype = Type.GetType("System.Int16").ToString OrElse _
                               stype = Type.GetType("System.Int32").ToString OrElse _
                               stype = Type.GetType("System.Int64").ToString Then
                            '  整数型（short, int, long)
                            valINT = GetIntegerItem(keyword)
                            ' Integer columns of all three widths get the value converted through
                            ' GetIntegerItem.
                            drPackDetail(DbColname) = valINT
                        ElseIf stype = Type.GetType("System.Double").ToString OrElse _
                               stype = Type.GetType("System.Decimal").ToString Then
                            '  少数型(Double, Decimal)
                            valDEC = GetDecimalItem(keyword)
                            ' Columns of a type outside these branches, such as DateTime here, are
                            ' left unset.
                            drPackDetail(DbColname) = valDEC
                        End If
                    End If
                End If

                ' カウントアップ
                intLoopCnt += 1
            End While

            '作成した行をテーブルに追加
            dtPackDetail.Rows.Add(drPackDetail)
            ' 明細梱包用データテーブルの内容を確定する
            dtPackDetail.AcceptChanges()

            ' 梱包管理レコード追加する場合
            If chk_packmanage_flg = True Then
                ' The packing-info row shares packManageNo with the detail row just added, which
                ' links the two tables.
                drPackInfo = dtPackInfo.NewRow

                drPackInfo(scr.getExtraValue(ex_PACK_MGR_NO)) = packManageNo
                drPackInfo(scr.getExtraValue(ex_PACK_CHAIN_CD)) = strChainCode
                drPackInfo(scr.getExtraValue(ex_PACK_USER_CD)) = ARRAY_INPUTFILE_CLAIM_CD(fileLineNo - 1)
                drPackInfo(scr.getExtraValue(ex_PACK_UP_DATE)) = cu_time
                drPackInfo(scr.getExtraValue(ex_PACK_ADD_DATE)) = cu_time

                Dim ArrayInputPackCol() As DataRow

                ' Packing-info mappings also include code 0, on top of the current record code and
                ' code 9.
                ArrayInputPackCol = dtPackInfoCol.Select("REC_CODE = 0 OR REC_CODE = " & recCode & " OR REC_CODE = " & 9)
                intLoopCnt = 0

                While intLoopCnt < ArrayInputPackCol.Length

                    ' 検索情報用データテーブル
                    dr2 = ArrayInputPackCol(intLoopCnt)

                    ' DB列名
                    DbColname = GetStringItem(dr2(c_DB_COL_NAME))
                    ' キーワード
                    keyword = GetStringItem(dr(GetStringItem(dr2(c_KEY_COL_NAME))))

                    ' データテーブルの列情報を取得
                    If dtPackInfo.Columns.Contains(DbColname) = True Then
                        dc = dtPackInfo.Columns(DbColname)
                        ' データタイプを取得（比較用にString型に変換）
                        ' 値が'NULLまたは空の場合
                        If IsDBNull(dr(GetStringItem(dr2(c_KEY_COL_NAME)))) = True OrElse keyword = String.Empty Then
                            drPackInfo(DbColname) = DBNull.Value
                        Else
                            ' 値が'NULLでない場合
                            stype = dc.DataType.ToString

                            '値が空でない場合、データタイプによってセットする
                            If stype = Type.GetType("System.String").ToString Then
                                '  文字列型
                                drPackInfo(DbColname) = keyword

                            ElseIf stype = Type.GetType("System.Int16").ToString OrElse _
                                   stype = Type.GetType("System.Int32").ToString OrElse _
                                   stype = Type.GetType("System.Int64").ToString Then
                                '  整数型（short, int, long)
                                valINT = GetIntegerItem(keyword)
                                drPackInfo(DbColname) = valINT
                            ElseIf stype = Type.GetType("System.Double").ToString OrElse _
                                   stype = Type.GetType("System.Decimal").ToString Then
                                '  少数型(Double, Decimal)
                                valDEC = GetDecimalItem(keyword)
                                drPackInfo(DbColname) = valDEC
                            ElseIf stype = Type.GetType("System.DateTime").ToString Then
                                ' Date columns expect eight-digit year-month-day text. Any other
                                ' shape makes ParseExact throw, and the Catch rethrows.
                                drPackInfo(DbColname) = Date.ParseExact(keyword, "yyyyMMdd", Nothing)
                            End If
                        End If
                    End If

                    ' カウントアップ
                    intLoopCnt += 1
                End While

                ' 梱包管理データテーブルに行を追加する
                dtPackInfo.Rows.Add(drPackInfo)

                ' 梱包管理データテーブルの内容を確定する
                dtPackInfo.AcceptChanges()
            End If
            ' Both tables have AcceptChanges called after each Rows.Add, so the new rows are left
            ' Unchanged rather than Added.
            Return True

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

#End Region

End Class
