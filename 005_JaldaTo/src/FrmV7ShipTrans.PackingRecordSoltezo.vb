' Builds the text of one packing-result record for export, choosing among six layouts, A to F, by
' a one-letter record identifier. Each layout writes its identifier column first and then appends
' further columns one after another through makeCSVColumn. Column values come from an order row
' (dr), from a packing row (packDr), or are fixed values such as "0", "00", "999" and empty
' strings. Order-side data such as codes, names, categories, order dates and order quantities
' comes from dr. Shipment-side data such as ship date, package counts, shipped and stockout
' quantities and lot data comes from packDr, so a caller must pass both rows with every column the
' chosen layout reads. The method only returns the single record string; writing it out is left to
' the caller.
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "データ(2016年7月31日までの仕様(ver7～28))"

    ''' <summary>
    ''' 梱包実績設定
    ''' </summary>
    ''' <param name="RecIndent"></param>
    ''' <param name="dr"></param>
    ''' <param name="packDr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetPackingRecord_soltezo(ByVal RecIndent As String, _
                                            ByVal dr As System.Data.DataRow, _
                                            ByVal packDr As System.Data.DataRow) As String
        ' The method works on the two rows it is given and keeps no state between calls, so
        ' records for one shipment can be built in any order the caller needs.
        Try
            ' setAry is created on each call and used only for DB2String conversions. Date columns
            ' pass the .NET custom format string "yyyyMMdd" to DB2String, and other columns use
            ' its one-argument form.
            Dim setAry As New IT2CommonLib.ClsFuncDataSet()
            Dim cell As String
            ' cell starts empty, so an identifier other than "A" to "F" matches no Case and the
            ' method returns an empty string instead of raising an error.
            cell = ""

            ' Each Case assigns the identifier column with = and then appends the rest with +=, so
            ' nothing from an earlier call carries over. The order of the appends defines the
            ' layout: inserting or removing a column shifts every later position in the record.
            Select Case RecIndent
                Case "A"
                    ' Record A holds the header-level data: billing, seller and
                    ' delivery-destination fields from dr, plus the ship date and total package
                    ' count from packDr. As in every layout, only the identifier column passes the
                    ' extra 0 argument to makeCSVColumn.
                    cell = makeCSVColumn("A", 0)                                    'レコード識別    ＊名称変更
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_CLAIM_CD")))      '2:請求先コード
                    cell += makeCSVColumn("0")                               '3:請求先コード下３ケタ
                    cell += makeCSVColumn("")                                '4:得意先社内コード
                    cell += makeCSVColumn("")                                '5:店番コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SELLER_CD")))        '6:掲載コード
                    cell += makeCSVColumn("0")                                  '7:掲載コード下２ケタ
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SELLER_NAME")))      '8:掲載名称
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SELLER_KANA")))      '9:掲載名称（カナ）
                    cell += makeCSVColumn("")             '10:掲載名称(英字)
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SHIP_CD")))          '11:掲載名称(漢字)
                    cell += makeCSVColumn("")           '12:掲載名称(英字)
                    cell += makeCSVColumn("")              '13:掲載名称(漢字)
                    cell += makeCSVColumn("")           '14:掲載名称(英字)
                    cell += makeCSVColumn("")          '15:掲載名称(漢字)
                    cell += makeCSVColumn("")            '16:掲載名称(英字)
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_DIRCT_DELV_CD")))    '17:届先コード
                    ' Columns 18 and 19 are built by getInputString instead of being read directly
                    ' from dr, and both pass OL_DIRCT_DELV_CD as the last argument. Column 18
                    ' passes the literal "0" with True, and column 19 passes the column name
                    ' OL_DIRCT_DELV_NAME with False.
                    cell += makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"))    '18:届先コード下３ケタ 
                    cell += makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"))    '19:届先名(漢字)
                    cell += makeCSVColumn("")          '20:届先名(英字)
                    ' PI_SHIP_DATE here and PI_PACKING_SUM below are read from packDr, so the
                    ' packing row must carry these columns even for the A record.
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"))   '21:納品日
                    cell += makeCSVColumn("")            '22:納品時刻
                    cell += makeCSVColumn("")           '23:完納区分
                    cell += makeCSVColumn("")               '24:梱包区分
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_PACKING_SUM")))  '25:全荷物数
                    cell += makeCSVColumn("")            '26:納品番号 
                    cell += makeCSVColumn("")             '27:予備() 
                    cell += makeCSVColumn("")                   '28:予備２()

                Case "B"
                    ' Record B holds owner, payer and final-delivery data, all taken from dr;
                    ' packDr is not read in this layout.
                    cell = makeCSVColumn("B", 0)                                                            'レコード識別
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_BUYER_CD")))                              '2:オーナーコード
                    cell += makeCSVColumn("0")                                               '3:オーナー名下3桁
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_BUYER_NAME")))                            '4:オーナー名(漢字)
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_PAYER_CD")))                               '5:卸(支払先)コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_FINL_DELV_CD")))                          '6:店番号
                    cell += makeCSVColumn("0")                                             '7:納品先コード下3桁
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_FINL_DELV_NAME")))                             '8:完納場所名（漢字)
                    ' The value of OL_FINL_DELV_KANA is handled as date text. Mid is taken at
                    ' offsets 1, 5 and 7 with hyphens between the parts, so an eight-character
                    ' value such as "12345678" is written as "1234-56-78".
                    Dim work As String = setAry.DB2String(dr("OL_FINL_DELV_KANA"))
                    If work <> String.Empty Then
                        'データがある場合、日付編集
                        If Len(work) = 8 Then
                            work = Mid(work, 1, 4) & "-" & Mid(work, 5, 2) & "-" & Mid(work, 7, 2)
                        End If
                        cell += makeCSVColumn(work)
                    Else
                        ' An empty value is written as an empty column, so both branches add
                        ' exactly one column and the B layout keeps the same column count whatever
                        ' the data.
                        cell += makeCSVColumn(work)
                    End If

                    cell += makeCSVColumn("")                                     '11:所在 市区町村

                Case "C"
                    ' Record C reads a single value, PI_PACKAGE_NUMBER from packDr. Its second
                    ' column and columns 4 to 13 are always written empty.
                    cell = makeCSVColumn("C", 0)                                                            'レコード識別
                    cell += makeCSVColumn("")
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_PACKAGE_NUMBER")))                    '3:梱包重量

                    cell += makeCSVColumn("")                                 '4:会社コード     
                    cell += makeCSVColumn("")                                  '5:部門コード
                    cell += makeCSVColumn("")                               '6:取引先コード
                    cell += makeCSVColumn("")                                     '7:帳場コード
                    cell += makeCSVColumn("")                                           '8:日付
                    cell += makeCSVColumn("")                                            '9:出荷番号
                    cell += makeCSVColumn("")                            '10:出荷行番号 
                    cell += makeCSVColumn("")                                    '11:商品コード
                    cell += makeCSVColumn("")                            '12:予備
                    cell += makeCSVColumn("")                                       '13:品名コード 

                Case "D"
                    ' Record D is one detail line per order line. Order data and prices come from
                    ' dr, while shipped quantity and shipped order units come from packDr. Columns
                    ' 6, 9 and 25 are always the fixed values "0", "999" and "00".
                    cell = makeCSVColumn("D", 0)                                                             'レコード識別
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADE_NUMBER")))                           '2:伝票番号
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_LINE_NO")))                                '3:伝票行番号
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"))                             '4:発注日
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"))                        '5:予定納品日
                    cell += makeCSVColumn("0")                                   '6:予定納品時間
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_ITEM_CD")))                          '7:商品コード
                    cell += makeCSVColumn("")                                 '8:予備域
                    cell += makeCSVColumn("999")                             '9:負担区分
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_MAJOR_CATEG")))                            '10:部門コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SUB_MAJOR_CATEG")))                        '11:課コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_MINOR_CATEG")))                            '12:売場コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_DETAIL_CATEG")))                           '13:用途コード 
                    cell += makeCSVColumn("")              '14:売場分類コード
                    cell += makeCSVColumn("")          '15:処理区分 
                    cell += makeCSVColumn("")             '16:出荷パレット数         
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_GOODS_CATEG_CD")))                         '17:商品仕分け属性コード  
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_CATEG_CD")))                         '18:発注区分 
                    cell += makeCSVColumn("")                                    '19:商品属性１コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADETYPE_CD")))                           '20:取引形態フラグコード
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_QUANT")))                            '21:発注数

                    ' unit_X_10 is applied to the order-unit text before it is written. The E and
                    ' F layouts make the same call for their order-unit columns.
                    cell += makeCSVColumn(unit_X_10(setAry.DB2String(dr("OD_ORDER_UNIT"))))                  '23:発注単位数

                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_UNIT_QUANT")))                       '24:一口の発注数
                    cell += makeCSVColumn("00")                                      '25:未決済数

                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_QUANT")))                        '26:出荷数
                    ' Column 27 has three fallbacks. First, a non-empty stored
                    ' PR_NUM_OF_ORDER_UNITS is written as is. Second, if the stored value is empty
                    ' and the order unit is zero, "0" is written. Otherwise the value is computed
                    ' from the shipped quantity.
                    Dim count As String = setAry.DB2String(packDr("PR_NUM_OF_ORDER_UNITS"))
                    If count <> "" Then
                        cell += makeCSVColumn(setAry.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")))               '27:出荷数量口数
                    ElseIf GetDecimalItem(dr("OD_ORDER_UNIT"), 0) = 0 Then
                        cell += makeCSVColumn("0")               '27:出荷数量口数
                    Else
                        ' The shipped quantity is divided by the order unit and rounded up. For
                        ' example, 25 shipped with an order unit of 10 gives 2.5, which is written
                        ' as 3. An exact multiple such as 30 over 10 is written as 3 with no
                        ' rounding.
                        cell += makeCSVColumn(Math.Ceiling((GetDecimalItem(packDr("PR_QUANT"), 0) / (GetDecimalItem(dr("OD_ORDER_UNIT"), 0)))))               '27:出荷数量口数
                    End If

                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORIGNL_PRICE")))                           '28:原単価
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_SELL_PRICE")))                           '29:売単価
                    cell += makeCSVColumn("")                         '30:正規リテール

                Case "E"
                    ' Record E combines the ITF code and package counts from packDr with
                    ' display-space, campaign-start, slip, item-code, category and classification
                    ' data from dr. Its shipped quantity, sell-by date, production date and lot
                    ' number also come from packDr.
                    cell = makeCSVColumn("E", 0)                                                             'レコード識別
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_ITF_CODE")))                            '2:ITFコード 
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_NUM_OF_PACKAGES")))                      '3:個口数 
                    cell += makeCSVColumn(setAry.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")))             '4:個口内数量   
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_DISP_SPACE_CD")))                          '5:陳列区域コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_DISP_SPACE_NAME")))                        '6:陳列区域名 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_DISP_SPACE_KANA")))                        '7:陳列区域名カナ 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"))                    '8:納品期間フロム 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADE_NUMBER")))                            '9:伝票番号   
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_LINE_NO")))                                '10:ラインNO 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"))                             '11:発注日 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"))                        '12:納品日
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_GTIN")))                                  '13:GTIN        
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_ITEM_CD")))                          '14:発注品番    
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_SUPP_ITEM_CD")))                          '15:卸品番 
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ITEM_CD_TYPE")))                           '16:品番タイプ
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_MAJOR_CATEG")))                            '17:大分類コード  
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SUB_MAJOR_CATEG")))                        '18:中分類コード  
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_MINOR_CATEG")))                        '19:小分類（売場）コード  
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_DETAIL_CATEG")))                           '20:用途コード
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_SELL_BY_DATE"), "yyyyMMdd"))                         '21:消費期限
                    ' The production date and lot number sit directly after the sell-by date, and
                    ' each takes a column position of its own.
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_PRODUCTION_DATE"), "yyyyMMdd"))
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_LOT_NUMBER")))
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_GOODS_CATEG_CD")))                         '22:対象区分コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_CATEG_CD")))                         '23:発注区分 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_EOS_CD")))                                '24:EOS区分
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADETYPE_CD")))                           '25:取引形態フラグコード
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_QUANT")))                            '26:発注数
                    cell += makeCSVColumn(unit_X_10(setAry.DB2String(dr("OD_ORDER_UNIT"))))                  '28:発注単位数
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_UNIT_QUANT")))                       '29:一口の発注数
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_UNIT_CD")))                         '30:発注単位名称 
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_QUANT")))                        '31:出荷数
                    ' Unlike the D record, shipped order units is written exactly as stored, with
                    ' no computed fallback. An empty PR_NUM_OF_ORDER_UNITS therefore gives an
                    ' empty column here.
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")))               '32:出荷数量口数

                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORIGNL_PRICE")))                           '33:原単価
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_SELL_PRICE")))                           '34:売単価            
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_STATUTO_CLASSIFI_CD")))                    '35:法的分類コード

                Case "F"
                    ' Record F reports the stockout quantity from packDr. The remaining columns
                    ' repeat the D layout's order fields from dr, with the same fixed "0", "999"
                    ' and "00" values, but without shipped quantity or shipped order units.
                    cell = makeCSVColumn("F", 0)                                         'レコード識別
                    cell += makeCSVColumn(setAry.DB2String(packDr("PR_STOCKOUT_QUANT")))      '2:欠品数
                    cell += makeCSVColumn("")            '3:発注単位
                    cell += makeCSVColumn("")             '4:発注単位ヨウスウ
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADE_NUMBER")))           '5:伝票番号
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_LINE_NO")))               '6:伝票行番号
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"))                            '7:発注日
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"))                       '8:納品日
                    cell += makeCSVColumn("0")                             '9:納品時間
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_ITEM_CD")))                         '10:商品コード
                    cell += makeCSVColumn("")                                 '11:予備
                    cell += makeCSVColumn("999")                                 '12:負担区分
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_MAJOR_CATEG")))                           '13:部門コード
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_SUB_MAJOR_CATEG")))                       '14:課コード 
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_MINOR_CATEG")))                       '15:売場コード 
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_DETAIL_CATEG")))                           '16:用途コード    
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_GOODS_CATEG_CD")))                        '18:商品仕分け属性コード 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_ORDER_CATEG_CD")))                        '19:発注区分 
                    cell += makeCSVColumn("")                              '20:商品属性１コード 
                    cell += makeCSVColumn(setAry.DB2String(dr("OL_TRADETYPE_CD")))                          '21:取引形態フラグコード
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_QUANT")))                          '22:発注数
                    cell += makeCSVColumn(unit_X_10(setAry.DB2String(dr("OD_ORDER_UNIT"))))           '24:発注単位数
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORDER_UNIT_QUANT")))                      '25:一口の発注数
                    cell += makeCSVColumn("00")                               '26:未決済数 
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_ORIGNL_PRICE")))                             '28:原単価
                    cell += makeCSVColumn(setAry.DB2String(dr("OD_SELL_PRICE")))                             '29:売単価   
            End Select
            ' When no Case matched, cell is still the empty string it was given before the Select,
            ' and that empty string is what is returned.
            Return cell

        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            ' A column name missing from either row, for which the DataRow indexer raises
            ' ArgumentException, or a failed conversion therefore reaches the caller unchanged,
            ' and no partial record is returned.
            Throw
        End Try

    End Function

#End Region

End Class
