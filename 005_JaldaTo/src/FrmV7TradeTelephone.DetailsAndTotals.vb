' Part of a header-and-detail entry form. It fills the hash table used to write one detail row,
' recalculates the header totals from every detail row, and deletes a grid row from its button
' cell. It also validates header or grid input and switches editing between the grpList header
' group and the detail grid. Grid rows are read through DetailsDataDataRowAry and header values
' through ListDr. setDetailsData reads header codes from the row it is given, while
' AutoCalcTotalProc writes its totals back into ListDr. Deleting a row rewrites the grid DataSet
' and refreshes DetailsDataDataRowAry before totals are recalculated, and column names always come
' from scr, either bound to a control name or looked up by an extra-value key.
Imports System.Data.OleDb
Imports IT2ScreenCtl
Imports IT2CommonLib.gltStrControlType
Imports IT2CommonLib.gltCHColumnType
Imports IT2CommonLib
Imports IT2logger
Imports IT2ScreenCtl.clsCommonVar
Imports CyveVex.com
Imports IT2logger.clsCommon
Imports IT2InOutCtl
Imports JaldaTo.gltV7EnumTypeOrd
Imports IT2PrintOut.frmIT2ReportViewer

Partial Public Class FrmV7TradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetailsMR


    '***************************************************
    ' 明細データ作成処理
    '
    ' -- I/O定義   
    '    ref setHash            IT2EXHashTable　型　 更新データ
    '    ByVal dr               DataRow          型 　更新データ行
    '    ByVal ListDr           DataRow          型 　リスト項目データ行
    '    ByVal PROC_MODE        Integer          型　 処理モード（削除以外）
    '    ByVal strDateNow       String             型 　システム日付
    '    ByVal strIndex         String             型 　伝票番号
    '    ByVal strRowCount      String             型　 行番号
    '    ByVal ListDs           DataSet          型　 データセット（更新後画面リロード処理用)
    Private Sub setDetailsData(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal dr As DataRow, ByVal ListDr As DataRow, ByVal PROC_MODE As Integer, ByVal strDateNow As String, ByVal strIndex As String, ByVal strRowCount As String, ByVal ListDs As DataSet)
        ' Fills setHash for one detail row in a fixed order: row numbers, chain and user codes,
        ' header codes copied from ListDr, order unit and prices copied from shipment values,
        ' chain-specific defaults, then key and dates by PROC_MODE, and last the blank-to-DBNull
        ' pass. Any exception is passed back to the caller.
        Try

            '-----------------------
            '変数定義
            Dim strKEY_NO As String = scr.getSingleBindDBColumnName("txtDetailKey")       '伝票番号
            ' Column names bound to header controls; they index ListDr, the header row passed in,
            ' not the detail row.
            Dim strCHAIN_CODE As String = scr.getSingleBindDBColumnName("cboKeyNo") 'チェーン
            Dim strPAYER_CD As String = scr.getSingleBindDBColumnName("cboListColM") '請求先
            Dim strBUYER_CD As String = scr.getSingleBindDBColumnName("cboListColK") '納品先
            Dim strFINL_DELV_CD As String = scr.getSingleBindDBColumnName("cboListColA") '送品先
            Dim strSELLER_CD As String = scr.getSingleBindDBColumnName("cboListColO") '発注者
            Dim strSELLER_BRANCH As String = scr.getSingleBindDBColumnName("cboListColQ") '発注支所
            Dim strSHIP_CD As String = scr.getSingleBindDBColumnName("cboListColR") '発送先
            Dim strFINL_DELV_DATE As String = scr.getSingleBindDBColumnName("txtListColV") '納品日

            ' Column names resolved from extra-value keys; the D_ names are the keys this method
            ' writes into setHash for the detail row.
            Dim strADD_DATE As String = scr.getExtraValue("ADD_DATE")               '登録日
            Dim strCHAIN_CD As String = scr.getExtraValue("CHAIN_CD")               'チェーン用
            Dim strUSER_CD As String = scr.getExtraValue("USER_CD")                 '利用者コード
            Dim strCLAIM_CD As String = scr.getExtraValue("CLAIM_CD")               '請求先コード
            Dim strD_INDEX As String = scr.getExtraValue("D_INDEX")                 '伝票番号
            Dim strD_INDEX_CHILD As String = scr.getExtraValue("D_INDEX_CHILD")     '行番号
            Dim strD_CHAIN_CD As String = scr.getExtraValue("D_CHAIN_CD")           'チェーンコード
            Dim strD_USER_CD As String = scr.getExtraValue("D_USER_CD")             '利用者コード
            Dim strD_TRADE_NUMBER As String = scr.getExtraValue("D_TRADE_NUMBER")   '営業所コード
            Dim strD_PAYER_CD As String = scr.getExtraValue("D_PAYER_CD")           '請求先コード
            Dim strD_BUYER_CD As String = scr.getExtraValue("D_BUYER_CD")           '納品先コード
            Dim strD_FINL_DELV_CD As String = scr.getExtraValue("D_FINL_DELV_CD")   '送品先コード
            Dim strD_CLAIM_CD As String = scr.getExtraValue("D_CLAIM_CD")           '請求先コード
            Dim strD_SELLER_CD As String = scr.getExtraValue("D_SELLER_CD")           '発注者コード
            Dim strD_SELLER_BRANCH As String = scr.getExtraValue("D_SELLER_BRANCH")   '発注支所コード

            Dim strD_SHIP_CD As String = scr.getExtraValue("D_SHIP_CD")             '発送先コード
            Dim strD_FINL_DELV_DATE As String = scr.getExtraValue("D_FINL_DELV_DATE") '納品日
            Dim strD_UP_DATE As String = scr.getExtraValue("D_UP_DATE")             '更新日
            Dim strD_ADD_DATE As String = scr.getExtraValue("D_ADD_DATE")           '登録日
            ' The shipment unit and price names are read back from setHash further down, so
            ' setHash must already hold those values before this method is called.
            Dim strSHIP_ORDER_UNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT") '発送発注単位コード
            Dim strD_ORDER_UNIT As String = scr.getExtraValue("D_ORDER_UNIT")       '発注単位コード
            Dim strD_ORDER_ORIGNL_PRICE As String = scr.getExtraValue("D_ORDER_ORIGNL_PRICE") '発注原単価
            Dim strD_ORDER_SELL_PRICE As String = scr.getExtraValue("D_ORDER_SELL_PRICE")     '発注売単価
            Dim strORIGNL_PRICE As String = scr.getExtraValue("ORIGNL_PRICE")
            Dim strSELL_PRICE As String = scr.getExtraValue("SELL_PRICE")

            '----------------------

            setHashTable(setHash, strD_INDEX_CHILD, strRowCount.PadLeft(5, "0"c))         '行番号
            ' strRowCount is padded twice: "7" becomes "00007" for the child index and "07" for
            ' the show-order column; a value already longer than the width, such as "123", is left
            ' as it is by PadLeft.
            setHashTable(setHash, colLineNo, strRowCount.PadLeft(2, "0"c))                'show_order行番号

            'チェーン　
            setHashTable(setHash, strD_CHAIN_CD, Info.CHAIN_CODE)                'チェーンコード

            '担当者
            setHashTable(setHash, strD_USER_CD, Info.USER_CODE)                 '利用者コード

            '利用者を請求先へ
            setHashTable(setHash, strD_CLAIM_CD, Info.USER_CODE)                '請求先コード

            '営業所
            Select Case (Info.CHAIN_MODE)
                ' For chain mode 18001 the trade number is fixed to "0"; every other mode takes
                ' the text of cboKeyNo.
                Case 18001
                    setHashTable(setHash, strD_TRADE_NUMBER, "0")
                Case Else
                    setHashTable(setHash, strD_TRADE_NUMBER, Me.cboKeyNo.Text)
            End Select

            '請求先コード
            If (Not IsNothing(strPAYER_CD) OrElse strPAYER_CD <> String.Empty) Then setHashTable(setHash, strD_PAYER_CD, ListDr.Item(strPAYER_CD))

            '納品先コード
            Select Case (Info.CHAIN_MODE)
                ' Mode 18001 stores the fixed buyer code "3006" instead of reading the header row;
                ' other modes copy the value from ListDr. In these guards, VB treats Nothing as
                ' equal to an empty string, so a guard passes exactly when the column name is not
                ' Nothing.
                Case 18001
                    setHashTable(setHash, strD_BUYER_CD, "3006")
                Case Else
                    If (Not IsNothing(strBUYER_CD) OrElse strBUYER_CD <> String.Empty) Then setHashTable(setHash, strD_BUYER_CD, ListDr.Item(strBUYER_CD))
            End Select

            '送品先コード
            If (Not IsNothing(strFINL_DELV_CD) OrElse strFINL_DELV_CD <> String.Empty) Then setHashTable(setHash, strD_FINL_DELV_CD, ListDr.Item(strFINL_DELV_CD))

            '発注者コード
            If (Not IsNothing(strSELLER_CD) OrElse strSELLER_CD <> String.Empty) Then setHashTable(setHash, strD_SELLER_CD, ListDr.Item(strSELLER_CD))

            '発注支所コード
            If (Not IsNothing(strSELLER_BRANCH) OrElse strSELLER_BRANCH <> String.Empty) Then setHashTable(setHash, strD_SELLER_BRANCH, ListDr.Item(strSELLER_BRANCH))

            '発送先コード
            If (Not IsNothing(strSHIP_CD) OrElse strSHIP_CD <> String.Empty) Then setHashTable(setHash, strD_SHIP_CD, ListDr.Item(strSHIP_CD))

            '納品日
            If (Not IsNothing(strFINL_DELV_DATE) OrElse strFINL_DELV_DATE <> String.Empty) Then setHashTable(setHash, strD_FINL_DELV_DATE, ListDr.Item(strFINL_DELV_DATE))

            ' Copies values already in setHash: the shipment order unit and the original and
            ' selling unit prices become the order unit and order prices of the detail row.
            setHashTable(setHash, strD_ORDER_UNIT, setHash(strSHIP_ORDER_UNIT))      '発送発注単位を発注単位に設定する
            setHashTable(setHash, strD_ORDER_ORIGNL_PRICE, setHash(strORIGNL_PRICE))      '原単価
            setHashTable(setHash, strD_ORDER_SELL_PRICE, setHash(strSELL_PRICE))     '売単価

            ' Chain-specific defaults. Mode 17001 sets fixed item-code type and order-unit codes.
            ' Mode 18001 mirrors each shipment quantity, weight, unit quantity, line number and
            ' amount into its order counterpart and zeroes both stock quantities. Other modes add
            ' nothing here.
            Select Case (Info.CHAIN_MODE)
                Case 17001
                    setHashTable(setHash, scr.getExtraValue("ITEM_CD_TYPE"), "999")
                    setHashTable(setHash, scr.getExtraValue("ORDER_UNIT_CD"), "00")
                Case 18001
                    setHashTable(setHash, scr.getExtraValue("ORDER_QUANT"), setHash(scr.getExtraValue("SHIP_QUANT")))
                    setHashTable(setHash, scr.getExtraValue("ORDER_WEIGHT"), setHash(scr.getExtraValue("SHIP_WEIGHT")))
                    setHashTable(setHash, scr.getExtraValue("ORDER_UNIT_QUANT"), setHash(scr.getExtraValue("SHIP_UNIT_QUANT")))
                    setHashTable(setHash, scr.getExtraValue("D_SHIP_LINE_NO"), setHash(scr.getExtraValue("D_LINE_NO")))
                    setHashTable(setHash, scr.getExtraValue("ORDER_AO_PRICE"), setHash(scr.getExtraValue("AO_PRICE")))
                    setHashTable(setHash, scr.getExtraValue("ORDER_AS_PRICE"), setHash(scr.getExtraValue("AS_PRICE")))

                    ' The stock quantities are numeric zeros, whose text is "0", so the
                    ' blank-to-DBNull pass below leaves them as 0.
                    setHashTable(setHash, scr.getExtraValue("STO_QUANT"), 0)
                    setHashTable(setHash, scr.getExtraValue("STO_UNIT_QUANT"), 0)
            End Select


            ' Modes 0 and 1 take the given slip number and stamp both dates with strDateNow. Mode
            ' 2 takes the slip number from the first row of ListDs's first table and the
            ' registration date from ListDr, refreshing only the update date. Any other mode
            ' leaves the key and both dates unset.
            Select Case PROC_MODE
                Case 0, 1
                    setHashTable(setHash, strD_INDEX, strIndex)                             '伝票番号
                    setHashTable(setHash, strD_UP_DATE, strDateNow)                         '更新日
                    setHashTable(setHash, strD_ADD_DATE, strDateNow)                        '登録日
                Case 2
                    setHashTable(setHash, strD_INDEX, ListDs.Tables(0).Rows(0).Item(strKEY_NO))       '伝票番号
                    setHashTable(setHash, strD_UP_DATE, strDateNow)                         '更新日
                    setHashTable(setHash, strD_ADD_DATE, ListDr.Item(strADD_DATE))            '登録日

            End Select

            '-----------------------
            '空文字はDBNullに置き換える
            For i As Integer = 0 To setHash.Count - 1
                ' Runs after every value is placed, so any empty string set above, including one
                ' copied from ListDr, is stored as DBNull. Values already DBNull are skipped;
                ' others are compared by their ToString text, so a non-string whose text is empty
                ' is replaced too.
                If Not setHash.getItem(i) Is DBNull.Value AndAlso setHash.getItem(i).ToString = String.Empty Then
                    setHash.Item(setHash.getKey(i)) = DBNull.Value
                End If
            Next i

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '***************************************
    '*  合計項目自動計算処理
    Private Sub AutoCalcTotalProc()

        ' Sums twelve columns over every row in DetailsDataDataRowAry and clamps each sum through
        ' calc.VerificationMaxValue. It then rounds the two quantity totals and writes the totals
        ' to the three total text boxes and to ListDr. Errors are rethrown wrapped with a fixed
        ' message prefix.
        Try
            Dim strAO_PRICE As String = scr.getExtraValue("AO_PRICE")
            Dim strAS_PRICE As String = scr.getExtraValue("AS_PRICE")
            Dim strORDER_AO_PRICE As String = scr.getExtraValue("ORDER_AO_PRICE")
            Dim strORDER_AS_PRICE As String = scr.getExtraValue("ORDER_AS_PRICE")
            Dim strD_SHIP_ITEM_TAX As String = scr.getExtraValue("D_SHIP_ITEM_TAX")   '2016/12/21 TOTAL項目不整合 課税計算変更
            Dim strD_ITEM_TAX As String = scr.getExtraValue("D_ITEM_TAX")   '2016/12/21 TOTAL項目不整合 課税計算変更
            Dim strSHIP_QUANT As String = scr.getExtraValue("SHIP_QUANT")  '発送数量
            Dim strSHIP_WEIGHT As String = scr.getExtraValue("SHIP_WEIGHT")  '重量
            Dim strSHIP_ORDER_UNIT As String = scr.getExtraValue("SHIP_ORDER_UNIT")  '発送発注単位
            Dim strSHIP_UNIT_QUANT As String = scr.getExtraValue("SHIP_UNIT_QUANT")  '単位数

            Dim strORDER_QUANT As String = scr.getExtraValue("ORDER_QUANT")  '発注数量
            Dim strORDER_UNIT_QUANT As String = scr.getExtraValue("ORDER_UNIT_QUANT")  '単位数
            Dim strORDER_WEIGHT As String = scr.getExtraValue("ORDER_WEIGHT")  '重量

            Dim strORIGNL_PRICE As String = scr.getExtraValue("ORIGNL_PRICE")  '原単価
            Dim strSELL_PRICE As String = scr.getExtraValue("SELL_PRICE")  '売単価
            ' Tax type and rate come from the header row ListDr, not from the detail rows; the
            ' rate is read with Decimal.Zero passed as the fallback.
            Dim tmpTaxType As String = GetStringItem(ListDr(scr.getExtraValue("TAXTYPE_CD")))
            Dim TAX_RATE As Decimal = GetDecimalItem(ListDr(scr.getExtraValue("TAX_RATE")), Decimal.Zero)

            ' Shipment totals and order totals are kept apart: each is summed from its own
            ' columns, but each pair is later checked against the same Info maximum.
            Dim shipQuantTotal As Decimal = 0   '発送数量
            Dim amountOrignlPriceTotal As Decimal = 0   '原単価計
            Dim amountSellPriceTotal As Decimal = 0     '売単価計
            Dim shipTaxTotal As Decimal = 0             '税額計

            Dim shipUnitQuantTotal As Decimal = 0   '単位数計
            Dim shipWeightTotal As Decimal = 0      '重量

            Dim orderQuantTotal As Decimal = 0       '数量計
            Dim amountOrderOrignlPriceTotal As Decimal = 0   '発注原単価計
            Dim amountOrderSellPriceTotal As Decimal = 0     '発注売単価計
            Dim orderTaxTotal As Decimal = 0                 '発注税額計

            Dim orderWeightTotal As Decimal = 0      '重量
            Dim orderUnitQuantTotal As Decimal = 0   '単位数計

            ' Each cell is read with GetDecimalItem and Decimal.Zero as the fallback before it is
            ' added; with no rows, every total stays 0.
            For Each dr As DataRow In DetailsDataDataRowAry
                shipQuantTotal = shipQuantTotal + GetDecimalItem(dr.Item(strSHIP_QUANT), Decimal.Zero)
                amountOrignlPriceTotal = amountOrignlPriceTotal + GetDecimalItem(dr.Item(strAO_PRICE), Decimal.Zero)
                amountSellPriceTotal = amountSellPriceTotal + GetDecimalItem(dr.Item(strAS_PRICE), Decimal.Zero)

                shipTaxTotal = shipTaxTotal + GetDecimalItem(dr.Item(strD_SHIP_ITEM_TAX), Decimal.Zero)   '2016/12/21 TOTAL項目不整合 課税計算変更

                shipWeightTotal = shipWeightTotal + GetDecimalItem(dr.Item(strSHIP_WEIGHT), Decimal.Zero)
                shipUnitQuantTotal = shipUnitQuantTotal + GetDecimalItem(dr.Item(strSHIP_UNIT_QUANT), Decimal.Zero)

                orderQuantTotal = orderQuantTotal + GetDecimalItem(dr.Item(strORDER_QUANT), Decimal.Zero)

                amountOrderOrignlPriceTotal = amountOrderOrignlPriceTotal + GetDecimalItem(dr.Item(strORDER_AO_PRICE), Decimal.Zero)
                amountOrderSellPriceTotal = amountOrderSellPriceTotal + GetDecimalItem(dr.Item(strORDER_AS_PRICE), Decimal.Zero)

                orderTaxTotal = orderTaxTotal + GetDecimalItem(dr.Item(strD_ITEM_TAX), Decimal.Zero)

                orderWeightTotal = orderWeightTotal + GetDecimalItem(dr.Item(strORDER_WEIGHT), Decimal.Zero)
                orderUnitQuantTotal = orderUnitQuantTotal + GetDecimalItem(dr.Item(strORDER_UNIT_QUANT), Decimal.Zero)

            Next

            ' Each total passes through calc.VerificationMaxValue with its Info limit, and
            ' shipment and order totals of the same kind share one limit. The two tax sums also go
            ' with MAX_TAX_TOTAL into the tax-total calculation below.
            shipQuantTotal = calc.VerificationMaxValue(shipQuantTotal, Info.MAX_QUANT_TOTAL)
            amountOrignlPriceTotal = calc.VerificationMaxValue(amountOrignlPriceTotal, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            amountSellPriceTotal = calc.VerificationMaxValue(amountSellPriceTotal, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
            shipTaxTotal = calc.VerificationMaxValue(shipTaxTotal, Info.MAX_TAX_TOTAL)
            shipWeightTotal = calc.VerificationMaxValue(shipWeightTotal, Info.MAX_UNIT_WEIGHT_TOTAL)
            shipUnitQuantTotal = calc.VerificationMaxValue(shipUnitQuantTotal, Info.MAX_ORDERUNIT_QUANT_TOTAL)
            orderQuantTotal = calc.VerificationMaxValue(orderQuantTotal, Info.MAX_QUANT_TOTAL)
            amountOrderOrignlPriceTotal = calc.VerificationMaxValue(amountOrderOrignlPriceTotal, Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)
            amountOrderSellPriceTotal = calc.VerificationMaxValue(amountOrderSellPriceTotal, Info.MAX_AMOUNT_SELL_PRICE_TOTAL)
            orderTaxTotal = calc.VerificationMaxValue(orderTaxTotal, Info.MAX_TAX_TOTAL)
            orderWeightTotal = calc.VerificationMaxValue(orderWeightTotal, Info.MAX_UNIT_WEIGHT_TOTAL)
            orderUnitQuantTotal = calc.VerificationMaxValue(orderUnitQuantTotal, Info.MAX_ORDERUNIT_QUANT_TOTAL)

            '数量は数量端数処理設定を行う　2011/02/12 Grapeで暫定対応
            Select Case Info.CHAIN_CAL_QUANT_TOTAL_TEL
                ' Only the quantity totals are rounded. Setting 1 floors (2.7 to 2, -2.3 to -3),
                ' setting 2 ceilings (2.1 to 3), and any other value rounds half away from zero:
                ' 2.5 plus 0.5 is 3.0 and Fix keeps 3; 2.4 becomes 2.9 and Fix gives 2; -2.5
                ' becomes -3.0 and Fix gives -3.
                Case 1
                    shipQuantTotal = Math.Floor(shipQuantTotal)
                    orderQuantTotal = Math.Floor(orderQuantTotal)
                Case 2
                    shipQuantTotal = Math.Ceiling(shipQuantTotal)
                    orderQuantTotal = Math.Ceiling(orderQuantTotal)
                Case Else
                    shipQuantTotal = Fix(shipQuantTotal + 0.5 * Math.Sign(shipQuantTotal))
                    orderQuantTotal = Fix(orderQuantTotal + 0.5 * Math.Sign(orderQuantTotal))
            End Select

            ' Only these three totals are shown on screen; each is also written to the ListDr
            ' column bound to its text box, so screen and row hold the same value.
            Me.txtTotal1.Text = shipQuantTotal
            ListDr(Me.scr.getSingleBindDBColumnName(Me.txtTotal1.Name)) = shipQuantTotal

            Me.txtTotal2.Text = amountOrignlPriceTotal
            ListDr(Me.scr.getSingleBindDBColumnName(Me.txtTotal2.Name)) = amountOrignlPriceTotal

            Me.txtTotal3.Text = amountSellPriceTotal
            ListDr(Me.scr.getSingleBindDBColumnName(Me.txtTotal3.Name)) = amountSellPriceTotal

            ' The remaining totals are written only to ListDr columns named by extra-value keys.
            ListDr(Me.scr.getExtraValue("SHIP_WEIGHT_TOTAL")) = shipWeightTotal
            ListDr(Me.scr.getExtraValue("SHIP_UNITQUANT_TOTAL")) = shipUnitQuantTotal

            ' The stored tax total is not the raw sum. calc.GetShipmentAmountOfTaxTotal receives
            ' the original-price total, the summed per-line tax, the tax type and rate from
            ' ListDr, and the chain tax settings and maximum. The order-side tax below is built
            ' the same way from the order original-price total.
            ListDr(Me.scr.getExtraValue("SHIP_TAX_TOTAL")) = _
                calc.GetShipmentAmountOfTaxTotal(amountOrignlPriceTotal, shipTaxTotal, tmpTaxType, TAX_RATE, _
                                                 Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAXSUM_CALC_TEL, Info.MAX_TAX_TOTAL)

            ListDr(Me.scr.getExtraValue("L_AMOUNT_ORIGNL_PRICE_TOTAL")) = amountOrderOrignlPriceTotal
            ListDr(Me.scr.getExtraValue("L_AMOUNT_SELL_PRICE_TOTAL")) = amountOrderSellPriceTotal

            ListDr(Me.scr.getExtraValue("L_TAX_TOTAL")) = _
                calc.GetShipmentAmountOfTaxTotal(amountOrderOrignlPriceTotal, orderTaxTotal, tmpTaxType, TAX_RATE, _
                                                 Info.CHAIN_TAX_RATE_TEL, Info.CHAIN_DECIMAL_TAXSUM_CALC_TEL, Info.MAX_TAX_TOTAL)

            ListDr(Me.scr.getExtraValue("L_QUANT_TOTAL")) = orderQuantTotal
            ListDr(Me.scr.getExtraValue("L_ORDERUNIT_QUANT_TOTAL")) = orderUnitQuantTotal
            ListDr(Me.scr.getExtraValue("L_UNIT_WEIGHT_TOTAL")) = orderWeightTotal

            ' AcceptChanges returns ListDr to the Unchanged state, so the row's change tracking no
            ' longer reports these recalculated totals as pending modifications.
            ListDr.AcceptChanges()

        Catch ex As Exception
            Throw New Exception("合計項目自動計算処理にてエラー" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only an enabled button cell clicked in row scope deletes its row. Deletion is refused when
    ''' another row has a validation error or when only one detail row remains.
    ''' </summary>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        '/***************************************
        '*  処理概要/Processing overview :セルボタンのイベントで行の削除を行う
        '****************************************/

        Dim objGcMultiRow As GrapeCity.Win.MultiRow.GcMultiRow
        Dim dsWork As DataSet

        Try
            '呼出し元のコントロール取得
            objGcMultiRow = sender
            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then
                'Rowスコープであり、呼出し元がButtonCell型かを確認
                If TypeOf objGcMultiRow(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then
                    'ボタンセルの場合
                    If objGcMultiRow(e.RowIndex, e.CellIndex).Enabled Then
                        '削除ボタンが押された場合
                        '削除対象以外の入力エラーがある場合、メッセージを表示して処理中止
                        For Each errorcells As String In GcMultiRow1.ValidateErrorCells.Keys
                            ' Error keys are matched by the prefix "row:", whose length is the
                            ' clicked index's length plus one. For row 3, a key "3:2" matches and
                            ' is ignored, while "12:1" yields "12" and stops the deletion.
                            If errorcells.Substring(0, CStr(e.RowIndex).Length + 1) <> e.RowIndex & ":" Then
                                MsgBox("他行に入力エラーが存在します" & vbCrLf & "エラー修正後、削除してください", MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        Next errorcells
                        ' At least one detail row must always remain.
                        If Me.DetailsDataDataRowAry.Length = 1 Then
                            MsgBox("全ての行を削除することはできません", MsgBoxStyle.Exclamation, Me.Text)   '削除全件禁止
                            Exit Sub
                        End If
                        'DataSet更新処理
                        'データセットを参照渡で取得する
                        dsWork = New DataSet
                        ' The grid's data is fetched into a fresh DataSet, edited there, and then
                        ' stored back with setGridDBDataSet.
                        scr.getGridDBDataSet(dsWork, GRID_NAME, False)

                        '選択行を削除
                        dsWork.Tables(0).Rows.RemoveAt(e.RowIndex)
                        'show_order行番号の採番
                        Dim intCount As Integer
                        ' Renumbers the show-order column after the removal: with three rows,
                        ' deleting the second leaves two rows numbered "01" and "02".
                        For intCount = 0 To dsWork.Tables(0).Rows.Count - 1
                            dsWork.Tables(0).Rows(intCount).Item(colLineNo) = CStr(intCount + 1).PadLeft(2, "0"c)
                        Next intCount
                        'データセットに格納
                        scr.setGridDBDataSet(dsWork, GRID_NAME)
                        ' DetailsDataDataRowAry is reloaded from the updated grid before rebinding
                        ' and before AutoCalcTotalProc sums over it, so the totals come from the
                        ' rows that remain.
                        scr.getGridDBDataRowAry(DetailsDataDataRowAry, GRID_NAME, False)
                        '前回データ、エラーデータの分をクリア
                        Me.GcMultiRow1.ValidateErrorCells.Clear()

                        '画面項目の制御
                        scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, viewID.ToString)

                        '明細・合計項目設定
                        setMRDataGridStyle(False)

                        '合計項目自動計算処理
                        AutoCalcTotalProc()

                        ' Marks the form as changed and calls setToolButtonRec(True) only after
                        ' the deletion and recalculation have completed.
                        blnDataChange = True
                        setToolButtonRec(True)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Failures are shown with message and stack trace and are not rethrown.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

    End Sub

    '***************************************************
    ' 発注明細で入力項目が不備の場合、メッセージBOXを表示し処理終了
    ' ■true  入力チェックエラー
    ' ■false 通常(入力エラー無し)
    ' ARG checkTagrget 発注明細:0　ヘッダー:1
    '***************************************************
    Private Function IsCheckInputError(ByVal checkTagrget As Integer) As Boolean
        ' Returns True after showing only the first problem found, and False when all checks pass.
        ' A checkTagrget of 0 checks the grpList controls (required fields, dates, then the
        ' tax-rate text for certain chain modes); any other value checks the GcMultiRow1 grid.
        Dim chkError As ArrayList
        Try

            If checkTagrget = 0 Then
                '最初に必須入力チェック（発注明細）
                chkError = scr.checkInputMustBe(grpList.Controls)
                If chkError.Count <> 0 Then
                    Dim errMsg As Object = chkError.Item(0)
                    MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
                '日付項目チェック（日付の誤りは保存せずに画面の文言で知らせる）
                If Not grpListTextBoxDateCheck() Then Return True

                '明細入力範囲チェック
                Dim dcWork As Decimal = 0.0
                Select Case Info.CHAIN_MODE
                    Case 18001
                        ' Mode 18001 requires a numeric rate in txtListCol2 from 0 to 99.9 with at
                        ' most one decimal digit.
                        If Decimal.TryParse(txtListCol2.Text.ToString, dcWork) Then
                            If dcWork >= 0 AndAlso dcWork <= 99.9 Then
                                ' The digit count comes from the parsed value's text: "8.5" passes
                                ' and "8.25" fails. Because Decimal keeps trailing zeros from
                                ' parsing, "8.50" also fails.
                                If dcWork.ToString.IndexOf(".") > 0 AndAlso Not Len(Split(dcWork.ToString, ".")(1)) < 2 Then
                                    MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            Else
                                MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                Return True
                            End If
                        Else
                            MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                            Return True
                        End If
                    Case 21001
                        ' Mode 21001 runs the same checks but accepts an empty rate field.
                        If String.IsNullOrEmpty(txtListCol2.Text.ToString) Then
                        ElseIf Decimal.TryParse(txtListCol2.Text.ToString, dcWork) Then
                            If dcWork >= 0 AndAlso dcWork <= 99.9 Then
                                If dcWork.ToString.IndexOf(".") > 0 AndAlso Not Len(Split(dcWork.ToString, ".")(1)) < 2 Then
                                    MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            Else
                                MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                Return True
                            End If
                        Else
                            MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                            Return True
                        End If
                    Case 14003
                        ' Mode 14003 applies the same checks to txtListColR instead of
                        ' txtListCol2.
                        If Decimal.TryParse(txtListColR.Text.ToString, dcWork) Then
                            If dcWork >= 0 AndAlso dcWork <= 99.9 Then
                                If dcWork.ToString.IndexOf(".") > 0 AndAlso Not Len(Split(dcWork.ToString, ".")(1)) < 2 Then
                                    MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            Else
                                MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                Return True
                            End If
                        Else
                            MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                            Return True
                        End If
                End Select
            Else
                ' For the grid, any pending cell validation error is reported first; then required
                ' grid columns are checked through scr.checkInputMultiRowMustBe.
                If GcMultiRow1.ValidateError Then
                    MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If

                'マルチロウラインは、コード関連以外を必須チェック
                chkError = scr.checkInputMultiRowMustBe(GcMultiRow1, GRID_NAME)
                If chkError.Count > 0 Then
                    Dim errMsg As Object = chkError.Item(0)
                    MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Private Sub btnInputChange_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            setbtnInputChange()
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' The caption of btnInputChange acts as the mode flag. c_BTN_MEISAI means the header group is
    ''' being edited and a click moves to the detail grid; c_BTN_HEADER means the grid is being
    ''' edited and a click moves back. The side being left is validated, and the caption changes
    ''' only after every check passes.
    ''' </summary>
    Private Sub setbtnInputChange()

        Try

            '入力項目が不備の場合、メッセージBOXを表示し処理終了
            If btnInputChange.Text = c_BTN_MEISAI AndAlso IsCheckInputError(0) Then Exit Sub
            ' Both checks read the caption before it is changed, so only one of them runs per
            ' click.
            If btnInputChange.Text = c_BTN_HEADER AndAlso IsCheckInputError(1) Then Exit Sub

            '発注者は必須とする
            If Info.CHAIN_MODE = ConstSys.DiChainMode.TOBE Then
                ' In the TOBE chain mode, a blank orderer field blocks the switch in either
                ' direction.
                If txtListColL.Text.Trim = String.Empty Then
                    MsgBox("発注者をリストから選択してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            'ボタンのTextプロパティにより、ヘッダ情報・明細情報の編集可否を切り替える。
            '処理日 2009/05/21 仕様変更
            If btnInputChange.Text = c_BTN_MEISAI Then

                'マルチロウカラム生成
                makeDetailComboBox()

                '明細更新
                scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, viewID.ToString)
                ' The grid is rebuilt with the combo columns from makeDetailComboBox and then
                ' bound to DataSet1's first table together with DetailsDataDataRowAry.
                scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, viewID.ToString)

                btnInputChange.Text = c_BTN_HEADER

                ' Only one side is editable at a time; row adding and btnSwitch follow the detail
                ' grid.
                grpList.Enabled = False
                grpDetails.Enabled = True
                btnRowAdd.Enabled = True
                btnSwitch.Enabled = True

            ElseIf btnInputChange.Text = c_BTN_HEADER Then
                btnInputChange.Text = c_BTN_MEISAI

                ' Switching back re-enables the header group and locks the grid without rebuilding
                ' it.
                grpList.Enabled = True
                grpDetails.Enabled = False
                btnRowAdd.Enabled = False
                btnSwitch.Enabled = False

            End If

        Catch ex As Exception
            ' Errors are shown as a critical message and are not rethrown.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

    End Sub

End Class
