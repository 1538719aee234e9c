' Builds the dataset for a shipment-versus-receipt difference list. It reads an order-side table
' and a receipt-side table, matches each receipt row to order rows, and writes one report row per
' receipt row plus one per order row that was never uniquely matched. CreateDiffDataSet is the
' entry point: it derives the order-side search parameters from the caller's set, loads both
' tables through printProc, loads the key pairs into recKeyHash and then calls
' getDBDiffDataDataSet. Every column, key and database key name is resolved at run time through
' scr.getExtraValue from the tag constants below, so the screen's extra values decide what is read
' and written. CHAIN_MODE, CHAIN_CODE and USER_CODE must be set before CreateDiffDataSet runs,
' because they choose the receipt query form and which optional columns are copied.
Option Explicit On 
Option Strict On

''' <summary>
''' 出荷受領差異確認リスト Dataset作成クラス
''' </summary>
''' <remarks></remarks>
Public Class clsDiffPrintDataSet
    '----------------------------------------------------------------------
    '   このクラスのメソッドが呼ばれた時、Extra情報を取得する必要あり。
    '----------------------------------------------------------------------
    Private printProc As clsPrintOutProc
    ''' <summary>
    ''' Screen controller whose extra values supply every column name, key name and database key
    ''' name this class uses; it is set once in the constructor and read by every method except the
    ''' two number parsers.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    'Dataset作成用関数
    Private FuncDs As New IT2CommonLib.ClsFuncDataSet

    ''' <summary>
    ''' Difference code the user filtered on, taken out of the receipt-side parameters by
    ''' CreateDiffDataSet. String.Empty means no filter, so every receipt row and every unmatched
    ''' order row is written. Otherwise it is compared with diffType.ToString, so "9" keeps only
    ''' receipt rows whose slip totals differ.
    ''' </summary>
    Private userSelectDiffType As String

    ''' <summary>
    ''' Maps order-side column names (keys) to receipt-side column names (items). getMatchingKeyInfo
    ''' fills it, and getOrderDataSelectSQL reads it to build the filter that finds the order row
    ''' for each receipt row. It stays Nothing until CreateDiffDataSet has called
    ''' getMatchingKeyInfo, so the merge must not run before that.
    ''' </summary>
    Private recKeyHash As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' 現品：レコード件数ExtraTag.
    ''' </summary>
    ''' <remarks></remarks>
    Private Const c_KEY_ITEM_SHI_REC_COUNT As String = "KEY_ITEM_SHI_REC_COUNT"

    ''' <summary>
    ''' 現品：レコードキー情報のExtraTag(接頭辞)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const c_KEY_ITEM_SHIP As String = "KEY_ITEM_SHIP_"
    ''' <summary>
    ''' Receipt-side counterpart of c_KEY_ITEM_SHIP. getMatchingKeyInfo appends 1, 2, … to both
    ''' prefixes, so key pair n is read from the tags KEY_ITEM_SHIP_n and KEY_ITEM_ACCEPT_n.
    ''' </summary>
    Private Const c_KEY_ITEM_ACCEPT As String = "KEY_ITEM_ACCEPT_"

    '--------------------------------------------------------------------------------------------
    '　SQL作成用
    '--------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 出荷受領差異確認リスト用発注側KEY項目
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MATCH_SEARCH_KEY_1 As String = "MATCH_SEARCH_KEY_1"

    ''' <summary>
    ''' 出荷受領差異確認リスト用発注側KEY項目
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MATCH_SEARCH_KEY_2 As String = "MATCH_SEARCH_KEY_2"

    ''' <summary>
    ''' 出荷受領差異確認リスト用 出荷側KEY項目
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MATCH_SEARCH_KEY_SHIP_1 As String = "MATCH_SEARCH_KEY_SHIP_1"

    ''' <summary>
    ''' 出荷受領差異確認リスト用 出荷側KEY項目
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_MATCH_SEARCH_KEY_SHIP_2 As String = "MATCH_SEARCH_KEY_SHIP_2"

    ''' <summary>
    ''' 差異状況ExtraTag
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_DIFF_STATUS_COL As String = "DIFF_STATUS_COL"

    ''' <summary>
    ''' DBキー名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_DB_KEY_NAME As String = "DB_KEY_NAME"

    ''' <summary>
    ''' DBキー名（出荷側)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_DB_KEY_NAME_SHIP As String = "DB_KEY_NAME_SHIP"

    ''' <summary>
    ''' 伝票番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_KEY_TRADE_NUMBER As String = "KEY_TRADE_NUMBER"

    ''' <summary>
    ''' 総数合計(発注)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_QUANT_TOTAL As String = "COL_SHIP_QUANT_TOTAL"

    ''' <summary>
    ''' 重量合計(発注)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_UNIT_WEIGHT_TOTAL As String = "COL_SHIP_UNIT_WEIGHT_TOTAL"

    ''' <summary>
    ''' 本体金額合計(発注)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL As String = "COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL"

    ''' <summary>
    ''' 売価金額合計(発注)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_AMOUNT_SELL_PRICE_TOTAL As String = "COL_SHIP_AMOUNT_SELL_PRICE_TOTAL"

    ''' <summary>
    ''' 総数合計(受領)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_QUANT_TOTAL As String = "COL_QUANT_TOTAL"

    ''' <summary>
    ''' 重量合計(受領)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_UNIT_WEIGHT_TOTAL As String = "COL_UNIT_WEIGHT_TOTAL"

    ''' <summary>
    ''' 本体金額合計(受領)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL As String = "COL_AMOUNT_ORIGNL_PRICE_TOTAL"

    ''' <summary>
    ''' 売価金額合計(受領)
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_AMOUNT_SELL_PRICE_TOTAL As String = "COL_AMOUNT_SELL_PRICE_TOTAL"

    ''' <summary>
    ''' 交換支払区分
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_PAYER_CD As String = "SCHEMA_PAYER_CD"

    ''' <summary>
    ''' 決済拠点コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_PAYER_GLN As String = "SCHEMA_PAYER_GLN"

    ''' <summary>
    ''' 決済コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_CLAIM_CD As String = "SCHEMA_CLAIM_CD"

    ''' <summary>
    ''' 請求拠点コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_BUYER_CD As String = "SCHEMA_BUYER_CD"

    ''' <summary>
    ''' 請求拠点GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_BUYER_GLN As String = "SCHEMA_BUYER_GLN"
    ''' <summary>
    ''' Like every SCHEMA_ constant, this is a tag whose extra value names a column of the report
    ''' table loaded from the XSD, not the column name itself.
    ''' </summary>
    Private Const ex_SCHEMA_BUYER_NAME As String = "SCHEMA_BUYER_NAME"
    Private Const ex_SCHEMA_BUYER_KANA As String = "SCHEMA_BUYER_KANA"
    ''' <summary>
    ''' The seller code, name and kana report columns are filled on every output row; only the
    ''' seller GLN is limited to CHAIN_MODE 16001.
    ''' </summary>
    Private Const ex_SCHEMA_SELLER_CD As String = "SCHEMA_SELLER_CD"

    ''' <summary>
    ''' 出荷側企業GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_SELLER_GLN As String = "SCHEMA_SELLER_GLN"

    Private Const ex_SCHEMA_SELLER_NAME As String = "SCHEMA_SELLER_NAME"
    Private Const ex_SCHEMA_SELLER_KANA As String = "SCHEMA_SELLER_KANA"
    ''' <summary>
    ''' The ship-location code and GLN report columns are written only when CHAIN_MODE is 16001; in
    ''' other modes they keep the new row's defaults.
    ''' </summary>
    Private Const ex_SCHEMA_SHIPLOC_CD As String = "SCHEMA_SHIPLOC_CD"
    Private Const ex_SCHEMA_SHIPLOC_GLN As String = "SCHEMA_SHIPLOC_GLN"
    Private Const ex_SCHEMA_SHIP_CD As String = "SCHEMA_SHIP_CD"
    ''' <summary>
    ''' Receives the difference code as text. Receipt rows get "0", "9" or "2" from the per-slip
    ''' calculation, and order-only rows always get "1".
    ''' </summary>
    Private Const ex_SCHEMA_DIFF_TYPE As String = "SCHEMA_DIFF_TYPE"
    Private Const ex_SCHEMA_TRANS_OWNERSHIP_DATE As String = "SCHEMA_TRANS_OWNERSHIP_DATE"
    Private Const ex_SCHEMA_TRADE_NUMBER As String = "SCHEMA_TRADE_NUMBER"
    Private Const ex_SCHEMA_ADD_TRADE_NUMBER As String = "SCHEMA_ADD_TRADE_NUMBER"
    Private Const ex_SCHEMA_FINL_DELV_DATE As String = "SCHEMA_FINL_DELV_DATE"
    Private Const ex_SCHEMA_ORDER_CATEG_CD As String = "SCHEMA_ORDER_CATEG_CD"
    Private Const ex_SCHEMA_GOODS_CATEG_CD As String = "SCHEMA_GOODS_CATEG_CD"
    Private Const ex_SCHEMA_MAJOR_CATEG As String = "SCHEMA_MAJOR_CATEG"
    Private Const ex_SCHEMA_FREE As String = "SCHEMA_FREE"
    Private Const ex_SCHEMA_TRADETYPE_CD As String = "SCHEMA_TRADETYPE_CD"
    Private Const ex_SCHEMA_LINE_NO As String = "SCHEMA_LINE_NO"

    ''' <summary>
    ''' GTINコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_GTIN As String = "SCHEMA_GTIN"

    ''' <summary>
    ''' The item code type and GTIN report columns are also limited to CHAIN_MODE 16001, while the
    ''' item code, name and kana are always filled.
    ''' </summary>
    Private Const ex_SCHEMA_ORDER_ITEM_CD As String = "SCHEMA_ORDER_ITEM_CD"
    Private Const ex_SCHEMA_ITEM_CD_TYPE As String = "SCHEMA_ITEM_CD_TYPE"
    Private Const ex_SCHEMA_ITEM_NAME As String = "SCHEMA_ITEM_NAME"
    Private Const ex_SCHEMA_ITEM_KANA As String = "SCHEMA_ITEM_KANA"
    Private Const ex_SCHEMA_ADD_LINE_NO As String = "SCHEMA_ADD_LINE_NO"
    Private Const ex_SCHEMA_ITEM_SPEC As String = "SCHEMA_ITEM_SPEC"
    Private Const ex_SCHEMA_ITEM_SPEC_KANA As String = "SCHEMA_ITEM_SPEC_KANA"
    ''' <summary>
    ''' The ship quantity, unit price and total report columns are written as 0 whenever a receipt
    ''' row has no single matching order row.
    ''' </summary>
    Private Const ex_SCHEMA_SHIP_QUANT As String = "SCHEMA_SHIP_QUANT"
    Private Const ex_SCHEMA_ACCEPT_QUANT As String = "SCHEMA_ACCEPT_QUANT"
    Private Const ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE As String = "SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE"
    Private Const ex_SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE As String = "SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE"
    Private Const ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL As String = "SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL"
    Private Const ex_SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE_TOTAL As String = "SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE_TOTAL"
    Private Const ex_SCHEMA_ORDER_DATE As String = "SCHEMA_ORDER_DATE"
    Private Const ex_SCHEMA_FINL_DELV_CD As String = "SCHEMA_FINL_DELV_CD"

    ''' <summary>
    ''' 最終納品名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_SCHEMA_FINL_DELV_NAME As String = "SCHEMA_FINL_DELV_NAME"
    Private Const ex_SCHEMA_FINL_DELV_KANA As String = "SCHEMA_FINL_DELV_KANA"
    Private Const ex_SCHEMA_DIRCT_DELV_CD As String = "SCHEMA_DIRCT_DELV_CD"
    Private Const ex_SCHEMA_DIRCT_DELV_NAME As String = "SCHEMA_DIRCT_DELV_NAME"
    Private Const ex_SCHEMA_DIRCT_DELV_KANA As String = "SCHEMA_DIRCT_DELV_KANA"
    Private Const ex_SCHEMA_ROUTE_CD As String = "SCHEMA_ROUTE_CD"

    ''' <summary>
    ''' 決済コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_PAYER_CD As String = "COL_PAYER_CD"

    ''' <summary>
    ''' 決済GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_PAYER_GLN As String = "COL_PAYER_GLN"

    ''' <summary>
    ''' 請求コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_CLAIM_CD As String = "COL_CLAIM_CD"

    ''' <summary>
    ''' 請求拠点コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_BUYER_CD As String = "COL_BUYER_CD"

    ''' <summary>
    ''' 請求GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_BUYER_GLN As String = "COL_BUYER_GLN"

    ''' <summary>
    ''' 請求拠点名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_BUYER_NAME As String = "COL_BUYER_NAME"

    ''' <summary>
    ''' 請求拠点カナ名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_BUYER_KANA As String = "COL_BUYER_KANA"


    ''' <summary>
    ''' 出荷側企業コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SELLER_CD As String = "COL_SELLER_CD"

    ''' <summary>
    ''' 出荷側GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SELLER_GLN As String = "COL_SELLER_GLN"


    ''' <summary>
    ''' 出荷側企業名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SELLER_NAME As String = "COL_SELLER_NAME"


    ''' <summary>
    ''' 出荷側企業カナ名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SELLER_KANA As String = "COL_SELLER_KANA"


    ''' <summary>
    ''' 出荷場所コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIPLOC_CD As String = "COL_SHIPLOC_CD"

    ''' <summary>
    ''' 出荷場所GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIPLOC_GLN As String = "COL_SHIPLOC_GLN"


    ''' <summary>
    ''' 出荷場所コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_CD As String = "COL_SHIP_CD"

    ''' <summary>
    ''' The COL_ tags without SHIP in the name name receipt-side columns, read from receipt rows in
    ''' the first loop of getDBDiffDataDataSet.
    ''' </summary>
    Private Const ex_COL_DIFF_TYPE As String = "COL_DIFF_TYPE"
    Private Const ex_COL_TRANS_OWNERSHIP_DATE As String = "COL_TRANS_OWNERSHIP_DATE"

    ''' <summary>
    ''' 伝票番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_TRADE_NUMBER As String = "COL_TRADE_NUMBER"
    Private Const ex_COL_ADD_TRADE_NUMBER As String = "COL_ADD_TRADE_NUMBER"

    Private Const ex_COL_FINL_DELV_DATE As String = "COL_FINL_DELV_DATE"
    Private Const ex_COL_ORDER_CATEG_CD As String = "COL_ORDER_CATEG_CD"
    Private Const ex_COL_GOODS_CATEG_CD As String = "COL_GOODS_CATEG_CD"
    Private Const ex_COL_MAJOR_CATEG As String = "COL_MAJOR_CATEG"
    Private Const ex_COL_FREE As String = "COL_FREE"
    Private Const ex_COL_TRADETYPE_CD As String = "COL_TRADETYPE_CD"
    Private Const ex_COL_LINE_NO As String = "COL_LINE_NO"

    ''' <summary>
    ''' GTINコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_GTIN As String = "COL_GTIN"

    Private Const ex_COL_ORDER_ITEM_CD As String = "COL_ORDER_ITEM_CD"
    Private Const ex_COL_ITEM_CD_TYPE As String = "COL_ITEM_CD_TYPE"
    Private Const ex_COL_ITEM_NAME As String = "COL_ITEM_NAME"
    Private Const ex_COL_ITEM_KANA As String = "COL_ITEM_KANA"
    Private Const ex_COL_ADD_LINE_NO As String = "COL_ADD_LINE_NO"
    Private Const ex_COL_ITEM_SPEC As String = "COL_ITEM_SPEC"
    Private Const ex_COL_ITEM_SPEC_KANA As String = "COL_ITEM_SPEC_KANA"
    ''' <summary>
    ''' The receipt row's quantity and unit original price fill the ACCEPT report columns, while the
    ''' receipt total column is read through ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL.
    ''' </summary>
    Private Const ex_COL_ACCEPT_QUANT As String = "COL_ACCEPT_QUANT"

    Private Const ex_COL_ACCEPT_AMOUNT_ORIGNL_PRICE As String = "COL_ACCEPT_AMOUNT_ORIGNL_PRICE"

    ''' <summary>
    ''' 発注日付
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_ORDER_DATE As String = "COL_ORDER_DATE"
    Private Const ex_COL_FINL_DELV_CD As String = "COL_FINL_DELV_CD"

    ''' <summary>
    ''' 最終納品場所名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_FINL_DELV_NAME As String = "COL_FINL_DELV_NAME"
    Private Const ex_COL_FINL_DELV_KANA As String = "COL_FINL_DELV_KANA"
    Private Const ex_COL_DIRCT_DELV_CD As String = "COL_DIRCT_DELV_CD"
    Private Const ex_COL_DIRCT_DELV_NAME As String = "COL_DIRCT_DELV_NAME"
    Private Const ex_COL_DIRCT_DELV_KANA As String = "COL_DIRCT_DELV_KANA"
    Private Const ex_COL_ROUTE_CD As String = "COL_ROUTE_CD"

    ''' <summary>
    ''' 出荷：交換支払区分
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_PAYER_CD As String = "COL_SHIP_PAYER_CD"

    ''' <summary>
    ''' 出荷：決済コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_PAYER_GLN As String = "COL_SHIP_PAYER_GLN"

    ''' <summary>
    ''' 出荷：請求コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_CLAIM_CD As String = "COL_SHIP_CLAIM_CD"

    ''' <summary>
    ''' 出荷：請求拠点コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_BUYER_CD As String = "COL_SHIP_BUYER_CD"

    ''' <summary>
    ''' 出荷：請求GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_BUYER_GLN As String = "COL_SHIP_BUYER_GLN"

    ''' <summary>
    ''' 出荷：請求拠点名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_BUYER_NAME As String = "COL_SHIP_BUYER_NAME"

    ''' <summary>
    ''' 出荷：請求拠点カナ名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_BUYER_KANA As String = "COL_SHIP_BUYER_KANA"


    ''' <summary>
    ''' 出荷：出荷側企業コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SELLER_CD As String = "COL_SHIP_SELLER_CD"

    ''' <summary>
    ''' 出荷：出荷側GLNコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SELLER_GLN As String = "COL_SHIP_SELLER_GLN"


    ''' <summary>
    ''' 出荷：出荷側企業名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SELLER_NAME As String = "COL_SHIP_SELLER_NAME"


    ''' <summary>
    ''' 出荷：出荷側企業カナ名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SELLER_KANA As String = "COL_SHIP_SELLER_KANA"


    ''' <summary>
    ''' 出荷：出荷場所コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SHIPLOC_CD As String = "COL_SHIP_SHIPLOC_CD"

    ''' <summary>
    ''' 出荷：出荷場所GLN名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SHIPLOC_GLN As String = "COL_SHIP_SHIPLOC_GLN"


    ''' <summary>
    ''' 出荷：出荷側企業コード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_SHIP_CD As String = "COL_SHIP_SHIP_CD"

    ''' <summary>
    ''' The COL_SHIP_ tags name order-side columns. They are read both for the ship values of a
    ''' matched receipt row and for every column of an order-only row.
    ''' </summary>
    Private Const ex_COL_SHIP_DIFF_TYPE As String = "COL_SHIP_DIFF_TYPE"
    Private Const ex_COL_SHIP_TRANS_OWNERSHIP_DATE As String = "COL_SHIP_TRANS_OWNERSHIP_DATE"

    ''' <summary>
    ''' 出荷：伝票番号
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_TRADE_NUMBER As String = "COL_SHIP_TRADE_NUMBER"
    Private Const ex_COL_SHIP_ADD_TRADE_NUMBER As String = "COL_SHIP_ADD_TRADE_NUMBER"

    ''' <summary>
    ''' 出荷：納品日
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_FINL_DELV_DATE As String = "COL_SHIP_FINL_DELV_DATE"
    Private Const ex_COL_SHIP_ORDER_CATEG_CD As String = "COL_SHIP_ORDER_CATEG_CD"
    Private Const ex_COL_SHIP_GOODS_CATEG_CD As String = "COL_SHIP_GOODS_CATEG_CD"
    Private Const ex_COL_SHIP_MAJOR_CATEG As String = "COL_SHIP_MAJOR_CATEG"
    Private Const ex_COL_SHIP_FREE As String = "COL_SHIP_FREE"
    Private Const ex_COL_SHIP_TRADETYPE_CD As String = "COL_SHIP_TRADETYPE_CD"
    Private Const ex_COL_SHIP_LINE_NO As String = "COL_SHIP_LINE_NO"

    ''' <summary>
    ''' 出荷：GTINコード
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_GTIN As String = "COL_SHIP_GTIN"

    Private Const ex_COL_SHIP_ORDER_ITEM_CD As String = "COL_SHIP_ORDER_ITEM_CD"
    Private Const ex_COL_SHIP_ITEM_CD_TYPE As String = "COL_SHIP_ITEM_CD_TYPE"
    Private Const ex_COL_SHIP_ITEM_NAME As String = "COL_SHIP_ITEM_NAME"
    Private Const ex_COL_SHIP_ITEM_KANA As String = "COL_SHIP_ITEM_KANA"
    Private Const ex_COL_SHIP_ADD_LINE_NO As String = "COL_SHIP_ADD_LINE_NO"
    Private Const ex_COL_SHIP_ITEM_SPEC As String = "COL_SHIP_ITEM_SPEC"

    Private Const ex_COL_SHIP_ITEM_SPEC_KANA As String = "COL_SHIP_ITEM_SPEC_KANA"
    ''' <summary>
    ''' Order-side quantity, unit original price and order date, copied into the report for matched
    ''' receipt rows and for order-only rows.
    ''' </summary>
    Private Const ex_COL_SHIP_QUANT As String = "COL_SHIP_QUANT"
    Private Const ex_COL_SHIP_AMOUNT_ORIGNL_PRICE As String = "COL_SHIP_AMOUNT_ORIGNL_PRICE"
    Private Const ex_COL_SHIP_ORDER_DATE As String = "COL_SHIP_ORDER_DATE"
    Private Const ex_COL_SHIP_FINL_DELV_CD As String = "COL_SHIP_FINL_DELV_CD"

    ''' <summary>
    ''' 出荷：最終納品場所名
    ''' </summary>
    ''' <remarks></remarks>
    Private Const ex_COL_SHIP_FINL_DELV_NAME As String = "COL_SHIP_FINL_DELV_NAME"
    Private Const ex_COL_SHIP_FINL_DELV_KANA As String = "COL_SHIP_FINL_DELV_KANA"
    Private Const ex_COL_SHIP_DIRCT_DELV_CD As String = "COL_SHIP_DIRCT_DELV_CD"
    Private Const ex_COL_SHIP_DIRCT_DELV_NAME As String = "COL_SHIP_DIRCT_DELV_NAME"
    Private Const ex_COL_SHIP_DIRCT_DELV_KANA As String = "COL_SHIP_DIRCT_DELV_KANA"
    Private Const ex_COL_SHIP_ROUTE_CD As String = "COL_SHIP_ROUTE_CD"

    '----------------------------------------------------------------------
    '   共通メンバー
    '----------------------------------------------------------------------
    Private chainMode As Integer

    '----------------------------------------------------------------------
    '   特定チェーン向け追加項目
    '----------------------------------------------------------------------
    Private Const ex_SCHEMA_VAR_MEASURE_CD As String = "SCHEMA_VAR_MEASURE_CD"
    ''' <summary>
    ''' The columns under these tags are copied only when CHAIN_CODE equals the fixed chain code
    ''' tested in getDBDiffDataDataSet. SCHEMA_ tags name report columns, COL_ tags receipt columns,
    ''' and COL_SHIP_ tags order columns.
    ''' </summary>
    Private Const ex_SCHEMA_TAXTYPE_CD As String = "SCHEMA_TAXTYPE_CD"
    Private Const ex_SCHEMA_TAX_RATE As String = "SCHEMA_TAX_RATE"
    Private Const ex_SCHEMA_MINOR_CATEG As String = "SCHEMA_MINOR_CATEG"
    Private Const ex_SCHEMA_DETAIL_CATEG As String = "SCHEMA_DETAIL_CATEG"
    Private Const ex_SCHEMA_SUPP_ITEM_CD As String = "SCHEMA_SUPP_ITEM_CD"
    ''' <summary>
    ''' Receipt-side source columns for the chain-only report columns, read from receipt rows in the
    ''' first output loop.
    ''' </summary>
    Private Const ex_COL_VAR_MEASURE_CD As String = "COL_VAR_MEASURE_CD"
    Private Const ex_COL_TAXTYPE_CD As String = "COL_TAXTYPE_CD"
    Private Const ex_COL_TAX_RATE As String = "COL_TAX_RATE"
    Private Const ex_COL_MINOR_CATEG As String = "COL_MINOR_CATEG"
    Private Const ex_COL_DETAIL_CATEG As String = "COL_DETAIL_CATEG"
    Private Const ex_COL_SUPP_ITEM_CD As String = "COL_SUPP_ITEM_CD"
    ''' <summary>
    ''' Order-side source columns for the chain-only report columns, read only when order-only rows
    ''' are written.
    ''' </summary>
    Private Const ex_COL_SHIP_VAR_MEASURE_CD As String = "COL_SHIP_VAR_MEASURE_CD"
    Private Const ex_COL_SHIP_TAXTYPE_CD As String = "COL_SHIP_TAXTYPE_CD"
    Private Const ex_COL_SHIP_TAX_RATE As String = "COL_SHIP_TAX_RATE"
    Private Const ex_COL_SHIP_MINOR_CATEG As String = "COL_SHIP_MINOR_CATEG"
    Private Const ex_COL_SHIP_DETAIL_CATEG As String = "COL_SHIP_DETAIL_CATEG"
    Private Const ex_COL_SHIP_SUPP_ITEM_CD As String = "COL_SHIP_SUPP_ITEM_CD"

    ''' <summary>
    ''' チェーン情報のチェーンコード（スーパーの識別に使用）
    ''' </summary>
    ''' <remarks></remarks>
    Private chainCode As String

    ''' <summary>
    ''' ユーザーコード
    ''' </summary>
    ''' <remarks></remarks>
    Private userCode As String

    ''' <summary>
    ''' When this is 16001, both output loops also copy the payer, buyer and seller GLNs, the
    ''' ship-location code and GLN, the GTIN and the item code type. It defaults to 0, so those
    ''' columns are skipped unless the caller sets it before CreateDiffDataSet.
    ''' </summary>
    Public Property CHAIN_MODE() As Integer
        Get
            Return Me.chainMode
        End Get
        Set(ByVal Value As Integer)
            Me.chainMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Compared with a fixed chain code in CreateDiffDataSet and getDBDiffDataDataSet. On a match,
    ''' the receipt query gets AL_CHAIN_CD and AL_USER_CD and the tax and category columns are
    ''' copied. It is Nothing until set, which never matches.
    ''' </summary>
    Public Property CHAIN_CODE() As String
        Get
            Return Me.chainCode
        End Get
        Set(ByVal Value As String)
            Me.chainCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the receipt-side read as AL_USER_CD, and only when CHAIN_CODE matches the fixed
    ''' chain code.
    ''' </summary>
    Public Property USER_CODE() As String
        Get
            Return Me.userCode
        End Get
        Set(ByVal Value As String)
            Me.userCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the print-process object used for both database reads and the screen controller used
    ''' for every tag lookup. The chain properties are not set here, so they keep their defaults
    ''' until the caller assigns them.
    ''' </summary>
    Public Sub New(ByRef paraPrintProc As clsPrintOutProc, ByVal paraScr As IT2ScreenCtl.clsScreenCtl)
        printProc = paraPrintProc
        scr = paraScr
    End Sub

    ''' <summary>
    ''' データ抽出および帳票出力用データセットを作成する.
    ''' </summary>
    ''' <param name="returnDs">引数参照用DataSet</param>
    ''' <param name="strXsdFile">XSDファイル名</param>
    ''' <param name="Whash">抽出用パラメータ</param>
    ''' <returns>True:正常終了 False:異常終了</returns>
    ''' <remarks></remarks>
    Public Function CreateDiffDataSet(ByRef returnDs As DataSet, ByVal strXsdFile As String, ByVal Whash As IT2CommonLib.IT2EXHashTable) As Boolean
        ' Any exception from the lookups, the reads or the merge is caught below, shown in a
        ' message box and turned into False, so callers receive only True or False.
        Try

            Dim OrderDs As New DataSet
            Dim AcceptDs As New DataSet
            Dim utXSDStr As String = String.Empty
            ' shipHash receives only the match-key parameters copied below; every other search
            ' parameter is used by the receipt-side read alone.
            Dim shipHash As New IT2CommonLib.IT2EXHashTable
            Dim acceptHash As New IT2CommonLib.IT2EXHashTable

            'Whash -> shipHash,acceptHashへの項目移送
            If Whash.Count <> 0 Then
                ' Each Whash key is compared with "@" or "@@" plus the extra value of a
                ' receipt-side match-key tag. A match is re-added under the same prefix plus the
                ' extra value of the matching order-side tag, keeping the item. For example, "@"
                ' plus the value of MATCH_SEARCH_KEY_1 becomes "@" plus the value of
                ' MATCH_SEARCH_KEY_SHIP_1. The second-key cases also carry getAddInfo; entries
                ' that match no case are not copied.
                For index As Integer = 0 To Whash.Count - 1
                    Select Case Whash.getKey(index).ToString
                        Case "@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_1) '2012.11.20仕様変更にて追加
                            shipHash.Add("@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_1), Whash.getItem(index).ToString) 'スクリーン・DBキー項目交換…shipHashに入る
                        Case "@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_2)
                            shipHash.Add("@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_2), Whash.getItem(index).ToString, Whash.getAddInfo(index).ToString) 'スクリーン・DBキー項目交換…shipHashに入る
                        Case "@@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_2)
                            shipHash.Add("@@" & scr.getExtraValue(ex_MATCH_SEARCH_KEY_SHIP_2), Whash.getItem(index).ToString, Whash.getAddInfo(index).ToString) 'スクリーン・DBキー項目交換…shipHashに入る
                    End Select
                Next
            End If
            ' The receipt-side read uses the caller's full parameter set, including the match keys
            ' under their receipt-side names.
            acceptHash = Whash

            '受領キー項目のStatus値を取得する。
            If acceptHash.ContainsKey("@" & scr.getExtraValue(ex_DIFF_STATUS_COL)) Then
                userSelectDiffType = acceptHash.Item("@" & scr.getExtraValue(ex_DIFF_STATUS_COL)).ToString
                acceptHash.Remove("@" & scr.getExtraValue(ex_DIFF_STATUS_COL))
            Else
                userSelectDiffType = String.Empty
            End If

            ' returnDs is replaced with a new dataset whose tables and columns come from the XSD
            ' file, and the SCHEMA_ tags must name columns of its first table. Once this line has
            ' run, the caller holds this dataset even if False is returned later.
            returnDs = New DataSet
            returnDs.ReadXmlSchema(strXsdFile)

            '発注側DB参照
            Call printProc.getDBdata(scr.getExtraValue(ex_DB_KEY_NAME_SHIP), OrderDs, True, True, shipHash)

            '受領側DB参照　検索項目となりうる"構造＋パラメタ"のClass内部保持は出来ず。お手数ですがパラメタを渡す。
            If Me.CHAIN_CODE = "7000000000003" Then

                ' 特定チェーンの場合は取引先マスタに存在する全ユーザーを抽出する
                acceptHash.Add("AL_CHAIN_CD", Me.CHAIN_CODE)
                ' For the fixed chain code, the receipt read adds the chain and user codes to the
                ' parameters and passes False, False, where the other branch passes True, True.
                acceptHash.Add("AL_USER_CD", Me.USER_CODE)
                Call printProc.getDBdata(scr.getExtraValue(ex_DB_KEY_NAME), AcceptDs, False, False, acceptHash)     '仕入ヘッダー、仕入明細
            Else
                Call printProc.getDBdata(scr.getExtraValue(ex_DB_KEY_NAME), AcceptDs, True, True, acceptHash)     '仕入ヘッダー、仕入明細
            End If

            ' Both reads must have produced a first table. With no rows on either side no merge
            ' takes place, False is returned, and returnDs holds only the empty schema.
            If OrderDs.Tables(0).Rows.Count = 0 AndAlso _
                AcceptDs.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            '現品：レコードキー情報のExtraTag(接頭辞)
            Call getMatchingKeyInfo(Me.recKeyHash, Me.c_KEY_ITEM_SHI_REC_COUNT, Me.c_KEY_ITEM_SHIP, Me.c_KEY_ITEM_ACCEPT)

            ' getMatchingKeyInfo has to run first, because every order-side filter built during
            ' the merge is read from recKeyHash, which that call fills.
            Call getDBDiffDataDataSet(returnDs, OrderDs, AcceptDs)

            OrderDs = Nothing
            AcceptDs = Nothing

            Return True

        Catch ex As Exception
            ' The message shows the error text and stack trace, then False tells the caller no
            ' report data was produced.
            MsgBox("出荷受領差異確認リスト出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 出荷受領差異確認リスト　帳票出力用データセット作成処理
    ''' </summary>
    ''' <param name="mainDs">本体データセット</param>
    ''' <param name="orderDs">発注側データセット</param>
    ''' <param name="acceptDs">納品側データセット</param>
    ''' <remarks></remarks>
    Private Sub getDBDiffDataDataSet(ByRef mainDs As DataSet, _
                                   ByVal orderDs As DataSet, _
                                   ByVal acceptDs As DataSet)

        ' Walks the receipt rows in table order and treats a change of slip number from the
        ' previous row as the start of a new slip. It then writes the order rows that no receipt
        ' row matched on its own. Errors are rewrapped with the original message and stack trace
        ' and rethrown to CreateDiffDataSet.
        Try
            '　発注側検索用 配列
            Dim OrderDr() As DataRow = Nothing

            '　検索用SQl文
            Dim orderSearchWhere As String = String.Empty

            '伝票番号
            Dim tradeNumNo As String = String.Empty

            ' Slip number of the previous receipt row. Starting empty makes the first row compute
            ' the slip code, unless that row's own slip number is also empty, in which case
            ' diffType stays at its initial 0.
            Dim brkTadeNumCd As String = String.Empty

            '　発注側レコード
            Dim orderDataRow As DataRow = Nothing
            Dim NewRow As DataRow = Nothing

            '　発注側レコード検索結果
            Dim result1 As Boolean = False

            ' Difference code for the current slip. It is recomputed only when the slip number
            ' changes, so every detail row of a slip carries the code decided on that slip's first
            ' row.
            Dim diffType As Integer = 0

            ' Slip-level totals, read only when a slip starts with a unique match; only the two
            ' original-price totals decide the code.
            Dim shipQuantTotal, shipUnitWeightTotal, shipAmountOrignlPriceTotal, shipAmountSellPriceTotal As Decimal
            Dim acceptQuantTotal, acceptUnitWeightTotal, acceptAmountOrignlPriceTotal, acceptAmountSellPriceTotal As Decimal

            shipQuantTotal = 0
            shipUnitWeightTotal = 0
            shipAmountOrignlPriceTotal = 0
            shipAmountSellPriceTotal = 0

            acceptQuantTotal = 0
            acceptUnitWeightTotal = 0
            acceptAmountOrignlPriceTotal = 0
            acceptAmountSellPriceTotal = 0

            'クロス結合用　フラグ初期化
            orderDs.Tables(0).Columns.Add(New DataColumn("MATCH_FLAG", GetType(Int32)))

            ' The MATCH_FLAG column added just above stays DBNull on each order row until a
            ' receipt row matches that row alone, and the final "MATCH_FLAG IS NULL" select relies
            ' on this. The column is added to the caller's order table, and adding it a second
            ' time to the same table would throw on the duplicate name, so this runs once per
            ' order dataset.
            For Each acceptDataRow As DataRow In acceptDs.Tables(0).Rows
                ' Slip number of this receipt row, read as text through DB2String and compared
                ' with brkTadeNumCd below.
                tradeNumNo = FuncDs.DB2String(acceptDataRow.Item(scr.getExtraValue(ex_KEY_TRADE_NUMBER)))
                result1 = False

                ' Rebuilds the Select filter from this receipt row's key column values; see
                ' getOrderDataSelectSQL for the expression format.
                Call getOrderDataSelectSQL(orderSearchWhere, acceptDataRow, Me.recKeyHash)

                '件数確認
                OrderDr = orderDs.Tables(0).Select(orderSearchWhere)

                '発注側と納品側両方に　存在する場合の処理
                If OrderDr.Length = 0 OrElse OrderDr.Length > 1 Then
                    ' No match and several matches are handled the same way: no order row is
                    ' attached, the ship values are written as 0, and result1 sets the slip code
                    ' to 2 if this row starts a slip. Order rows that matched more than once keep
                    ' a null MATCH_FLAG, so they are also written later as order-only rows.
                    orderDataRow = Nothing
                    result1 = True
                Else
                    '1件の時
                    orderDataRow = OrderDr(0)
                    ' A unique match is flagged so this order row is left out of the order-only
                    ' output at the end; AcceptChanges then commits the edit on that row.
                    orderDataRow("MATCH_FLAG") = 1
                    orderDataRow.AcceptChanges()
                End If

                ' Only the first receipt row of each slip sets diffType, and later rows with the
                ' same slip number keep it even if their own match differs. Example: slip A has
                ' rows 1 and 2; row 1 matches uniquely with totals 1000 and 1000, giving 0; row 2
                ' finds no order row but is still written with 0.
                If brkTadeNumCd <> tradeNumNo Then
                    If result1 = True Then
                        diffType = 2
                    Else
                        ' Totals are read from the uniquely matched order row and from this
                        ' receipt row. Example: order total 1500 with receipt total 1500 gives 0,
                        ' while 1500 with 1450 gives 9; the quantity, weight and sell-price totals
                        ' do not change the code.
                        shipQuantTotal = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_QUANT_TOTAL)))
                        shipUnitWeightTotal = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_UNIT_WEIGHT_TOTAL)))
                        shipAmountOrignlPriceTotal = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)))
                        shipAmountSellPriceTotal = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_SELL_PRICE_TOTAL)))

                        acceptQuantTotal = Me.GetDecimalItem(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_QUANT_TOTAL)))
                        acceptUnitWeightTotal = Me.GetDecimalItem(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_UNIT_WEIGHT_TOTAL)))
                        acceptAmountOrignlPriceTotal = Me.GetDecimalItem(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL)))
                        acceptAmountSellPriceTotal = Me.GetDecimalItem(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_AMOUNT_SELL_PRICE_TOTAL)))

                        ' The values compare as Decimal after GetDecimalItem, which maps null or
                        ' unparsable text to 0, so a null total on one side equals a zero or null
                        ' total on the other.
                        If shipAmountOrignlPriceTotal = acceptAmountOrignlPriceTotal Then
                            diffType = 0
                        Else
                            diffType = 9
                        End If
                    End If
                End If

                ' A receipt row is written when the filter is empty or equals the slip's code as
                ' text. Order-only rows, which carry code "1", are handled after this loop.
                If userSelectDiffType = diffType.ToString OrElse userSelectDiffType = String.Empty Then

                    'DS構造作成
                    NewRow = mainDs.Tables(0).NewRow()
                    '納品側帳票レイアウトが表示される方向で作成する。
                    'ヘッダー作成
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_PAYER_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_PAYER_CD)))
                    ' Header and detail text columns all come from the receipt row through
                    ' DB2String, so the report row follows the receipt side even when an order row
                    ' was matched.
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_CLAIM_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_CLAIM_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_BUYER_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_NAME)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_BUYER_NAME)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SELLER_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_NAME)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SELLER_NAME)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_CD)))
                    ' Code written as its decimal text, matching the strings compared in the
                    ' filter check above.
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIFF_TYPE)) = diffType.ToString
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRANS_OWNERSHIP_DATE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TRANS_OWNERSHIP_DATE)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRADE_NUMBER)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TRADE_NUMBER)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ADD_TRADE_NUMBER)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ADD_TRADE_NUMBER)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_DATE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_FINL_DELV_DATE)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_CATEG_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ORDER_CATEG_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_GOODS_CATEG_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_GOODS_CATEG_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_MAJOR_CATEG)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_MAJOR_CATEG)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_FREE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_FREE)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRADETYPE_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TRADETYPE_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_LINE_NO)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_LINE_NO)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_ITEM_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ORDER_ITEM_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_NAME)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ITEM_NAME)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ADD_LINE_NO)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ADD_LINE_NO)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_SPEC_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ITEM_SPEC_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_BUYER_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SELLER_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ITEM_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_SPEC)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ITEM_SPEC)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_DATE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ORDER_DATE)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_FINL_DELV_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_NAME)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_FINL_DELV_NAME)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_FINL_DELV_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_DIRCT_DELV_CD)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_NAME)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_DIRCT_DELV_NAME)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_KANA)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_DIRCT_DELV_KANA)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ROUTE_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ROUTE_CD)))

                    ' Only CHAIN_MODE 16001 fills these GLN, ship-location, GTIN and item code
                    ' type columns; in other modes they keep the new row's defaults.
                    If Me.CHAIN_MODE = 16001 Then
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_PAYER_GLN)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_PAYER_GLN)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_GLN)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_BUYER_GLN)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_GLN)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SELLER_GLN)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIPLOC_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIPLOC_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIPLOC_GLN)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIPLOC_GLN)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_GTIN)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_GTIN)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_CD_TYPE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_ITEM_CD_TYPE)))
                    End If

                    '-----------------------------------------------
                    '   特定チェーン対応
                    '-----------------------------------------------
                    If Me.CHAIN_CODE = "7000000000003" Then
                        ' Chain-only columns copied from the receipt row when CHAIN_CODE matches
                        ' the fixed chain code.
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_VAR_MEASURE_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_VAR_MEASURE_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_TAXTYPE_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TAXTYPE_CD)))
                        ' The tax rate is assigned only when the receipt value is non-empty; an
                        ' empty value leaves the report column at the new row's default instead of
                        ' storing an empty string.
                        If FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TAX_RATE))) <> "" Then
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_TAX_RATE)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_TAX_RATE)))
                        End If
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_MINOR_CATEG)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_MINOR_CATEG)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_DETAIL_CATEG)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_DETAIL_CATEG)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SUPP_ITEM_CD)) = FuncDs.DB2String(acceptDataRow.Item(Me.scr.getExtraValue(ex_COL_SUPP_ITEM_CD)))
                    End If

                    '出荷側DataRow存在チェック
                    If IsNothing(orderDataRow) Then
                        'ない場合
                        '出荷数		null or 0		
                        '出荷単価		null or 0		
                        '出荷金額	single	{qty * unit price}	null or 0
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_QUANT)) = 0
                        ' With no single order row, the ship quantity, unit price and total are
                        ' written as 0, so zero ship values cover both the none-found case and the
                        ' several-found case.
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE)) = 0
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)) = 0
                    Else
                        '参照してきたデータを設定する。

                        '出荷数		opq		
                        '出荷単価		opu		
                        '出荷金額	single	（参照してきたDB値、そのままを設定）		
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_QUANT)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_QUANT)))
                        ' With a unique match, the order-side quantity, unit price and total are
                        ' copied as read, each converted through GetDecimalItem.
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)))
                    End If

                    '受領数	opq			1
                    '受領単価	opu			0
                    '受領金額	none	（納品Dsから参照してきた値を設定）		全金額納品Ds
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ACCEPT_QUANT)) = Me.GetDecimalItem(acceptDataRow.Item(scr.getExtraValue(ex_COL_ACCEPT_QUANT)))
                    ' Receipt quantity and unit price come from the receipt row; the receipt total
                    ' uses the same total column that the slip comparison read.
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE)) = Me.GetDecimalItem(acceptDataRow.Item(scr.getExtraValue(ex_COL_ACCEPT_AMOUNT_ORIGNL_PRICE)))
                    NewRow.Item(scr.getExtraValue(ex_SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE_TOTAL)) = Me.GetDecimalItem(acceptDataRow.Item(scr.getExtraValue(ex_COL_AMOUNT_ORIGNL_PRICE_TOTAL)))

                    ' Rows are added and committed one at a time, so every report row ends in the
                    ' Unchanged state.
                    mainDs.Tables(0).Rows.Add(NewRow)
                    mainDs.Tables(0).AcceptChanges()
                End If
                ' Set after the filter check, so a filtered-out row still counts as the start of
                ' its slip, and the next row with the same number does not recompute the code.
                brkTadeNumCd = tradeNumNo
            Next

            ' Order rows whose MATCH_FLAG is still null were never the only match of any receipt
            ' row; these are the order-only rows.
            OrderDr = orderDs.Tables(0).Select("MATCH_FLAG IS NULL")

            'Rowが残っていたら発注側出力処理
            If OrderDr.Length > 0 Then

                '出力項目が「全て」か「発注のみ」選択されているとき
                If userSelectDiffType = "1" OrElse userSelectDiffType = String.Empty Then

                    ' Order-only rows are written only when the filter is "1" or empty. Each gets
                    ' code "1", all text and ship values from the order row, and 0 for receipt
                    ' quantity and unit price.
                    For brkOrderDr As Integer = 0 To OrderDr.Length - 1
                        orderDataRow = OrderDr(brkOrderDr)

                        '帳票ヘッダ情報
                        NewRow = mainDs.Tables(0).NewRow()
                        '納品側帳票レイアウトが表示される方向で作成する。
                        '帳票タイトル
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_PAYER_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_PAYER_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_CLAIM_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_CLAIM_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_BUYER_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_NAME)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_BUYER_NAME)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SELLER_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_NAME)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SELLER_NAME)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SHIP_CD)))
                        ' Fixed code "1" marks a row built from the order side alone; it is the
                        ' value a user filter of "1" selects.
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIFF_TYPE)) = "1"
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRANS_OWNERSHIP_DATE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TRANS_OWNERSHIP_DATE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRADE_NUMBER)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TRADE_NUMBER)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ADD_TRADE_NUMBER)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ADD_TRADE_NUMBER)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_DATE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_FINL_DELV_DATE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_CATEG_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ORDER_CATEG_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_GOODS_CATEG_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_GOODS_CATEG_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_MAJOR_CATEG)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_MAJOR_CATEG)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_FREE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_FREE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_TRADETYPE_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TRADETYPE_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_LINE_NO)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_LINE_NO)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_ITEM_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ORDER_ITEM_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_NAME)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ITEM_NAME)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ADD_LINE_NO)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ADD_LINE_NO)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_SPEC_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ITEM_SPEC_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_QUANT)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_QUANT)))
                        ' No receipt row exists for this order row, so the receipt quantity and
                        ' unit price are written as 0.
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ACCEPT_QUANT)) = 0
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)) = Me.GetDecimalItem(orderDataRow.Item(scr.getExtraValue(ex_COL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ACCEPT_AMOUNT_ORIGNL_PRICE)) = 0
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_BUYER_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SELLER_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ITEM_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_SPEC)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ITEM_SPEC)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ORDER_DATE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ORDER_DATE)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_FINL_DELV_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_NAME)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_FINL_DELV_NAME)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_FINL_DELV_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_FINL_DELV_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_DIRCT_DELV_CD)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_NAME)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_DIRCT_DELV_NAME)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_DIRCT_DELV_KANA)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_DIRCT_DELV_KANA)))
                        NewRow.Item(scr.getExtraValue(ex_SCHEMA_ROUTE_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ROUTE_CD)))
                        ' Same CHAIN_MODE 16001 rule as the receipt loop, reading the order-side
                        ' GLN, location, GTIN and item code type columns.
                        If Me.CHAIN_MODE = 16001 Then
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_PAYER_GLN)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_PAYER_GLN)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_BUYER_GLN)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_BUYER_GLN)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_SELLER_GLN)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SELLER_GLN)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIPLOC_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SHIPLOC_CD)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_SHIPLOC_GLN)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SHIPLOC_GLN)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_GTIN)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_GTIN)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_ITEM_CD_TYPE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_ITEM_CD_TYPE)))
                        End If

                        '-----------------------------------------------
                        '   特定チェーン対応
                        '-----------------------------------------------
                        If Me.CHAIN_CODE = "7000000000003" Then
                            ' Chain-only columns taken from the order row when CHAIN_CODE matches
                            ' the fixed chain code.
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_VAR_MEASURE_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_VAR_MEASURE_CD)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_TAXTYPE_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TAXTYPE_CD)))
                            ' The same rule as the receipt loop: an empty order-side tax rate
                            ' leaves the report column at the new row's default.
                            If FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TAX_RATE))) <> "" Then
                                NewRow.Item(scr.getExtraValue(ex_SCHEMA_TAX_RATE)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_TAX_RATE)))
                            End If
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_MINOR_CATEG)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_MINOR_CATEG)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_DETAIL_CATEG)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_DETAIL_CATEG)))
                            NewRow.Item(scr.getExtraValue(ex_SCHEMA_SUPP_ITEM_CD)) = FuncDs.DB2String(orderDataRow.Item(Me.scr.getExtraValue(ex_COL_SHIP_SUPP_ITEM_CD)))
                        End If

                        ' Each order-only row is committed as it is added, as in the receipt loop.
                        mainDs.Tables(0).Rows.Add(NewRow)
                        mainDs.Tables(0).AcceptChanges()
                    Next

                End If

            End If

        Catch ex As Exception
            ' Wraps the message and stack trace in a new exception, which CreateDiffDataSet
            ' catches and reports.
            Throw New Exception("出荷受領差異確認データ結合エラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' 納品側DBよりDataTableを参照する為の SelectSQL文作成処理
    ''' </summary>
    ''' <param name="strSQL"></param>
    ''' <param name="dr"></param>
    ''' <param name="KeyHash"></param>
    ''' <remarks></remarks>
    Private Sub getOrderDataSelectSQL(ByRef strSQL As String, _
                                  ByVal dr As DataRow, _
                                      ByVal KeyHash As IT2CommonLib.IT2EXHashTable)
        '発注側 大項目レコードキーによる検索
        Try
            ' Builds a DataTable.Select expression that ANDs one condition per key pair and
            ' returns it through the ByRef strSQL, which is cleared at the start of each call.
            strSQL = String.Empty

            ' Conditions follow the order of KeyHash entries. An empty hash leaves strSQL empty,
            ' and Select with an empty expression returns every row, so the match is then unique
            ' only when the order table has exactly one row.
            For index As Integer = 0 To KeyHash.Count - 1
                If index > 0 Then
                    strSQL &= "AND "
                End If
                ' An empty receipt value matches an order column that is empty or null. Example:
                ' order column K1 paired with an empty receipt value gives "(K1 = '' OR K1 IS
                ' NULL)".
                If FuncDs.DB2String(dr.Item(KeyHash.getItem(index).ToString)) = "" Then
                    strSQL &= "(" & KeyHash.getKey(index).ToString & " = '' OR " & KeyHash.getKey(index).ToString & " IS NULL)"
                Else
                    ' Single quotes are doubled for the literal, so the value A'B becomes 'A''B'.
                    ' Two pairs with an empty first value and 12345 second give "(K1 = '' OR K1 IS
                    ' NULL)AND K2 = '12345' ".
                    strSQL &= KeyHash.getKey(index).ToString & " = '" & Replace(FuncDs.DB2String(dr.Item(KeyHash.getItem(index).ToString)), "'", "''") & "' "
                End If
            Next

        Catch ex As Exception
            ' Rethrows with the message and stack trace; the caller's handler wraps it again.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' レコードキー情報取得
    ''' </summary>
    ''' <param name="keyHash">記録先HashTable</param>
    ''' <param name="keyCountExtra">レコードキー件数が記載されたExtraTag</param>
    ''' <param name="keyExtra1">KeyのExtraTag</param>
    ''' <param name="keyExtra2">ValueのExtraTag</param>
    ''' <remarks></remarks>
    Private Sub getMatchingKeyInfo(ByRef keyHash As IT2CommonLib.IT2EXHashTable, _
                                   ByVal keyCountExtra As String, _
                                   ByVal keyExtra1 As String, _
                                   ByVal keyExtra2 As String)
        ' The pair count comes from the extra value of keyCountExtra through GetIntegerItem, so a
        ' missing or non-numeric count gives 0 and an empty hash. Example: a count of "2" gives
        ' two pairs, keyed by the values of KEY_ITEM_SHIP_1 and KEY_ITEM_SHIP_2 and holding the
        ' values of KEY_ITEM_ACCEPT_1 and KEY_ITEM_ACCEPT_2.
        Try
            'レコードキー情報の件数を取得
            Dim keyCount As Integer = GetIntegerItem(scr.getExtraValue(keyCountExtra))

            'HashTableの初期化
            keyHash = New IT2CommonLib.IT2EXHashTable

            'レコードキー情報の数だけ繰り返す
            For index As Integer = 1 To keyCount
                ' Tag indexes start at 1. The hash passed ByRef was just replaced with a new one,
                ' so the field receives only this call's pairs and none left from earlier calls.
                keyHash.Add(scr.getExtraValue(keyExtra1 & index), scr.getExtraValue(keyExtra2 & index))
            Next
        Catch ex As Exception
            ' Rethrows with the message and stack trace, which CreateDiffDataSet shows in its
            ' message box.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' 数値項目取得
    ''' </summary>
    ''' <param name="obj">数値が格納されたobj</param>
    ''' <returns>数値項目</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        ' DBNull gives 0. Other values are converted with CStr and parsed with Decimal.TryParse
        ' under the current culture, so "12.50" gives 12.50 and "" or "abc" give 0. Any conversion
        ' exception also yields 0, so callers never receive an error from this helper.
        Try
            Dim rtn As Decimal = 0

            If IsDBNull(obj) Then Return 0
            ' rtn is kept only when the parse succeeds; the fall-through below returns 0 for text
            ' that does not parse.
            If Decimal.TryParse(CStr(obj), rtn) Then Return rtn

            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' 数値項目取得
    ''' </summary>
    ''' <param name="obj">数値が格納されたobj</param>
    ''' <returns>数値項目</returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' Same rules as GetDecimalItem, but Integer.TryParse with default styles rejects decimals,
        ' so "3" gives 3 while "3.5", "", DBNull and any failure give 0.
        Try
            Dim rtn As Integer = 0

            If IsDBNull(obj) Then Return 0
            ' A successful parse returns the count; getMatchingKeyInfo then loops from 1 up to
            ' this value.
            If Integer.TryParse(CStr(obj), rtn) Then Return rtn

            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
