' Keeps the order-correction screen's totals and detail rows in step with edits. AutoCalcTotalProc
' sums every detail row of DetailDrAry into the header row ListDr, caps each sum, rounds the
' quantity totals and refreshes the visible total boxes. setItem2DetailRow clears a detail row and
' refills it from item data through a column map read from an XML file. Clicks on grid buttons go
' to the store, package or delete handling. InputStoreInfo runs the store picking dialog and
' writes its results back into dsPickingData, hStoreInfoEdit, EditIndexAry and the change flags.
' When auto calculation is on, it writes into the display row through DataSetUpdate before it
' calls AutoCalcQuant.
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib
Imports IT2InOutCtl

Imports GrapeCity.Win.MultiRow


Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region "メンバー定義"

#End Region

#Region "プライベート関数"

    ''' <summary>
    ''' 数量単位の変更があた場合、再計算を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AutoCalcTotalProc()
        ' Each dem string read here holds a column name taken from the screen's extra settings,
        ' not a value. The values themselves are read later, either from the header row ListDr or
        ' from each detail row.
        Try
            Dim demAoPrice As String = scr.getExtraValueNonErr("ORDER_AO_PRICE")        '発注原単価（自動置換）
            Dim demAsPrice As String = scr.getExtraValueNonErr("ORDER_AS_PRICE")        '発注売上単価
            Dim demOrderQuant As String = scr.getExtraValueNonErr("ORDER_QUANT")        '発注数量（バラ）
            Dim demOrderCaseQuant As String = scr.getExtraValueNonErr("ORDER_CASE_QUANT")   '発注数量（ケース）
            Dim demShipAoPrice As String = scr.getExtraValueNonErr("SHIP_AO_PRICE")     '出荷原単価（自動置換）
            Dim demShipAsPrice As String = scr.getExtraValueNonErr("SHIP_AS_PRICE")     '出荷売上単価
            Dim demShipOrigPrice As String = scr.getExtraValueNonErr("SHIP_ORIGNL_PRICE") 'オリジナル単価
            Dim demShipSellPrice As String = scr.getExtraValueNonErr("SHIP_SELL_PRICE") '売上単価（掛け率単価ではなく、採用している売上単価(SHIP_SELL_PRICE)を採用する）
            Dim demShipQuant As String = scr.getExtraValueNonErr("SHIP_QUANT")          '出荷数量（バラ）
            Dim demShipCaseQuant As String = scr.getExtraValueNonErr("SHIP_CASE_QUANT")     '出荷数量（ケース）
            Dim demStockOutQuant As String = scr.getExtraValueNonErr("STOCKOUT_QUANT")  '欠品数（バラ）（実際の欠品ではないので、計算時はなし扱い）
            Dim demStockOutCaseQuant As String = scr.getExtraValueNonErr("STOCKOUT_CASE_QUANT")    '欠品数（ケース）（実際の欠品ではないので、計算時はなし扱い）
            Dim blnTaxUse As Boolean = Me.GetBoolItem(scr.getExtraValueNonErr("TAX_USE"))      '課税使用
            Dim demTaxTypeCd As String = scr.getExtraValueNonErr("TAXTYPE_CD")          '税区分コード
            Dim demTaxRate As String = scr.getExtraValueNonErr("TAX_RATE")              '税率
            Dim demOrderItemTax As String = scr.getExtraValueNonErr("ORDER_ITEM_TAX")       '発注項目別税額
            Dim demShipItemTax As String = scr.getExtraValueNonErr("SHIP_ITEM_TAX")         '出荷項目別税額
            Dim blnWeightUse As Boolean = Me.GetBoolItem(scr.getExtraValueNonErr("WEIGHT_USE"))    '重量管理使用
            Dim demVarMeasureCd As String = scr.getExtraValueNonErr("VAR_MEASURE_CD")       '不定貫マスター計量単位
            Dim demWeightCd As String = scr.getExtraValueNonErr("WEIGHT_CD")           '重量単位
            Dim demItemWeight As String = scr.getExtraValueNonErr("ITEM_WEIGHT")           '単位重量
            Dim demOrderWeight As String = scr.getExtraValueNonErr("ORDER_WEIGHT")         '発注重量
            Dim demShipWeight As String = scr.getExtraValueNonErr("SHIP_WEIGHT")         '出荷重量
            Dim demOrderAoTotal As String = scr.getExtraValueNonErr("ORDER_AO_PRICE_TOTAL") '発注原単価（自動置換）計
            Dim demOrderAsTotal As String = scr.getExtraValueNonErr("ORDER_AS_PRICE_TOTAL") '発注売上単価計
            Dim demOrderTaxTotal As String = scr.getExtraValueNonErr("ORDER_TAX_TOTAL") '発注消費税
            Dim demOrderQuantTotal As String = scr.getExtraValueNonErr("ORDER_QUANT_TOTAL") '発注数量（バラ）計
            Dim demOrderCaseTotal As String = scr.getExtraValueNonErr("ORDER_CASE_TOTAL") '発注数量（ケース）計
            Dim demOrderWeightTotal As String = scr.getExtraValueNonErr("ORDER_WEIGHT_TOTAL") '発注重量計
            Dim demShipAoTotal As String = scr.getExtraValueNonErr("SHIP_AO_PRICE_TOTAL") '出荷原単価（自動置換）計
            Dim demShipAsTotal As String = scr.getExtraValueNonErr("SHIP_AS_PRICE_TOTAL") '出荷売上総売価計
            Dim demShipTaxTotal As String = scr.getExtraValueNonErr("SHIP_TAX_TOTAL") '出荷消費税額
            Dim demShipQuantTotal As String = scr.getExtraValueNonErr("SHIP_QUANT_TOTAL") '出荷数量（バラ）計
            Dim demShipCaseTotal As String = scr.getExtraValueNonErr("SHIP_CASE_TOTAL") '出荷数量（ケース）計
            Dim demShipWeightTotal As String = scr.getExtraValueNonErr("SHIP_WEIGHT_TOTAL") '出荷重量計

            ' Tax type and tax rate come from the header row, so one type and one rate apply to
            ' the tax totals of every detail row.
            Dim strTaxType As String = Me.GetStringItem(Me.ListDr.Item(demTaxTypeCd))
            Dim decTaxRate As Decimal = Me.GetDecimalItem(Me.ListDr.Item(demTaxRate), 0)

            Dim demOrderAoTotalVal As Decimal = 0
            Dim demOrderAsTotalVal As Decimal = 0
            Dim demOrderTaxTotalVal As Decimal = 0
            Dim demOrderPriceTotalVal As Decimal = 0
            Dim demOrderQuantTotalVal As Decimal = 0
            Dim demOrderCaseTotalVal As Decimal = 0
            Dim demOrderWeightTotalVal As Decimal = 0
            Dim demShipAoTotalVal As Decimal = 0
            Dim demShipAsTotalVal As Decimal = 0
            Dim demShipTaxTotalVal As Decimal = 0
            Dim demShipPriceTotalVal As Decimal = 0
            Dim demShipQuantTotalVal As Decimal = 0
            Dim demShipCaseTotalVal As Decimal = 0
            Dim demShipWeightTotalVal As Decimal = 0

            Dim intQuantTotal As Integer = 0        '単位数量合計（数量単位合計）
            Dim intDecimalTaxSum As Integer = 0     '少数点設定（売買計算少数点設定）
            Dim intTaxRate As Integer = 0           '置換計算単位（消費税計算単位）

            ' The telephone-order screen mode reads its own copy of the three chain settings.
            ' intQuantTotal picks how the quantity totals are rounded below: 1 floors, 2 rounds
            ' up, and any other value rounds half away from zero.
            If scrMode = SoMode.TEL Then        '電話発注画面
                intQuantTotal = Info.CHAIN_CAL_QUANT_TOTAL_TEL
                intDecimalTaxSum = Info.CHAIN_DECIMAL_TAXSUM_CALC_TEL       '少数点設定（売買計算少数点設定）
                intTaxRate = Info.CHAIN_TAX_RATE_TEL                        '置換計算単位（消費税計算単位）
            Else
                intQuantTotal = Info.CHAIN_CAL_QUANT_TOTAL
                intDecimalTaxSum = Info.CHAIN_DECIMAL_TAXSUM_CALC           '少数点設定（売買計算少数点設定）
                intTaxRate = Info.CHAIN_TAX_RATE                            '置換計算単位（消費税計算単位）
            End If

            ' When CHAIN_MODE is 25001, the header's OL_BUYER_CD overrides the configured
            ' rounding. Buyer code "0001" sets 1 (floor), and any other code sets 0, which falls
            ' into the Case Else rounding.
            If Info.CHAIN_MODE = 25001 Then     '特定チェーンの場合、バイヤーコードにより数量計の丸め方法を変更
                If Me.GetStringItem(ListDr.Item("OL_BUYER_CD")).Equals("0001") Then
                    intQuantTotal = 1
                Else
                    intQuantTotal = 0
                End If
            End If

            ' Every amount and quantity column of each detail row is added into running totals. If
            ' DetailDrAry is empty, all totals stay 0 and are still written back to the header.
            For Each detailDr As DataRow In DetailDrAry
                demOrderAoTotalVal += Me.GetDecimalItem(detailDr.Item(demAoPrice), 0) '発注原単価計
                demOrderAsTotalVal += Me.GetDecimalItem(detailDr.Item(demAsPrice), 0) '発注売上単価合計
                demOrderQuantTotalVal += Me.GetDecimalItem(detailDr.Item(demOrderQuant), 0)         '発注数量（バラ）
                demOrderCaseTotalVal += Me.GetDecimalItem(detailDr.Item(demOrderCaseQuant), 0)      '発注数量（ケース）

                demShipAoTotalVal += Me.GetDecimalItem(detailDr.Item(demShipAoPrice), 0)
                demShipAsTotalVal += Me.GetDecimalItem(detailDr.Item(demShipAsPrice), 0)
                demShipQuantTotalVal += Me.GetDecimalItem(detailDr.Item(demShipQuant), 0)           '出荷数量（バラ）
                demShipCaseTotalVal += Me.GetDecimalItem(detailDr.Item(demShipCaseQuant), 0)        '出荷数量（ケース）

                ' Tax and weight are summed only when their feature flag is on. With a flag off,
                ' those totals stay 0 and their header columns are left as they were.
                If blnTaxUse = True Then     '課税使用
                    demOrderTaxTotalVal += Me.GetDecimalItem(detailDr.Item(demOrderItemTax), 0)   '発注項目別税額計
                    demShipTaxTotalVal += Me.GetDecimalItem(detailDr.Item(demShipItemTax), 0)       '出荷項目別税額計
                End If

                If blnWeightUse = True Then
                    demOrderWeightTotalVal += Me.GetDecimalItem(detailDr.Item(demOrderWeight), 0)   '発注重量計
                    demShipWeightTotalVal += Me.GetDecimalItem(detailDr.Item(demShipWeight), 0)     '出荷重量計
                End If
            Next

            'マスク範囲を超える値はマスクの最大値にクリップする
            demOrderAoTotalVal = calc.VerificationMaxValue(demOrderAoTotalVal, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            demOrderAsTotalVal = calc.VerificationMaxValue(demOrderAsTotalVal, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
            demOrderQuantTotalVal = calc.VerificationMaxValue(demOrderQuantTotalVal, Info.MAX_QUANT_TOTAL)
            demOrderCaseTotalVal = calc.VerificationMaxValue(demOrderCaseTotalVal, Info.MAX_ORDERUNIT_QUANT_TOTAL)
            demShipAoTotalVal = calc.VerificationMaxValue(demShipAoTotalVal, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            demShipAsTotalVal = calc.VerificationMaxValue(demShipAsTotalVal, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
            demShipQuantTotalVal = calc.VerificationMaxValue(demShipQuantTotalVal, Info.MAX_QUANT_TOTAL)
            demShipCaseTotalVal = calc.VerificationMaxValue(demShipCaseTotalVal, Info.MAX_ORDERUNIT_QUANT_TOTAL)

            If blnTaxUse = True Then     '課税使用
                demOrderTaxTotalVal = calc.VerificationMaxValue(demOrderTaxTotalVal, Info.MAX_TAX_TOTAL)
                demShipTaxTotalVal = calc.VerificationMaxValue(demShipTaxTotalVal, Info.MAX_TAX_TOTAL)
            End If
            If blnWeightUse = True Then
                demOrderWeightTotalVal = calc.VerificationMaxValue(demOrderWeightTotalVal, Info.MAX_UNIT_WEIGHT_TOTAL)
                demShipWeightTotalVal = calc.VerificationMaxValue(demShipWeightTotalVal, Info.MAX_UNIT_WEIGHT_TOTAL)
            End If

            '各単位に丸を付加します
            Select Case intQuantTotal
                ' Only the loose-unit quantity totals are rounded, and only after capping; case
                ' quantities, amounts and weights keep their fractions. For example, 12.5 becomes
                ' 12 in Case 1, 13 in Case 2 and 13 in Case Else. In Case Else, -12.5 becomes -13,
                ' because 0.5 is added with the value's sign and Fix then truncates toward zero.
                Case 1
                    demShipQuantTotalVal = Math.Floor(demShipQuantTotalVal)     '出荷数量計
                    demOrderQuantTotalVal = Math.Floor(demOrderQuantTotalVal)   '発注数量計
                Case 2
                    demShipQuantTotalVal = Math.Ceiling(demShipQuantTotalVal)     '出荷数量計
                    demOrderQuantTotalVal = Math.Ceiling(demOrderQuantTotalVal)   '発注数量計
                Case Else
                    demShipQuantTotalVal = Fix(Convert.ToDouble(demShipQuantTotalVal) + 0.5 * Math.Sign(demShipQuantTotalVal))     '出荷数量計
                    demOrderQuantTotalVal = Fix(Convert.ToDouble(demOrderQuantTotalVal) + 0.5 * Math.Sign(demOrderQuantTotalVal))   '発注数量計
            End Select

            ' Order totals go to the columns named in the extra settings.
            Me.ListDr.Item(demOrderAoTotal) = demOrderAoTotalVal
            Me.ListDr.Item(demOrderAsTotal) = demOrderAsTotalVal
            Me.ListDr.Item(demOrderQuantTotal) = demOrderQuantTotalVal
            Me.ListDr.Item(demOrderCaseTotal) = demOrderCaseTotalVal

            ' Shipment quantity, cost and sale totals go to the columns bound to txtTotal1,
            ' txtTotal2 and txtTotal3, not to the SHIP_QUANT_TOTAL and related setting names. Each
            ' text box therefore shows exactly what the row holds.
            Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal1.Name)) = demShipQuantTotalVal
            Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal2.Name)) = demShipAoTotalVal
            Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal3.Name)) = demShipAsTotalVal

            ' The shipment case total has no text box, so it is written to its configured column.
            Me.ListDr.Item(demShipCaseTotal) = demShipCaseTotalVal

            ' The cost-price total, not the sale total, is passed together with the summed item
            ' tax, tax type, rate and chain settings. The result goes to the header, so the header
            ' tax total is whatever calc.GetShipmentAmountOfTaxTotal returns, not the raw sum.
            If blnTaxUse = True Then     '課税使用
                'データ行の消費税額の合計
                Me.ListDr.Item(demOrderTaxTotal) = calc.GetShipmentAmountOfTaxTotal(demOrderAoTotalVal, demOrderTaxTotalVal, strTaxType, decTaxRate, intTaxRate, intDecimalTaxSum, Info.MAX_TAX_TOTAL) '発注データの消費税額の合計
                Me.ListDr.Item(demShipTaxTotal) = calc.GetShipmentAmountOfTaxTotal(demShipAoTotalVal, demShipTaxTotalVal, strTaxType, decTaxRate, intTaxRate, intDecimalTaxSum, Info.MAX_TAX_TOTAL) '出荷データの消費税額の合計
            End If
            If blnWeightUse = True Then
                Me.ListDr.Item(demOrderWeightTotal) = demOrderWeightTotalVal        '発注重量計
                Me.ListDr.Item(demShipWeightTotal) = demShipWeightTotalVal          '出荷重量計
            End If

            ' A box is refreshed from ListDr only while it is visible. A hidden box keeps its old
            ' text, but the row still holds the new totals.
            If Me.txtTotal1.Visible Then
                Me.txtTotal1.Text = Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal1.Name))
            End If
            If Me.txtTotal2.Visible Then
                Me.txtTotal2.Text = Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal2.Name))
            End If
            If Me.txtTotal3.Visible Then
                Me.txtTotal3.Text = Me.ListDr.Item(scr.getSingleBindDBColumnName(Me.txtTotal3.Name))
            End If
            ' DataRow.AcceptChanges puts the row back in the Unchanged state, so code that looks
            ' at RowState will not see these recalculated totals as pending edits.
            Me.ListDr.AcceptChanges()       '変更通知
        Catch ex As Exception
            ' Only the message is carried into the new exception; the inner exception and its
            ' stack trace are not kept.
            Throw New Exception("合計項目自動計算処理にてエラー" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 表示用データセットのUpdate処理
    ''' </summary>
    ''' <param name="dsdr"></param>
    ''' <param name="colName"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Private Sub DataSetUpdate(ByVal dsdr As DataRow, ByVal colName As String, ByVal value As Decimal)
        Try
            ' The grid column number is looked up from the bound column name in the current view.
            ' A result of 0 is taken to mean the grid has no such column, and then nothing is
            ' written.
            If scr.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID.ToString()) = 0 Then '欄がなかったら更新しない
                Exit Sub
            End If

            '数量を更新
            dsdr(scr.getGridDBColNoFromBindColName(GRID_NAME, colName, viewID.ToString())) = value

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 編集開始時は列クリック有効化フラグを解除する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MultiRow_CellBeginEdit() Handles GcMultiRow1.CellBeginEdit
        ' This runs whenever editing begins in any cell of GcMultiRow1, so overFlag is always
        ' False while a cell is being edited.
        Me.overFlag = False
    End Sub

    ''' <summary>
    ''' Computes amount × unitPrice, divides by bundle only when bundle is positive, rounds per
    ''' SellPriceType and caps the result at maxValue; only the upper bound is checked. For example,
    ''' amount 3, unitPrice 105 and bundle 2 give 157.5, which becomes 157 with floor and 158 with
    ''' ceiling or the default rounding. Any exception returns 0.
    ''' </summary>
    Private Function GetMoneyOfSalePriceForCoopBMS(ByVal amount As Decimal, ByVal unitPrice As Decimal, ByVal bundle As Decimal, ByVal SellPriceType As Integer, ByVal maxValue As Decimal) As Decimal
        Try

            Dim moneyValue As Decimal
            If bundle > 0 Then
                moneyValue = (amount * unitPrice) / bundle
            Else
                moneyValue = (amount * unitPrice)
            End If

            Select Case SellPriceType
                Case FlrType.FLR_TYPE_FLOOR
                    moneyValue = Math.Floor(moneyValue)
                Case FlrType.FLR_TYPE_CEILING
                    moneyValue = Math.Ceiling(moneyValue)
                Case Else
                    ' This is the same half-away-from-zero rounding as AutoCalcTotalProc, so
                    ' -157.5 becomes -158.
                    moneyValue = Fix(Convert.ToDouble(moneyValue) + 0.5 * Math.Sign(moneyValue))
            End Select

            '値 限界チェック
            If moneyValue > maxValue Then
                moneyValue = maxValue
            End If

            Return moneyValue
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' 明細データ行へのアイテムデータセット
    ''' </summary>
    ''' <param name="dadr">画面上の表示用明細データテーブル行</param>
    ''' <param name="dsdr">FillするDB用明細データテーブル行</param>
    ''' <param name="txtValue">コードリスト値</param>
    ''' <remarks></remarks>
    Private Function setItem2DetailRow(ByRef dadr As DataRow, ByRef dsdr As DataRow, ByVal txtValue As String, ByVal RowIndex As Integer) As Boolean
        Try
            Dim extIndex As String = scr.getExtraValue("D_INDEX")                 '伝送_インデックス
            Dim extChild As String = scr.getExtraValue("D_INDEX_CHILD")           '伝送_インデックス_枝番号
            Dim extamStr As String = scr.getExtraValue("D_ADD_DATE")              '伝送_年月日
            Dim extcnStr As String = scr.getExtraValue("D_CHAIN_CD")              '伝送_チェーンコード
            Dim extuserId As String = scr.getExtraValue("D_USER_CD")              '伝送_ユーザーID
            Dim extclaimCd As String = scr.getExtraValue("D_CLAIM_CD")            '伝送_請求日コード
            Dim demData As String = String.Empty
            Dim colName As String = String.Empty

            '明細データセット行 クリア
            For Each col As DataColumn In dadr.Table.Columns
                ' The index, child index, line number, date, chain, user and claim columns are
                ' skipped. The row keeps its identity and its place in the order, while every
                ' other column is reset.
                If col.ColumnName <> extIndex AndAlso col.ColumnName <> extChild AndAlso col.ColumnName <> Me.colLineNo AndAlso col.ColumnName <> extamStr AndAlso col.ColumnName <> extcnStr AndAlso col.ColumnName <> extuserId AndAlso col.ColumnName <> extclaimCd Then
                    ' The match is made on the type's full name. Int32 and Double columns get 0;
                    ' all other columns, including Decimal, Int64 and String, get DBNull.
                    If col.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse col.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                        dadr.Item(col.ColumnName) = 0
                    Else
                        dadr.Item(col.ColumnName) = DBNull.Value
                    End If
                End If
            Next

            ' The column map file sits in the chain XML directory under the name
            ' FILE_MASTER_ITEM_CONNECT.
            Dim canm_data As New clsGeneralXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, FILE_MASTER_ITEM_CONNECT))

            ' If the map cannot be read, a message is shown and False is returned. By then the
            ' detail row has already been cleared.
            If canm_data.initReadXml() = False Then
                MsgBox(canm_data.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            Else

                'テキストをキーとした商品アイテムデータ(ロール)を取得
                Dim itemDr As DataRow
                ' The lookup key is the code-list value derived from txtValue. itemDr is used
                ' straight after this call, so if it is still Nothing, the access throws and the
                ' exception is rethrown wrapped below.
                getItemData(Me.CodeListValue_String(txtValue), itemDr)

                Dim colData, dataNam As String
                '商品アイテムデータをデータセット行にフィルを行う
                For i As Integer = 0 To itemDr.Table.Columns.Count - 1
                    colName = itemDr.Table.Columns(i).ColumnName
                    If colName <> String.Empty Then
                        ' The XML maps each item column name to a detail column name. An empty
                        ' result means the column is not copied, and each mapped column overwrites
                        ' what the clearing loop left.
                        dataNam = canm_data.getValue(colName, False)
                        If dataNam <> String.Empty Then
                            dadr.Item(dataNam) = itemDr.Item(colName)
                        End If
                    End If
                Next

                ' Only when CHAIN_MODE is 22001, the item name is replaced by the kana name and
                ' OD_EXTRA_TEXT1 is set to 0, after the mapped copy.
                If Info.CHAIN_MODE = 22001 Then
                    '正式商品名にカナをセット
                    dadr.Item("OD_ITEM_NAME") = Me.GetStringItem(dadr.Item("OD_ITEM_KANA"))
                End If

                '更新区分をクリア
                If Info.CHAIN_MODE = 22001 Then     '更新区分に整数値「０」をセット
                    dadr.Item("OD_EXTRA_TEXT1") = 0
                End If

                ' True is returned only after the clear, the map read and the copy have all
                ' finished.
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("商品マスタデータセット処理にて例外エラー発生(setItem2DetailRow)" & vbCrLf & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' シートセルクリック時
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        Try
            Dim targetMR As GrapeCity.Win.MultiRow.GcMultiRow = sender

            ' Only cells in the row scope are handled; clicks in header or footer sections are
            ' ignored.
            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                '明細画面ボタンセルの場合
                If TypeOf targetMR(e.RowIndex, e.CellIndex) Is ButtonCell _
                        AndAlso targetMR(e.RowIndex, e.CellIndex).Enabled Then
                    ' The button's displayed value is compared, in this order, with the captions
                    ' set for store, package and delete, and the first match runs. A value that
                    ' matches none of them does nothing. A Nothing value throws and ends up in the
                    ' Catch block below.
                    Select Case targetMR(e.RowIndex, e.CellIndex).Value.ToString()
                        Case scr.getExtraValue("BUTTON_STORE")      '店別
                            InputStoreInfo(sender, e)
                        Case scr.getExtraValue("BUTTON_PACKAGE")      '包装参照
                            InputPackageInfo(sender, e)
                        Case scr.getExtraValue("BUTTON_DELETE")
                            RowDelete(sender, e)
                            Exit Sub
                    End Select
                End If
            End If

        Catch ex As Exception
            ' Any exception from the handlers, including the wrapped one from InputStoreInfo,
            ' shows the message and stack trace. It then sets blnDataChange to False and disposes
            ' the whole form.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.blnDataChange = False
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 店別ピッキング情報入力クリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub InputStoreInfo(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)
        Try
            Dim demDetailDr As DataRow      '明細データセット行
            Dim demIndexLine As String      '登録情報用明細行キー
            Dim hashStoreInfo As New IT2EXHashTable
            Dim disShipQuant As String                  '出荷数量の項目
            Dim disShipWeight As String                  '出荷重量の項目
            Dim blnAutoCalc As Boolean          '自動計算使用
            Dim strInputMode As Integer         '入力区分 0:数 , 1:重量
            Dim demProcMode As Integer = 0      '入力画面モード
            Dim blnCheck As Boolean = False     '入力チェック実施フラグ
            Dim strProcName As String = String.Empty 'チェック対象処理名
            Dim strPropValue As String = String.Empty 'チェック項目値格納用
            Dim strPropName As String = String.Empty  'チェック項目名格納用
            Dim checkPropObjAry() As DataRow = Nothing

            ' e.RowIndex indexes both DetailDrAry and DataSet1.Tables(0).Rows, so both must be in
            ' the grid's row order.
            demDetailDr = DetailDrAry(e.RowIndex)                  '現在行の行キーを保持(行キーをセットする)
            demIndexLine = Me.GetStringItem(demDetailDr.Item(colLineNo))      '登録情報用明細行キー

            disShipQuant = scr.getExtraValueNonErr("SHIP_QUANT")            '出荷数量の項目
            disShipWeight = scr.getExtraValueNonErr("SHIP_WEIGHT")          '出荷重量の項目
            blnAutoCalc = Me.GetBoolItem(scr.getExtraValueNonErr("STORE_INPUT_AUTO_CALC_USE"))     '自動計算使用
            strInputMode = Me.GetIntegerItem(scr.getExtraValueNonErr("STORE_INPUT_TYPE"))      '入力区分 0:数 , 1:重量

            blnCheck = Me.GetBoolItem(scr.getExtraValueNonErr("STORE_CHECK"))                                          ' 入力チェック機能
            strProcName = scr.getExtraValueNonErr("STORE_CHECK_PROC_NAME")                                             ' チェック処理名取得

            ' Each configured column is checked in turn. String columns must be non-empty and
            ' numeric columns must be non-zero; columns of any other type are not checked. The
            ' first failure shows a message and returns before the dialog opens.
            If blnCheck = True Then
                scr.getObjectPropertyAry(checkPropObjAry, "STORE_CHECK_CONTENTS", String.Empty)                  'チェック項目取得
                For Each objPropTitle As DataRow In checkPropObjAry
                    strPropValue = scr.getObjectPropertyValue(objPropTitle)
                    strPropName = scr.getObjectPropertyName(objPropTitle)
                    Select Case demDetailDr.Table.Columns.Item(strPropValue).DataType.ToString
                        Case System.Type.GetType("System.String").ToString                             'チェック対象が文字の場合
                            If Me.GetStringItem(demDetailDr(strPropValue)).Equals(String.Empty) = False Then           '未入力・未選択チェック
                                '正常
                            Else
                                MsgBox(strPropName & "が入力/選択されていません。" & vbCrLf & strProcName & "は" & strPropName & "を入力/選択後に行ってください。", MsgBoxStyle.Exclamation, MyBase.Text)          'エラー表示
                                Exit Sub
                            End If
                        Case System.Type.GetType("System.Int16").ToString, System.Type.GetType("System.Int32").ToString, System.Type.GetType("System.Int64").ToString, System.Type.GetType("System.Double").ToString, System.Type.GetType("System.Decimal").ToString                             'チェック対象が数値の場合
                            If Me.GetDecimalItem(demDetailDr(strPropValue), 0) <> 0 Then           '0・未入力チェック
                                '正常
                            Else
                                MsgBox(strPropName & "が0または未入力です。" & vbCrLf & strProcName & "は" & strPropName & "を設定後に行ってください。", MsgBoxStyle.Exclamation, MyBase.Text)          'エラー表示
                                Exit Sub
                            End If
                    End Select

                Next

            End If
            '存在する場合、授受（変更を行っている場合のみ）
            If hStoreInfoEdit.Contains(demIndexLine) Then
                hashStoreInfo = hStoreInfoEdit.Item(demIndexLine)
            End If
            ' A blnDataStatus of 2 forces Update mode; any other value uses the form's procMode.
            If blnDataStatus = 2 Then demProcMode = GeneralProcMode.Update
            If blnDataStatus <> 2 Then demProcMode = procMode

            ' 店舗行の単価・金額を明細の今の売単価で揃えてから開く
            Dim drStoreAry() As DataRow = Nothing
            ' This runs only when dsPickingData has data and getTargetStoreInfo returns True.
            ' setStorePriceData then runs once for each store row of this detail line.
            If dsExistData(dsPickingData) AndAlso getTargetStoreInfo(demDetailDr, drStoreAry) Then For Each drStore As DataRow In drStoreAry : setStorePriceData(demDetailDr, drStore) : Next
            '店別ピッキング情報登録フォームオープン
            Dim frmstInfo As New FrmV7StoreInfoInput(Info, ListDr, demDetailDr, dsPickingData, scrMode, demProcMode, hashStoreInfo)
            ' The dialog is modal. The form is enabled again after it closes, whatever the result.
            Dim dlgResult As DialogResult = frmstInfo.ShowDialog()
            Me.Enabled = True
            'マスタにセットした金額データセット
            dsPickingData = frmstInfo.dsStoreInfo.Copy()
            If dlgResult = DialogResult.OK Then

                ' Input type 0 writes the dialog's shipment quantity total and type 1 its shipment
                ' weight total; any other type writes nothing. The display row is updated first,
                ' and AutoCalcQuant then gets both rows and the same value.
                If blnAutoCalc Then   '自動計算使用
                    Select Case strInputMode
                        Case 0        '画面入力区分：店別入力数の場合
                            Me.DataSetUpdate(Me.DataSet1.Tables(0).Rows(e.RowIndex), disShipQuant, frmstInfo.valTotalShipQuant)
                            Me.AutoCalcQuant(demDetailDr, Me.DataSet1.Tables(0).Rows(e.RowIndex), disShipQuant, frmstInfo.valTotalShipQuant)
                        Case 1        '重量入力の場合
                            Me.DataSetUpdate(Me.DataSet1.Tables(0).Rows(e.RowIndex), disShipWeight, frmstInfo.valTotalShipWeight)
                            Me.AutoCalcQuant(demDetailDr, Me.DataSet1.Tables(0).Rows(e.RowIndex), disShipWeight, frmstInfo.valTotalShipWeight)
                    End Select
                End If

                If frmstInfo.blnDataChange Then
                    ' Edits are kept in hStoreInfoEdit only when scrMode equals
                    ' GeneralProcMode.Insert. Removing before adding means repeated edits of one
                    ' line keep only the latest set.
                    If scrMode = GeneralProcMode.Insert Then         '新規モードの場合、行キーをキーにデータ保持
                        If Me.hStoreInfoEdit.Contains(demIndexLine) Then Me.hStoreInfoEdit.Remove(demIndexLine)    '登録済行なら、行データを削除(連続した再編集に対応)
                        Me.hStoreInfoEdit.Add(demIndexLine, frmstInfo.editStoreInfoAry)                '新規情報登録
                    End If
                    ToolBar5.Visible = True
                    Me.blnDataChange = True            '変更対象として選択
                    Me.FlagListChange = True     '発注データ変更フラグON
                    Me.FlagDetailChange = True     '発注データ変更フラグON
                    ' EditIndexAry holds each changed line key only once.
                    If Me.EditIndexAry.Contains(demIndexLine) = False Then
                        Me.EditIndexAry.Add(demIndexLine)   '変更行インデックスの格納
                    End If
                End If
            End If
            ' The dialog is disposed only on the normal path; an exception skips this step.
            frmstInfo.Dispose()

        Catch ex As Exception
            ' The wrapped exception reaches GcMultiRow1_CellContentClick, which shows it and
            ' disposes the form.
            Throw New Exception("店舗情報入力処理にて例外エラー発生(InputStoreInfo)" & vbCrLf & ex.Message)
        End Try

    End Sub

#End Region


End Class
