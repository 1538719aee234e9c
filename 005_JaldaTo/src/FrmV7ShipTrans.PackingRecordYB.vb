' Builds one line of a shipment-result CSV record from an order row (dr) and a packing row
' (packDr), with the layout chosen by a one-letter record identifier from A to F. Each branch
' writes its own letter as the first column, then appends the rest of the fields with
' makeCSVColumn in a fixed order. Order, customer and category values come from dr, while package,
' quantity, lot and packing-date values come from packDr. Field values pass through DB2String, and
' dates are formatted as yyyyMMdd. Position is what identifies a field, so adding or removing one
' append shifts every later column of that record type.
Imports IT2CommonLib

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "メソッド内関数"

    ''' <summary>
    ''' 梱包情報より出荷実績登録データをセット(LCLはカンパニー)
    ''' </summary>
    ''' <param name="RecIndent"></param>
    ''' <param name="dr"></param>
    ''' <param name="packDr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetPackingRecord_YB(ByVal RecIndent As String, ByVal dr As DataRow, ByVal packDr As DataRow) As String
        ' Exceptions are rethrown with a bare Throw, which keeps the original stack trace, so
        ' handling and reporting are left to the caller.
        Try
            ' A fresh helper is created on each call and is used only to convert DataRow values to
            ' strings, optionally with a date format.
            Dim wkFunc As New ClsFuncDataSet
            Dim strRecord As String

            ' Select Case True runs the first Case whose condition is true. For an identifier
            ' outside A to F no branch runs, strRecord is never assigned, and the function returns
            ' Nothing, so callers must pass one of the six letters.
            Select Case True
                Case RecIndent = "A"
                    ' The A record carries header data: claim and seller codes, seller name,
                    ' direct-delivery branch code and name, the packing ship date, the package
                    ' total and the delivery service code. Blank columns hold positions that this
                    ' layout leaves empty.
                    strRecord = makeCSVColumn("A", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_CLAIM_CD")), 0) '<== 先方請求先
                    strRecord &= makeCSVColumn("0", 0)                                 '<== 明細区分
                    strRecord &= makeCSVColumn("", 0)                                  '<== 枝番区分
                    strRecord &= makeCSVColumn("", 0)                                  '<== 校正拡張コード
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_SELLER_CD")), 0) '<== 先方発注者
                    strRecord &= makeCSVColumn("0", 0)                                 '<== 明細区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_SELLER_NAME")), 0) '<== お客様名
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_DIRCT_DELV_CD")), 0)    '<== お客様部店コード
                    ' Both branch columns are read through getInputString with OL_DIRCT_DELV_CD as
                    ' the last argument, unlike the plain DB2String reads around them. The first
                    ' passes the literal "0" with True and the second passes the name column with
                    ' False.
                    strRecord &= makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"), 0)    '<== 明細区分
                    strRecord &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)    '<== 部店名
                    strRecord &= makeCSVColumn("", 0)
                    ' The ship date comes from the packing row rather than the order row and is
                    ' written as eight digits in yyyyMMdd form.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"), 0)    '<== 本納品年月日
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_PACKING_SUM")), 0) '<== 梱包総数
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_DELV_SERVICE_CD")), 0)  '<== 納品オプション
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)

                Case RecIndent = "B"
                    ' The B record carries buyer, payer and final-delivery data, ending with the
                    ' final-delivery kana value reformatted below and one trailing blank column.
                    strRecord = makeCSVColumn("B", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_BUYER_CD")), 0) '<== 発注部店コード
                    strRecord &= makeCSVColumn("0", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_BUYER_NAME")), 0) '<== お客様名
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_PAYER_CD")), 0) '<== コストセンター
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_FINL_DELV_CD")), 0) '<== 宛先店コード
                    strRecord &= makeCSVColumn("0", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_FINL_DELV_NAME")), 0) '<== 最終納品先
                    ' An eight-character value gets hyphens after its fourth and sixth characters,
                    ' so "12345678" becomes "1234-56-78". Any other length is written unchanged.
                    ' Both branches append exactly one column, so the B record keeps the same
                    ' width whether the value is empty or not.
                    Dim finl_kana As String = wkFunc.DB2String(dr("OL_FINL_DELV_KANA"))
                    If finl_kana <> String.Empty Then
                        If Len(finl_kana) = 8 Then
                            finl_kana = Mid(finl_kana, 1, 4) & "-" & Mid(finl_kana, 5, 2) & "-" & Mid(finl_kana, 7, 2)
                        End If
                        strRecord &= makeCSVColumn(finl_kana, 0) '<== ハイフン付け変え
                    Else
                        strRecord &= makeCSVColumn(finl_kana, 0)
                    End If
                    strRecord &= makeCSVColumn("", 0)

                Case RecIndent = "C"
                    ' The C record fills only the package serial number from packDr. The blank
                    ' columns around it keep the record at its fixed width.
                    strRecord = makeCSVColumn("C", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_PACKAGE_NUMBER")), 0) '<== 梱包通番
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)

                Case RecIndent = "D"
                    ' The D record is a detail line keyed by trade number and line number, with
                    ' order and final-delivery dates, item code, category hierarchy, trade type,
                    ' order quantities and shipping prices.
                    strRecord = makeCSVColumn("D", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADE_NUMBER")), 0) '<== 送り状番号
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr.Item("OD_LINE_NO")), 0) '<== 行No
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '<== 発注日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '<== 最終納品日
                    strRecord &= makeCSVColumn("0", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_ITEM_CD")), 0)    '<== お客様品番
                    strRecord &= makeCSVColumn("", 0)
                    ' The fixed "999" sits in the same position that the F record labels as the
                    ' EOS service class.
                    strRecord &= makeCSVColumn("999", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_MAJOR_CATEG")), 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_MINOR_CATEG")), 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_DETAIL_CATEG")), 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '<== 商品グループ
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '<== 商品種別
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADETYPE_CD")), 0) '<== 取引区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_QUANT")), 0) '<== 発注数量
                    ' The order unit goes through unit_X_10 and then CStr. The E and F records use
                    ' the same conversion, so a change here should be matched there.
                    strRecord &= makeCSVColumn(CStr(unit_X_10(wkFunc.DB2String(dr("OD_ORDER_UNIT")))), 0)   '<== 発注単位
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '<== 発注単位数量
                    strRecord &= makeCSVColumn("00", 0)                                        '<== 商品単位
                    ' The packed quantity is written as it is, and the next column holds the
                    ' number of order units it fills.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_QUANT")), 0)  '<== 梱包数量
                    '発注単位が無い場合は梱包数量/発注単位で算出
                    If wkFunc.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")) <> "" Then
                        strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0) '<== 梱包数量
                    Else
                        ' The zero check guards the division below. A zero order unit writes "0"
                        ' instead of dividing. GetDecimalItem is called with 0 as its second
                        ' argument for both operands.
                        If GetDecimalItem(dr("OD_ORDER_UNIT"), 0) = 0 Then
                            strRecord &= makeCSVColumn("0", 0)
                        Else
                            strRecord &= makeCSVColumn(CStr(Math.Ceiling(GetDecimalItem(packDr("PR_QUANT"), 0) / GetDecimalItem(dr("OD_ORDER_UNIT"), 0))), 0)
                        End If
                    End If
                    ' D uses the shipping-price columns (OD_SHIP_*), as F does, while E uses
                    ' OD_ORIGNL_PRICE and OD_SELL_PRICE.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), 0) '<== 元注文原価
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SHIP_SELL_PRICE")), 0) '<== 売価
                    strRecord &= makeCSVColumn("", 0)


                Case RecIndent = "E"
                    ' The E record is the widest layout. It adds the ITF code, package counts and
                    ' items per package, display-space code, name and kana, campaign start date,
                    ' GTIN, supplier item code and item-code type, plus sell-by date, production
                    ' date and lot number from packDr.
                    strRecord = makeCSVColumn("E", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_ITF_CODE")), 0) '<== ITFコード
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_NUM_OF_PACKAGES")), 0) '<== 梱包数
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0) '<== 梱包内入数(個数)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_DISP_SPACE_CD")), 0) '<== 売り場コード
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_DISP_SPACE_NAME")), 0) '<== 売り場名
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_DISP_SPACE_KANA")), 0) '<== 売り場カナ
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0) '<== 催事開始日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADE_NUMBER")), 0) '<== 送り状番号
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_LINE_NO")), 0)   '<== 行No
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '<== 発注日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '<== 最終納品日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_GTIN")), 0) '<== GTIN
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_ITEM_CD")), 0) '<== お客様品番
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SUPP_ITEM_CD")), 0) '<== 当社品番
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ITEM_CD_TYPE")), 0) '<== 品番種別
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_MAJOR_CATEG")), 0) '<== 大分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0) '<== 中分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_MINOR_CATEG")), 0) '<== 小分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_DETAIL_CATEG")), 0) '<== 細分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_SELL_BY_DATE"), "yyyyMMdd"), 0) '<== 賞味期限
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0) '<== 製造年月日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_LOT_NUMBER")), 0) '<== ロットNO
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_GOODS_CATEG_CD")), 0)   '<== 商品グループ
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '<== 商品種別
                    ' Here the EOS service class comes from dr. D and F write the constant "999"
                    ' in their corresponding column.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_EOS_CD")), 0) '<== EOSサービス区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADETYPE_CD")), 0)   '<== 取引区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_QUANT")), 0)      '<== 発注数量
                    strRecord &= makeCSVColumn(CStr(unit_X_10(wkFunc.DB2String(dr("OD_ORDER_UNIT")))), 0)      '<== 発注単位
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '<== 発注単位数量
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_UNIT_CD")), 0)   '<== 単位コード
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_QUANT")), 0) '<== 梱包数量
                    ' Unlike D, this column has no fallback calculation. An empty
                    ' PR_NUM_OF_ORDER_UNITS stays empty in the E record.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0)   '<== 発注単位の数
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORIGNL_PRICE")), 0) '<== 注文原価単価
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SELL_PRICE")), 0) '<== 売価単価
                    ' The statutory classification code ends the E record, and no trailing blank
                    ' column follows it.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_STATUTO_CLASSIFI_CD")), 0)      '<== 法定区分

                Case RecIndent = "F"
                    ' The F record starts with the stockout quantity from packDr, followed by two
                    ' blank receiver-information columns. It then repeats the D record's key, item
                    ' and category fields.
                    strRecord = makeCSVColumn("F", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(packDr("PR_STOCKOUT_QUANT")), 0) '<== 在庫招来数量
                    strRecord &= makeCSVColumn("", 0)    '受領者情報
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADE_NUMBER")), 0)     '<== 送り状番号
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_LINE_NO")), 0)          '<== 行NO
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '<== 発注日
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '<== 最終納品日
                    strRecord &= makeCSVColumn("0", 0)                                 '<== 単項目区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_ITEM_CD")), 0)    '<== お客様品番
                    strRecord &= makeCSVColumn("", 0)                                  '<== 枝番
                    strRecord &= makeCSVColumn("999", 0)                               '<== EOSサービス区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_MAJOR_CATEG")), 0)      '<== 大分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)  '<== 中分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_MINOR_CATEG")), 0)      '<== 小分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_DETAIL_CATEG")), 0)     '<== 細分類
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '<== 商品グループ
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '<== 商品種別
                    strRecord &= makeCSVColumn("", 0)
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OL_TRADETYPE_CD")), 0) '<== 取引区分
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_QUANT")), 0) '<== 発注数量
                    strRecord &= makeCSVColumn(CStr(unit_X_10(wkFunc.DB2String(dr("OD_ORDER_UNIT")))), 0)  '<== 発注単位
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '<== 発注単位数量
                    ' The product unit is the same fixed "00" written in the D record.
                    strRecord &= makeCSVColumn("00", 0)                                    '<== 商品単位(注：配列は1となります）
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), 0) '<== 元注文原価
                    ' F ends on the selling price without the trailing blank column that D appends
                    ' after its prices.
                    strRecord &= makeCSVColumn(wkFunc.DB2String(dr("OD_SHIP_SELL_PRICE")), 0) '<== 売価
            End Select

            ' The returned string is only the assembled columns of one record. Joining records and
            ' writing them out happens wherever the caller uses this result.
            Return strRecord
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
