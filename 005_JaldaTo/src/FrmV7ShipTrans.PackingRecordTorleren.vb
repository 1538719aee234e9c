' Builds one record line of the packing-information CSV export, choosing its layout by a
' one-letter identifier from "A" to "F" and filling the columns from two rows: an order row (dr)
' and a packing row (packDr). Every column goes through makeCSVColumn with a second argument of 0,
' and most values are first turned into text by ClsFuncDataSet.DB2String, with "yyyyMMdd" passed
' for date columns. The caller decides which record types to write and in what order, so one order
' line can produce several records. The function keeps no state between calls: each call makes its
' own ClsFuncDataSet, and any exception is rethrown to the caller.
Imports IT2CommonLib.ClsCommonConst
Imports IT2Communication
Imports CyveVex.clsDBUtilityMasterCmn
Imports IT2PrintOut.ClsPrintOutUtility
Imports IT2PrintOut.ClsPrintOutUtility.ClsPrintOutList
Imports SelsaRex
Imports IT2CommonLib
Imports IT2InOutCtl.FrmComKeyInp
Imports IT2InOutCtl
Imports IT2History.ClsHistory
Imports IT2History
Imports IT2DBEngine.ClsDBEngineNet

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '*************************************************************************************
    '* ﾒｿｯﾄﾞ             :  SetPackingRecord_Torleren
    '*
    '* 機能             :  出荷データCSVファイル出力時に梱包情報レコードを作成する
    '*                  
    '* 検証項目及び結果  :  
    '*                  
    '* 備考             :  
    '*
    '* 更新履歴          :  V1.0.0.0 2022/5/13
    '*                  
    '*************************************************************************************
    Private Function SetPackingRecord_Torleren(ByVal RecIndent As String, ByVal dr As DataRow, ByVal packDr As DataRow) As String
        ' strCSV is assigned only inside the Select cases. If RecIndent matches none of "A" to
        ' "F", no case runs and the function returns Nothing, which is the default value of an
        ' unassigned String local.
        Dim strCSV As String
        Try
            ' A new helper instance is made on every call. Its DB2String method turns raw DataRow
            ' values into column text, either plainly or with a format string for dates.
            Dim objFds As New ClsFuncDataSet

            ' Every case writes the identifier as its first column and then appends the other
            ' columns in a fixed order. The reader of the file finds a field by its position, so
            ' adding, removing or reordering a column moves every column after it.
            Select Case RecIndent

                ' Record A is the header. It holds the billing party, the shipper, the shipping
                ' place and the direct-delivery destination. The shipping place name, kana, phone
                ' and fax come from the packing row (PI_ fields), while the other columns come
                ' from the order row.
                Case "A"
                    strCSV = makeCSVColumn("A", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CLAIM_CD")), 0)                '請求先コード
                    strCSV &= makeCSVColumn("0", 0)    '請求先データ区分
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CLAIM_NAME")), 0)              '請求先名
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CLAIM_KANA")), 0)              '請求先名(カナ)
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SELLER_CD")), 0)               '荷主コード（出荷者）
                    strCSV &= makeCSVColumn("0", 0)    '出荷者データ区分
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SELLER_NAME")), 0)             '出荷者
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SELLER_KANA")), 0)             '出荷者（カナ）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SELLER_BRANCH")), 0)           '出荷者支店・課名
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SHIP_CD")), 0)                 '出荷場コード
                    ' Columns written as "" or as a fixed "0" still count as positions in the
                    ' record, so they must stay even though they carry no data from the rows.
                    strCSV &= makeCSVColumn("", 0)     '出荷場データ区分
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_PERSON")), 0)              '出荷場名
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_PERSON_KANA")), 0)         '出荷場名(カナ)
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_TEL")), 0)                 '出荷場電話番号
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_FAX")), 0)                 '出荷場Fax番号
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DIRCT_DELV_CD")), 0)           '直送場所コード
                    ' The three direct-delivery data-class and name columns go through
                    ' getInputString, and each call passes OL_DIRCT_DELV_CD as its last argument.
                    ' The columns around them read dr directly through DB2String. What these three
                    ' columns contain depends on that helper and on the direct-delivery code.
                    strCSV &= makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"), 0)  '直送場所データ区分
                    strCSV &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)    '直送場所名
                    strCSV &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_KANA", False, "OL_DIRCT_DELV_CD"), 0)    ' 直送場所名（カナ）
                    ' The date columns are passed to DB2String with "yyyyMMdd", so a date becomes
                    ' an eight-digit text of year, month and day with no separators.
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"), 0)       '出荷日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)     '直送日
                    strCSV &= makeCSVColumn("", 0)     '納品場所・梱包場所コード 直送の時に必須
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DELV_SHIP_NUMBER")), 0)    '納品場所対象伝票
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_PACKING_SUM")), 0)     '梱包作業総数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DELV_SERVICE_CD")), 0)     '配送サービスコード
                    strCSV &= makeCSVColumn("", 0)     '送付状印刷区分
                    strCSV &= makeCSVColumn("", 0)     '配送業者ラベル区分

                ' Record B holds the orderer and the final delivery destination. This case reads
                ' only the order row; packDr is not used here.
                Case "B"
                    strCSV = makeCSVColumn("B", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_BUYER_CD")), 0)            '注文者コード
                    strCSV &= makeCSVColumn("0", 0)    '注文者データ区分
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_BUYER_NAME")), 0)          '注文者
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_BUYER_KANA")), 0)          '注文者カナ
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_CD")), 0)        '納品先コード（センターコード）
                    strCSV &= makeCSVColumn("0", 0)    '納品先データ区分
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_NAME")), 0)      '納品先名
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_KANA")), 0)      '納品先名カナ
                    strCSV &= makeCSVColumn("", 0)     '出荷場No.

                ' Record C pairs the parent package number and the package number from the packing
                ' row with the display-space, category and description columns from the order row.
                ' It ends with two fixed "0" flag columns.
                Case "C"
                    strCSV = makeCSVColumn("C", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_PARENT_PACKAGE_NUMBER")), 0)   '元包装番号
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_PACKAGE_NUMBER")), 0)          '包装番号
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_CD")), 0)              '陳列場所コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_NAME")), 0)            '陳列場所名
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_KANA")), 0)            '陳列場所名カナ※スペースを含まない
                    strCSV &= makeCSVColumn("", 0)     '出荷場総数No
                    strCSV &= makeCSVColumn("", 0)     '荷物番号No
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CATEG_NAME1")), 0)                 '分類1
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CATEG_NAME2")), 0)                 '分類2
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_REC_ABBR_NAME")), 0)              '説明／特記事項
                    strCSV &= makeCSVColumn("0", 0)    '備考ヘッダー区分
                    strCSV &= makeCSVColumn("0", 0)    '備考明細区分

                ' Record D is the detail record. It is keyed by trade number plus line number, and
                ' after the item classification columns it carries the ordered quantities and the
                ' packed quantity.
                Case "D"
                    '明細項目
                    strCSV = makeCSVColumn("D", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADE_NUMBER")), 0)               '取引番号（伝票番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_LINE_NO")), 0)                    '取引明細番号（行番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)                 '注文日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)             '入荷日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_GTIN")), 0)    'GTIN（単品管理番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_ITEM_CD")), 0)                   '品目コード（お客様単品番号）
                    strCSV &= makeCSVColumn("0", 0)   '品目コードデータ区分（商品マスター整合性区分）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ITEM_CD_TYPE")), 0)                '品目コード種別
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_MAJOR_CATEG")), 0)                 '商品クラス（大分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)             '商品クラス（中分類）
                    ' The minor category column is left empty here and in record F, but record E
                    ' fills it from OD_MINOR_CATEG.
                    strCSV &= makeCSVColumn("", 0) '商品クラス（小分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_DETAIL_CATEG")), 0)                '商品クラス（細分類）
                    strCSV &= makeCSVColumn("", 0)     '説明／特記事項（商品マスター）
                    strCSV &= makeCSVColumn("", 0)     '品目コード順序区分
                    strCSV &= makeCSVColumn("", 0)     '品目コード順序
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_GOODS_CATEG_CD")), 0)          '商物分類コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_CATEG_CD")), 0)          '注文分類コード
                    strCSV &= makeCSVColumn("", 0)     '注文分類枝別
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADETYPE_CD")), 0)            '取引形態コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_QUANT")), 0)             '注文数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT")), 0)              '注文数／単品数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0)        '注文数／単品数単位数量
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_CD")), 0)           '注文数／単品数単位コード
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_QUANT")), 0)               '個別販売単価数量
                    '包装数量
                    If objFds.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")) <> "" Then
                        strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0)
                    ElseIf GetDecimalItem(dr("OD_ORDER_UNIT"), 0) = 0 Then
                        strCSV &= makeCSVColumn("0", 0)    '包装数量
                    Else
                        ' Math.Ceiling rounds up, so a partly filled unit counts as a whole one.
                        ' For example, PR_QUANT 25 with OD_ORDER_UNIT 12 gives 25 / 12 = 2.08,
                        ' which is written as 3, while 24 / 12 gives exactly 2. The numeric result
                        ' is passed straight to makeCSVColumn, which turns it into text.
                        strCSV &= makeCSVColumn(Math.Ceiling(GetDecimalItem(packDr("PR_QUANT"), 0) / GetDecimalItem(dr("OD_ORDER_UNIT"), 0)), 0)
                    End If

                    ' The purchase price and the selling price come unchanged from the order row.
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORIGNL_PRICE")), 0)           '仕入単価
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_SELL_PRICE")), 0)             '販売単価
                    strCSV &= makeCSVColumn("", 0)     '個別明細欄

                ' Record E is the product-common record. It combines the packing row's ITF code,
                ' package count and quantity per package with the order row's display space,
                ' campaign start date and item identifiers. It also adds the sell-by date, the
                ' production date and the lot number from the packing row.
                Case "E"
                    '商品共通項目
                    strCSV = makeCSVColumn("E", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_ITF_CODE")), 0)            'ITFコード
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_NUM_OF_PACKAGES")), 0)     '梱包総数
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0)         '包文あたり数量
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_CD")), 0)           '陳列場所コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_NAME")), 0)         '陳列場所名
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_DISP_SPACE_KANA")), 0)         '陳列場所カナ
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)     'キャンペーン対象開始日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADE_NUMBER")), 0)            '取引番号（伝票番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_LINE_NO")), 0)                 '取引明細番号（行番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)              '注文日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)          '入荷日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_GTIN")), 0)                    'GTIN（単品管理番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_ITEM_CD")), 0)           '品目コード（お客様単品番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_SUPP_ITEM_CD")), 0)        '供給者単品コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ITEM_CD_TYPE")), 0)            '品目コード種別
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_MAJOR_CATEG")), 0)             '商品クラス（大分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)         '商品クラス（中分類）
                    ' Unlike records D and F, this record fills the minor category column with
                    ' OD_MINOR_CATEG.
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_MINOR_CATEG")), 0)             '商品クラス（小分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_DETAIL_CATEG")), 0)            '商品クラス（細分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_SELL_BY_DATE"), "yyyyMMdd"), 0)        '品目 販売期限日
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0)     '品目 製造日付
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_LOT_NUMBER")), 0)          '品目 生産/製造番号
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_GOODS_CATEG_CD")), 0)          '商物分類コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_CATEG_CD")), 0)          '注文分類コード
                    ' This position holds OL_EOS_CD here, while record F leaves the same kind of
                    ' column empty.
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_EOS_CD")), 0)                  'EOS商品コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADETYPE_CD")), 0)            '取引形態コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_QUANT")), 0)             '注文数／メーカー梱包数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT")), 0)              '注文数／単品数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0)        '注文数／単品数単位数量
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_CD")), 0)           '注文数／単品数単位コード
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_QUANT")), 0)               '個別販売単価数量
                    ' Unlike record D, this packaging quantity has no fallback calculation. It
                    ' writes PR_NUM_OF_ORDER_UNITS exactly as DB2String returns it, even when the
                    ' packing row has no value for it.
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0)  '包装数量
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORIGNL_PRICE")), 0)           '仕入単価
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_SELL_PRICE")), 0)             '販売単価
                    ' The last column of record E is the order row's OD_STATUTO_CLASSIFI_CD.
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_STATUTO_CLASSIFI_CD")), 0)     '薬事分類コード

                ' Record F is the stockout record. It starts with the stockout quantity, the
                ' stockout quantity in order units and the stockout reason code, all from the
                ' packing row. After those it repeats the same order key and item columns as
                ' record D.
                Case "F"
                    '欠品項目
                    strCSV = makeCSVColumn("F", 0)     '動作区分子
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_STOCKOUT_QUANT")), 0)              '欠品数量
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_STOCKOUT_QUANT_OF_ORDER_UNITS")), 0)     '欠品数量／単品数
                    strCSV &= makeCSVColumn(objFds.DB2String(packDr("PR_STOCKOUT_REASON_CODE")), 0)        '欠品事由コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADE_NUMBER")), 0)            '取引番号（伝票番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_LINE_NO")), 0)                 '取引明細番号（行番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)              '注文日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)          '入荷日
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_GTIN")), 0)                    'GTIN（単品管理番号）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_ITEM_CD")), 0)           '品目コード（お客様単品番号）
                    ' As in record D, the item-code data class is always the literal "0"; it is
                    ' not read from either row.
                    strCSV &= makeCSVColumn("0", 0)       '品目コードデータ区分（商品マスター整合性区分）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ITEM_CD_TYPE")), 0)            '品目コード種別
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_MAJOR_CATEG")), 0)             '商品クラス（大分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)         '商品クラス（中分類）
                    strCSV &= makeCSVColumn("", 0)        '商品クラス（小分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_DETAIL_CATEG")), 0)           '商品クラス（細分類）
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_GOODS_CATEG_CD")), 0)         '商物分類コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_ORDER_CATEG_CD")), 0)         '注文分類コード
                    ' This column is written empty, while record E puts OL_EOS_CD in the same kind
                    ' of position.
                    strCSV &= makeCSVColumn("", 0)        '特記事項EOS商品コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OL_TRADETYPE_CD")), 0)           '取引形態コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_QUANT")), 0)            '注文数／メーカー梱包数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT")), 0)             '注文数／単品数
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0)       '注文数／単品数単位数量
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORDER_UNIT_CD")), 0)          '注文数／単品数単位コード
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_ORIGNL_PRICE")), 0)           '仕入単価
                    ' Record F ends after the two price columns. It has no packed-quantity
                    ' columns, because the stockout columns at its start take their place.
                    strCSV &= makeCSVColumn(objFds.DB2String(dr("OD_SELL_PRICE")), 0)             '販売単価

            End Select

            ' 戻り値取得
            SetPackingRecord_Torleren = strCSV

        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its original stack trace.
            ' Failures therefore reach the caller unchanged, for example the error the DataRow
            ' indexer raises when a named column is missing from dr or packDr.
            Throw
        End Try

    End Function

End Class
