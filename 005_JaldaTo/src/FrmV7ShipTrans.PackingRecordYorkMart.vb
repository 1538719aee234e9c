' Builds one comma-separated packing record line whose layout is picked by a one-letter record
' code from A to F. Each branch starts the line with its own letter, then appends columns in a
' fixed order through makeCSVColumn, so each field's meaning depends only on its position.
' Order-level values come from dr, and shipment and package values come from packDr, while many
' positions are filled with empty or constant placeholders. The caller chooses which letters to
' request and in what sequence, and the method keeps nothing of its own between calls except a
' ClsFuncDataSet helper created fresh on each call.
Option Strict Off
Option Explicit On

Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2CommonLib.ClsCommonLibrary


Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '************************************************************
    '機能：ヨークマート向けパッキングレコード編集
    '引数：$1 データセット単位区分
    '　　：$2 データソース
    '　　：$3 元データソース
    '戻値：パッキングレコード
    '履歴：
    ' 20130704 Upd-Sta ヨークマート１０倍単位に改修
    Private Function SetPackingRecord_YorkMart(ByVal RecIndent As String, ByVal dr As DataRow, ByVal packDr As DataRow) As String

        ' Declared without an initial value and assigned only inside a matching Case, so a
        ' RecIndent outside A to F falls through the Select with no branch taken and the function
        ' returns Nothing rather than an empty line.
        Dim workStr As String

        Try
            ' A new helper is created on every call, and every DB2String conversion in the
            ' branches below goes through it, including the overload that takes a yyyyMMdd format
            ' for date columns.
            Dim WF_FUNCDATASET As New ClsFuncDataSet

            ' The match is an exact, case-sensitive string comparison with no Case Else, so a
            ' lowercase "a" or a longer code produces no record.
            Select Case RecIndent

                ' Header record of 27 columns: claimant, seller and orderer come from dr, while
                ' the ship date and the total package count come from packDr.
                Case "A" 'SR-1
                    ' Each branch restarts workStr from its record letter instead of appending to
                    ' it, so no text carries over between calls or between branches.
                    workStr = makeCSVColumn("A", 0)                                      'レコードコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_CLAIM_CD")), 0) '請求者コード
                    workStr = workStr & makeCSVColumn("0", 0)                            '請求者枝番コード
                    workStr = workStr & makeCSVColumn("", 0)                             '請求者名前区分
                    workStr = workStr & makeCSVColumn("", 0)                             '請求者漢字名称
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SELLER_CD")), 0) '納品者コード
                    workStr = workStr & makeCSVColumn("0", 0)                            '納品者枝番コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SELLER_NAME")), 0) '納品者名称
                    workStr = workStr & makeCSVColumn("", 0)                             '納品者カナ名称
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SELLER_BRANCH")), 0) '納品者店舗コード
                    workStr = workStr & makeCSVColumn("", 0)                             '納品者取引先コード
                    workStr = workStr & makeCSVColumn("", 0)                             '納品者本部コード
                    workStr = workStr & makeCSVColumn("", 0)                             '納品者所在地コード区分
                    workStr = workStr & makeCSVColumn("", 0)                             '（属性）
                    workStr = workStr & makeCSVColumn("", 0)                             '納品者部課コード
                    '※発注者＝ヨークで確定の為下記固定でオーケー
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_DIRCT_DELV_CD")), 0) '発注者コード
                    ' Unlike the neighbouring columns, the orderer branch code and name go through
                    ' getInputString with OL_DIRCT_DELV_CD passed as the last argument, instead of
                    ' being read directly with DB2String.
                    workStr = workStr & makeCSVColumn(getInputString(dr, "0", True, "OL_DIRCT_DELV_CD"), 0) '発注者枝番コード
                    workStr = workStr & makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0) '発注者名称
                    workStr = workStr & makeCSVColumn("", 0)                             '発注者カナ名称
                    ' The ship date is taken from the packing row, not the order row, and is
                    ' formatted as yyyyMMdd. The order and delivery dates in the later record
                    ' types come from dr instead.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"), 0) '送荷日
                    workStr = workStr & makeCSVColumn("", 0)                             '送荷時間
                    workStr = workStr & makeCSVColumn("", 0)                             '運送時間
                    workStr = workStr & makeCSVColumn("", 0)                             '配送コース
                    ' The package total is written as stored in packDr; the three total columns
                    ' after it are always written empty.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_PACKING_SUM")), 0) '（データ）合計パッケージ数
                    workStr = workStr & makeCSVColumn("", 0)                             '合計通函数（使用不可）
                    workStr = workStr & makeCSVColumn("", 0)                             '合計小物数（使用不可)
                    workStr = workStr & makeCSVColumn("", 0)                             '低温区分（使用不可）

                ' Buyer and receiver record: it always has 10 columns, because each path in the
                ' kana handling below appends exactly one column.
                Case "B" '請求者・買い手レコード
                    workStr = makeCSVColumn("B", 0)                                      'レコードコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_BUYER_CD")), 0) '買約者コード
                    workStr = workStr & makeCSVColumn("0", 0)                            '買約者枝番コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_BUYER_NAME")), 0) '買約者名称
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_PAYER_CD")), 0) '（属性）チェーンコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_CD")), 0) '受領者コードコード
                    workStr = workStr & makeCSVColumn("0", 0)                            '受領者枝番コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_NAME")), 0) '受領者名称
                    ' The receiver kana value is read once into a local so it can be checked and
                    ' possibly reshaped before it is written.
                    Dim OL_FINL_DELV_KANA As String = WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_KANA"))
                    ' An empty value is written as it stands, and so is any value that is not
                    ' exactly eight numeric characters. Only the eight-digit case is changed.
                    Select Case OL_FINL_DELV_KANA
                        Case String.Empty
                            workStr = workStr & makeCSVColumn(OL_FINL_DELV_KANA, 0)
                        Case Else
                            ' Both tests must hold. For example, "12345678" passes and is
                            ' reshaped, while "1234567" (seven characters) or "ABCD5678" (not
                            ' numeric) is written unchanged.
                            If Len(OL_FINL_DELV_KANA) = 8 AndAlso IsNumeric(OL_FINL_DELV_KANA) Then
                                ' Mid is 1-based, so positions 1–4, 5–6 and 7–8 become
                                ' "1234-56-78" for the input "12345678", which makes the output
                                ' two characters longer.
                                OL_FINL_DELV_KANA = Mid(OL_FINL_DELV_KANA, 1, 4) & "-" _
                                    & Mid(OL_FINL_DELV_KANA, 5, 2) & "-" _
                                    & Mid(OL_FINL_DELV_KANA, 7, 2)
                            End If
                            workStr = workStr & makeCSVColumn(OL_FINL_DELV_KANA, 0)                              '受領者カナ名称
                    End Select
                    ' Receiver attribute is always blank, and it closes the B record.
                    workStr = workStr & makeCSVColumn("", 0)                             '受領者属性

                ' Package record of 13 columns. Only the package number is filled, from packDr,
                ' and every other position is an empty placeholder that keeps the column count
                ' fixed.
                Case "C" 'データレコード

                    workStr = makeCSVColumn("C", 0)                                      'レコードコード
                    workStr = workStr & makeCSVColumn("", 0)                             'ページコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_PACKAGE_NUMBER")), 0) 'パッケージ番号
                    workStr = workStr & makeCSVColumn("", 0)                             '（属性）赤黒区分
                    workStr = workStr & makeCSVColumn("", 0)                             '包装形態
                    workStr = workStr & makeCSVColumn("", 0)                             '商品区分
                    workStr = workStr & makeCSVColumn("", 0)                             '基本単位数量
                    workStr = workStr & makeCSVColumn("", 0)                             'パック単位
                    workStr = workStr & makeCSVColumn("", 0)                             '（データ）パック数量
                    workStr = workStr & makeCSVColumn("", 0)                             '単位重量
                    workStr = workStr & makeCSVColumn("", 0)                             '包装形態
                    workStr = workStr & makeCSVColumn("", 0)                             '荷姿種別
                    workStr = workStr & makeCSVColumn("", 0)                             '（データ）パック数量

                ' Order-line record. Its columns match the tail of the F record from the trading
                ' number onward, so a change to one usually needs the same change in the other.
                Case "D" 'オーダーレコード
                    '# 2015.10.30 add start 明細行対応
                    workStr = makeCSVColumn("D", 0)                                      'レコードコード
                    ' The trading number and line number together identify the order line that
                    ' this packing row belongs to. The same pair is written again in the E and F
                    ' records.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADE_NUMBER")), 0) '（属性）トレーディング番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_LINE_NO")), 0) '（属性）行番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '発注日
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '納品日
                    workStr = workStr & makeCSVColumn("0", 0)                            '納品時刻
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_ITEM_CD")), 0) '発注商品コード
                    workStr = workStr & makeCSVColumn("", 0)                             '発注商品枝番コード
                    workStr = workStr & makeCSVColumn("999", 0)                          '商品仕訳コード
                    '必須の為出力する
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_MAJOR_CATEG")), 0) '大分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0) '中分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_MINOR_CATEG")), 0) '小分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_DETAIL_CATEG")), 0) '詳細分類コード
                    workStr = workStr & makeCSVColumn("", 0)                             '発注商品個数
                    workStr = workStr & makeCSVColumn("", 0)                             '発注商品容量
                    workStr = workStr & makeCSVColumn("", 0)                             '発注商品容量単位
                    workStr = workStr & makeCSVColumn("", 0)                             '個単位バリエーション
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '商品カテゴリーコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '発注カテゴリーコード
                    workStr = workStr & makeCSVColumn("", 0)                             '発注取引区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADETYPE_CD")), 0) '商習慣区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_QUANT")), 0) '発注数量
                    ' The order unit is passed raw to unit_X_10 rather than through DB2String. The
                    ' same raw OD_ORDER_UNIT is used as the divisor below, so the written unit and
                    ' the divisor can differ.
                    workStr = workStr & makeCSVColumn(Me.unit_X_10(dr("OD_ORDER_UNIT")), 0) '発注単位
                    '2013/7/30 Start
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '発注単位数
                    ' The D record always writes the literal "00" here, while the E record writes
                    ' OD_ORDER_UNIT_CD into the same-named column.
                    workStr = workStr & makeCSVColumn("00", 0)                           '発注包数内訳区分
                    'UPD 配送数量 
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_QUANT")), 0) '配送数量 
                    'UPD 配送数量(包） 
                    Dim PR_NUM_OF_ORDER_UNITS As String = WF_FUNCDATASET.DB2String(packDr("PR_NUM_OF_ORDER_UNITS"))
                    ' A non-empty stored package count from packDr is written as it stands. The
                    ' computed fallback below is used only when that column converts to an empty
                    ' string.
                    If PR_NUM_OF_ORDER_UNITS <> "" Then
                        workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0) '配送数量(包） 
                    Else
                        ' A zero order unit, which is also GetDecimalItem's result when 0D is used
                        ' as the default, writes "0" instead of dividing, because Decimal division
                        ' by zero would throw and abort the record.
                        If Me.GetDecimalItem(dr("OD_ORDER_UNIT"), 0D) = 0 Then
                            workStr = workStr & makeCSVColumn("0", 0)                        ' (データ）数量(包）
                        Else
                            ' The count rounds up, so a partial package counts as a whole one. For
                            ' example, with PR_QUANT 25 and OD_ORDER_UNIT 12, 25/12 is about 2.08,
                            ' which becomes 3, while 24/12 gives exactly 2. The Decimal from
                            ' Math.Ceiling is passed to makeCSVColumn without an explicit
                            ' conversion.
                            workStr = workStr & makeCSVColumn(Math.Ceiling(Me.GetDecimalItem(packDr("PR_QUANT"), 0D) / Me.GetDecimalItem(dr("OD_ORDER_UNIT"), 0D)), 0)                            ' (データ）数量(包）
                        End If
                    End If
                    '2013/7/30 End
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORIGNL_PRICE")), 0) '（属性）単価
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_SELL_PRICE")), 0) '（属性）金額
                    workStr = workStr & makeCSVColumn("", 0)                             '（属性）状態区分

                ' Item-detail record. It combines packing data (ITF code, package counts, sell-by
                ' date, production date, lot) with the order line's identifiers, classifications
                ' and prices.
                Case "E" 'ユーザーレコード
                    '# 2015.10.30 upd start 明細行対応
                    workStr = makeCSVColumn("E", 0)                                      'レコードコード
                    ' The ITF code and the two package counts that follow come from packDr, so
                    ' each packing row can carry its own values for them.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_ITF_CODE")), 0) 'ITF コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_NUM_OF_PACKAGES")), 0) '(データ）包数
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0) '(データ）単位数
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_DISP_SPACE_CD")), 0) '(属性）棚割り商品コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_DISP_SPACE_NAME")), 0) '(属性）棚割り商品名称
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_DISP_SPACE_KANA")), 0) '(属性）棚割り商品名称カナ
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0) 'キャンペーン開始日付
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADE_NUMBER")), 0) '（属性）トレーディング番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_LINE_NO")), 0) '（属性）行番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '発注日
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '納品日
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_GTIN")), 0) '( Global Trade Item Number) 国際標準商品コードGTIN形式
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_ITEM_CD")), 0) '発注商品コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_SUPP_ITEM_CD")), 0) '(ユーザー定義項目）製造者コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ITEM_CD_TYPE")), 0) '発注商品コード識別
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_MAJOR_CATEG")), 0) '大分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0) '中分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_MINOR_CATEG")), 0) '小分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_DETAIL_CATEG")), 0) '詳細分類コード
                    ' The sell-by and production dates are per-packing values from packDr,
                    ' formatted as yyyyMMdd like the order-row dates.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_SELL_BY_DATE"), "yyyyMMdd"), 0) '推奨販売期限
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0) '製造日付
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_LOT_NUMBER")), 0) 'ロットナンバー
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '商品カテゴリーコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '発注カテゴリーコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_EOS_CD")), 0) 'EOS区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADETYPE_CD")), 0) '商習慣区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_QUANT")), 0) '発注数量
                    workStr = workStr & makeCSVColumn(Me.unit_X_10(dr("OD_ORDER_UNIT")), 0) '発注単位
                    '2013/7/30 Start
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '発注単位数
                    ' Unlike D and F, this record writes the stored order-unit breakdown code
                    ' instead of a constant.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_UNIT_CD")), 0) '発注包数内訳区分
                    'UPD 配送数量(SR-1)＋「Q」の項目 
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_QUANT")), 0) '配送数量 
                    'UPD 配送数量(包） 
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0) '配送数量(包） 
                    '2013/7/30 End
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORIGNL_PRICE")), 0) '単価
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_SELL_PRICE")), 0) '金額
                    ' The tax class column ends the E record, so E has three trailing columns
                    ' after the quantity pair, while D and F end with price, amount and a blank
                    ' status.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_STATUTO_CLASSIFI_CD")), 0) '課税区分
                    '# 2015.10.30 upd End

                Case "F" '納品者レコード
                    ' Supplier record. It opens with three packing-specific columns, then repeats
                    ' the D record's order-line layout from the trading number to the blank status
                    ' column.
                    workStr = makeCSVColumn("F", 0)                                      'レコードコード
                    ' The stock-out quantity comes from packDr. The two columns after it are
                    ' always blank.
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_STOCKOUT_QUANT")), 0) '鋒数　
                    workStr = workStr & makeCSVColumn("", 0)                             '貸出器具数量
                    workStr = workStr & makeCSVColumn("", 0)                             '（属性）補助コード
                    '# 2015.10.30 add start 明細行対応
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADE_NUMBER")), 0) '（属性）トレーディング番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_LINE_NO")), 0) '（属性）行番号
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) '発注日
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) '納品日
                    workStr = workStr & makeCSVColumn("0", 0)                            '納品時刻
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_ITEM_CD")), 0) '発注商品コード
                    workStr = workStr & makeCSVColumn("", 0)                             '発注商品枝番コード
                    workStr = workStr & makeCSVColumn("999", 0)                          '商品仕訳コード
                    '必須の為出力する
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_MAJOR_CATEG")), 0) '大分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0) '中分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_MINOR_CATEG")), 0) '小分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_DETAIL_CATEG")), 0) '詳細分類コード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_GOODS_CATEG_CD")), 0) '商品カテゴリーコード
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_ORDER_CATEG_CD")), 0) '発注カテゴリーコード
                    workStr = workStr & makeCSVColumn("", 0)                             '発注取引区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OL_TRADETYPE_CD")), 0) '商習慣区分
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_QUANT")), 0) '発注数量
                    workStr = workStr & makeCSVColumn(Me.unit_X_10(dr("OD_ORDER_UNIT")), 0) '発注単位
                    '2013/7/30 Start
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) '発注単位数
                    ' As in the D record, the breakdown column is the literal "00" rather than
                    ' OD_ORDER_UNIT_CD.
                    workStr = workStr & makeCSVColumn("00", 0)                           '発注包数内訳区分
                    'UPD 配送数量 
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_QUANT")), 0) '配送数量 
                    'UPD 配送数量(包） 
                    Dim PR_NUM_OF_ORDER_UNITS As String = WF_FUNCDATASET.DB2String(packDr("PR_NUM_OF_ORDER_UNITS"))
                    ' Same rule as the D record: a stored non-empty package count wins, and only
                    ' an empty one triggers the computed value.
                    If PR_NUM_OF_ORDER_UNITS <> "" Then
                        workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0) '配送数量(包） 
                    Else
                        ' Guards the division below in the same way as the D record, writing "0"
                        ' when the order unit is zero.
                        If Me.GetDecimalItem(dr("OD_ORDER_UNIT"), 0D) = 0 Then
                            workStr = workStr & makeCSVColumn("0", 0)                   ' (データ）数量(包）
                        Else
                            ' Rounds up in the same way as the D record. For example, PR_QUANT 7
                            ' and OD_ORDER_UNIT 6 give 7/6, which becomes 2, so both records
                            ' report the same package count for the same inputs.
                            workStr = workStr & makeCSVColumn(Math.Ceiling(Me.GetDecimalItem(packDr("PR_QUANT"), 0D) / Me.GetDecimalItem(dr("OD_ORDER_UNIT"), 0D)), 0)                            ' (データ）数量(包）
                        End If
                    End If
                    '2013/7/30 End
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_ORIGNL_PRICE")), 0) '（属性）単価
                    workStr = workStr & makeCSVColumn(WF_FUNCDATASET.DB2String(dr("OD_SELL_PRICE")), 0) '（属性）金額
                    workStr = workStr & makeCSVColumn("", 0)                             '（属性）状態区分
                    '# 2015.10.30 upd End

            End Select

            ' Returns the concatenated line. How makeCSVColumn delimits and quotes each value
            ' decides the final text, because this method only joins its results in order.
            Return workStr

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace kept. A column missing
            ' from either DataRow, for example, raises an error that reaches the caller with no
            ' partial record returned.
            Throw
        End Try

    End Function
    ' 20130704 Upd-End

End Class
