' Turns imported packing data into in-memory table rows and queued UPDATE statements for the
' shipment tables. GetDBInsertDataProc walks InputFileDt and uses a 1-based counter to read the
' parallel ARRAY_INPUTFILE_* arrays, so those arrays must line up with the table rows. It checks
' each row for a loop-key break, then passes the row to InsertPackingInfoData, which issues
' packing management numbers from LoopPackManageNo and adds rows to dtPackDetail and dtPackInfo.
' DBUpdateProc walks DtMemPackingInfo sorted by header index and queues one detail UPDATE per row.
' Each time the header changes, and again after the last row, it queues one list UPDATE that
' carries that group's totals. Both kinds of SQL go into hashtables keyed by index.
Option Explicit On

Imports IT2CommonLib.ControlGetData
Imports IT2CommonLib.MyDataRowConst.IT2MST_CHAIN_MST_INFO_INFO
Imports IT2CommonLib.ITSystemInfo
Imports IT2DBCtl
Imports IT2DBEngine
Imports IT2InOutCtl.InputBase.IT_ITMB1
Imports SelsaRex
Imports IT2ScreenCtl
Imports System.Data.OleDb
Imports GrapeCity.Win.MultiRow


Partial Public Class FrmV7PackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase


    ''' <summary>
    ''' (出荷明細テーブル）梱包データ削除キーをキーにしてWHERE文を作成
    ''' </summary>
    ''' <param name="index">ヘッダーINDEX</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function GetPackingDetailWhereString(ByVal index As String, ByVal detail_index As String) As String

        ' Each key-definition row adds one "column = 'value'" term, and the terms are joined with
        ' " AND ". The key type decides the value: 0 is the header index, 1 the detail index, 2
        ' the chain code and 3 the user code.
        Try
            Dim strWhere As String = String.Empty

            For Each drKey As DataRow In DtDelPackingDetailKey.Rows

                Dim iAttr As Integer = Me.GetIntegerItem(drKey(Me.c_KEY_TYPE))
                Dim sCol As String = Me.GetStringItem(drKey(Me.c_KEY_COL_NAME))

                strWhere &= sCol & " = "

                Select Case iAttr

                    Case 0

                        ' Single quotes are doubled so that the value stays a single SQL string
                        ' literal.
                        strWhere &= "'" & index.Replace("'", "''") & "'"

                    Case 1

                        strWhere &= "'" & detail_index.Replace("'", "''") & "'"

                    Case 2

                        strWhere &= "'" & Me.strChainCode.Replace("'", "''") & "'"

                    Case 3

                        strWhere &= "'" & Me.strUserCode.Replace("'", "''") & "'"

                End Select

                strWhere &= " AND "

            Next
            ' Removes the trailing " AND ", which is five characters. For example, "A = 'x' AND B
            ' = 'y' AND " becomes "A = 'x' AND B = 'y'". The key table must hold at least one row;
            ' otherwise the length becomes negative, Strings.Left throws, and the Catch rethrows
            ' the error.
            strWhere = Strings.Left(strWhere, Len(strWhere) - 5)

            Return strWhere

        Catch ex As Exception

            ' Rethrows as a plain Exception with the stack trace appended to the message, so
            ' callers see the text of the failure but not its original exception type.
            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' (梱包管理テーブル）梱包データ削除キーをキーにしてWHERE文を作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function GetPackingInfoWhereString(ByVal manageNo As String) As String

        Try
            Dim strWhere As String = String.Empty

            ' Follows the same pattern as the detail WHERE builder, but key type 1 takes the
            ' management number passed in, and there is no type 0 case.
            For Each drKey As DataRow In DtDelPackingInfoKey.Rows

                Dim iAttr As Integer = Me.GetIntegerItem(drKey(Me.c_KEY_TYPE))
                Dim sCol As String = Me.GetStringItem(drKey(Me.c_KEY_COL_NAME))

                strWhere &= sCol & " = "

                Select Case iAttr

                    Case 1

                        strWhere &= "'" & manageNo.Replace("'", "''") & "'"

                    Case 2

                        strWhere &= "'" & Me.strChainCode.Replace("'", "''") & "'"

                    Case 3

                        strWhere &= "'" & Me.strUserCode.Replace("'", "''") & "'"

                End Select

                strWhere &= " AND "

            Next
            ' Removes the last " AND ". At least one key row is needed for the length to stay
            ' non-negative.
            strWhere = Strings.Left(strWhere, Len(strWhere) - 5)

            Return strWhere

        Catch ex As Exception

            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' DB更新用のDataTableにデータをセットする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDBInsertDataProc() As Boolean

        Try

            ' A 1-based row counter; loopCount - 1 indexes the parallel input-file arrays for the
            ' current row.
            Dim loopCount As Integer = 1

            Dim LOOP_INDEX As String = String.Empty
            Dim OLD_DETAIL_INDEX As String = String.Empty
            Dim LOOP_HEADER_INDEX As String = String.Empty
            Dim LOOP_DETAIL_INDEX As String = String.Empty

            Dim dr_befor As DataRow = Nothing

            ' Clears the loop-key records so that breaks are collected afresh for this run.
            DtMemLoopKeyInfo.Rows.Clear()

            ' Starts from the current highest management number. InsertPackingInfoData increments
            ' it before each use, so the first number issued is that maximum plus one.
            LoopPackManageNo = getMaxPackManageNo()

            ' コントロール（確認用）に梱包管理番号の最終を入れておく
            NEW_PMNO_DB = LoopPackManageNo

            For Each insertDr As DataRow In Me.InputFileDt.Rows

                ' The record code comes from the parallel array, not from the row itself;
                ' InsertPackingInfoData treats 1 as a trailer record.
                Dim rec_code As Integer = Me.GetIntegerItem(ARRAY_INPUTFILE_REC_CODE(loopCount - 1))

                ' ループキーのチェック
                If Me.GetLoopKey(insertDr, rec_code) = False Then
                    ' ブレイクの場合

                    LOOP_INDEX = 0

                    ' 最初の時 ※入力クリア時等
                    If loopCount = 1 Then
                        ' On the first row there is no earlier row, so the current row stands in
                        ' as the previous one for InsertSTOInLoopkey.
                        dr_befor = insertDr
                    End If

                    ' 最初の行からブレイク時
                    If InsertSTOInLoopkey(dr_befor) = 2 Then
                        ' A result of 2 from InsertSTOInLoopkey stops the whole pass with False.
                        Return False
                    End If

                End If

                ' The header and detail indexes for the row also come from the parallel arrays, at
                ' the same position as rec_code.
                LOOP_HEADER_INDEX = ARRAY_INPUTFILE_INDEX(loopCount - 1).ToString
                LOOP_DETAIL_INDEX = ARRAY_INPUTFILE_INDEX_CHILD(loopCount - 1).ToString
                'コントロールへのデータセット
                If Me.InsertPackingInfoData(insertDr _
                                           , loopCount _
                                           , LOOP_HEADER_INDEX _
                                           , LOOP_DETAIL_INDEX _
                                           , rec_code _
                                           , LOOP_INDEX _
                                           , PackingManageNo) = False Then

                    ' A False result, for example when the management number exceeds 21 digits,
                    ' stops the pass. ERR_MSG has already been set by the callee. LOOP_INDEX is
                    ' passed ByRef as the pack number, so it carries the current pack number
                    ' across rows. After a break it becomes "0", which makes the next trailer row
                    ' take a new management number unless its pack number is also "0".
                    Return False

                End If

                ' Remembers this row as the previous one for the next break check.
                dr_befor = insertDr

                loopCount += 1
            Next

            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 出荷一覧、出荷明細の金額等更新処理
    ''' </summary>
    ''' <returns>
    ''' </returns>
    ''' <remarks></remarks>
    Private Function DBUpdateProc() As Boolean

        ' Rows are processed grouped by header index. Each row queues a detail UPDATE and adds its
        ' amounts to the running totals. When the header index changes, the finished group's
        ' totals go into a list UPDATE built from the group's last row (drL).
        Try

            Dim sHIndex As String = String.Empty
            Dim sDIndex As String = String.Empty
            Dim sOldHIndex As String = String.Empty
            Dim iLoopCount As Integer = 1
            Dim sUpdateSql As String = String.Empty
            Dim sWhereSql As String = String.Empty
            Dim sSetSql As String = String.Empty
            ' One timestamp is shared by every statement built in this pass.
            Dim dtNow As DateTime = Now()
            ' The running totals for the current header group are reset after each list UPDATE is
            ' built.
            Dim dmQtotal As Decimal = 0D
            Dim dmUnitQtotal As Decimal = 0D
            Dim dmSaOrgPrice As Decimal = 0D
            Dim dmSaSellPrice As Decimal = 0D
            Dim dmShipTax As Decimal = 0D
            ' Holds the previously processed row, so that header columns and tax settings for a
            ' finished group are read from that group's last row.
            Dim drL As DataRow = Nothing
            Dim sTaxType As String = String.Empty
            Dim dmTaxRate As Decimal = 0D

            Dim arUpdateCol As New ArrayList
            Dim bHeader As Boolean
            '金額関連

            Dim dmShipmentAmountOfTaxTotal As Decimal

            ' The empty filter selects every row, and the sort on the header-index column keeps
            ' each header's details contiguous, which the change detection below depends on.
            For Each dr As DataRow In DtMemPackingInfo.Select("", Me.scr.getExtraValue(Me.ex_HEADER_INDEX))

                bHeader = False

                sTaxType = Me.GetStringItem(dr(Me.scr.getExtraValue(Me.ex_HEADER_TAXTYPE)))
                dmTaxRate = Me.GetDecimalItem(dr(Me.scr.getExtraValue(Me.ex_HEADER_TAX_RATE)))

                sHIndex = Me.GetStringItem(dr(Me.scr.getExtraValue(ex_HEADER_INDEX)))
                sDIndex = Me.GetStringItem(dr(Me.scr.getExtraValue(ex_DETAIL_INDEX)))

                ' The first row can never close a group, because there is no earlier header to
                ' compare with.
                If iLoopCount = 1 Then

                Else
                    If sHIndex = sOldHIndex Then

                    Else
                        ' The header index differs from the previous row's, so the previous group
                        ' is finished and its list UPDATE is built before this row is handled.
                        bHeader = True

                    End If

                End If

                If bHeader Then
                    ' ヘッダーの条件の時に出荷一覧のUPDATE処理

                    '----- 出荷一覧 UPDATE -----
                    sUpdateSql = "UPDATE " & Me.ORDERSHIP_LIST_TABLE_NAME & " SET "
                    '--- WHERE検索文
                    sWhereSql = " WHERE " & Me.scr.getExtraValue(ex_HEADER_INDEX) & " = '" & sOldHIndex.Replace("'", "''") & "'"

                    ' The header tax total uses the summed cost and line taxes together with the
                    ' tax type and rate of the finished group's last row (drL), not of the current
                    ' row.
                    dmShipmentAmountOfTaxTotal = calc.GetShipmentAmountOfTaxTotal(dmSaOrgPrice, dmShipTax, Me.GetStringItem(drL(Me.scr.getExtraValue(Me.ex_HEADER_TAXTYPE))), Me.GetDecimalItem(drL(Me.scr.getExtraValue(Me.ex_HEADER_TAX_RATE))), CDec(info.CHAIN_TAX_RATE), info.CHAIN_DECIMAL_TAXSUM_CALC, info.MAX_TAX_TOTAL)

                    sSetSql = String.Empty
                    arUpdateCol = New ArrayList
                    ' Copies header-level columns (INPUT_DB_RELATION = 0) from drL. arUpdateCol
                    ' makes sure that a column listed more than once appears only once in the SET
                    ' clause.
                    For Each drUps As DataRow In Me.DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 0")

                        Dim sColName As String = Me.GetStringItem(drUps(Me.c_DB_COL_NAME))
                        Dim iAtr As Integer = Me.GetIntegerItem(drUps(Me.c_ITEM_ATTRIBUTE))
                        Dim sValue As String = Me.GetStringItem(drL(sColName))

                        If arUpdateCol.Contains(sColName) = False Then


                            ' An empty value is written as NULL. Attribute 0 is quoted as a
                            ' string, and any other attribute is written as a number through
                            ' GetDecimalItem.
                            If sValue = String.Empty Then
                                '値がない場合、更新値をNULLする
                                sSetSql &= sColName & " = NULL,"

                            Else
                                Select Case iAtr

                                    Case 0
                                        sSetSql &= sColName & " = '" & sValue.Replace("'", "''") & "',"

                                    Case Else
                                        sSetSql &= sColName & " = " & Me.GetDecimalItem(sValue) & ","

                                End Select

                            End If


                            arUpdateCol.Add(sColName)
                        End If
                    Next

                    ' The quantity total is rounded by the chain's rule in getQuantTotal; the
                    ' unit-quantity total below is not rounded.
                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_QUANT_TOTAL) & " = " & Me.getQuantTotal(dmQtotal) & ","

                    ' When the row's ship-null flag is set, the unit-quantity total is written as
                    ' NULL instead of the summed value.
                    If Me.GetBoolItem(drL(Me.c_SHIP_NULL_FLAG)) Then
                        '変換元項目が対象でデータがブランクの場合、ヌルをセットする
                        sSetSql &= Me.scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) & " = NULL,"

                    Else
                        sSetSql &= Me.scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) & " = " & dmUnitQtotal & ","
                    End If

                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_ORIGNL_PRICE_TOTAL) & " = " & dmSaOrgPrice & ","

                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_SELL_PRICE_TOTAL) & " = " & dmSaSellPrice & ","

                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_SHIP_TAX_TOTAL) & " = " & dmShipmentAmountOfTaxTotal & ","

                    ' The timestamp is placed in a quoted literal using the default Date-to-String
                    ' conversion, so its text form follows the current culture.
                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_FIX_DATE) & " = '" & dtNow & "',"

                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_UP_DATE) & " = '" & dtNow & "'"

                    sUpdateSql &= sSetSql & sWhereSql

                    ' If a statement is already queued for this header index, the existing one is
                    ' kept and this one is dropped.
                    If Not Me.htUpdOrderShipListSQL.Contains(sOldHIndex) Then

                        Me.htUpdOrderShipListSQL.Add(sOldHIndex, sUpdateSql)

                    End If

                    ' Assigning Nothing to a Decimal sets it to 0, which starts the totals for the
                    ' next group.
                    dmQtotal = Nothing
                    dmUnitQtotal = Nothing
                    dmSaOrgPrice = Nothing
                    dmSaSellPrice = Nothing
                    dmShipTax = Nothing
                End If

                '----- 出荷明細 UPDATE -----
                sUpdateSql = "UPDATE " & Me.ORDERSHIP_DETAILES_TABLE_NAME & " SET "
                '--- WHERE検索文
                sWhereSql = " WHERE " & Me.scr.getExtraValue(ex_DETAIL_HEADER_INDEX) & " = '" & sHIndex.Replace("'", "''") & "'"
                sWhereSql &= " AND " & Me.scr.getExtraValue(ex_DETAIL_INDEX) & " = '" & sDIndex.Replace("'", "''") & "'"

                ' The same configured names are used both as DataRow column names and as SQL
                ' column names.
                Dim sQuant As String = Me.scr.getExtraValue(ex_DETAIL_OD_QUANT)
                Dim sUnitQuant As String = Me.scr.getExtraValue(ex_DETAIL_OD_UNIT_QUANT)
                Dim sShipQuant As String = Me.scr.getExtraValue(ex_DETAIL_SHIP_QUANT)
                Dim sShipUnitQuant As String = Me.scr.getExtraValue(ex_DETAIL_SHIP_UNIT_QUANT)
                Dim sStoQuant As String = Me.scr.getExtraValue(ex_DETAIL_STO_QUANT)
                Dim sStoUnitQuant As String = Me.scr.getExtraValue(ex_DETAIL_STO_UNIT_QUANT)

                Dim dmShipQuant As Decimal = Me.GetDecimalItem(dr(sShipQuant))
                Dim dmShipUnitQuant As Decimal = Me.GetDecimalItem(dr(sShipUnitQuant))
                Dim dmStoQuant As Decimal = Me.GetDecimalItem(dr(sStoQuant))
                Dim dmStoUnitQuant As Decimal = Me.GetDecimalItem(dr(sStoUnitQuant))


                Dim dmOrgPrice As Decimal = Me.GetDecimalItem(dr(Me.scr.getExtraValue(Me.ex_DETAIL_ORIGNL_PRICE)))
                Dim dmSellPrice As Decimal = Me.GetDecimalItem(dr(Me.scr.getExtraValue(Me.ex_DETAIL_SELL_PRICE)))

                '欠品情報がある場合は、受注数量と出荷数量から欠品数量を再計算する
                Dim selectString As String = Me.scr.getExtraValue(ex_HEADER_INDEX) & " = '" & sHIndex.Replace("'", "''") & "'"
                selectString &= " AND " & Me.scr.getExtraValue(ex_DETAIL_INDEX) & " = '" & sDIndex.Replace("'", "''") & "'"
                ' Finds shortage rows for the same header and detail. Where there are any, the
                ' shortage is recalculated as ordered minus shipped; for example, 10 ordered and 7
                ' shipped gives 3. If several rows match, the last one decides the value.
                Dim stockOutDrS() As DataRow = DtMemStockOutInfo.Select(selectString)
                If stockOutDrS.Length <> 0 Then
                    For Each stockOutDr As DataRow In stockOutDrS
                        Dim dmOd_quant As Decimal = GetDecimalItem(stockOutDr(sQuant))
                        Dim dmOd_unit_quant As Decimal = GetDecimalItem(stockOutDr(sUnitQuant))
                        Dim dmSt_quant As Decimal = GetDecimalItem(stockOutDr(sShipQuant))
                        Dim dmSt_unit_quant As Decimal = GetDecimalItem(stockOutDr(sShipUnitQuant))
                        dmStoQuant = dmOd_quant - dmSt_quant
                        dmStoUnitQuant = dmOd_unit_quant - dmSt_unit_quant
                    Next
                End If

                ' The line cost amount is the shipped quantity times the cost price. The
                ' calculator applies the chain's cost rounding setting and maximum amount.
                Dim dmLineOrgPrice As Decimal = calc.GetMoneyOfCost(dmShipQuant _
                                                                   , dmOrgPrice _
                                                                   , info.CHAIN_CAL_ORIGNL_PRICE _
                                                                   , info.MAX_AMOUNT_ORIGNL_PRICE)

                ' The line sell amount is worked out the same way from the sell price, with the
                ' chain's sell-price rounding setting and maximum amount.
                Dim dmLineSellPrice As Decimal = calc.GetMoneyOfSalePrice(dmShipQuant _
                                                                         , dmSellPrice _
                                                                         , info.CHAIN_CAL_SELL_PRICE _
                                                                         , info.MAX_AMOUNT_SELL_PRICE)

                ' The line tax is worked out from the line cost amount, using this row's tax type
                ' and rate and the chain's per-item tax rounding setting and maximum.
                Dim dmLineShipTax As Decimal = calc.GetShipmentAmountOfTax(dmLineOrgPrice, sTaxType, dmTaxRate, CDec(info.CHAIN_TAX_RATE), info.CHAIN_DECIMAL_TAX_CALC, info.MAX_ITEM_TAX)

                sSetSql = String.Empty
                arUpdateCol = New ArrayList

                ' Detail-level columns (INPUT_DB_RELATION = 1) are taken from the current row,
                ' using the same NULL, quoting and duplicate rules as the header columns.
                For Each drUps As DataRow In Me.DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 1")

                    Dim sColName As String = Me.GetStringItem(drUps(Me.c_DB_COL_NAME))
                    Dim iAtr As Integer = Me.GetIntegerItem(drUps(Me.c_ITEM_ATTRIBUTE))
                    Dim sValue As String = Me.GetStringItem(dr(sColName))

                    If arUpdateCol.Contains(sColName) = False Then

                        If sValue = String.Empty Then
                            '値がない場合、更新値をNULLする
                            sSetSql &= sColName & " = NULL,"

                        Else
                            Select Case iAtr

                                Case 0
                                    sSetSql &= sColName & " = '" & sValue.Replace("'", "''") & "',"

                                Case Else
                                    sSetSql &= sColName & " = " & Me.GetDecimalItem(sValue) & ","

                            End Select

                        End If

                        arUpdateCol.Add(sColName)
                    End If
                Next

                sSetSql &= sShipQuant & " = " & dmShipQuant & ","

                ' The ship-null flag makes the shipped unit quantity NULL; otherwise the parsed
                ' number is written.
                If Me.GetBoolItem(dr(Me.c_SHIP_NULL_FLAG)) Then
                    '変換元項目が対象でデータがブランクの場合、ヌルをセットする
                    sSetSql &= sShipUnitQuant & " = NULL,"

                Else
                    sSetSql &= sShipUnitQuant & " = " & CStr(dmShipUnitQuant) & ","
                End If
                ' The shortage quantity here may be the recalculated value from the shortage rows
                ' above.
                sSetSql &= sStoQuant & " = " & CStr(dmStoQuant) & ","

                ' The shortage-null flag controls the shortage unit quantity in the same way.
                If Me.GetBoolItem(dr(Me.c_STO_NULL_FLAG)) Then
                    '変換元項目が対象でデータがブランクの場合、ヌルをセットする
                    sSetSql &= sStoUnitQuant & " = NULL,"

                Else
                    sSetSql &= sStoUnitQuant & " = " & dmStoUnitQuant & ","
                End If
                sSetSql &= Me.scr.getExtraValue(ex_DETAIL_SA_ORG_PRICE) & " = " & dmLineOrgPrice & ","

                sSetSql &= Me.scr.getExtraValue(ex_DETAIL_SA_SELL_PRICE) & " = " & dmLineSellPrice & ","

                sSetSql &= Me.scr.getExtraValue(ex_DETAIL_SHIP_TAX) & " = " & dmLineShipTax & ","

                sSetSql &= Me.scr.getExtraValue(ex_DETAIL_UP_DATE) & " = '" & dtNow.ToString & "'"


                sUpdateSql &= sSetSql & sWhereSql

                ' The key is the header index, a tab and the detail index, so each header and
                ' detail pair gets only one queued statement.
                If Not Me.htUpdOrderShipDetailSQL.Contains(sHIndex & vbTab & sDIndex) Then

                    Me.htUpdOrderShipDetailSQL.Add(sHIndex & vbTab & sDIndex, sUpdateSql)

                End If

                ' The row is added to the group totals after its own statement is built. For
                ' example, rows shipping 2 and 3.5 give dmQtotal 5.5, which getQuantTotal then
                ' rounds.
                dmQtotal += dmShipQuant
                dmUnitQtotal += dmShipUnitQuant
                dmSaOrgPrice += dmLineOrgPrice
                dmSaSellPrice += dmLineSellPrice
                dmShipTax += dmLineShipTax

                ' The previous header index and row are updated last, so the next row's change
                ' check compares against this row.
                sOldHIndex = sHIndex

                drL = dr

                iLoopCount += 1

            Next

            ' The loop only builds a list UPDATE when the header changes, so the last group is
            ' built here. This step is skipped when there were no rows.
            If drL Is Nothing = False Then
                ' ヘッダーの条件の時に出荷一覧のUPDATE処理

                '----- 出荷一覧 UPDATE -----
                sUpdateSql = "UPDATE " & Me.ORDERSHIP_LIST_TABLE_NAME & " SET "
                '--- WHERE検索文
                sWhereSql = " WHERE " & Me.scr.getExtraValue(ex_HEADER_INDEX) & " = '" & sOldHIndex.Replace("'", "''") & "'"

                ' After the loop, sTaxType and dmTaxRate still hold the last row's values, which
                ' are the same as drL's.
                dmShipmentAmountOfTaxTotal = calc.GetShipmentAmountOfTaxTotal(dmSaOrgPrice, dmShipTax, sTaxType, dmTaxRate, CDec(info.CHAIN_TAX_RATE), info.CHAIN_DECIMAL_TAXSUM_CALC, info.MAX_TAX_TOTAL)

                sSetSql = String.Empty
                arUpdateCol = New ArrayList
                For Each drUps As DataRow In Me.DtOrderUpdateInfo.Select("INPUT_DB_RELATION = 0")

                    Dim sColName As String = Me.GetStringItem(drUps(Me.c_DB_COL_NAME))
                    Dim iAtr As Integer = Me.GetIntegerItem(drUps(Me.c_ITEM_ATTRIBUTE))
                    Dim sValue As String = Me.GetStringItem(drL(sColName))

                    If arUpdateCol.Contains(sColName) = False Then


                        If sValue = String.Empty Then
                            '値がない場合、更新値をNULLする
                            sSetSql &= sColName & " = NULL,"

                        Else
                            Select Case iAtr

                                Case 0
                                    sSetSql &= sColName & " = '" & sValue.Replace("'", "''") & "',"

                                Case Else
                                    sSetSql &= sColName & " = " & Me.GetDecimalItem(sValue) & ","

                            End Select

                        End If


                        arUpdateCol.Add(sColName)
                    End If
                Next

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_QUANT_TOTAL) & " = " & Me.getQuantTotal(dmQtotal) & ","

                If Me.GetBoolItem(drL(Me.c_SHIP_NULL_FLAG)) Then
                    '変換元項目が対象でデータがブランクの場合、ヌルをセットする
                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) & " = NULL,"

                Else
                    sSetSql &= Me.scr.getExtraValue(ex_HEADER_UNITQUANT_TOTAL) & " = " & dmUnitQtotal & ","
                End If

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_ORIGNL_PRICE_TOTAL) & " = " & dmSaOrgPrice & ","

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_SELL_PRICE_TOTAL) & " = " & dmSaSellPrice & ","

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_SHIP_TAX_TOTAL) & " = " & dmShipmentAmountOfTaxTotal & ","

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_FIX_DATE) & " = '" & dtNow & "',"

                sSetSql &= Me.scr.getExtraValue(ex_HEADER_UP_DATE) & " = '" & dtNow & "'"

                sUpdateSql &= sSetSql & sWhereSql

                If Not Me.htUpdOrderShipListSQL.Contains(sOldHIndex) Then

                    Me.htUpdOrderShipListSQL.Add(sOldHIndex, sUpdateSql)

                End If
            End If

            ' Returns True once every statement is queued; nothing is executed against the
            ' database here.
            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 数量項目が「小数点以下切捨て」，「小数点以下切上げ」，「小数点以下四捨五入」等の場合は
    ''' 切り捨て値，切り上げ値，四捨五入値を返す
    ''' </summary>
    ''' <param name="valTotalQuant">出荷数量(合計)</param>
    ''' <returns>
    ''' </returns>
    ''' <remarks></remarks>
    Private Function getQuantTotal(ByVal valTotalQuant As Decimal) As Decimal

        Try

            ' A setting of 1 truncates down, 2 rounds up, and any other value rounds half away
            ' from zero.
            Select Case info.CHAIN_CAL_QUANT_TOTAL

                Case 1

                    ' Floor moves negative values down as well, so -2.5 becomes -3.
                    valTotalQuant = System.Math.Floor(valTotalQuant)

                Case 2

                    ' Ceiling moves toward positive infinity, so 2.1 becomes 3 and -2.5 becomes
                    ' -2.
                    valTotalQuant = System.Math.Ceiling(valTotalQuant)

                    '四捨五入の計算式
                Case Else
                    ' Adds 0.5 in the direction of the sign and then truncates toward zero. So 2.5
                    ' becomes Fix(3.0) = 3, 2.4 becomes Fix(2.9) = 2, and -2.5 becomes Fix(-3.0) =
                    ' -3. The arithmetic goes through Double.
                    valTotalQuant = CDec(Fix(CDbl((valTotalQuant)) + ((0.5) * (Math.Sign(valTotalQuant)))))
            End Select

            Return valTotalQuant

        Catch ex As Exception

            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' 梱包データの取り込みを実施する(ヘッダー）
    ''' </summary>
    ''' <param name="dr">該当行のデータ</param>
    ''' <param name="fileLineNo">ファイルの行番号</param>
    ''' <param name="H_Index">ヘッダーＩｎｄｅｘ</param>
    ''' <param name="D_Index">明細Ｉｎｄｅｘ</param>
    ''' <param name="recCode">レコード区分</param>
    ''' <param name="packingNo">梱包明細番号</param>
    ''' <param name="packManageNo">梱包管理番号</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function InsertPackingInfoData(ByVal dr As DataRow _
                                           , ByVal fileLineNo As Integer _
                                           , ByVal H_Index As String _
                                           , ByVal D_Index As String _
                                           , ByVal recCode As Integer _
                                           , ByRef packingNo As String _
                                           , ByRef packManageNo As String) As Boolean
        ' One timestamp is shared by the detail row and the management row created for this input
        ' row.
        Dim dtNow As DateTime = Now()
        ' Set when a new management number is issued; only then is a packing management row added.
        Dim changePackNo As Boolean = False
        Try

            ''梱包明細テーブル登録処理
            Dim iSeqNo As Integer = 0

            ''梱包管理番号制御
            If recCode = 1 Then
                ''トレーラーレコードの来たとき
                Dim nowPackNo As String = Me.GetStringItem(dr(Me.scr.getExtraValue(ex_PACK_NO)))

                ' Consecutive trailer rows with the same pack number share one management number.
                ' A different pack number issues the next number and becomes the current one for
                ' the caller.
                If packingNo <> nowPackNo Then
                    packingNo = nowPackNo

                    LoopPackManageNo += 1


                    ' A number longer than 21 digits sets ERR_MSG and returns False before
                    ' anything is added.
                    If LoopPackManageNo.ToString.Length > 21 Then
                        'このまま登録するとデータベースに恒常的にエラーで登録できない
                        Me.ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                        Return False

                    End If
                    packManageNo = Me.GetStringItem(LoopPackManageNo)
                    changePackNo = True
                End If
            Else
                ''トレーラーレコード以外の来たとき
                packingNo = String.Empty
                ' A non-trailer row always takes a new number. Clearing packingNo means the next
                ' trailer row also starts a new number, even if its pack number matches the
                ' earlier one.
                LoopPackManageNo += 1

                If LoopPackManageNo.ToString.Length > 21 Then
                    'このまま登録するとデータベースに恒常的にエラーで登録できない
                    Me.ERR_MSG = "梱包管理番号検査が最大値（21桁）を超えました"
                    Return False

                End If
                packManageNo = Me.GetStringItem(LoopPackManageNo)
                changePackNo = True
            End If

            ' The sequence number for this header and detail pair comes from GetPackingSEQNo.
            iSeqNo = GetPackingSEQNo(H_Index, D_Index)

            Dim drPackDet As DataRow = Me.dtPackDetail.NewRow()
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_HEADER_INDEX)) = H_Index
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_DETAIL_INDEX)) = D_Index
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_SEQ)) = iSeqNo
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_CHAIN_CD)) = Me.strChainCode
            ' The user code comes from the claim-code array at fileLineNo - 1, so fileLineNo must
            ' be the row's 1-based position.
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_USER_CD)) = ARRAY_INPUTFILE_CLAIM_CD(fileLineNo - 1)
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_MGR_NO)) = packManageNo
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_UP_DATE)) = dtNow
            drPackDet(Me.scr.getExtraValue(ex_PACK_D_ADD_DATE)) = dtNow


            ' Uses the column mappings whose REC_CODE equals this row's record code or 9.
            Dim fldPackDet() = Me.dtPackDetailCol.Select("REC_CODE = " & CStr(recCode) & " OR REC_CODE = " & CStr(9))
            For Each drCol As DataRow In fldPackDet

                Dim colDB As String = Me.GetStringItem(drCol(Me.c_DB_COL_NAME))
                Dim keyColumn As String = Me.GetStringItem(drCol(Me.c_KEY_COL_NAME))

                ' Each mapping names an input column to read (the key column) and a target table
                ' column (the DB column).
                Dim sValue As String = GetStringItem(dr(keyColumn))

                ' Mappings whose target column is not in the table are skipped.
                If Me.dtPackDetail.Columns.Contains(colDB) Then

                    Dim colD As DataColumn = Me.dtPackDetail.Columns(colDB)

                    ' A missing or empty input value becomes DBNull.
                    If IsDBNull(dr(keyColumn)) = True OrElse sValue = String.Empty Then
                        ''値がない場合、更新値をNULLする
                        drPackDet(colDB) = DBNull.Value


                    Else
                        ' Converts the value by the target column's type. Int16 and Int64 columns
                        ' are filled through Integer. A column of any type not listed keeps its
                        ' default value.
                        Select Case colD.DataType.ToString
                            Case System.Type.GetType("System.String").ToString
                                drPackDet(colDB) = sValue

                            Case System.Type.GetType("System.Int16").ToString _
                                 , System.Type.GetType("System.Int32").ToString _
                                 , System.Type.GetType("System.Int64").ToString


                                Dim iValue As Integer = Me.GetIntegerItem(sValue)
                                drPackDet(colDB) = iValue


                            Case System.Type.GetType("System.Double").ToString _
                                 , System.Type.GetType("System.Decimal").ToString

                                Dim dmValue As Decimal = Me.GetDecimalItem(sValue)
                                drPackDet(colDB) = dmValue

                        End Select

                    End If

                End If

            Next

            dtPackDetail.Rows.Add(drPackDet)
            ' AcceptChanges puts the new row in the Unchanged state, so RowState no longer marks
            ' it as added.
            dtPackDetail.AcceptChanges()


            ' Only the row that issued a new management number creates the matching management
            ' row.
            If changePackNo Then
                ''梱包管理テーブル登録処理
                Dim drPack As DataRow = Me.dtPackInfo.NewRow()
                drPack(Me.scr.getExtraValue(ex_PACK_MGR_NO)) = packManageNo
                drPack(Me.scr.getExtraValue(ex_PACK_CHAIN_CD)) = Me.strChainCode
                drPack(Me.scr.getExtraValue(ex_PACK_USER_CD)) = ARRAY_INPUTFILE_CLAIM_CD(fileLineNo - 1)
                drPack(Me.scr.getExtraValue(ex_PACK_UP_DATE)) = dtNow
                drPack(Me.scr.getExtraValue(ex_PACK_ADD_DATE)) = dtNow


                ' The management table also takes mappings with REC_CODE 0, in addition to this
                ' record code and 9.
                Dim fldPackInfo() = Me.dtPackInfoCol.Select("REC_CODE = 0 OR REC_CODE = " & CStr(recCode) & " OR REC_CODE = " & CStr(9))

                For Each drCol As DataRow In fldPackInfo

                    Dim colDB As String = Me.GetStringItem(drCol(Me.c_DB_COL_NAME))
                    Dim keyColumn As String = Me.GetStringItem(drCol(Me.c_KEY_COL_NAME))

                    Dim sValue As String = GetStringItem(dr(keyColumn))

                    If dtPackInfo.Columns.Contains(colDB) Then

                        Dim colD As DataColumn = Me.dtPackInfo.Columns(colDB)

                        If IsDBNull(dr(keyColumn)) = True OrElse sValue = String.Empty Then
                            ''値がない場合、更新値をNULLする
                            drPack(colDB) = DBNull.Value

                        Else
                            Select Case colD.DataType.ToString
                                Case System.Type.GetType("System.String").ToString
                                    drPack(colDB) = sValue

                                Case System.Type.GetType("System.Int16").ToString _
                                     , System.Type.GetType("System.Int32").ToString _
                                     , System.Type.GetType("System.Int64").ToString


                                    Dim iValue As Integer = Me.GetIntegerItem(sValue)
                                    drPack(colDB) = iValue


                                Case System.Type.GetType("System.Double").ToString _
                                     , System.Type.GetType("System.Decimal").ToString

                                    Dim dmValue As Decimal = Me.GetDecimalItem(sValue)
                                    drPack(colDB) = dmValue
                                Case System.Type.GetType("System.DateTime").ToString
                                    ' DateTime columns need exactly the yyyyMMdd format, parsed
                                    ' with the current culture because the provider is Nothing.
                                    ' Any other text throws, and the Catch rethrows the error.
                                    drPack(colDB) = Date.ParseExact(sValue, "yyyyMMdd", Nothing)

                            End Select

                        End If

                    End If

                Next
                dtPackInfo.Rows.Add(drPack)
                dtPackInfo.AcceptChanges()

            End If

            Return True

        Catch ex As Exception

            Throw New Exception(ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try

    End Function

End Class
