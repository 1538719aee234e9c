' Applies edits made in a MultiRow detail grid to two copies of each line: the detail row in
' DetailsDataDataRowAry and the grid's own DataSet1 row at the same index. CellDataChanged handles
' each edited cell. Combo cells store a code, and a listed Cbo_Cell1 code is passed to
' setItem2DetailRow. Text cells whose column length is 1 or 2 are checked as numbers and passed to
' AutoCalcQuant, which rounds the value, recomputes the dependent remainders, unit counts,
' weights, amounts and taxes, copies them into DataSet1 and reruns the totals. overFlag is state
' shared between edits: MultiRow_CellBeginEdit clears it, so the over-order question is asked at
' most once per edit. Completed edits add the row's index to EditIndexAry and set blnDataChange,
' and the record button saves through SaveAs.
Imports GrapeCity.Win.MultiRow
Imports IT2DBEngine
Imports IT2CommonLib
Imports ScreenChange
Imports IT2ScreenCtl
Imports System.Drawing.Printing
Imports IT2ShareInfo

Partial Public Class FrmV7TradeTelephone
    Inherits frmBaseDetailsMR


    ''' <summary>
    ''' Applies the edited value of the grid's current cell to the line at RowIndex. Validation
    ''' failures and a False from AutoCalcQuant leave through Exit Try, which skips recording the
    ''' edit, so the function ends with its default result of 0 and nothing marked changed. An
    ''' exception is shown in a message box and also yields 0.
    ''' </summary>
    Private Function CellDataChanged(ByVal RowIndex As Integer,
                                      ByVal CellName As String) As Integer
        Try
            Dim retCode As Integer = 0
            Dim idx As Integer = 0
            Dim DBCol As String = String.Empty
            Dim MaxLen As Integer = 0
            'List画面に選択されている明細画面の行のデータを取る
            Dim drdc As DataRow = DetailsDataDataRowAry(RowIndex)
            ' Both rows are taken at the same RowIndex, so DetailsDataDataRowAry and
            ' DataSet1.Tables(0) must hold the lines in the same order.
            Dim drds As DataRow = DataSet1.Tables(0).Rows(RowIndex)

            ' The branch follows the type of the grid's current cell, while the column comes from
            ' CellName, so callers must pass the name of the cell that is current.
            If TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                ' Stripping the prefix leaves the column number, e.g. "Cbo_Cell4" gives 4.
                ' getDBColInfoFromColNo turns that number into the detail row's column name (kind
                ' 1) for the current view.
                idx = Me.GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                DBCol = scr.getDBColInfoFromColNo(GRID_NAME, idx, 1, viewID.ToString())
                Dim varRes As Object = Me.GcMultiRow1.CurrentCell.EditedFormattedValue
                ' A Cbo_Cell1 code in the template's list fills the row from the item master and
                ' returns 9; any other typed code is kept on the row as typed, as the slip
                ' correction keeps it. Every other path returns 0.
                If CellName = "Cbo_Cell1" Then
                    ' Codes are matched against the item list of the template's Cbo_Cell1, not the
                    ' list of the row's own cell.
                    If varRes IsNot DBNull.Value AndAlso
                             varRes <> Nothing AndAlso
                             CType(CType(MyDefaultTemplate.Row, Section).Cells.Item("Cbo_Cell1"), GrapeCity.Win.MultiRow.ComboBoxCell).Items.Contains(varRes) Then

                        setItem2DetailRow(drdc, drds, CStr(varRes), RowIndex)
                        retCode = 9
                    ElseIf Not (varRes = Nothing) Then
                        drdc.Item(DBCol) = varRes
                        drdc.AcceptChanges()
                    End If

                Else
                    ' An empty selection clears the column to DBNull rather than keeping the old
                    ' code.
                    If Not (varRes = Nothing) Then

                        '税率を保存する
                        Dim x As String() = Split(CStr(varRes), ":")
                        ' Only the text before the first colon is stored, so an entry such as
                        ' "1:label" saves "1", and an entry with no colon is stored whole.
                        drdc.Item(DBCol) = x(0)
                        drdc.AcceptChanges()
                    Else
                        drdc.Item(DBCol) = DBNull.Value
                        drdc.AcceptChanges()
                    End If
                End If
            ElseIf TypeOf Me.GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                Dim varRes As String
                ' Text cells follow the same naming rule with the "Txt_Cell" prefix. Kind 2 of the
                ' column info is read as the column's maximum length.
                idx = Me.GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                DBCol = scr.getDBColInfoFromColNo(GRID_NAME, idx, 1, viewID.ToString())
                MaxLen = Me.GetIntegerItem(scr.getDBColInfoFromColNo(GRID_NAME, idx, 2, viewID.ToString()))
                varRes = ""
                ' A DBNull edit becomes an empty string. A Nothing value passes through CStr and
                ' still reaches the next block as Nothing.
                If Not IsDBNull(Me.GcMultiRow1.CurrentCell.EditedFormattedValue) Then
                    varRes = CStr(Me.GcMultiRow1.CurrentCell.EditedFormattedValue)
                End If

                ' Only columns of maximum length 1 or 2 are treated as numeric and run through
                ' AutoCalcQuant. Every other text column is stored as typed, and the grid row is
                ' not touched.
                If MaxLen = 1 OrElse MaxLen = 2 Then
                    ' A Nothing value sets the cell's bound DataSet1 column to 0, restyles the
                    ' grid and then continues as "0".
                    If varRes Is Nothing Then
                        Dim colname As String = ((GcMultiRow1.CurrentCell).DataField)
                        DataSet1.Tables(0).Rows(RowIndex)(colname) = 0
                        DataSet1.Tables(0).AcceptChanges()
                        Me.setMRDataGridStyle(False)
                        varRes = "0"
                    End If
                    If Len(varRes) > 0 Then
                        ' A lone "." is rejected and the edit is cancelled.
                        If Len(varRes) = 1 AndAlso Mid(varRes, 1, 1) = "." Then
                            MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Exit Try
                        End If
                        ' A trailing point, as in "12.", leaves quietly: nothing is stored and the
                        ' edit is not recorded.
                        If (Mid(varRes, Len(varRes), 1) = ".") Then
                            Exit Try
                        End If
                        ' A minus sign anywhere, e.g. "1-2", is refused before the numeric check.
                        If InStr(varRes, "-", CompareMethod.Text) > 0 Then
                            MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Exit Try
                        End If
                    End If
                    ' IsNumeric returns False for an empty string, so clearing a numeric cell
                    ' shows this message and cancels the edit.
                    If Not IsNumeric(varRes) Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Exit Try
                    End If

                    ' AutoCalcQuant returns False only when an over-order quantity or weight is
                    ' declined or forbidden, and in that case it has already cancelled the edit.
                    If AutoCalcQuant(drdc, drds, DBCol, varRes) = False Then
                        Exit Try
                    End If

                Else
                    drdc.Item(DBCol) = varRes
                    drdc.AcceptChanges()
                End If
            End If

            ' The row's DS_COL_INDEX value is added only once, so repeated edits of one line leave
            ' a single entry.
            If EditIndexAry.Contains(drds.Item(DS_COL_INDEX)) = False Then
                EditIndexAry.Add(drds.Item(DS_COL_INDEX))
            End If
            ' Only edits that reach this point mark the form as changed and call
            ' setToolButtonRec(True).
            blnDataChange = True
            setToolButtonRec(True)
            Return retCode
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Function

    'データ変更なしの場合、MultiRowのコントロールをキャンセル
    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs)
        Try
            ' After a cancelled edit, the cell's current value is applied again through
            ' CellDataChanged, so the row matches what the cell now shows.
            If e.EditCanceled Then
                CellDataChanged(e.RowIndex, e.CellName)
            End If
        Catch ex As Exception
            ' Only the message of the inner error is carried into the new exception.
            Throw New Exception("編集キャンセル処理失敗" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes every field that depends on an edited quantity, weight or price. dadr is the
    ''' detail row and dsdr the grid row at the same index. dsdr is addressed by position (8 to 11,
    ''' 14 and 17 to 19), so the DataSet1 column order must stay fixed. Returns False only when the
    ''' over-order check stops the edit; other errors are rethrown with a prefixed message.
    ''' </summary>
    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow,
                                   ByVal dbCol As String, ByVal objValue As Object) As Boolean

        Try
            Dim cellValue As Decimal = 0
            Dim escape As Integer = 0
            Dim tmpStoQuant As Decimal = 0

            ' Every column name comes from the screen's extra values, so the Case labels below
            ' match dbCol only when the screen definition maps these keys to the row's columns.
            Dim AO_PRICE As String = scr.getExtraValue("AO_PRICE") '売上単価
            Dim AS_PRICE As String = scr.getExtraValue("AS_PRICE") '譲渡単価
            Dim ORDER_AO_PRICE As String = scr.getExtraValue("ORDER_AO_PRICE") '発注売上単価
            Dim ORDER_AS_PRICE As String = scr.getExtraValue("ORDER_AS_PRICE") '発注譲渡単価
            Dim D_SHIP_ITEM_TAX As String = scr.getExtraValue("D_SHIP_ITEM_TAX") '譲渡消費税額
            Dim D_ITEM_TAX As String = scr.getExtraValue("D_ITEM_TAX") '消費税額

            Dim SHIP_QUANT As String = scr.getExtraValue("SHIP_QUANT") '数量
            Dim SHIP_WEIGHT As String = scr.getExtraValue("SHIP_WEIGHT") '重量
            Dim SHIP_ORDER_UNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT") '入数（発注)
            Dim SHIP_UNIT_QUANT As String = scr.getExtraValue("SHIP_UNIT_QUANT") '単位数量
            Dim ORDER_QUANT As String = scr.getExtraValue("ORDER_QUANT") '発注数量
            Dim ORDER_UNIT_QUANT As String = scr.getExtraValue("ORDER_UNIT_QUANT") '発注単位数量
            Dim ORDER_WEIGHT As String = scr.getExtraValue("ORDER_WEIGHT") '発注重量
            Dim ORIGNL_PRICE As String = scr.getExtraValue("ORIGNL_PRICE") '原価単価
            Dim SELL_PRICE As String = scr.getExtraValue("SELL_PRICE") '売価単価

            ' Current values are read before the edit is applied. A null or unreadable value
            ' becomes 0 through the default passed to GetDecimalItem.
            Dim shipQuant As Decimal = Me.GetDecimalItem(dadr.Item(SHIP_QUANT), 0)
            Dim shipUnitQuant As Decimal = Me.GetDecimalItem(dadr.Item(SHIP_UNIT_QUANT), 0)
            Dim shipWeight As Decimal = Me.GetDecimalItem(dadr.Item(SHIP_WEIGHT), 0)
            Dim orignlPrice As Decimal = Me.GetDecimalItem(dadr.Item(ORIGNL_PRICE), 0)
            Dim sellPrice As Decimal = Me.GetDecimalItem(dadr.Item(SELL_PRICE), 0)
            Dim weight_cd As String = Me.GetStringItem(dadr.Item(scr.getExtraValue("WEIGHT_CD")))
            Dim item_weight As Decimal = Me.GetDecimalItem(dadr.Item(scr.getExtraValue("ITEM_WEIGHT")), 0)
            Dim Rec_quant As Decimal = Me.GetDecimalItem(dadr.Item(ORDER_QUANT), 0)
            Dim orderUnitQuant As Decimal = Me.GetDecimalItem(dadr.Item(ORDER_UNIT_QUANT), 0)
            Dim orderWeight As Decimal = Me.GetDecimalItem(dadr.Item(ORDER_WEIGHT), 0)

            Dim strJcol As String = String.Empty

            ' With no column bound to txtListColJ, the flag counts as "00", which selects
            ' CHAIN_OVER_ORDER_TEL below.
            If scr.getSingleBindDBColumnName("txtListColJ") = String.Empty Then
                strJcol = "00"
            Else
                strJcol = Me.GetStringItem(ListDr.Item(scr.getSingleBindDBColumnName("txtListColJ")))
            End If

            ' Tax type and rate come from ListDr, not from the edited line.
            Dim TaxType As String = Me.GetStringItem(ListDr.Item(scr.getExtraValue("TAXTYPE_CD")))
            Dim TaxRatio As Decimal = Me.GetDecimalItem(ListDr.Item(scr.getExtraValue("TAX_RATE")), 0)

            ' The typed text becomes a Decimal, or 0 when it cannot be read.
            cellValue = Me.GetDecimalItem(objValue, 0)

            '少数設定（四捨五入)
            Select Case dbCol
                ' Quantities keep 1 decimal place, weights 3, cost price 2 and sell price 0.
                ' Values in any other column are used unrounded.
                Case ORDER_QUANT, SHIP_QUANT
                    '数量
                    cellValue = Me.GetDecRound(cellValue, 1)
                Case ORDER_WEIGHT, SHIP_WEIGHT
                    '重量
                    cellValue = Me.GetDecRound(cellValue, 3)
                Case ORIGNL_PRICE
                    '原価
                    cellValue = Me.GetDecRound(cellValue, 2)
                Case SELL_PRICE
                    '売価
                    cellValue = Me.GetDecRound(cellValue, 0)
            End Select

            '上限チェックを行なう
            'chain_mode 0: 上限チェックなし
            '           1: 上限チェックあり　確認
            '           2: 上限チェックあり　禁止
            If strJcol = "01" Then
                ' Only the SHIP_QUANT and SHIP_WEIGHT cases read escape. Any value other than 1 or
                ' 2 lets an over-order pass without a message.
                escape = Info.CHAIN_OVER_ORDER_NO_MEASURE_TEL
            Else
                escape = Info.CHAIN_OVER_ORDER_TEL
            End If

            ' A column that matches none of these cases is only stored; the copied grid columns
            ' and the totals are still refreshed below.
            Select Case dbCol
                Case ORDER_QUANT '発注数量チェック
                    ' The remaining quantity is the order minus the shipped quantity and never
                    ' goes below 0. For example, an order of 10 with 4 shipped gives 6, and an
                    ' order of 3 with 4 shipped gives 0. The result is then limited by
                    ' VerificationMaxValue against MAX_QUANT.
                    If shipQuant >= cellValue Then
                        tmpStoQuant = 0
                    Else
                        tmpStoQuant = cellValue - shipQuant
                    End If
                    tmpStoQuant = calc.VerificationMaxValue(tmpStoQuant, Info.MAX_QUANT)

                    '入数、発注数量の設定
                    If cellValue = 0 OrElse GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0) = 0 Then
                        orderUnitQuant = 0
                    Else
                        If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                            orderUnitQuant = Math.Floor(Math.Floor(cellValue) / Math.Floor(GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0)))
                        Else
                            orderUnitQuant = Math.Ceiling(cellValue / GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0))
                        End If
                    End If
                    orderUnitQuant = calc.VerificationMaxValue(orderUnitQuant, Info.MAX_UNIT_QUANT)

                    dadr.Item(ORDER_UNIT_QUANT) = orderUnitQuant

                    ' The remainder is written to both rows: column 14 of the grid row and
                    ' STO_QUANT of the detail row.
                    dsdr.Item(14) = tmpStoQuant
                    dadr.Item(scr.getExtraValue("STO_QUANT")) = tmpStoQuant
                    ' The unit remainder is ordered units minus shipped units when positive. For
                    ' example, 3 ordered and 1 shipped give 2, while 1 ordered and 3 shipped give
                    ' 0.
                    If orderUnitQuant <> 0 AndAlso orderUnitQuant > shipUnitQuant Then
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = orderUnitQuant - shipUnitQuant
                    Else
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                    End If

                    ' Order amounts, weight and tax all follow from the new order quantity. The
                    ' tax reads the ORDER_AO_PRICE written just above, so these assignments must
                    ' stay in this order.
                    dadr.Item(ORDER_AO_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfCost(cellValue, orignlPrice, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE), 0)
                    dadr.Item(ORDER_AS_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfSalePrice(cellValue, sellPrice, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE), 0)
                    dadr.Item(ORDER_WEIGHT) = calc.GetWeightFromQuant(cellValue, item_weight, weight_cd, Info.CHAIN_CAL_WEIGHT_TEL, Info.MAX_WEIGHT)

                    Dim wk_tax As Decimal = calc.GetShipmentAmountOfTax(dadr.Item(ORDER_AO_PRICE), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                    dadr.Item(D_ITEM_TAX) = wk_tax

                Case SHIP_QUANT '出荷数量チェック
                    ' Shipped above ordered triggers the over-order check. In mode 1 the question
                    ' is asked once per edit: No cancels the edit and returns False with the row
                    ' still unchanged, while Yes sets overFlag so later checks in the same edit
                    ' pass. Mode 2 always refuses.
                    If Rec_quant < cellValue Then
                        Select Case escape
                            Case 1
                                If Not overFlag Then
                                    If MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過を許可しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        Return False
                                    Else
                                        overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        ' An accepted over-shipment leaves no remainder. Otherwise the remainder
                        ' is order minus shipped, so 10 ordered with 7 shipped leaves 3.
                        tmpStoQuant = 0
                    Else
                        tmpStoQuant = Rec_quant - cellValue
                        tmpStoQuant = calc.VerificationMaxValue(tmpStoQuant, Info.MAX_QUANT)
                    End If

                    '入数、発注数量の設定
                    If cellValue = 0 OrElse GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0) = 0 Then
                        shipUnitQuant = 0
                    Else
                        If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                            shipUnitQuant = Math.Floor(Math.Floor(cellValue) / Math.Floor(GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0)))
                        Else
                            shipUnitQuant = Math.Ceiling(cellValue / GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0))
                        End If
                    End If
                    shipUnitQuant = calc.VerificationMaxValue(shipUnitQuant, Info.MAX_UNIT_QUANT)

                    ' Shipped units go to column 11 of the grid row as well as to the detail row.
                    dsdr.Item(11) = shipUnitQuant
                    dadr.Item(SHIP_UNIT_QUANT) = shipUnitQuant

                    dsdr.Item(14) = tmpStoQuant
                    dadr.Item(scr.getExtraValue("STO_QUANT")) = tmpStoQuant
                    ' orderUnitQuant here is the stored order unit count, because this case does
                    ' not recompute it.
                    If orderUnitQuant <> 0 AndAlso orderUnitQuant > shipUnitQuant Then
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = orderUnitQuant - shipUnitQuant
                    Else
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                    End If

                    ' Shipped cost and sale amounts are written to grid columns 18 and 19 first
                    ' and then copied to the detail row through GetDecimalItem. The shipment tax
                    ' is then taken from column 18.
                    dsdr.Item(18) = calc.GetMoneyOfCost(cellValue, orignlPrice, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                    dadr.Item(AO_PRICE) = Me.GetDecimalItem(dsdr.Item(18), 0)
                    dsdr.Item(19) = calc.GetMoneyOfSalePrice(cellValue, sellPrice, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr.Item(AS_PRICE) = Me.GetDecimalItem(dsdr.Item(19), 0)
                    dadr.Item(SHIP_WEIGHT) = calc.GetWeightFromQuant(cellValue, item_weight, weight_cd, Info.CHAIN_CAL_WEIGHT_TEL, Info.MAX_WEIGHT)

                    Dim wk_tax As Decimal = calc.GetShipmentAmountOfTax(Me.GetDecimalItem(dsdr.Item(18), 0), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                    dadr.Item(D_SHIP_ITEM_TAX) = wk_tax

                Case ORDER_WEIGHT '発注重量チェック
                    ' The typed weight is converted to an order quantity, which is stored in
                    ' ORDER_QUANT and drives the remainder and unit count as in the quantity case.
                    ' The order amounts are priced from the weight itself.
                    Rec_quant = calc.GetQuantFromWeight(cellValue, item_weight, weight_cd, Info.CHAIN_CAL_QUANT_TEL, Info.MAX_QUANT)
                    If Rec_quant < shipQuant Then
                        tmpStoQuant = 0
                    Else
                        tmpStoQuant = Rec_quant - shipQuant
                        tmpStoQuant = calc.VerificationMaxValue(tmpStoQuant, Info.MAX_QUANT)
                    End If

                    dadr.Item(ORDER_QUANT) = Rec_quant
                    '入数、発注単位数量を設定
                    If Rec_quant = 0 OrElse GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0) = 0 Then
                        orderUnitQuant = 0
                    Else
                        If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                            orderUnitQuant = Math.Floor(Math.Floor(Rec_quant) / Math.Floor(GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0)))
                        Else
                            orderUnitQuant = Math.Ceiling(Rec_quant / GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0))
                        End If
                    End If
                    orderUnitQuant = calc.VerificationMaxValue(orderUnitQuant, Info.MAX_UNIT_QUANT)

                    dadr.Item(ORDER_UNIT_QUANT) = orderUnitQuant

                    dsdr.Item(14) = tmpStoQuant
                    dadr.Item(scr.getExtraValue("STO_QUANT")) = tmpStoQuant
                    If orderUnitQuant <> 0 AndAlso orderUnitQuant > shipUnitQuant Then
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = orderUnitQuant - shipUnitQuant
                    Else
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                    End If

                    dadr.Item(ORDER_AO_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfCostFromWeight(cellValue, orignlPrice, weight_cd, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE), 0)
                    dadr.Item(ORDER_AS_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfSalePriceFromWeight(cellValue, sellPrice, weight_cd, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE), 0)

                    Dim wk_tax As Decimal = calc.GetShipmentAmountOfTax(dadr.Item(ORDER_AO_PRICE), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                    dadr.Item(D_ITEM_TAX) = wk_tax

                Case SHIP_WEIGHT  '出荷重量チェック
                    ' The shipped quantity is derived from the typed weight, but the over-order
                    ' check compares the weights, not the quantities.
                    shipQuant = calc.GetQuantFromWeight(cellValue, item_weight, weight_cd, Info.CHAIN_CAL_QUANT_TEL, Info.MAX_QUANT)

                    If orderWeight < cellValue Then
                        Select Case escape
                            Case 1
                                If Not overFlag Then
                                    If MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過を許可しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                                        GcMultiRow1.CancelEdit()
                                        Return False
                                    Else
                                        overFlag = True
                                    End If
                                End If
                            Case 2
                                MsgBox("出荷重量が発注重量を超過しました" & vbCrLf & "重量の超過は禁止されています", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Return False
                        End Select
                        ' The remainder is the stored order quantity minus the derived shipped
                        ' quantity, or 0 when that is not positive.
                        If Rec_quant > shipQuant Then
                            tmpStoQuant = Rec_quant - shipQuant
                        Else
                            tmpStoQuant = 0
                        End If
                    Else
                        If Rec_quant > shipQuant Then
                            tmpStoQuant = Rec_quant - shipQuant
                        Else
                            tmpStoQuant = 0
                        End If
                        tmpStoQuant = calc.VerificationMaxValue(tmpStoQuant, Info.MAX_QUANT)
                    End If

                    dadr.Item(SHIP_QUANT) = shipQuant
                    '入数、発注数量の設定
                    If shipQuant <> 0 AndAlso GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0) <> 0 Then
                        If Info.CHAIN_MODE = ConstSys.DiChainMode.BELNERIX Then
                            shipUnitQuant = Math.Floor(Math.Floor(shipQuant) / Math.Floor(GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0)))
                        Else
                            shipUnitQuant = Math.Ceiling(shipQuant / GetDecimalItem(dadr.Item(SHIP_ORDER_UNIT), 0))
                        End If
                    Else
                        shipUnitQuant = 0
                    End If
                    shipUnitQuant = calc.VerificationMaxValue(shipUnitQuant, Info.MAX_UNIT_QUANT)

                    dadr.Item(SHIP_UNIT_QUANT) = shipUnitQuant

                    dsdr.Item(14) = tmpStoQuant
                    dadr.Item(scr.getExtraValue("STO_QUANT")) = tmpStoQuant
                    If orderUnitQuant <> 0 AndAlso orderUnitQuant > shipUnitQuant Then
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = orderUnitQuant - shipUnitQuant
                    Else
                        dadr.Item(scr.getExtraValue("STO_UNIT_QUANT")) = 0
                    End If

                    dsdr.Item(18) = calc.GetMoneyOfCostFromWeight(cellValue, orignlPrice, weight_cd, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                    dadr.Item(AO_PRICE) = Me.GetDecimalItem(dsdr.Item(18), 0)
                    dsdr.Item(19) = calc.GetMoneyOfSalePriceFromWeight(cellValue, sellPrice, weight_cd, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
                    dadr.Item(AS_PRICE) = Me.GetDecimalItem(dsdr.Item(19), 0)

                    Dim wk_tax As Decimal = calc.GetShipmentAmountOfTax(Me.GetDecimalItem(dsdr.Item(18), 0), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                    dadr.Item(D_SHIP_ITEM_TAX) = wk_tax

                Case ORIGNL_PRICE
                    ' For viewID 1, the new cost price is applied to the stored order and ship
                    ' weights; other views use the stored order and ship quantities. Both taxes
                    ' are recalculated afterwards because both cost amounts changed.
                    If viewID = 1 Then '明細
                        dadr.Item(ORDER_AO_PRICE) = calc.GetMoneyOfCostFromWeight(orderWeight, cellValue, weight_cd, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                        dsdr.Item(18) = calc.GetMoneyOfCostFromWeight(shipWeight, cellValue, weight_cd, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                        dadr.Item(AO_PRICE) = Me.GetDecimalItem(dsdr.Item(18), 0)
                    Else
                        dadr.Item(ORDER_AO_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfCost(Rec_quant, cellValue, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE), 0)
                        dsdr.Item(18) = calc.GetMoneyOfCost(shipQuant, cellValue, Info.CHAIN_CAL_ORIGNL_PRICE_TEL, Info.MAX_AMOUNT_ORIGNL_PRICE)
                        dadr.Item(AO_PRICE) = Me.GetDecimalItem(dsdr.Item(18), 0)
                    End If

                    dadr.Item(D_ITEM_TAX) = calc.GetShipmentAmountOfTax(dadr.Item(ORDER_AO_PRICE), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                    dadr.Item(D_SHIP_ITEM_TAX) = calc.GetShipmentAmountOfTax(Me.GetDecimalItem(dsdr.Item(18), 0), TaxType, TaxRatio, Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAX_CALC_TEL, Info.MAX_ITEM_TAX)
                ' Sell price uses the same split by viewID. No tax is recalculated here, since the
                ' taxes above are computed from the cost amounts.
                Case SELL_PRICE
                    If viewID = 1 Then '明細
                        dadr.Item(ORDER_AS_PRICE) = calc.GetMoneyOfSalePriceFromWeight(orderWeight, cellValue, weight_cd, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
                        dsdr.Item(19) = calc.GetMoneyOfSalePriceFromWeight(shipWeight, cellValue, weight_cd, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
                        dadr.Item(AS_PRICE) = Me.GetDecimalItem(dsdr.Item(19), 0)
                    Else
                        dadr.Item(ORDER_AS_PRICE) = Me.GetDecimalItem(calc.GetMoneyOfSalePrice(Rec_quant, cellValue, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE), 0)
                        dsdr.Item(19) = calc.GetMoneyOfSalePrice(shipQuant, cellValue, Info.CHAIN_CAL_SELL_PRICE_TEL, Info.MAX_AMOUNT_SELL_PRICE)
                        dadr.Item(AS_PRICE) = Me.GetDecimalItem(dsdr.Item(19), 0)
                    End If
            End Select
            '対象項目だが今回の見直しで連動する項目が単品から複数に以降したので圧縮した分を戻す
            dadr.Item(dbCol) = cellValue
            ' The grid shows its own copy of the line (DataSet1), so the ship tax is also put in
            ' its 税額 cell (column 17), and the weights and order units in columns 8 to 10, as the
            ' amounts are in columns 18 and 19.
            dsdr.Item(17) = dadr.Item(D_SHIP_ITEM_TAX)
            dsdr.Item(8) = dadr.Item(ORDER_WEIGHT)
            dsdr.Item(9) = dadr.Item(SHIP_WEIGHT)
            dsdr.Item(10) = dadr.Item(ORDER_UNIT_QUANT)

            ' Only the detail row's changes are accepted here. The total calculation runs after
            ' every field of the line is in place.
            dadr.AcceptChanges()
            Me.AutoCalcTotalProc()

            Return True

        Catch ex As Exception
            Throw New Exception("自動計算処理が失敗しました" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Clearing overFlag at the start of each edit means a Yes to the over-order question covers
    ''' only that edit.
    ''' </summary>
    Private Sub MultiRow_CellBeginEdit()
        '売上数量チェック（上限額に引っかかった時は、多数回警告メッセージが表示されるように修正する
        overFlag = False
    End Sub

    ''' <summary>
    ''' Saving goes through SaveAs. Any failure is shown with its message and stack trace, and the
    ''' form stays as it is.
    ''' </summary>
    Private Sub toolbtnRec_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnRec.ButtonClick
        Try
            Me.SaveAs()
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
