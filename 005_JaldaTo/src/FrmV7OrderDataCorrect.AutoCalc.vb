' Recalculates the dependent fields of one order/shipping detail row after a single cell in it has
' been edited. AutoCalcQuant first reads a set of column names and flags from the screen's extra
' settings through scr.getExtraValueNonErr. It then loads the row's current values from the
' data-source row dadr, rounds the entered value, writes it into dadr and commits it. Next it
' branches on the edited column to derive case counts, shortfall quantities, cost and sell
' amounts, weights and tax. Each result goes to both the data-set row dsdr (through DataSetUpdate)
' and dadr. Form state it depends on includes scrMode, procMode, ListDr, Info, overFlag and
' GcMultiRow1, and AutoCalcTotalProc runs last on every successful path.
Imports IT2CommonLib

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

#Region "自動計算"
    ''' <summary>
    ''' 自動計算用処理
    ''' </summary>
    ''' <param name="dadr">データソースへの更新データ</param>
    ''' <param name="dsdr">データセットへの更新データ</param>
    ''' <param name="dbCol">自動計算する項目のデータソースカラム名</param>
    ''' <param name="objValue">自動計算する項目の入力値</param>
    ''' <returns>True:正常 False:異常</returns>
    ''' <remarks></remarks>
    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow, ByVal dbCol As String, ByVal objValue As Object) As Boolean


        ' Any exception raised inside is rethrown as a new Exception whose text is the Japanese
        ' failure message followed by the original message. Callers therefore see a plain
        ' Exception and only the message text of the underlying error.
        Try
            ' VB names are case-insensitive, so "quant" declared here and "Quant" used below are
            ' the same local. After rounding it holds the entered value for the rest of the
            ' method, whichever kind of column was edited.
            Dim quant As Decimal = 0                     '数量
            ' Holds the over-shipment handling mode picked below. In the three over-shipment
            ' checks, 1 asks the user and 2 refuses outright. Any other value matches no Case, so
            ' the excess is accepted silently.
            Dim quantCal As Integer = 0                  '計算方法
            Dim quantRemainder As Decimal = 0            '残数
            Dim shipQuantRemainder As Decimal = 0        '出荷時残数

            ' Every value read here is a column name, and the second Select Case compares dbCol
            ' against these strings to decide which branch runs. If two settings resolve to the
            ' same name, the first matching Case in source order wins.
            Dim wAoPriceExtraName As String = scr.getExtraValueNonErr("ORDER_AO_PRICE")                     '受発注明細原価単価エキストラ名(カラム名)
            Dim wApPriceExtraName As String = scr.getExtraValueNonErr("ORDER_AS_PRICE")                     '受発注明細売単価エキストラ名(カラム名)
            Dim wQuantExtraName As String = scr.getExtraValueNonErr("ORDER_QUANT")                          '受発注明細発注数量エキストラ名(カラム名)
            Dim wCaseQuantExtraName As String = scr.getExtraValueNonErr("ORDER_CASE_QUANT")                 '受発注明細ケース数エキストラ名(カラム名)
            Dim wUnitExtraName As String = scr.getExtraValueNonErr("ORDER_UNIT")                            '発注単位エキストラ名(カラム名)

            Dim wShipAoPriceExtraName As String = scr.getExtraValueNonErr("SHIP_AO_PRICE")                  '受発注明細出荷原価単価エキストラ名(カラム名)
            Dim wShipApPriceExtraName As String = scr.getExtraValueNonErr("SHIP_AS_PRICE")                  '受発注明細出荷売単価エキストラ名(カラム名)
            Dim wShipOrignlPriceExtraName As String = scr.getExtraValueNonErr("SHIP_ORIGNL_PRICE")          '受発注明細元単価エキストラ名(カラム名)
            Dim wShipSellPriceExtraName As String = scr.getExtraValueNonErr("SHIP_SELL_PRICE")              '受発注明細卸単価エキストラ名(カラム名)
            Dim wShipQuantExtraName As String = scr.getExtraValueNonErr("SHIP_QUANT")                       '受発注明細出荷数量エキストラ名(カラム名)
            Dim wShipCaseQuantExtraName As String = scr.getExtraValueNonErr("SHIP_CASE_QUANT")              '受発注明細出荷ケース数量エキストラ名(カラム名)
            Dim wShipUnitExtraName As String = scr.getExtraValueNonErr("SHIP_UNIT")                         '出荷単位エキストラ名(カラム名)

            Dim wStockOutQuantExtraName As String = scr.getExtraValueNonErr("STOCKOUT_QUANT")               '受発注明細欠品数量エキストラ名(カラム名)
            Dim wStockOutCaseQuantExtraName As String = scr.getExtraValueNonErr("STOCKOUT_CASE_QUANT")      '受発注明細欠品ケース数エキストラ名(カラム名)
            ' TAX_USE and WEIGHT_USE are switches turned into Booleans by GetBoolItem. TAXTYPE_CD,
            ' TAX_RATE and VAR_MEASURE_CD are column names that are read from ListDr, not from the
            ' detail row dadr.
            Dim wTaxUse As Boolean = GetBoolItem(scr.getExtraValueNonErr("TAX_USE"))                        '消費税使用エキストラ名(カラム名)
            Dim wTaxTypeCD As String = scr.getExtraValueNonErr("TAXTYPE_CD")                                '消費税区分コードエキストラ名(カラム名)
            Dim wTaxRateExtraName As String = scr.getExtraValueNonErr("TAX_RATE")                           '消費税税率エキストラ名(カラム名)
            Dim wOrderTax As String = scr.getExtraValueNonErr("ORDER_ITEM_TAX")                             '発注消費税額エキストラ名(カラム名)
            Dim wShipTax As String = scr.getExtraValueNonErr("SHIP_ITEM_TAX")                               '出荷消費税額エキストラ名(カラム名)
            Dim wWeightUse As Boolean = GetBoolItem(scr.getExtraValueNonErr("WEIGHT_USE"))                  '重量使用エキストラ名(カラム名)
            Dim wVarMeasureCD As String = scr.getExtraValueNonErr("VAR_MEASURE_CD")                         '変動計量商品区分コードエキストラ名(カラム名)
            Dim wWeightCD As String = scr.getExtraValueNonErr("WEIGHT_CD")                                  '重量単位コードエキストラ名(カラム名)
            Dim wItemWeightCD As String = scr.getExtraValueNonErr("ITEM_WEIGHT")                            '入り目重量エキストラ名(カラム名)
            Dim wOrderWeightExtraName As String = scr.getExtraValueNonErr("ORDER_WEIGHT")                   '発注重量エキストラ名(カラム名)
            Dim wShipWeightExtraName As String = scr.getExtraValueNonErr("SHIP_WEIGHT")                     '出荷重量エキストラ名(カラム名)

            ' These are the detail row's values before the edit is written. The edited column's
            ' old value is among them, but each branch works from Quant for that column and uses
            ' these only for the fields that were not edited. For example, when the ship quantity
            ' is edited, QuantOfTarget is the order quantity as currently stored.
            Dim QuantOfTarget As Decimal = GetDecimalItem(dadr.Item(wQuantExtraName), 0)        '対象以外の発注数量
            Dim CaseQuantOfTarget As Decimal = GetDecimalItem(dadr.Item(wCaseQuantExtraName), 0)        '対象以外のケース数
            Dim ShipQuantOfTarget As Decimal = GetDecimalItem(dadr.Item(wShipQuantExtraName), 0)        '対象以外の出荷数量
            Dim ShipCaseQuantOfTarget As Decimal = GetDecimalItem(dadr.Item(wShipCaseQuantExtraName), 0)        '対象以外の出荷ケース数量
            Dim ShipOrignlPriceOfTarget As Decimal = GetDecimalItem(dadr.Item(wShipOrignlPriceExtraName), 0)        '対象以外の出荷元単価
            Dim ShipSellPriceOfTarget As Decimal = GetDecimalItem(dadr.Item(wShipSellPriceExtraName), 0)        '対象以外の出荷売単価
            Dim UnitQuantOfTarget As Decimal = GetIntegerItem(dadr.Item(wUnitExtraName))                         '対象以外の発注単位当たり数量
            ' The ship-side per-case quantity is copied from the order unit column, so order and
            ' ship case counts are always derived from the same unit size. The ship unit column is
            ' never read here.
            Dim ShipUnitQuant As Decimal = UnitQuantOfTarget                                                     '対象以外の出荷単位当たり数量
            ' wAO and wAP hold order-side cost and sell amounts, and wAS and wAC hold the
            ' ship-side ones. wAT is the tax computed from wAO, and wAS_Tax is the tax computed
            ' from wAS.
            Dim wAO As Decimal = 0                       '原価・売単価計算用バッファ
            Dim wAS As Decimal = 0                       '原価・売単価計算用バッファ
            Dim wAC As Decimal = 0                       '原価・売単価計算用バッファ
            Dim wAP As Decimal = 0                       '原価・売単価計算用バッファ
            Dim wAT As Decimal = 0                       '消費税額計算用バッファ
            Dim wAS_Tax As Decimal = 0                   '消費税額計算用バッファ
            Dim wHanp As String = String.Empty          '変動計量商品区分
            Dim wWeightKB As String = String.Empty      '重量単位区分
            Dim wTaxRate As Decimal = 0                 '消費税率
            Dim wTaxKb As String = String.Empty         '消費税区分
            Dim wItemWeight As Decimal = 0              '入り目重量
            Dim wOrderWeight As Decimal = 0             '発注重量
            Dim wShipWeight As Decimal = 0              '出荷重量
            ' These six modes stay 0 until the scrMode check below fills them from the chain
            ' settings in Info. Chain mode 25001 may later override the two price modes.
            Dim wQuantRoundExtraValue As Integer = 0              '数量計算区分
            Dim wCaseRoundExtraValue As Integer = 0              '元単価計算区分
            Dim wUnitQuantRoundExtraValue As Integer = 0              '売単価計算区分
            Dim wWeightRoundExtraValue As Integer = 0              '重量計算区分
            Dim wTaxFractionExtraValue As Integer = 0              '消費税端数処理区分
            Dim wTaxRateExtraValue As Integer = 0              '消費税税率
            ' CaseCalcFraction is passed to every calcCase call. PriceEditCalcMode 1 makes a
            ' unit-price edit reprice from the stored weights instead of from the stored
            ' quantities.
            Dim CaseCalcFraction As Decimal = GetIntegerItem(scr.getExtraValueNonErr("CASE_CALC_FRACTION"))                         'ケース計算区分
            Dim PriceEditCalcMode As Decimal = GetIntegerItem(scr.getExtraValueNonErr("PRICE_EDIT_CALC_MODE"))                      '単価編集計算モード区分
            Dim QuantBp As Integer = 0                                                                                              '荷姿入数

            ' For chain mode 22001 the pack quantity starts as the stored row value. When the
            ' pack-quantity column itself is being edited, the entry replaces it through TryParse.
            ' On a parse failure TryParse leaves QuantBp at 0, and objValue is replaced with 999
            ' before it is turned into Quant.
            If Info.CHAIN_MODE = 22001 Then
                QuantBp = GetIntegerItem(dadr.Item("OD_PACK_QUANT"))
                If dbCol = "OD_PACK_QUANT" Then
                    If Not Integer.TryParse(objValue, QuantBp) Then
                        objValue = 999
                    End If
                End If
            End If
            ' Chain mode 26001 also uses the stored pack quantity. Unlike 22001, it never takes
            ' the value being entered.
            If Info.CHAIN_MODE = 26001 Then
                QuantBp = GetIntegerItem(dadr.Item("OD_PACK_QUANT"))
            End If
            '重量使用が有の場合、重量関係のデータを取得
            If wWeightUse Then
                wWeightKB = GetStringItem(dadr.Item(wWeightCD))       '重量単位区分
                wItemWeight = GetDecimalItem(dadr.Item(wItemWeightCD), 0)       '入り目重量
                wOrderWeight = GetDecimalItem(dadr.Item(wOrderWeightExtraName), 0)       '発注重量
                wShipWeight = GetDecimalItem(dadr.Item(wShipWeightExtraName), 0)       '出荷重量
            End If

            '変動計量商品区分が無の場合は"00"固定
            If wVarMeasureCD.Equals(String.Empty) Then
                wHanp = "00"
            Else
                wHanp = GetStringItem(ListDr.Item(wVarMeasureCD))
                If wHanp.Equals(String.Empty) Then
                    wHanp = "00"
                End If
            End If

            '消費税項目が使用される時は、データを取得
            If wTaxUse Then
                wTaxKb = GetStringItem(ListDr.Item(wTaxTypeCD))
                wTaxRate = GetDecimalItem(ListDr.Item(wTaxRateExtraName), 0)
            End If

            ' The entry is converted to Decimal, and then only quantity, weight and unit-price
            ' columns are rounded. Each of these uses its own digit setting passed to GetDecRound.
            ' Case counts, per-case units and the pack quantity keep the converted value
            ' unrounded.
            Quant = GetDecimalItem(objValue, 0)
            Select Case dbCol
                Case wQuantExtraName, wShipQuantExtraName
                    '数量
                    Quant = GetDecRound(Quant, GetIntegerItem(scr.getExtraValue("QUANT_ROUND_VALUE")))
                Case wOrderWeightExtraName, wShipWeightExtraName
                    '重量
                    Quant = GetDecRound(Quant, GetIntegerItem(scr.getExtraValue("WEIGHT_ROUND_VALUE")))
                Case wShipOrignlPriceExtraName
                    '単価
                    Quant = GetDecRound(Quant, GetIntegerItem(scr.getExtraValue("ORIGNL_PRICE_ROUND_VALUE")))
                Case wShipSellPriceExtraName
                    '単価
                    Quant = GetDecRound(Quant, GetIntegerItem(scr.getExtraValue("SELL_PRICE_ROUND_VALUE")))
            End Select


#Region "出荷数の検証"
            ' With scrMode 1 the _TEL variants of the chain settings are used, both for the
            ' over-order mode here and for the rounding and tax modes just below.
            If scrMode = 1 Then
                If wHanp = "01" Then
                    quantCal = Info.CHAIN_OVER_ORDER_NO_MEASURE_TEL   '超過発注区分(変動計量なし)
                Else
                    quantCal = Info.CHAIN_OVER_ORDER_TEL '超過発注区分
                End If
            Else
                If wHanp = "01" Then
                    quantCal = Info.CHAIN_OVER_ORDER_NO_MEASURE   '超過発注区分(変動計量なし)
                Else
                    quantCal = Info.CHAIN_OVER_ORDER '超過発注区分
                End If
            End If
#End Region
            If scrMode = 1 Then
                wQuantRoundExtraValue = Info.CHAIN_CAL_QUANT_TEL                        '数量計算区分
                wCaseRoundExtraValue = Info.CHAIN_CAL_ORIGNL_PRICE_TEL                  '元単価計算区分
                wUnitQuantRoundExtraValue = Info.CHAIN_CAL_SELL_PRICE_TEL               '売単価計算区分
                wWeightRoundExtraValue = Info.CHAIN_CAL_WEIGHT_TEL                      '重量計算区分
                wTaxFractionExtraValue = Info.CHAIN_DECIMAL_TAX_CALC_TEL                '消費税端数処理区分
                wTaxRateExtraValue = Info.CHAIN_TAX_RATE_TEL                            '消費税税率
            Else
                wQuantRoundExtraValue = Info.CHAIN_CAL_QUANT                        '数量計算区分
                wCaseRoundExtraValue = Info.CHAIN_CAL_ORIGNL_PRICE                  '元単価計算区分
                wUnitQuantRoundExtraValue = Info.CHAIN_CAL_SELL_PRICE               '売単価計算区分
                wWeightRoundExtraValue = Info.CHAIN_CAL_WEIGHT                      '重量計算区分
                wTaxFractionExtraValue = Info.CHAIN_DECIMAL_TAX_CALC                '消費税端数処理区分
                wTaxRateExtraValue = Info.CHAIN_TAX_RATE                            '消費税税率
            End If

            ' For chain mode 25001 the two price modes depend on an order division code. When
            ' scrMode is 1 and procMode is 0, the code is read from the cboKeyItem2 text;
            ' otherwise it comes from ListDr's OL_BUYER_CD. "0001" sets both modes to 1, and any
            ' other code sets both to 0.
            If Info.CHAIN_MODE = 25001 Then
                ' 受注区分が"0001"の時
                Dim Order_Div As String = String.Empty
                If scrMode = 1 AndAlso procMode = 0 Then
                    Order_Div = GetStringItem(Me.cboKeyItem2.Text)
                Else
                    Order_Div = GetStringItem(ListDr.Item("OL_BUYER_CD"))
                End If
                If Order_Div.Equals("0001") Then
                    wCaseRoundExtraValue = 1                        '元単価計算区分
                    wUnitQuantRoundExtraValue = 1                   '売単価計算区分
                Else
                    wCaseRoundExtraValue = 0                        '元単価計算区分
                    wUnitQuantRoundExtraValue = 0                   '売単価計算区分
                End If
            End If

            ' The rounded entry goes into the data-source row and is committed before any derived
            ' value is worked out. A refused over-shipment puts the previous value back.
            Dim prevValue As Object = dadr.Item(dbCol)
            ' Committing right away means the row no longer tracks the pre-edit value on its own.
            ' That is why the refusal paths must write prevValue back and call AcceptChanges
            ' again.
            dadr.Item(dbCol) = Quant
            dadr.AcceptChanges()

            ' Each branch writes every value it derives twice: once to dsdr through DataSetUpdate
            ' and once directly to dadr. A new derived field needs both writes so the two rows
            ' stay in step. An edited column that matches no Case skips straight to the final
            ' commit and totals.
            Select Case dbCol
                Case wQuantExtraName                         '発注数量
#Region "数量が変更された時の処理(仮数量の場合)"
                    '数量が変更された時の処理(仮数量の場合)
                    If ShipQuantOfTarget >= Quant Then
                        quantRemainder = 0
                    Else
                        quantRemainder = Quant - ShipQuantOfTarget
                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    ' A zero quantity or a zero per-case unit gives 0 cases without calling
                    ' calcCase. The result is then held to Info.MAX_UNIT_QUANT.
                    If Quant <> 0 AndAlso UnitQuantOfTarget <> 0 Then
                        CaseQuantOfTarget = calcCase(CaseCalcFraction, Quant, UnitQuantOfTarget)
                        CaseQuantOfTarget = calc.VerificationMaxValue(CaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        CaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wCaseQuantExtraName, CaseQuantOfTarget)
                    dadr.Item(wCaseQuantExtraName) = CaseQuantOfTarget

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    ' The case shortfall is the new order case count minus the stored ship case
                    ' count. For example, 5 and 3 give 2. It is 0 when there are no order cases or
                    ' when ship cases already cover them.
                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = CaseQuantOfTarget - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' The order-side cost and sell amounts are priced with the row's ship-side
                    ' unit prices, the original and sell unit prices. No separate order unit price
                    ' is read anywhere in this method.
                    wAO = calc.GetMoneyOfCost(Quant, ShipOrignlPriceOfTarget, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)          '原価(変動計量なし)

                    Call DataSetUpdate(dsdr, wAoPriceExtraName, wAO)             '参考原価単価
                    dadr.Item(wAoPriceExtraName) = wAO                      '参考原価単価

                    ' Only chain mode 26001 prices the order-side sell amount through the
                    ' pack-quantity calculation with QuantBp. Every other mode, including 22001,
                    ' uses calc.GetMoneyOfSalePrice.
                    Select Case Info.CHAIN_MODE
                        Case 26001
                            wAP = GetMoneyOfSalePriceForCoopBMS(Quant, ShipSellPriceOfTarget, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        Case Else
                            wAP = calc.GetMoneyOfSalePrice(Quant, ShipSellPriceOfTarget, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE) '参考売単価
                    End Select

                    Call DataSetUpdate(dsdr, wApPriceExtraName, wAP)             '参考売単価
                    dadr.Item(wApPriceExtraName) = wAP                      '参考売単価

                    If wWeightUse Then                      '重量項目がある時
                        wOrderWeight = calc.GetWeightFromQuant(Quant, wItemWeight, wWeightKB, wWeightRoundExtraValue, Info.MAX_WEIGHT)

                        Call DataSetUpdate(dsdr, wOrderWeightExtraName, wOrderWeight)      '発注重量値
                        dadr.Item(wOrderWeightExtraName) = wOrderWeight               '発注重量値
                    End If

                    ' Order-side tax is computed from the cost amount wAO, not from the sell
                    ' amount wAP. The same holds for every tax computation in this method.
                    If wTaxUse Then                     '消費税項目がある時
                        wAT = calc.GetShipmentAmountOfTax(wAO, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wOrderTax, wAT)                 '消費税額
                        dadr.Item(wOrderTax) = wAT                                  '消費税額
                    End If
#End Region
                Case wShipQuantExtraName                     '出荷数量
#Region "出荷数が変更された時の処理(仮数量の場合)"
                    ' The over-shipment test compares the entered ship quantity with the stored
                    ' order quantity. In mode 1 a Yes answer sets overFlag, and no further
                    ' question is asked while overFlag stays True. A No answer, or any refusal in
                    ' mode 2, cancels the grid edit and restores the old value. It then returns
                    ' False before any derived field has been written.
                    If QuantOfTarget < Quant Then
                        Select Case quantCal
                            Case 1
                                If overFlag = False Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", _
                                              MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) _
                                              = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        dadr.Item(dbCol) = prevValue
                                        dadr.AcceptChanges()
                                        Return False
                                    Else
                                        overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                dadr.Item(dbCol) = prevValue
                                dadr.AcceptChanges()
                                Return False
                        End Select
                        ' Once an over-shipment is allowed, nothing is left short, so the
                        ' stock-out quantity is 0.
                        quantRemainder = 0
                    Else
                        ' For example, 10 ordered and 7 shipped leaves 3 short. That figure is
                        ' then held to Info.MAX_QUANT.
                        quantRemainder = QuantOfTarget - Quant

                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    ' The ship case count is derived from the new ship quantity using the order
                    ' unit. A zero quantity or a zero unit gives 0 cases.
                    If Quant <> 0 AndAlso UnitQuantOfTarget <> 0 Then
                        ShipCaseQuantOfTarget = calcCase(CaseCalcFraction, Quant, UnitQuantOfTarget)
                        ShipCaseQuantOfTarget = calc.VerificationMaxValue(ShipCaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        ShipCaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wShipCaseQuantExtraName, ShipCaseQuantOfTarget)
                    dadr.Item(wShipCaseQuantExtraName) = ShipCaseQuantOfTarget

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    ' In this branch the order case count is the stored value and the ship case
                    ' count is the one just derived. For example, 5 order cases against 4 derived
                    ' ship cases gives a case shortfall of 1.
                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = CaseQuantOfTarget - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' The ship cost amount uses the new ship quantity and the stored original unit
                    ' price. The ship tax further down is taken from this wAS.
                    wAS = calc.GetMoneyOfCost(Quant, ShipOrignlPriceOfTarget, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量なし)

                    Call DataSetUpdate(dsdr, wShipAoPriceExtraName, wAS)             '参考原価単価
                    dadr.Item(wShipAoPriceExtraName) = wAS                      '参考原価単価

                    ' Chain modes 22001 and 26001 both price the ship sell amount through the
                    ' pack-quantity calculation. All other modes use calc.GetMoneyOfSalePrice.
                    If Info.CHAIN_MODE = 22001 Then
                        wAC = GetMoneyOfSalePriceForCoopBMS(Quant, ShipSellPriceOfTarget, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                    ElseIf Info.CHAIN_MODE = 26001 Then
                        wAC = GetMoneyOfSalePriceForCoopBMS(Quant, ShipSellPriceOfTarget, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                    Else
                        wAC = calc.GetMoneyOfSalePrice(Quant, ShipSellPriceOfTarget, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '売価(変動計量なし)
                    End If

                    Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                    dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価

                    If wWeightUse Then                      '重量項目がある時
                        wShipWeight = calc.GetWeightFromQuant(Quant, wItemWeight, wWeightKB, wWeightRoundExtraValue, Info.MAX_WEIGHT)
                        Call DataSetUpdate(dsdr, wShipWeightExtraName, wShipWeight)      '出荷重量値
                        dadr.Item(wShipWeightExtraName) = wShipWeight               '出荷重量値
                    End If

                    If wTaxUse Then                     '消費税項目がある時

                        wAS_Tax = calc.GetShipmentAmountOfTax(wAS, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wShipTax, wAS_Tax)                 '消費税額
                        dadr.Item(wShipTax) = wAS_Tax                                  '消費税額
                    End If
#End Region
                Case wOrderWeightExtraName '発注重量
#Region "発注重量が変更された時の処理(仮数量の場合)"
                    '発注数（計量）を取得する ※小数点の扱い未定のため仮で処理
                    QuantOfTarget = calc.GetQuantFromWeight(Quant, wItemWeight, wWeightKB, wQuantRoundExtraValue, Info.MAX_QUANT)

                    ' The stock-out quantity is the derived order quantity minus the stored ship
                    ' quantity, with a floor of 0. For example, a derived 12 against 9 shipped
                    ' gives 3.
                    If QuantOfTarget < ShipQuantOfTarget Then
                        quantRemainder = 0
                    Else
                        quantRemainder = QuantOfTarget - ShipQuantOfTarget

                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    Call DataSetUpdate(dsdr, wQuantExtraName, QuantOfTarget)   '重量から計算した数量を表示
                    dadr.Item(wQuantExtraName) = QuantOfTarget


                    If QuantOfTarget <> 0 AndAlso UnitQuantOfTarget <> 0 Then
                        CaseQuantOfTarget = calcCase(CaseCalcFraction, QuantOfTarget, UnitQuantOfTarget)
                        CaseQuantOfTarget = calc.VerificationMaxValue(CaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        CaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wCaseQuantExtraName, CaseQuantOfTarget)
                    dadr.Item(wCaseQuantExtraName) = CaseQuantOfTarget

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = CaseQuantOfTarget - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' The weight-based pricing functions receive the entered weight and the weight
                    ' unit instead of a quantity. The order tax further down is taken from this
                    ' cost amount.
                    wAO = calc.GetMoneyOfCostFromWeight(Quant, ShipOrignlPriceOfTarget, wWeightKB, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量あり)

                    Call DataSetUpdate(dsdr, wAoPriceExtraName, wAO)             '参考原価単価
                    dadr.Item(wAoPriceExtraName) = wAO                      '参考原価単価

                    wAP = calc.GetMoneyOfSalePriceFromWeight(Quant, ShipSellPriceOfTarget, wWeightKB, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '売価(変動計量あり)

                    Call DataSetUpdate(dsdr, wApPriceExtraName, wAP)             '参考売単価
                    dadr.Item(wApPriceExtraName) = wAP                      '参考売単価

                    If wTaxUse Then                     '消費税項目がある時
                        wAT = calc.GetShipmentAmountOfTax(wAO, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wOrderTax, wAT)                 '消費税額
                        dadr.Item(wOrderTax) = wAT                                  '消費税額
                    End If
#End Region
                Case wShipWeightExtraName '出荷重量
#Region "出荷重量が変更された時の処理(仮数量の場合)"
                    '出荷数（計量）を取得する ※小数点の扱い未定のため仮で処理
                    ShipQuantOfTarget = calc.GetQuantFromWeight(Quant, wItemWeight, wWeightKB, wQuantRoundExtraValue, Info.MAX_QUANT)

                    If wOrderWeight < Quant Then
                        Select Case quantCal
                            Case 1
                                If overFlag = False Then
                                    If MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過を許可しますか？", _
                                              MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) _
                                              = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        dadr.Item(dbCol) = prevValue
                                        dadr.AcceptChanges()
                                        Return False
                                    Else
                                        overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過は禁止されています", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                dadr.Item(dbCol) = prevValue
                                dadr.AcceptChanges()
                                Return False
                        End Select
                        ' Even after an over-weight is allowed, the stock-out quantity still comes
                        ' from quantities. For example, 10 ordered and a derived 8 shipped gives
                        ' 2.
                        If QuantOfTarget > ShipQuantOfTarget Then
                            quantRemainder = QuantOfTarget - ShipQuantOfTarget
                        Else
                            quantRemainder = 0
                        End If
                    Else
                        If QuantOfTarget > ShipQuantOfTarget Then
                            quantRemainder = QuantOfTarget - ShipQuantOfTarget
                        Else
                            quantRemainder = 0
                        End If

                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    Call DataSetUpdate(dsdr, wShipQuantExtraName, ShipQuantOfTarget)   '重量から計算した数量を表示
                    dadr.Item(wShipQuantExtraName) = ShipQuantOfTarget


                    If ShipQuantOfTarget <> 0 AndAlso UnitQuantOfTarget <> 0 Then
                        ' The guard tests the order unit while calcCase receives ShipUnitQuant.
                        ' The two always hold the same value, because ShipUnitQuant is copied from
                        ' the order unit.
                        ShipCaseQuantOfTarget = calcCase(CaseCalcFraction, ShipQuantOfTarget, ShipUnitQuant)
                        ShipCaseQuantOfTarget = calc.VerificationMaxValue(ShipCaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        ShipCaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wShipCaseQuantExtraName, ShipCaseQuantOfTarget)
                    dadr.Item(wShipCaseQuantExtraName) = ShipCaseQuantOfTarget

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    ' The case shortfall here compares the stored order case count with the ship
                    ' case count just derived from the weight.
                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = CaseQuantOfTarget - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' The ship cost and sell amounts are priced from the entered ship weight and
                    ' the weight unit. The ship tax is then taken from the cost amount.
                    wAS = calc.GetMoneyOfCostFromWeight(Quant, ShipOrignlPriceOfTarget, wWeightKB, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量あり)

                    Call DataSetUpdate(dsdr, wShipAoPriceExtraName, wAS)             '参考原価単価
                    dadr.Item(wShipAoPriceExtraName) = wAS                      '参考原価単価

                    wAC = calc.GetMoneyOfSalePriceFromWeight(Quant, ShipSellPriceOfTarget, wWeightKB, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '売価(変動計量あり)

                    Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                    dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価

                    If wTaxUse Then                     '消費税項目がある時
                        wAS_Tax = calc.GetShipmentAmountOfTax(wAS, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wShipTax, wAS_Tax)                 '消費税額
                        dadr.Item(wShipTax) = wAS_Tax                                  '消費税額
                    End If
#End Region
                ' One edited original unit price feeds both sides, so the order and ship cost
                ' amounts and both taxes are refreshed together. With PriceEditCalcMode 1 the
                ' price is applied to the stored order weight and ship weight. Otherwise it is
                ' applied to the stored order quantity and ship quantity.
                Case wShipOrignlPriceExtraName                '元単価
#Region "元単価が変更された時(仮数量の場合)"
                    '本処理は計量を１単位とし、1単位当たりの金額を入れている
                    '出荷対象の重量で自動計算
                    If PriceEditCalcMode = 1 Then
                        wAO = calc.GetMoneyOfCostFromWeight(wOrderWeight, Quant, wWeightKB, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)
                        Call DataSetUpdate(dsdr, wAoPriceExtraName, wAO)             '参考原価単価
                        dadr.Item(wAoPriceExtraName) = wAO                      '参考原価単価

                        wAS = calc.GetMoneyOfCostFromWeight(wShipWeight, Quant, wWeightKB, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)
                        Call DataSetUpdate(dsdr, wShipAoPriceExtraName, wAS)             '参考原価単価
                        dadr.Item(wShipAoPriceExtraName) = wAS                      '参考原価単価
                    Else
                        wAO = calc.GetMoneyOfCost(QuantOfTarget, Quant, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量なし)
                        Call DataSetUpdate(dsdr, wAoPriceExtraName, wAO)             '参考原価単価
                        dadr.Item(wAoPriceExtraName) = wAO                      '参考原価単価

                        ' For example, a price of 100 with 10 ordered and 8 shipped prices the two
                        ' sides on 10 and 8 units. The exact rounding comes from
                        ' calc.GetMoneyOfCost and the chosen mode.
                        wAS = calc.GetMoneyOfCost(ShipQuantOfTarget, Quant, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量なし)
                        Call DataSetUpdate(dsdr, wShipAoPriceExtraName, wAS)             '参考原価単価
                        dadr.Item(wShipAoPriceExtraName) = wAS                      '参考原価単価
                    End If

                    ' Both tax amounts are recomputed because both cost amounts have just changed.
                    If wTaxUse Then                     '消費税項目がある時
                        wAT = calc.GetShipmentAmountOfTax(wAO, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wOrderTax, wAT)                 '消費税額
                        dadr.Item(wOrderTax) = wAT                                  '消費税額
                        wAS_Tax = calc.GetShipmentAmountOfTax(wAS, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wShipTax, wAS_Tax)                 '消費税額
                        dadr.Item(wShipTax) = wAS_Tax                                  '消費税額
                    End If
#End Region
                Case wShipSellPriceExtraName                '売単価
#Region "売単価が変更された時(仮数量の場合)"
                    ' An edited sell unit price reprices both order and ship sell amounts, from
                    ' weights in mode 1 or from quantities otherwise. No tax is recomputed,
                    ' because tax is only ever derived from cost amounts here.
                    If PriceEditCalcMode = 1 Then
                        wAP = calc.GetMoneyOfSalePriceFromWeight(wOrderWeight, Quant, wWeightKB, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, wApPriceExtraName, wAP)             '参考売単価
                        dadr.Item(wApPriceExtraName) = wAP                      '参考売単価

                        wAC = calc.GetMoneyOfSalePriceFromWeight(wShipWeight, Quant, wWeightKB, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                        dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価
                    Else
                        wAP = calc.GetMoneyOfSalePrice(QuantOfTarget, Quant, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '売価(変動計量なし)
                        Call DataSetUpdate(dsdr, wApPriceExtraName, wAP)             '参考売単価
                        dadr.Item(wApPriceExtraName) = wAP                      '参考売単価

                        ' In quantity mode, chain modes 22001 and 26001 price the ship sell amount
                        ' through the pack-quantity calculation. The order side always uses
                        ' calc.GetMoneyOfSalePrice.
                        If Info.CHAIN_MODE = 22001 Then
                            wAC = GetMoneyOfSalePriceForCoopBMS(ShipQuantOfTarget, Quant, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        ElseIf Info.CHAIN_MODE = 26001 Then
                            wAC = GetMoneyOfSalePriceForCoopBMS(ShipQuantOfTarget, Quant, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        Else
                            wAC = calc.GetMoneyOfSalePrice(ShipQuantOfTarget, Quant, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                        End If

                        Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                        dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価
                    End If
#End Region
                ' An edited order case count becomes an order quantity of cases times the per-case
                ' unit. For example, 4 cases of 12 gives 48. A zero case count or zero unit gives
                ' 0, and the stock-out quantity is then computed from this quantity against the
                ' stored ship quantity.
                Case wCaseQuantExtraName                        'ケース数
#Region "ケース数が変更された時の処理"
                    '発注数量エリア項目エンター処理
                    '1.ケース数を発注数量に表示
                    '2.以下再計算
                    QuantOfTarget = 0
                    If Quant <> 0 AndAlso UnitQuantOfTarget <> 0 Then
                        QuantOfTarget = Quant * UnitQuantOfTarget
                        '発注数値の範囲チェックを行う
                        QuantOfTarget = calc.VerificationMaxValue(QuantOfTarget, Info.MAX_QUANT)
                    Else
                        QuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wQuantExtraName, QuantOfTarget)   'ケース数から計算した数量を表示
                    dadr.Item(wQuantExtraName) = QuantOfTarget   'ケース数から計算した数量を表示

                    If ShipQuantOfTarget >= QuantOfTarget Then
                        quantRemainder = 0
                    Else
                        quantRemainder = QuantOfTarget - ShipQuantOfTarget
                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    ' The case shortfall uses the entered case count directly against the stored
                    ' ship case count. For example, 4 against 1 gives 3.
                    If Quant <> 0 AndAlso Quant > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = Quant - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' Order amounts are priced from the derived quantity. Here the sell amount
                    ' always goes through calc.GetMoneyOfSalePrice, whatever the chain mode.
                    wAO = calc.GetMoneyOfCost(QuantOfTarget, ShipOrignlPriceOfTarget, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量なし)

                    Call DataSetUpdate(dsdr, wAoPriceExtraName, wAO)             '参考原価単価
                    dadr.Item(wAoPriceExtraName) = wAO                      '参考原価単価

                    wAP = calc.GetMoneyOfSalePrice(QuantOfTarget, ShipSellPriceOfTarget, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE) '参考売単価

                    Call DataSetUpdate(dsdr, wApPriceExtraName, wAP)             '参考売単価
                    dadr.Item(wApPriceExtraName) = wAP                      '参考売単価

                    ' The order weight is rederived from the new quantity only when weight use is
                    ' on. The order tax is taken from the cost amount.
                    If wWeightUse Then                      '重量項目がある時
                        wOrderWeight = calc.GetWeightFromQuant(QuantOfTarget, wItemWeight, wWeightKB, wWeightRoundExtraValue, Info.MAX_WEIGHT)
                        Call DataSetUpdate(dsdr, wOrderWeightExtraName, wOrderWeight)      '発注重量値
                        dadr.Item(wOrderWeightExtraName) = wOrderWeight               '発注重量値
                    End If

                    If wTaxUse Then                     '消費税項目がある時
                        wAT = calc.GetShipmentAmountOfTax(wAO, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wOrderTax, wAT)                 '消費税額
                        dadr.Item(wOrderTax) = wAT                                  '消費税額
                    End If
#End Region
                Case wShipCaseQuantExtraName                       '出荷ケース数
#Region "出荷ケース数が変更された時の処理(仮数量の場合)"
                    ' An edited ship case count becomes a ship quantity of cases times the unit.
                    ' For example, 3 cases of 12 gives 36, which is checked against the stored
                    ' order quantity before anything is written.
                    ShipQuantOfTarget = 0
                    If Quant <> 0 AndAlso ShipUnitQuant <> 0 Then
                        ShipQuantOfTarget = Quant * ShipUnitQuant
                        '出荷数値の範囲チェックを行う
                        ShipQuantOfTarget = calc.VerificationMaxValue(ShipQuantOfTarget, Info.MAX_QUANT)
                    Else
                        ShipQuantOfTarget = 0
                    End If

                    If QuantOfTarget < ShipQuantOfTarget Then
                        Select Case quantCal
                            Case 1
                                If overFlag = False Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", _
                                              MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) _
                                              = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        dadr.Item(dbCol) = prevValue
                                        dadr.AcceptChanges()
                                        Return False
                                    Else
                                        overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", _
                                       MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                dadr.Item(dbCol) = prevValue
                                dadr.AcceptChanges()
                                Return False
                        End Select
                        quantRemainder = 0
                    Else
                        quantRemainder = QuantOfTarget - ShipQuantOfTarget

                        '残数量値の範囲チェックを行う
                        quantRemainder = calc.VerificationMaxValue(quantRemainder, Info.MAX_QUANT)
                    End If

                    Call DataSetUpdate(dsdr, wShipQuantExtraName, ShipQuantOfTarget)
                    dadr.Item(wShipQuantExtraName) = ShipQuantOfTarget

                    Call DataSetUpdate(dsdr, wStockOutQuantExtraName, quantRemainder)
                    dadr.Item(wStockOutQuantExtraName) = quantRemainder

                    ' The case shortfall here is the order cases minus the entered ship cases. For
                    ' example, 5 ordered and 3 shipped leaves 2. A ship case count of 0 leaves the
                    ' full order case count as the shortfall.
                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > Quant Then
                        shipQuantRemainder = CaseQuantOfTarget - Quant
                    Else
                        shipQuantRemainder = 0
                    End If

                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder

                    ' Ship amounts, ship weight and ship tax are all derived from the ship
                    ' quantity computed from the cases, not from the entered case count.
                    wAS = calc.GetMoneyOfCost(ShipQuantOfTarget, ShipOrignlPriceOfTarget, wCaseRoundExtraValue, Info.MAX_AMOUNT_ORIGNL_PRICE)        '原価(変動計量なし)

                    Call DataSetUpdate(dsdr, wShipAoPriceExtraName, wAS)             '参考原価単価
                    dadr.Item(wShipAoPriceExtraName) = wAS                      '参考原価単価

                    ' For ship cases, chain modes 22001 and 26001 price through the pack-quantity
                    ' calculation, as in the ship-quantity branch.
                    If Info.CHAIN_MODE = 22001 OrElse Info.CHAIN_MODE = 26001 Then
                        wAC = GetMoneyOfSalePriceForCoopBMS(ShipQuantOfTarget, ShipSellPriceOfTarget, QuantBp, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)
                    Else
                        wAC = calc.GetMoneyOfSalePrice(ShipQuantOfTarget, ShipSellPriceOfTarget, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '売価(変動計量なし)
                    End If

                    Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                    dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価

                    If wWeightUse Then                      '重量項目がある時

                        wShipWeight = calc.GetWeightFromQuant(ShipQuantOfTarget, wItemWeight, wWeightKB, wWeightRoundExtraValue, Info.MAX_WEIGHT)

                        Call DataSetUpdate(dsdr, wShipWeightExtraName, wShipWeight)      '出荷重量値
                        dadr.Item(wShipWeightExtraName) = wShipWeight               '出荷重量値
                    End If

                    If wTaxUse Then                     '消費税項目がある時
                        wAS_Tax = calc.GetShipmentAmountOfTax(wAS, wTaxKb, wTaxRate, wTaxRateExtraValue, wTaxFractionExtraValue, Info.MAX_ITEM_TAX)        '消費税額
                        Call DataSetUpdate(dsdr, wShipTax, wAS_Tax)                 '消費税額
                        dadr.Item(wShipTax) = wAS_Tax                                  '消費税額
                    End If
#End Region


                ' Editing either per-case unit column recomputes both case counts from the stored
                ' order and ship quantities, using the entered unit for both. Quantities, amounts,
                ' weights, taxes and the stock-out quantity are left unchanged, and only the case
                ' shortfall is refreshed.
                Case wUnitExtraName, wShipUnitExtraName
#Region "発注単位当り数量・出荷単位当り数量が変更された時の処理 (発注・出荷ケース整合性をとる)"

                    If Quant <> 0 AndAlso QuantOfTarget <> 0 Then
                        CaseQuantOfTarget = calcCase(CaseCalcFraction, QuantOfTarget, Quant)
                        CaseQuantOfTarget = calc.VerificationMaxValue(CaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        CaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wCaseQuantExtraName, CaseQuantOfTarget)
                    dadr.Item(wCaseQuantExtraName) = CaseQuantOfTarget

                    ' The ship case count uses the same entered unit as the order case count, so
                    ' both counts stay consistent with a single unit size. A zero unit or zero
                    ' ship quantity gives 0.
                    If Quant <> 0 AndAlso ShipQuantOfTarget <> 0 Then
                        ShipCaseQuantOfTarget = calcCase(CaseCalcFraction, ShipQuantOfTarget, Quant)
                        ShipCaseQuantOfTarget = calc.VerificationMaxValue(ShipCaseQuantOfTarget, Info.MAX_UNIT_QUANT)
                    Else
                        ShipCaseQuantOfTarget = 0
                    End If

                    Call DataSetUpdate(dsdr, wShipCaseQuantExtraName, ShipCaseQuantOfTarget)
                    dadr.Item(wShipCaseQuantExtraName) = ShipCaseQuantOfTarget

                    ' For example, 6 order cases against 4 ship cases gives a case shortfall of 2.
                    ' It is 0 when there are no order cases or when the ship cases cover them.
                    If CaseQuantOfTarget <> 0 AndAlso CaseQuantOfTarget > ShipCaseQuantOfTarget Then
                        shipQuantRemainder = CaseQuantOfTarget - ShipCaseQuantOfTarget
                    Else
                        shipQuantRemainder = 0
                    End If


                    Call DataSetUpdate(dsdr, wStockOutCaseQuantExtraName, shipQuantRemainder)
                    dadr.Item(wStockOutCaseQuantExtraName) = shipQuantRemainder
#End Region
                ' An edited pack quantity only reprices the ship sell amount, and only in chain
                ' mode 22001, using the stored ship quantity and the entered pack quantity. In
                ' every other mode only the entered value written earlier changes.
                Case "OD_PACK_QUANT"
                    '荷姿入数の項目名
                    If Info.CHAIN_MODE = 22001 Then
                        wAC = GetMoneyOfSalePriceForCoopBMS(ShipQuantOfTarget, ShipSellPriceOfTarget, Quant, wUnitQuantRoundExtraValue, Info.MAX_AMOUNT_SELL_PRICE)        '荷姿入数から出荷売単価を再計算
                        Call DataSetUpdate(dsdr, wShipApPriceExtraName, wAC)             '参考売単価
                        dadr.Item(wShipApPriceExtraName) = wAC                      '参考売単価
                    End If
            End Select

            ' This commits every derived value written to dadr. It and AutoCalcTotalProc are
            ' reached only on successful paths, because the refusal paths return False before this
            ' point and leave the totals untouched.
            dadr.AcceptChanges()
            '合計自動計算処理
            Call AutoCalcTotalProc()
            ' True means the edit and its derived values are in place. False comes only from a
            ' refused over-shipment, and any other failure surfaces as an exception.
            Return True

        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try

    End Function

#End Region

End Class
