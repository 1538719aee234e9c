' Implements the save side of the trade-goods correction form: assigning one shipping store to
' every detail row, saving the edited rows, and rebuilding their pack-style records.
' AllData_Change writes the store to three in-memory copies (DetailDataRowAry, DetailSaveDt and
' the grid table), resets the shipped amounts and records each touched list index in EditIndexAry.
' The Rec button runs SaveAs, which checks input, opens a transaction on tmpDBEngine and calls
' UpdateProc. UpdateProc sends only rows whose list index is in EditIndexAry, recomputes their
' list totals from DetailSaveDt and clears the list's fix and print dates. Any false result or
' exception rolls the transaction back.
Imports IT2CommonLib
Imports IT2InOutCtl
Imports IT2DBEngine
Imports IT2Communication

Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

#Region "定数定義"

    '荷姿情報項目AP面

    '拡張属性設定部


#End Region

#Region "プロパティ"

#End Region

#Region "イベント"

    '------------------------------------------------------------
    ' 全データの値を変更するイベント
    '------------------------------------------------------------
    Private Sub AllData_Change(ByVal value As Object)

        Const procName As String = "AllData_Change"

        Try

            Dim sto_cd As String = String.Empty

            ' A missing or empty value means no store, so the store code is written as DBNull
            ' below.
            If value Is Nothing OrElse String.Equals(value.ToString(), String.Empty) Then
                sto_cd = String.Empty
            Else
                Dim ArryRet() As String
                ArryRet = Split(value.ToString(), ":")

                ' Only values with a colon yield a code, e.g. "S01:A" splits to {"S01","A"} and
                ' gives "S01", and "S01:" gives "S01" too. A bare "S01" has one element, so sto_cd
                ' stays empty and the store is cleared.
                If ArryRet.Length > 1 Then
                    sto_cd = ArryRet(0)
                End If
            End If

            ' Handlers stay off while rows are rewritten so the grid's change events do not fire
            ' per cell; the Finally block turns them back on even after an error.
            Me.setHandleOff()

            '拡張属性からキー取得
            Dim key As String = scr.getExtraValue(ex_DETAIL_LIST_INDEX)
            Dim rowkey As String = scr.getExtraValue(ex_DETAIL_INDEX)

            Dim colShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim colShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim colShipWeight As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim colAoPrice As String = scr.getExtraValue(ex_AO_PRICE)
            Dim colAsPrice As String = scr.getExtraValue(ex_AS_PRICE)
            Dim colItemTax As String = scr.getExtraValue(ex_ITEM_TAX)
            Dim colStoQuant As String = scr.getExtraValue(ex_STO_QUANT)
            Dim colStoUnitQuant As String = scr.getExtraValue(ex_STO_UNIT_QUANT)

            ' count is the position in Table1, so the grid table's rows must be in the same order
            ' as DetailDataRowAry for draI to match DlvRow.
            Dim count As Integer = 0
            For Each DlvRow As DataRow In DetailDataRowAry

                Dim detail_list_index As String = GetStringItem(DlvRow.Item(key))
                Dim detail_index As String = GetStringItem(DlvRow.Item(rowkey))

                ' The values are quoted into a DataTable.Select filter, so the save copy is found
                ' by the same list and detail keys as the detail row.
                Dim where_str As String = key & " = '" & detail_list_index & "' AND " & rowkey & " = '" & detail_index & "'"

                ' Takes the first match; when no save row matches, indexing (0) throws and the
                ' Catch below rewraps it.
                Dim SaveRow As DataRow = DetailSaveDt.Select(where_str)(0)

                Dim draI As DataRow = DataSet1.Tables("Table1").Rows(count)

                ' 拡張属性から列名取得
                Dim col_Quant As String = scr.getExtraValue(ex_SHIP_QUANT)

                ' The ordered quantity and unit quantity become the stocked quantities below, with
                ' 0 when the cell is empty.
                Dim orderQuant As Decimal = GetDecimalItem(DlvRow.Item(scr.getExtraValue(ex_ORDER_QUANT)), Decimal.Zero)            '出荷数量(分母・数量・引き当て数量)
                Dim orderUnitQuant As Decimal = GetDecimalItem(DlvRow.Item(scr.getExtraValue(ex_ORDER_UNIT_QUANT)), Decimal.Zero)  '出荷数量(分母・単位数量・引き当て単位数量)

                If String.Equals(sto_cd, String.Empty) Then
                    DlvRow.Item(scr.getExtraValue(ex_STO_CD)) = DBNull.Value    '出荷元店舗コード
                    SaveRow.Item(scr.getExtraValue(ex_STO_CD)) = DBNull.Value
                    draI.Item("Column26") = DBNull.Value
                Else
                    DlvRow.Item(scr.getExtraValue(ex_STO_CD)) = sto_cd
                    SaveRow.Item(scr.getExtraValue(ex_STO_CD)) = sto_cd
                    ' Column26 keeps the whole raw value, e.g. "S01:A", while the data rows get
                    ' only the code part.
                    draI.Item("Column26") = value
                End If

                ' Shipped quantity, weight, prices and tax are zeroed, and the stocked quantity is
                ' set from the order. Modes 25001 and 27001 leave the stocked unit quantity as it
                ' was.
                With DlvRow
                    .Item(colShipQuant) = CInt(0)
                    .Item(colShipUnitQuant) = 0
                    .Item(colShipWeight) = 0
                    .Item(colAoPrice) = 0
                    .Item(colAsPrice) = 0
                    .Item(colItemTax) = 0
                    .Item(colStoQuant) = orderQuant
                    ' AcceptChanges below marks the row Unchanged, so RowState no longer shows
                    ' this edit; EditIndexAry is what later tells UpdateProc which rows to save.
                    If info.CHAIN_MODE <> 25001 AndAlso info.CHAIN_MODE <> 27001 Then
                        .Item(colStoUnitQuant) = orderUnitQuant
                    End If
                    ' DlvRow反映
                    .AcceptChanges()
                End With

                ' Gets the same values as DlvRow, because UpdateProc totals from DetailSaveDt and
                ' would otherwise sum stale amounts.
                With SaveRow
                    .Item(colShipQuant) = CInt(0)
                    .Item(colShipUnitQuant) = 0
                    .Item(colShipWeight) = 0
                    .Item(colAoPrice) = 0
                    .Item(colAsPrice) = 0
                    .Item(colItemTax) = 0
                    .Item(colStoQuant) = orderQuant
                    If info.CHAIN_MODE <> 25001 AndAlso info.CHAIN_MODE <> 27001 Then
                        .Item(colStoUnitQuant) = orderUnitQuant
                    End If
                    ' SaveRow反映
                    .AcceptChanges()
                End With

                With draI
                    ' View 0 copies the order quantity into Column23 and skips Column24 in modes
                    ' 25001/27001 and Column28 in mode 19001. Other views zero Column24, 25, 27
                    ' and 28 and leave Column23 untouched.
                    If Me.viewID = 0 Then
                        .Item("Column23") = orderQuant
                        If info.CHAIN_MODE <> 25001 AndAlso info.CHAIN_MODE <> 27001 Then
                            .Item("Column24") = 0
                        End If
                        .Item("Column25") = 0
                        .Item("Column27") = 0
                        If info.CHAIN_MODE <> 19001 Then
                            .Item("Column28") = 0
                        End If
                    Else
                        .Item("Column24") = 0
                        .Item("Column25") = 0
                        .Item("Column27") = 0
                        .Item("Column28") = 0
                    End If
                    .AcceptChanges()

                End With

                ' Each list index is kept once, so later membership tests in SaveAs and UpdateProc
                ' see one entry per edited list.
                If Not EditIndexAry.Contains(DlvRow.Item(scr.getExtraValue(ex_LIST_INDEX))) Then
                    EditIndexAry.Add(DlvRow.Item(scr.getExtraValue(ex_LIST_INDEX)))
                End If

                count = count + 1

            Next

            ' 合計再計算
            AutoCalcTotal()

            ' Marks unsaved changes, so SaveAs proceeds and the Rec button is shown and enabled.
            blnDataChange = True
            setRecButtonEnabled(True)
            setRecButtonVisible(True)

            GcMultiRow1.Refresh()

        Catch ex As Exception
            ' Only message and stack trace survive into the new exception; the original exception
            ' type is lost to callers.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        Finally
            Me.setHandleOn()
        End Try

    End Sub

    ' 登録ボタン押下処理
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick

        Try

            '入力項目の最終処理
            GcMultiRow1.EndEdit()

            ' EndEdit above commits the cell being typed in, so its validation result is included
            ' in this check.
            If GcMultiRow1.ValidateError Then
                '入力エラーがある場合、以降の処理を行わない
                MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Exceptions from SaveAs, which has already rolled back, end up in the Catch below as
            ' a critical message.
            SaveAs()

        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '------------------------------------------------------------
    ' SaveAs処理
    ' 新データで登録
    '------------------------------------------------------------
    Private Sub SaveAs()

        ' Runs only when blnDataChange is set; otherwise it just reports that nothing changed.
        Try
            '※確定後登録後
            If Not blnDataChange Then
                MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                Exit Sub

            Else

                '確定と判断した場合にメッセージを出力し、確定解除が終了するまでは入力と登録不可
                If blnDataFixation = 1 Then

                    ' Only rows in EditIndexAry are checked. The first one with a ship-fix date
                    ' triggers one Yes/No prompt: Yes leaves the loop and saves, which clears the
                    ' fix dates in UpdateProc, and No cancels the save.
                    For Each DlvRow As DataRow In DetailDataRowAry
                        If EditIndexAry.Contains(GetStringItem(DlvRow.Item(scr.getExtraValue(ex_LIST_INDEX)))) Then
                            '詳細データの出荷確定日付がある場合
                            If DBNull.Value IsNot DlvRow.Item(scr.getExtraValue(ex_SHIPFIX_DATE)) Then
                                If MsgBoxResult.No <> MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", _
                                MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) Then
                                    Exit For
                                Else
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next

                End If

                'バリデーションチェック（マルチロー用）
                Dim strErr As ArrayList = scr.checkInputMultiRowMustBe(GcMultiRow1, GRID_NAME)
                '入力エラーが存在する場合、以降の処理を行わない
                If strErr.Count <> 0 Then
                    ' Only the first required-input error is shown.
                    MsgBox(strErr.Item(0), MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                ' 登録処理
                tmpDBEngine.engineTransStart()

                ' UpdateProc returns False on a failed SQL step; the transaction is rolled back
                ' here, so no partial detail or list updates remain.
                If blnDataChange = True Then
                    If Not Me.UpdateProc(tmpDBEngine) Then
                        tmpDBEngine.engineTransRollBack()
                        MsgBox("データ更新失敗" & vbCrLf & tmpDBEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                End If

                ' Commits all detail, list and pack-style statements together as one unit.
                tmpDBEngine.engineTransCommit()

                ' Clearing the flag and hiding the button makes a second click report no changes
                ' until the next edit.
                blnDataChange = False

                ' ボタン・コンテキスト制御（無効）
                setRecButtonEnabled(False)
                setRecButtonVisible(False)

                MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
                ' Resets the fixed state after a save that cleared fix dates. Setting DataSource
                ' to Nothing and back forces the grid to rebind to Table(0), and then its styling
                ' is applied again.
                If blnDataFixation <> 0 Then
                    blnDataFixation = 0
                    GcMultiRow1.DataSource = Nothing
                    GcMultiRow1.DataSource = Me.DataSet1.Tables(0)

                    setMRDataGridStyle()
                End If

            End If

        Catch ex As Exception
            ' Rolls back whatever the transaction holds; the rethrow keeps only the message, which
            ' toolbtnRec_ButtonClick shows.
            If Not IsNothing(tmpDBEngine) Then tmpDBEngine.engineTransRollBack()
            Throw New Exception(ex.Message)
        End Try

    End Sub

#End Region

#Region "補助ファンクション"

    ''' <summary>
    ''' Returns True when every edited row and its list were written, and False at the first failed
    ''' statement. It leaves commit or rollback to the caller.
    ''' </summary>
    Private Function UpdateProc(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Const FUNCTION_NAME As String = "Private Function UpdateProc(ByVal dsMR As ArrayList,ByVal MyEngine As IT2DBEngine.clsBaseEngine) As Boolean"
        Try
            Dim ht As New IT2CommonLib.IT2EXHashTable
            Dim ehtKey As IT2CommonLib.IT2EXHashTable   ' キー項目用
            Dim clsSQLedit As New IT2DBEngine.clsSQLEdit
            Dim drUpdate As DataRow = Nothing
            Dim SQLID As String = String.Empty
            Dim SQLStr As String = String.Empty
            Dim whereVals As New IT2CommonLib.IT2EXHashTable
            ' Formatting and parsing back drops fractions of a second, e.g. 12:34:56.789 becomes
            ' 12:34:56. The same stamp is used for every row in this save.
            Dim strDateNow As DateTime = CDate(Format(Date.Now, "yyyy/MM/dd HH:mm:ss"))

            Dim strTaxType As String = String.Empty
            Dim decTaxRate As Decimal = Decimal.Zero

            ' Without loaded detail rows there is nothing to save; the False result makes SaveAs
            ' roll back.
            If IsNothing(DetailDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '拡張属性からキー取得
            Dim colListIndex As String = scr.getExtraValue(ex_LIST_INDEX)
            Dim key As String = scr.getExtraValue(ex_DETAIL_LIST_INDEX)
            Dim rowkey As String = scr.getExtraValue(ex_DETAIL_INDEX)

            ' DETAIL
            Dim colShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim colShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim colShipWeight As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim colAoPrice As String = scr.getExtraValue(ex_AO_PRICE)
            Dim colAsPrice As String = scr.getExtraValue(ex_AS_PRICE)
            Dim colItemTax As String = scr.getExtraValue(ex_ITEM_TAX)
            Dim colStoQuant As String = scr.getExtraValue(ex_STO_QUANT)
            Dim colStoUnitQuant As String = scr.getExtraValue(ex_STO_UNIT_QUANT)

            Dim colStoCd As String = scr.getExtraValue(ex_STO_CD)

            ' LIST
            Dim colListQuantTotal As String = scr.getExtraValue(ex_LIST_QUANT_TOTAL)
            Dim colListUnitQuantTotal As String = scr.getExtraValue(ex_LIST_UNITQUANT_TOTAL)
            Dim colListWeightTotal As String = scr.getExtraValue(ex_LIST_WEIGHT_TOTAL)
            Dim colListAoPriceTotal As String = scr.getExtraValue(ex_LIST_AO_PRICE_TOTAL)
            Dim colListAsPriceTotal As String = scr.getExtraValue(ex_LIST_AS_PRICE_TOTAL)
            Dim colListTaxTotal As String = scr.getExtraValue(ex_LIST_TAX_TOTAL)

            ' Rows whose list index was never edited are skipped entirely.
            For Each DlvRow As DataRow In DetailDataRowAry
                If EditIndexAry.Contains(GetStringItem(DlvRow.Item(colListIndex))) Then

                    ' キー項目
                    ehtKey = New IT2CommonLib.IT2EXHashTable

                    ' 出荷詳細
                    ehtKey.Add(key, GetStringItem(DlvRow(colListIndex)))
                    ' The where key holds the detail-list column name (key) with the value read
                    ' from the list index column, plus the detail index column.
                    ehtKey.Add(rowkey, GetStringItem(DlvRow(rowkey)))

                    ' Empty numeric cells are written as 0.
                    ht.Add(colShipQuant, GetDecimalItem(DlvRow(colShipQuant), Decimal.Zero))
                    ht.Add(colShipUnitQuant, GetDecimalItem(DlvRow(colShipUnitQuant), Decimal.Zero))
                    ht.Add(colShipWeight, GetDecimalItem(DlvRow(colShipWeight), Decimal.Zero))
                    ht.Add(colAoPrice, GetDecimalItem(DlvRow(colAoPrice), Decimal.Zero))
                    ht.Add(colAsPrice, GetDecimalItem(DlvRow(colAsPrice), Decimal.Zero))
                    ht.Add(colItemTax, GetDecimalItem(DlvRow(colItemTax), Decimal.Zero))
                    ht.Add(colStoQuant, GetDecimalItem(DlvRow(colStoQuant), Decimal.Zero))
                    ht.Add(colStoUnitQuant, GetDecimalItem(DlvRow(colStoUnitQuant), Decimal.Zero))

                    ht.Add(colStoCd, GetStringItem(DlvRow(colStoCd)))

                    '共通項目
                    ht.Add(scr.getExtraValue(ex_DETAIL_UP_DATE), strDateNow)

                    ' The original price is saved only in mode 19001 or for the chain code below.
                    If info.CHAIN_MODE = 19001 Then
                        ht.Add(scr.getExtraValue(ex_ORIGNL_PRICE), GetDecimalItem(DlvRow(scr.getExtraValue(ex_ORIGNL_PRICE)), Decimal.Zero))
                    End If

                    ' If this chain code also runs in chain mode 19001, ORIGNL_PRICE is set again
                    ' with the same value.
                    If info.CHAIN_CODE = "7000000000003" Then
                        setHashTable(ht, scr.getExtraValue(ex_ORIGNL_PRICE), GetDecimalItem(DlvRow(scr.getExtraValue(ex_ORIGNL_PRICE)), Decimal.Zero))
                        ht.Add(scr.getExtraValue(ex_SELL_PRICE), GetDecimalItem(DlvRow(scr.getExtraValue(ex_SELL_PRICE)), Decimal.Zero))
                    End If

                    'テンプレートにある列のデータのみ保存対象とする（該当列のみのアップデート）
                    For Each val As String In editColAry
                        ' editColAry columns overwrite any value already set above, because
                        ' setHashTable replaces existing keys.
                        setHashTable(ht, val, DlvRow.Item(val))
                    Next

                    ' makeDataRowUpdate fills drUpdate from the named SQL definition, and
                    ' makeSQLUpdate builds the statement from ht and the keys in ehtKey.
                    MyEngine.makeDataRowUpdate(drUpdate, "ORDERSHIP_DETAILS_UPDATE")
                    SQLStr = clsSQLedit.makeSQLUpdate(drUpdate, ht, ehtKey, whereVals, "")         ' 詳細依頼情報作成

                    ' 登録実行
                    If MyEngine.executeSQL(SQLStr) > 0 Then
                        ' executeSQL results above zero are treated as failure here and below,
                        ' which makes SaveAs roll back.
                        Return False
                    End If

                    ' The same hash table is reused for the list update, so it must be emptied of
                    ' the detail columns first.
                    ht.Clear()
                    ehtKey = New IT2CommonLib.IT2EXHashTable

                    '明細の合計計算と税額計算
                    ehtKey.Add(colListIndex, GetStringItem(DlvRow(colListIndex)))

                    strTaxType = GetStringItem(DlvRow.Item(scr.getExtraValue(ex_TAXTYPE_CD)))
                    decTaxRate = GetDecimalItem(DlvRow.Item(scr.getExtraValue(ex_TAX_RATE)), Decimal.Zero)

                    ' Collects every save row of this list, not just edited ones, so the totals
                    ' cover the whole list. These rows carry the values AllData_Change wrote.
                    Dim drSaveDetail() As DataRow = DetailSaveDt.Select(key & " = '" & GetStringItem(DlvRow.Item(key)) & "'")

                    ' 端数処理条件
                    ' 小数点以下端数処理:0(四捨五入)、1(切捨て)、2(切り上げ)
                    Dim decQuantTotal As Decimal = decimal.Zero         '引き当て数量合計

                    Dim decUnitQuantTotal As Decimal = decimal.Zero     '単位数量合計
                    Dim decAoPriceTotal As Decimal = decimal.Zero       '原単価合計

                    Dim decAsPriceTotal As Decimal = decimal.Zero       '売単価
                    Dim decTaxTotal As Decimal = decimal.Zero           '消費税額合計
                    Dim decWeightTotal As Decimal = decimal.Zero        '重量

                    ' Sums shipped quantity, unit quantity, both prices, tax and weight over all
                    ' the list's rows.
                    For Each drSD As DataRow In drSaveDetail

                        decQuantTotal += GetDecimalItem(drSD.Item(colShipQuant), Decimal.Zero)                                         '引当数量
                        decUnitQuantTotal += GetDecimalItem(drSD.Item(colShipUnitQuant), Decimal.Zero)                                'ACT単位数量
                        decAoPriceTotal += GetDecimalItem(drSD.Item(colAoPrice), Decimal.Zero)                                         '原単価
                        decAsPriceTotal += GetDecimalItem(drSD.Item(colAsPrice), Decimal.Zero)                                         '売単価
                        decTaxTotal += GetDecimalItem(drSD.Item(colItemTax), Decimal.Zero)                                             '消費税
                        decWeightTotal += GetDecimalItem(drSD.Item(colShipWeight), Decimal.Zero)                                       '重量

                    Next

                    ' Mode 25001 rounds by buyer: buyer "0001" is floored and others are rounded.
                    ' Other modes use CHAIN_CAL_QUANT_TOTAL, where 1 floors, 2 rounds up and
                    ' anything else rounds.
                    If info.CHAIN_MODE = 25001 Then
                        If GetStringItem(DlvRow("OL_BUYER_CD")).Equals("0001") Then     '"0001" = センターと判断
                            decQuantTotal = Math.Floor(decQuantTotal)                   '切り捨て
                        Else
                            ' Rounds half away from zero through Double: 2.5 gives Fix(3.0)=3, 2.4
                            ' gives Fix(2.9)=2, and -2.5 gives Fix(-3.0)=-3.
                            decQuantTotal = Fix(CDbl(decQuantTotal) + 0.5 * Math.Sign(decQuantTotal))   '四捨五入
                        End If
                    Else
                        Select Case info.CHAIN_CAL_QUANT_TOTAL
                            Case 1
                                decQuantTotal = Math.Floor(decQuantTotal)      '切り捨て
                            Case 2
                                decQuantTotal = Math.Ceiling(decQuantTotal)    '切り上げ
                            Case Else
                                decQuantTotal = Fix(CDbl(decQuantTotal) + 0.5 * Math.Sign(decQuantTotal))   '四捨五入
                        End Select
                    End If

                    ' Each total passes through VerificationMaxValue with the matching maximum
                    ' from info before being stored.
                    decQuantTotal = calc.VerificationMaxValue(decQuantTotal, info.MAX_QUANT_TOTAL)                                      '数量
                    decUnitQuantTotal = calc.VerificationMaxValue(decUnitQuantTotal, info.MAX_ORDERUNIT_QUANT_TOTAL)                    '単位数量
                    decAoPriceTotal = calc.VerificationMaxValue(decAoPriceTotal, info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)                    '原単価合計
                    decAsPriceTotal = calc.VerificationMaxValue(decAsPriceTotal, info.MAX_AMOUNT_SELL_PRICE_TOTAL)                      '売単価合計

                    ' Tax is derived from the original-price total and summed item tax using the
                    ' row's tax type and rate and the chain's rate and rounding settings.
                    decTaxTotal = calc.GetShipmentAmountOfTaxTotal(decAoPriceTotal, decTaxTotal, strTaxType, decTaxRate, _
                                                             info.CHAIN_TAX_RATE, info.CHAIN_DECIMAL_TAXSUM_CALC, info.MAX_TAX_TOTAL)   '消費税
                    decWeightTotal = calc.VerificationMaxValue(decWeightTotal, info.MAX_UNIT_WEIGHT_TOTAL)                          '重量

                    ht.Add(colListQuantTotal, decQuantTotal)              '明細集計：数量
                    ht.Add(colListUnitQuantTotal, decUnitQuantTotal)      '明細集計：単位数量
                    ht.Add(colListWeightTotal, decWeightTotal)            '明細集計：重量

                    ht.Add(colListAoPriceTotal, decAoPriceTotal)         '明細集計：原単価
                    ht.Add(colListAsPriceTotal, decAsPriceTotal)         '明細集計：売単価
                    ht.Add(colListTaxTotal, decTaxTotal)                  '明細集計：税額

                    ' The ship-fix, picking, order print, transfer list and invoice source dates
                    ' are cleared, so saving releases the list's fixed and printed state.
                    ht.Add(scr.getExtraValue(ex_SHIPFIX_DATE), DBNull.Value)
                    ht.Add(scr.getExtraValue(ex_PRINTPICK_DATE), DBNull.Value)
                    ht.Add(scr.getExtraValue(ex_PRINT_ORDER_DATE), DBNull.Value)
                    ht.Add(scr.getExtraValue(ex_PRINT_TRANSLIST_DATE), DBNull.Value)
                    ht.Add(scr.getExtraValue(ex_INVOICE_SOURCE_DATE), DBNull.Value)

                    ht.Add(scr.getExtraValue(ex_LIST_UP_DATE), strDateNow)
                    ' 出荷一覧の更新情報作成
                    MyEngine.makeDataRowUpdate(drUpdate, "ORDERSHIP_LIST_UPDATE")
                    SQLStr = clsSQLedit.makeSQLUpdate(drUpdate, ht, ehtKey, whereVals, "")           '出荷一覧情報作成

                    ' ---------- 待機データテーブル更新（確定解除更新） ----------
                    ' 実行
                    If MyEngine.executeSQL(SQLStr) > 0 Then
                        Return False
                    End If

                    ' Mirrors the cleared fix date in memory, so a later SaveAs in this session
                    ' does not prompt for the same row.
                    DlvRow.Item(scr.getExtraValue(ex_SHIPFIX_DATE)) = DBNull.Value

                    ' Existing pack details for this list, chain, user and detail are deleted
                    ' first, so reinsertion does not duplicate them.
                    If flagPackStyleUse = True Then
                        Dim whereValsPS As New IT2CommonLib.IT2EXHashTable
                        whereValsPS.Add(scr.getExtraValue("PACK_D_INDEX"), GetStringItem(DlvRow(colListIndex)))
                        whereValsPS.Add(scr.getExtraValue("PACK_CHAIN_CD"), info.CHAIN_CODE)
                        whereValsPS.Add(scr.getExtraValue("PACK_USER_CD"), info.USER_CODE)
                        whereValsPS.Add(scr.getExtraValue("PACK_D_INDEX_CHILD"), GetStringItem(DlvRow(rowkey)))

                        '既存の出荷荷姿情報明細を削除する
                        SQLStr = clsSQLedit.makeSelectDs2DeleteSQL(dsPackStyle, whereValsPS, "")
                        ' The delete statement is built from dsPackStyle with these where values,
                        ' and a failure stops the save.
                        If MyEngine.executeSQL(SQLStr) > 0 Then
                            MsgBox("既存荷姿情報の削除に失敗しました" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            Return False
                        End If

                        ' New pack rows are inserted only when dsPackStyle holds data.
                        If dsExistData(dsPackStyle) Then

                            If setPackageStyleData(MyEngine, DlvRow, strDateNow) = False Then
                                Return False
                            End If

                        End If

                    End If

                    ' Emptied so the next edited row starts with no columns left over from this
                    ' one.
                    ht.Clear()
                End If
            Next

            ' Reached only when every edited row's statements succeeded.
            Return True

        Catch ex As Exception
            ' Rethrows with the message only; SaveAs then rolls back.
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Adds the key or overwrites its value, so repeated settings replace each other instead of
    ''' colliding.
    ''' </summary>
    Private Sub setHashTable(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal Key As String, ByVal value As Object)

        Const FUNCTION_NAME As String = "Private Sub setHashTable(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal Key as string,byval value as Object)"
        Try

            If setHash.ContainsKey(Key) = True Then
                setHash.Item(Key) = value
            Else
                setHash.Add(Key, value)
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the parent keys once, then inserts one pack-style row per target pack row of the
    ''' detail. It returns False on a failed quantity check or insert.
    ''' </summary>
    Private Function setPackageStyleData(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal dr As DataRow, ByVal strDateNow As Date) As Boolean

        Const FUNCTION_NAME As String = "Private Function setPackageStyleData(ByRef MyEngine As IT2DBEngine.clsBaseEngine, ByVal dr As DataRow) As Boolean"

        Try
            Dim clsSQLedit As New IT2DBEngine.clsSQLEdit
            Dim insertRow As DataRow = Nothing        '行クラス
            Dim SQLStr As String = String.Empty
            Dim SQLID As String = scr.getExtraValue("SQLID_PACKAGESTYLE_INSERT") 'SQLID

            Dim DtlDrs() As DataRow = Nothing       '出荷荷姿登録情報配列
            Dim htKey As New IT2CommonLib.IT2EXHashTable        '親キー項目
            Dim ht As New IT2CommonLib.IT2EXHashTable

            '拡張属性親キー名取得
            Dim pack_d_index As String = String.Empty
            Dim pack_list_index As String = String.Empty

            Dim pack_add_date As String = scr.getExtraValue("PACK_ADD_DATE")         '出荷荷姿明細（子）　登録日付

            '新規荷姿テーブルの設定
            pack_list_index = GetStringItem(dr.Item(scr.getExtraValue(ex_LIST_INDEX)))
            pack_d_index = GetStringItem(dr.Item(scr.getExtraValue(ex_DETAIL_INDEX)))

            ' Copies list index, detail index, chain, user and update stamp into every inserted
            ' row.
            Call setHashTable(htKey, scr.getExtraValue("PACK_D_INDEX"), pack_list_index)    'DlvData.PackDataの内容
            Call setHashTable(htKey, scr.getExtraValue("PACK_D_INDEX_CHILD"), pack_d_index) 'DlvData.PackDataの内容
            Call setHashTable(htKey, scr.getExtraValue("PACK_CHAIN_CD"), info.CHAIN_CODE)
            Call setHashTable(htKey, scr.getExtraValue("PACK_USER_CD"), info.USER_CODE)
            Call setHashTable(htKey, scr.getExtraValue("PACK_UP_DATE"), strDateNow)

            '出荷荷姿情報を取得する。
            If getTargetPackageStyleInfo(dr, DtlDrs) Then

                ' Pack rows that fail checkPackQuant against the detail row cancel the whole save.
                If checkPackQuant(dr, DtlDrs) = False Then
                    Return False
                End If

                ' When getTargetPackageStyleInfo finds nothing, no row is inserted and the result
                ' is still True.
                For Each dr2 As DataRow In DtlDrs
                    '新規荷姿テーブルの設定
                    ht.Clear()
                    insertRow = Nothing

                    For i As Integer = 0 To htKey.Count - 1
                        '親キーの設定情報を複製する。
                        ht.Add(htKey.Keys(i), htKey.Values(i))
                    Next

                    ' Fills columns from dr2 and fixed values by the named settings, on top of the
                    ' copied parent keys.
                    Call setHashDataSetting(ht, "SAVE_NEW_PACK_INFO_LINK", "SAVE_PACK_INFO", dr2)
                    Call setHashFixDataSetting(ht, "SAVE_NEW_FIX", "SAVE_PACK_INFO")

                    ' Keeps an existing registration date of the pack row; only rows without one
                    ' get this save's stamp.
                    If IsDBNull(dr2.Item(pack_add_date)) Then
                        Call setHashTable(ht, pack_add_date, strDateNow)                    '出荷荷姿明細（子）  登録日付
                    Else
                        Call setHashTable(ht, pack_add_date, dr2.Item(pack_add_date))                    '出荷荷姿明細（子）  登録日付
                    End If

                    ' The insert is built from the SQL ID read from extended attributes.
                    MyEngine.makeDataRowInsert(insertRow, SQLID)
                    SQLStr = clsSQLedit.makeSQLInsert(insertRow, ht)

                    ' A failed insert shows the engine error and returns False, so the caller
                    ' rolls back the transaction.
                    If MyEngine.executeSQL(SQLStr) > 0 Then
                        MsgBox(MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                        MsgBox("出荷荷姿情報登録・更新失敗" & vbCrLf & MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                        Return False
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            ' The new exception names this routine and keeps the inner message.
            Throw New Exception("出荷荷姿情報作成処理にて例外エラー発生(setPackageStyleData)" + vbCrLf + ex.Message)
        End Try
    End Function

#End Region

End Class
