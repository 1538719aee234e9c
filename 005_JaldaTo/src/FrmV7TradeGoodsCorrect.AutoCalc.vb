' Recalculates a goods-correction grid row when one of its cells is edited, keeps the bound grid
' row and its twin row in DetailSaveDt in step, and then refreshes three footer totals.
' AutoCalcQuant finds the twin row by the two detail index columns and applies the new value. For
' a shipped quantity or weight it derives the shortage, ship unit count, cost amount, sale amount,
' weight or quantity, and item tax. Each result goes to both rows and to fixed positions of dsdr.
' Chain-specific behaviour is chosen through info.CHAIN_MODE and other info settings, most column
' names are resolved through scr.getExtraValue, and every successful path ends in AutoCalcTotal,
' which sums the rows in DetailDataRowAry.
Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    ' --- ADD 2010/01/06 ----- START ------

    ' --- ADD 2010/01/06 -----  END  ------

    ' --- ADD 2012/02/24 EXTEND ----- START ------

    ' --- ADD 2014/09/01 ----- START -----
    ' --- ADD 2014/09/01 -----  END  -----
    ' --- ADD 2012/02/24 EXTEND -----  END  ------

    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow, ByVal dbCol As String, ByVal objValue As Object) As Boolean
        ' Returns False only when an overrun is rejected, and in that case it first cancels the
        ' grid edit; otherwise it returns True after the totals are refreshed.
        Try
            Dim shipQuant As Decimal = 0
            Dim salQty As Decimal = 0
            Dim acPrice As Decimal = 0
            Dim asPrice As Decimal = 0
            Dim stockQuant As Decimal = 0
            Dim stockUnitQuant As Decimal = 0

            Dim taxclass As String = ""
            Dim taxrate As Decimal = 0
            Dim weightclass As String = ""
            Dim itemweightclass As Decimal = 0

            Dim strAoPrice As String = scr.getExtraValue(ex_AO_PRICE)
            Dim strAsPrice As String = scr.getExtraValue(ex_AS_PRICE)
            Dim strItemTax As String = scr.getExtraValue(ex_ITEM_TAX)

            Dim strShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim strShipWeight As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim strOrderUnit As String = scr.getExtraValue(ex_ORDER_UNIT)
            Dim strShipUnitQuant As String = scr.getExtraValue(ex_SHIP_UNIT_QUANT)
            Dim strStoQuant As String = scr.getExtraValue(ex_STO_QUANT)
            Dim strStoUnitQuant As String = scr.getExtraValue(ex_STO_UNIT_QUANT)
            Dim strDetailListIndex As String = scr.getExtraValue(ex_DETAIL_LIST_INDEX)
            Dim strDetailIndex As String = scr.getExtraValue(ex_DETAIL_INDEX)

            ' 検索用データ抽出
            Dim serchDetail_list_Index As String = GetStringItem(dadr.Item(strDetailListIndex))
            ' The twin row in DetailSaveDt is matched on both index columns as quoted string
            ' literals, and the first match is used. An empty result makes the (0) index throw,
            ' which lands in the Catch below.
            Dim serchDetail_Index As String = GetStringItem(dadr.Item(strDetailIndex))

            ' --- 各種値の取得
            '保存用データテーブルからデータを探す準備
            Dim strFilter As String = strDetailListIndex & " = '" & serchDetail_list_Index & "'" _
                                        & " AND " & strDetailIndex & " = '" & serchDetail_Index & "'"
            '保存用テーブルから該当レコードを探す
            Dim SchDr As DataRow = Me.DetailSaveDt.Select(strFilter)(0)


            '引数をDECIMALにキャスト
            shipQuant = GetDecimalItem(objValue, 0)

            ' objValue becomes the working value for every column. GetDecRound is called with 1
            ' for a shipped quantity and with 3 for a shipped weight; any other column takes the
            ' converted value as is, with 0 as GetDecimalItem's fallback.
            If dbCol = strShipQuant Then
                ''出荷数量計算
                shipQuant = GetDecRound(shipQuant, 1)

            ElseIf dbCol = strShipWeight Then
                ''出荷重量計算
                shipQuant = GetDecRound(shipQuant, 3)
            End If


            '定型計算用
            Dim orderQuant As Decimal = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_ORDER_QUANT)), 0)
            Dim orderUnitQuant As Decimal = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_ORDER_UNIT_QUANT)), 0)
            Dim orderWeight As Decimal = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_ORDER_WEIGHT)), 0)
            Dim orderOver As Integer = 0
            ' A VAR_MEASURE value of "01" switches the overrun policy to
            ' CHAIN_OVER_ORDER_NO_MEASURE. Below, orderOver 1 asks the user, 2 forbids the
            ' overrun, and any other value lets it pass without a message.
            If GetStringItem(dadr.Item(scr.getExtraValue(ex_VAR_MEASURE))) = "01" Then
                orderOver = info.CHAIN_OVER_ORDER_NO_MEASURE
            Else
                orderOver = info.CHAIN_OVER_ORDER
            End If
            Dim odPackQuant As Decimal = 0
            ' OD_PACK_QUANT is read only for modes 22001 and 26001, the two modes that later pass
            ' it as the bundle divisor to GetMoneyOfSalePriceForCoopBMS; in every other mode it
            ' stays 0.
            If info.CHAIN_MODE = 22001 Then
                odPackQuant = GetDecimalItem(dadr.Item("OD_PACK_QUANT"), 0)
            End If
            If info.CHAIN_MODE = 26001 Then
                odPackQuant = GetDecimalItem(dadr.Item("OD_PACK_QUANT"), 0)
            End If
            ' --- 各種値の取得  ここまで

            '--- 入荷
            If dbCol <> strShipQuant AndAlso dbCol <> strShipWeight Then
                ' For any column other than shipped quantity or weight, the edited value is
                ' committed to both rows here. The price branches below build on it, and other
                ' columns get nothing further beyond the totals.
                dadr.Item(dbCol) = shipQuant
                SchDr.Item(dbCol) = shipQuant
                SchDr.AcceptChanges()
                dadr.AcceptChanges()
            End If


            '--- 原単価の自動計算（出荷数量　& 出荷単位数量　の いづれかが変更された場合）
            acPrice = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_ORIGNL_PRICE)), 0)
            ' Unit prices, tax class and rate, and weight class and item weight are read from the
            ' grid row before branching, so the quantity, weight and price branches all share
            ' them.
            asPrice = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_SELL_PRICE)), 0)

            taxclass = GetStringItem(dadr.Item(scr.getExtraValue(ex_TAXTYPE_CD)))
            taxrate = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_TAX_RATE)), 0)


            weightclass = GetStringItem(dadr.Item(scr.getExtraValue(ex_WEIGHT_CD)))
            itemweightclass = GetDecimalItem(dadr.Item(scr.getExtraValue(ex_ITEM_WEIGHT)), 0)

            ' Shipped-quantity edit: the overrun is checked first, then shortage, unit count,
            ' shortage units, cost amount, sale amount, weight and tax are derived in that order.
            If dbCol = strShipQuant Then

                ' ------------------------------------------------------
                ' 出荷数量が発注数量を超える場合の処理が開始
                ' ------------------------------------------------------
                If orderQuant < shipQuant Then
                    ' Case 1 prompts only while overFlag and cancelFlag are both False. A Yes sets
                    ' overFlag, so later overruns are not asked again while it stays True. A No
                    ' cancels the grid edit and returns before anything is written.
                    Select Case orderOver
                        Case 1
                            ' ------------------
                            ' 警告のみ出力する
                            ' ------------------
                            If overFlag = False AndAlso cancelFlag = False Then
                                ' メッセージを表示してキャンセルが選択されたら処理を終了する
                                If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & _
                                          "数量の超過を許可しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Text) = MsgBoxResult.No Then
                                    ' --- 2015/04/16 START
                                    GcMultiRow1.CancelEdit()
                                    ' --- 2015/04/16 END
                                    Return False
                                Else
                                    overFlag = True
                                End If
                            End If

                        ' Case 2 blocks every overrun: the edit is cancelled and no value is
                        ' stored.
                        Case 2
                            ' ------------------------------
                            ' エラーを表示して処理を終了する
                            ' ------------------------------
                            MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & _
                                       "数量の超過は禁止されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
                            ' --- 2015/04/16 START
                            Me.GcMultiRow1.CancelEdit()
                            ' --- 2015/04/16 END
                            Return False
                    End Select

                    ' An accepted overrun leaves no shortage, e.g. order 10 and ship 12 gives 0.
                    salQty = 0
                Else ' 通常の処理 上記の条件式以外はこの部分に来る
                    ' Shortage is order minus shipped, e.g. order 10 and ship 7 gives 3; equal
                    ' values give 0.
                    salQty = orderQuant - shipQuant
                End If
                ' ------------------------------------------------------
                ' 出荷数量が発注数量を超える場合の処理が終了
                ' ------------------------------------------------------
                dadr.Item(dbCol) = shipQuant
                SchDr.Item(dbCol) = shipQuant

                ' 発注単位の切り上げ・切捨て
                If shipQuant <> 0 AndAlso GetDecimalItem(dadr.Item(strOrderUnit), 0) <> 0 Then
                    ' Modes 14003, 22001, 26001 and 29001 floor both operands and the quotient, so
                    ' ship 13 with order unit 6 gives 2. Every other mode rounds up, giving
                    ' ceiling(13/6) = 3. A zero shipped quantity or order unit yields 0 units.
                    If info.CHAIN_MODE = 14003 Then
                        stockUnitQuant = Math.Floor(Math.Floor(shipQuant) / Math.Floor(GetDecimalItem(dadr.Item(strOrderUnit), 0)))
                    ElseIf info.CHAIN_MODE = 22001 Then
                        stockUnitQuant = Math.Floor(Math.Floor(shipQuant) / Math.Floor(GetDecimalItem(dadr.Item(strOrderUnit), 0)))
                    ElseIf info.CHAIN_MODE = 26001 Then
                        stockUnitQuant = Math.Floor(Math.Floor(shipQuant) / Math.Floor(GetDecimalItem(dadr.Item(strOrderUnit), 0)))
                    ElseIf info.CHAIN_MODE = 29001 Then
                        stockUnitQuant = Math.Floor(Math.Floor(shipQuant) / Math.Floor(GetDecimalItem(dadr.Item(strOrderUnit), 0)))
                    Else
                        stockUnitQuant = Math.Ceiling(shipQuant / GetDecimalItem(dadr.Item(strOrderUnit), 0))
                    End If

                Else
                    stockUnitQuant = 0
                End If

                ' 上限値排除（発注単位数量）
                stockUnitQuant = calc.VerificationMaxValue(stockUnitQuant, info.MAX_UNIT_QUANT)
                ' 上限値排除　おわり

                If info.CHAIN_MODE <> 25001 AndAlso info.CHAIN_MODE <> 27001 Then

                    ' Modes 25001 and 27001 keep their existing ship unit quantity; only the other
                    ' modes store the derived count in dsdr(24) and in both rows.
                    dsdr.Item(24) = stockUnitQuant
                    SchDr.Item(strShipUnitQuant) = CType(stockUnitQuant, Decimal)
                    dadr.Item(strShipUnitQuant) = CType(stockUnitQuant, Decimal)
                End If

                ' The shortage is stored in dsdr(23) and in both rows whatever the mode.
                dsdr.Item(23) = salQty
                SchDr.Item(strStoQuant) = CType(salQty, Decimal)
                dadr.Item(strStoQuant) = CType(salQty, Decimal)

                '出荷単位数量 > 不足数量の場合
                '不足数量を現在の出荷単位数量に合わせる
                '（出荷を実行した場合、出荷単位数量＞不足数量にしておくため
                'その後出荷数量を０にした場合は0なので実行できる）
                If orderUnitQuant <> 0 AndAlso orderUnitQuant > stockUnitQuant Then
                    ' Shortage units are order units minus derived units when positive, e.g. 4
                    ' ordered and 3 derived gives 1. A zero order unit quantity, or derived units
                    ' at or above it, gives 0.
                    dadr.Item(strStoUnitQuant) = CType(orderUnitQuant - stockUnitQuant, Decimal)
                    SchDr.Item(strStoUnitQuant) = dadr.Item(strStoUnitQuant)
                Else
                    dadr.Item(strStoUnitQuant) = 0
                    SchDr.Item(strStoUnitQuant) = 0
                End If


                If info.CHAIN_MODE = 25001 Then
                    If GetStringItem(dadr.Item("OL_BUYER_CD")).Equals("0001") Then
                        ' Mode 25001 chooses the cost rounding type from the buyer code: 1 for
                        ' "0001" and 0 otherwise. Other modes use CHAIN_CAL_ORIGNL_PRICE. The
                        ' amount lands in dsdr(27) and is then copied to the cost amount column.
                        dsdr.Item(27) = calc.GetMoneyOfCost(shipQuant, acPrice, 1, info.MAX_AMOUNT_ORIGNL_PRICE)
                    Else
                        dsdr.Item(27) = calc.GetMoneyOfCost(shipQuant, acPrice, 0, info.MAX_AMOUNT_ORIGNL_PRICE)
                    End If
                Else
                    dsdr.Item(27) = calc.GetMoneyOfCost(shipQuant, acPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                End If

                ' MultiRow に設定されている値を変更
                dadr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)
                SchDr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)


                '--- 売単価の自動計算（出荷数量　& 出荷単位数量　の いづれかが変更された場合）
                If info.CHAIN_MODE <> 19001 Then
                    '-- 売単価の自動計算
                    If info.CHAIN_MODE = 22001 Then
                        ' Modes 22001 and 26001 use the local helper so that the pack quantity
                        ' divides the sale amount. Mode 25001 repeats the buyer-code rounding
                        ' choice, 29001 leaves the sale amount untouched, and 19001 skips this
                        ' whole block.
                        dsdr.Item(28) = GetMoneyOfSalePriceForCoopBMS(shipQuant, asPrice, odPackQuant, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                        ' 構築した Where 文から行を探し値を変更する
                        dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                        SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)

                    ElseIf info.CHAIN_MODE = 25001 Then
                        If GetStringItem(dadr.Item("OL_BUYER_CD")).Equals("0001") Then
                            dsdr.Item(28) = calc.GetMoneyOfSalePrice(shipQuant, asPrice, 1, info.MAX_AMOUNT_SELL_PRICE)
                        Else
                            dsdr.Item(28) = calc.GetMoneyOfSalePrice(shipQuant, asPrice, 0, info.MAX_AMOUNT_SELL_PRICE)
                        End If
                        ' 構築した Where 文から行を探し値を変更する
                        dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                        SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)

                    ElseIf info.CHAIN_MODE = 26001 Then
                        dsdr.Item(28) = GetMoneyOfSalePriceForCoopBMS(shipQuant, asPrice, odPackQuant, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                        ' 構築した Where 文から行を探し値を変更する
                        dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                        SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)

                    ElseIf info.CHAIN_MODE = 29001 Then

                    Else
                        dsdr.Item(28) = calc.GetMoneyOfSalePrice(shipQuant, asPrice, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                        ' 構築した Where 文から行を探し値を変更する
                        dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                        SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                    End If

                End If

                '-- 　重量の計算
                dadr.Item(strShipWeight) = calc.GetWeightFromQuant(shipQuant, itemweightclass, weightclass, info.CHAIN_CAL_WEIGHT, info.MAX_WEIGHT)
                ' Weight is recomputed from the new quantity, item weight and weight class, then
                ' copied from the grid row to the twin row.
                SchDr.Item(strShipWeight) = dadr.Item(strShipWeight)

                ' Tax is derived from the cost amount just stored in dsdr(27), so moving this step
                ' earlier would tax the old amount.
                Dim zei As Decimal = calc.GetShipmentAmountOfTax(GetDecimalItem(dsdr.Item(27), 0), taxclass, taxrate, CType(info.CHAIN_TAX_RATE, Decimal), info.CHAIN_DECIMAL_TAX_CALC, info.MAX_ITEM_TAX)
                ' グリッド・保存用テーブルの項目に設定
                dadr.Item(strItemTax) = zei
                SchDr.Item(strItemTax) = zei

                ' AcceptChanges on both rows clears their pending-change state, so the
                ' recalculated values become each row's current original values.
                dadr.AcceptChanges()
                SchDr.AcceptChanges()
            ElseIf dbCol = strShipWeight Then

                '出荷数量計算
                stockQuant = calc.GetQuantFromWeight(shipQuant, itemweightclass, weightclass, info.CHAIN_CAL_QUANT, info.MAX_QUANT)

                ' ------------------------------------------------------
                ' 出荷重量が発注重量を超える場合の処理が開始
                ' ------------------------------------------------------
                If orderWeight < shipQuant Then
                    ' Overrun is judged on weight against the order weight, using the same
                    ' ask-or-forbid policy as the quantity branch.
                    Select Case orderOver
                        Case 1
                            If overFlag = False AndAlso cancelFlag = False Then
                                ' メッセージを表示してキャンセルが選択されたら処理を終了する
                                If MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & _
                                          "重量の超過を許可しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Text) = MsgBoxResult.No Then
                                    GcMultiRow1.CancelEdit()
                                    Return False
                                Else
                                    overFlag = True
                                End If
                            End If

                        Case 2
                            ' エラーを返して処理を終了する
                            MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & _
                                       "重量の超過は禁止されています", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Text)
                            GcMultiRow1.CancelEdit()
                            Return False
                    End Select

                    ' In both arms the shortage comes from the converted quantity and has a floor
                    ' of 0, e.g. order 10 and converted 8 gives 2.
                    If orderQuant > stockQuant Then
                        salQty = orderQuant - stockQuant
                    Else
                        salQty = 0
                    End If
                Else
                    If orderQuant > stockQuant Then
                        salQty = orderQuant - stockQuant
                    Else
                        salQty = 0
                    End If
                End If
                ' ------------------------------------------------------
                ' 出荷重量が発注重量を超える場合の処理が終了
                ' ------------------------------------------------------
                dadr.Item(dbCol) = shipQuant
                SchDr.Item(dbCol) = shipQuant

                ' グリッド・保存用テーブルの項目に設定
                dadr.Item(strShipQuant) = stockQuant
                SchDr.Item(strShipQuant) = stockQuant

                ' 発注単位の切り上げ・切捨て
                If stockQuant <> 0 AndAlso GetDecimalItem(dadr.Item(strOrderUnit), 0) <> 0 Then
                    ' Only mode 14003 floors here; every other mode rounds up, including the modes
                    ' that floor in the quantity branch.
                    If info.CHAIN_MODE = 14003 Then
                        stockUnitQuant = Math.Floor(Math.Floor(stockQuant) / Math.Floor(GetDecimalItem(dadr.Item(strOrderUnit), 0)))
                    Else
                        stockUnitQuant = Math.Ceiling(stockQuant / GetDecimalItem(dadr.Item(strOrderUnit), 0))
                    End If

                Else
                    stockUnitQuant = 0
                End If

                ' 上限値排除（発注単位数量）
                stockUnitQuant = calc.VerificationMaxValue(stockUnitQuant, info.MAX_UNIT_QUANT)

                ' Unlike the quantity branch, the unit count here is written for every mode.
                dsdr.Item(24) = stockUnitQuant
                dadr.Item(strShipUnitQuant) = CType(stockUnitQuant, Decimal)
                SchDr.Item(strShipUnitQuant) = CType(stockUnitQuant, Decimal)


                ' グリッド・保存用テーブルの項目に設定

                dadr.Item(strStoQuant) = salQty
                SchDr.Item(strStoQuant) = salQty

                '出荷単位数量 > 不足数量の場合
                '不足数量を現在の出荷単位数量に合わせる
                '（出荷を実行した場合、出荷単位数量＞不足数量にしておくため
                'その後出荷数量を０にした場合は0なので実行できる）
                If orderUnitQuant <> 0 AndAlso orderUnitQuant > stockUnitQuant Then
                    dadr.Item(strStoUnitQuant) = CType(orderUnitQuant - stockUnitQuant, Decimal)
                    SchDr.Item(strStoUnitQuant) = dadr.Item(strStoUnitQuant)
                Else
                    dadr.Item(strStoUnitQuant) = 0
                    SchDr.Item(strStoUnitQuant) = 0
                End If


                '-- 入荷がある場合に、原単価、売単価、消費税の再計算を行う
                '原単価の計算
                dsdr.Item(27) = calc.GetMoneyOfCostFromWeight(shipQuant, acPrice, weightclass, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)

                ' MultiRow に設定されている値を変更
                dadr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)
                ' In this branch the cost and sale amounts are priced from the weight and the
                ' weight class, and tax again follows from dsdr(27).
                SchDr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)


                ' 変更前の売上数量を算出
                dsdr.Item(28) = calc.GetMoneyOfSalePriceFromWeight(shipQuant, asPrice, weightclass, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                ' 構築した Where 文から行を探し値を変更する
                dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)

                '-- 消費税の生成
                Dim zei As Decimal = calc.GetShipmentAmountOfTax(GetDecimalItem(dsdr.Item(27), 0), taxclass, taxrate, CType(info.CHAIN_TAX_RATE, Decimal), info.CHAIN_DECIMAL_TAX_CALC, info.MAX_ITEM_TAX)

                ' グリッド・保存用テーブルの項目に設定
                dadr.Item(strItemTax) = zei
                SchDr.Item(strItemTax) = zei

                dadr.AcceptChanges()
                SchDr.AcceptChanges()
            ElseIf dbCol = scr.getExtraValue(ex_ORIGNL_PRICE) Then
                ''原単価の更新
                If info.CHAIN_MODE = 19001 OrElse info.CHAIN_CODE = "7000000000003" Then
                    ' Cost unit price edit, only for mode 19001 or the listed chain code. The cost
                    ' amount is rebuilt from the row's current ship quantity and the new price
                    ' held in shipQuant, using CHAIN_CAL_ORIGNL_PRICE_TEL for rounding.
                    stockQuant = GetDecimalItem(dadr.Item(strShipQuant), 0)

                    dsdr.Item(27) = calc.GetMoneyOfCost(stockQuant, shipQuant, info.CHAIN_CAL_ORIGNL_PRICE_TEL, info.MAX_AMOUNT_ORIGNL_PRICE)
                    dadr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)
                    SchDr.Item(strAoPrice) = GetDecimalItem(dsdr.Item(27), 0)
                    dadr.AcceptChanges()
                    SchDr.AcceptChanges()

                End If

            ElseIf dbCol = scr.getExtraValue(ex_SELL_PRICE) Then
                ''売単価の更新
                If info.CHAIN_CODE = "7000000000003" Then
                    ' Sell price edit, only for that chain code. The stored ship quantity is
                    ' paired with the new price through the weight-based sale calculation.
                    stockQuant = GetDecimalItem(dadr.Item(strShipQuant), 0)
                    dsdr.Item(28) = calc.GetMoneyOfSalePriceFromWeight(stockQuant, shipQuant, weightclass, info.CHAIN_CAL_SELL_PRICE, info.MAX_AMOUNT_SELL_PRICE)
                    ' 構築した Where 文から行を探し値を変更する
                    dadr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)
                    SchDr.Item(strAsPrice) = GetDecimalItem(dsdr.Item(28), 0)

                    dadr.AcceptChanges()
                    SchDr.AcceptChanges()
                End If

            End If

            '-- 合計の計算
            AutoCalcTotal()

            ' Totals are refreshed only on paths that reach this line; rejected overruns return
            ' False earlier and leave the footer unchanged.
            Return True
        Catch ex As Exception
            ' The original exception survives only as message text under a fixed failure prefix,
            ' so callers receive a plain Exception.
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Sums shipped quantity, shipped weight and cost amount over every row in DetailDataRowAry,
    ''' using GetDecimalItem's 0 fallback for each value, and writes the three totals to the footer
    ''' text boxes. Only the quantity total is rounded.
    ''' </summary>
    Private Function AutoCalcTotal() As Boolean
        Dim strSql As String = String.Empty
        Try
            '項目名ｾｯﾄ
            Dim strShipQuant As String = scr.getExtraValue(ex_SHIP_QUANT)
            Dim strShipWeight As String = scr.getExtraValue(ex_SHIP_WEIGHT)
            Dim strAoPrice As String = scr.getExtraValue(ex_AO_PRICE)


            Dim toQuant As Decimal = 0 '合計数量
            Dim toUnitWeight As Decimal = 0 '合計売上重量
            Dim toCost As Decimal = 0 '合計売上額

            Dim tmp_R As DataRow
            For Each tmp_R In DetailDataRowAry
                toQuant = toQuant + GetDecimalItem(tmp_R.Item(strShipQuant), 0)
                toUnitWeight = toUnitWeight + GetDecimalItem(tmp_R.Item(strShipWeight), 0)

                toCost = toCost + GetDecimalItem(tmp_R.Item(strAoPrice), 0)
            Next

            ' --- 2015/12/18 START
            Select Case info.CHAIN_CAL_QUANT_TOTAL
                ' CHAIN_CAL_QUANT_TOTAL 1 floors, 2 rounds up, and any other value rounds half
                ' away from zero through Double, e.g. 12.5 gives 13 and -12.5 gives -13.
                Case 1
                    toQuant = Math.Floor(toQuant)
                Case 2
                    toQuant = Math.Ceiling(toQuant)
                Case Else
                    toQuant = CDec(Fix(CDbl(toQuant) + 0.5 * Math.Sign(toQuant)))
            End Select
            ' --- 2015/12/18 END
            '合計数量の上限排除
            toQuant = calc.VerificationMaxValue(toQuant, info.MAX_QUANT_TOTAL)
            ' Each total is passed through calc.VerificationMaxValue with its own info limit
            ' before it is displayed.
            toUnitWeight = calc.VerificationMaxValue(toUnitWeight, info.MAX_UNIT_WEIGHT_TOTAL)
            toCost = calc.VerificationMaxValue(toCost, info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)

            ' Totals are shown with plain Decimal-to-String conversion and no format, so weight
            ' and cost keep whatever decimals they have.
            Me.txtTotal1.Text = CType(toQuant, String)
            Me.txtTotal2.Text = CType(toUnitWeight, String)
            Me.txtTotal3.Text = CType(toCost, String)

            Return True

        Catch ex As Exception
            ' As in AutoCalcQuant, the caught exception is reduced to message text under a fixed
            ' failure prefix.
            Throw New Exception("合計の自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Function

    'これはわけがわからないので気づいたらメソッドに切り出していました
    Private Function GetMoneyOfSalePriceForCoopBMS(ByVal amount As Decimal, ByVal unitPrice As Decimal, ByVal bundle As Decimal, _
                                            ByVal SellPriceType As Integer, ByVal maxValue As Decimal) As Decimal
        ' Sale amount is quantity times unit price, divided by the bundle only when the bundle is
        ' positive, e.g. 12 × 150 / 6 = 300. For 7 × 100 / 3 = 233.33, type 1 gives 233, type 2
        ' gives 234, and any other type gives 233.
        Try
            Dim sales As Decimal
            If bundle > 0 Then
                sales = amount * unitPrice / bundle
            Else
                sales = amount * unitPrice
            End If

            Select Case SellPriceType
                Case 1
                    sales = Math.Floor(sales)
                Case 2
                    sales = Math.Ceiling(sales)
                Case Else
                    ' Default rounding is half away from zero via Double, e.g. 232.5 gives 233 and
                    ' -232.5 gives -233.
                    sales = CDec(Fix(CDbl(sales) + 0.5 * Math.Sign(sales)))
            End Select

            '上限値排除
            If sales > maxValue Then sales = maxValue


            ' The amount is capped at maxValue from above only; negative amounts pass through
            ' unchanged.
            Return sales
        Catch ex As Exception
            ' Any exception, such as Decimal overflow in the multiplication, makes the amount 0
            ' instead of propagating.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 一括変更処理
    ''' </summary>
    Private Sub btnAllChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAllChange.Click
        Try

            'チェック処理
            If GcMultiRow1.ValidateError = True Then
                ' Bulk change is refused while the grid reports a validation error, so no row is
                ' touched.
                MsgBox("入力項目にエラーあるため[一括変更]処理は行えません" & vbCrLf & _
                       "エラー項目を修正してください", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                Exit Sub
            End If


            ' The unselected label replaces an empty selection in the prompt only; AllData_Change
            ' still receives the raw SelectedItem.
            Dim SelText As String = GetStringItem(Me.cboAllChange.SelectedItem)
            If SelText = String.Empty Then
                SelText = "未選択"
            End If

            ' When the combo is visible and enabled, the prompt covers setting every displayed
            ' row's shortage category and zeroing quantity and weight. Otherwise it announces only
            ' zeroing the shipped quantity. Both paths make the same AllData_Change call after a
            ' Yes.
            If cboAllChange.Visible AndAlso cboAllChange.Enabled Then

                If MsgBox("表示されている全ての行の欠品区分を" & vbCrLf & "≪" & SelText & "≫" & "に変更しますがよろしいですか？" & vbCrLf & "※出荷数量/出荷重量も同時に " & Chr(33127) & "0" & Chr(33128) & " に変更します", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then
                    ' DB更新処理へ
                    Call AllData_Change(cboAllChange.SelectedItem)
                End If
            Else

                If MsgBox("全ての行の出荷数量を" & Chr(33127) & "0" & Chr(33128) & " に変更します" & vbCrLf & _
                          "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Text) = MsgBoxResult.Yes Then
                    ' DB更新処理へ
                    Call AllData_Change(cboAllChange.SelectedItem)
                End If
            End If



        Catch ex As Exception
            ' Failures are shown to the user together with the stack trace instead of being
            ' rethrown.
            MsgBox("一括変更処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
End Class
