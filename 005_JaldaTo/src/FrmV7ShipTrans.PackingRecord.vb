' Builds one CSV line for shipment confirmation from an order row and a packing row, and picks the
' columns by a one-letter record type. The single function, SetPackingRecord, selects a branch for
' types A through F and starts the line with that type letter. It then appends each column by
' joining makeCSVColumn results in a fixed order. Values come from dr (columns prefixed OL_ and
' OD_) and from packDr (columns prefixed PI_ or PR_), and ClsFuncDataSet.DB2String turns each one
' into text, with date columns given a yyyyMMdd pattern. Nothing is kept between calls, so each
' call depends only on its three arguments.
Imports IT2CommonLib
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2DBCtl
Imports IT2History
Imports IT2Logger
Imports CyveVex
Imports SelsaRex
Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2Communication
Imports GrapeCity.Win.MultiRow


''' <summary>
''' V7出荷データ連携用フォームの一部分を定義します。
''' </summary>
''' <remarks></remarks>
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "メソッド"

#Region "出荷確定処理"


    ''' <summary>
    ''' 出荷確定処理用行データを作成します。
    ''' </summary>
    ''' <param name="RecIndent">出荷データレコード区分</param>
    ''' <param name="dr">出荷データレコード</param>
    ''' <param name="packDr">梱包データレコード</param>
    ''' <returns>作成した行データ</returns>
    ''' <remarks>OL(C)に対応するデータソースをPIに設定する必要あり</remarks>
    Private Function SetPackingRecord(ByVal RecIndent As String, ByVal dr As DataRow, ByVal packDr As DataRow) As String

        ' The Catch only rethrows, so any exception raised while building the line reaches the
        ' caller unchanged. For example, asking dr or packDr for a column name its table lacks
        ' makes DataRow.Item throw, and that exception passes straight up. No partial line is ever
        ' returned.
        Try

            ' A new ClsFuncDataSet is created on every call and is used only for DB2String
            ' conversions. Every value from either row goes through it before it is handed to
            ' makeCSVColumn. Date columns use the overload that also takes the "yyyyMMdd" pattern.
            Dim Db2Func As ClsFuncDataSet = New ClsFuncDataSet
            ' strSetData is assigned only inside the Case branches. If RecIndent is none of A to
            ' F, no branch runs, the variable keeps its default of Nothing, and Nothing is
            ' returned instead of a line.
            Dim strSetData As String

            ' Each branch rebuilds strSetData from scratch, with the type letter as its first
            ' column, and then appends one column at a time. The line is a plain join of columns,
            ' so adding, removing or reordering a single makeCSVColumn call moves the position of
            ' every later column in that record type. Every call passes 0 as the second argument.
            Select Case RecIndent
                ' Type A holds header-level data: bill-to, orderer, ship-to and ship-from from dr,
                ' then the invoice-attachment contact from packDr, then delivery dates, the summed
                ' packing count and transport codes. For this type packDr must carry PI_PERSON,
                ' PI_PERSON_KANA, PI_TEL, PI_FAX, PI_SHIP_DATE and PI_PACKING_SUM, or reading them
                ' throws.
                Case "A"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("A", 0)

                    '請求先コード[3:18]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CLAIM_CD")), 0)

                    '請求先GLN[4:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CLAIM_GLN")), 0)

                    '請求先名称[5:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CLAIM_NAME")), 0)

                    '請求先カナ名称[6:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CLAIM_KANA")), 0)

                    '発注者コード[7:18]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SELLER_CD")), 0)

                    '発注者GLN[8:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SELLER_GLN")), 0)

                    '発注者名称[9:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SELLER_NAME")), 0)

                    '発注者カナ名称[10:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SELLER_KANA")), 0)

                    '発注者支店[11:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SELLER_BRANCH")), 0)

                    '出荷先コード[12:18]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SHIP_CD")), 0)

                    '出荷元コード[13:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SHIPFROM_CD")), 0)

                    '送り状添付[14]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_PERSON")), 0)

                    '送り状添付カナ[15]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_PERSON_KANA")), 0)

                    '送り状添付電話番号[16]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_TEL")), 0)

                    '送り状添付FAX番号[17]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_FAX")), 0)


                    '直送先コード[18:18]
                    Select Case Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_CD"))
                        ' When the direct-delivery code text is empty, all four direct-delivery
                        ' columns (code, GLN, name, kana) are still written as empty values. This
                        ' keeps the A line at the same column count, so the date columns that
                        ' follow stay in place. Any name, kana or GLN that dr holds is ignored in
                        ' this case.
                        Case String.Empty
                            '直送先コードが未設定の場合
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '直送先GLN[19:13]
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '直送先名称[20:40]
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '直送先カナ名称[21:40]
                            strSetData = strSetData & makeCSVColumn("", 0)

                        ' When a code is present, the code, name and kana are copied from dr as
                        ' they are. Only the GLN gets the special handling below.
                        Case Else
                            '直送先コードがあった場合
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_CD")), 0)

                            ' An empty direct-delivery GLN is written as the literal "0" instead
                            ' of an empty column, but only when a direct-delivery code exists. For
                            ' example, a row with a code and an empty GLN gives the columns code,
                            ' "0", name, kana in that order. A row with no code gives four empty
                            ' columns.
                            If Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) = String.Empty Then
                                '直送先GLN[19:13]
                                strSetData = strSetData & makeCSVColumn("0", 0)
                            Else
                                '直送先GLN[19:13]
                                strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_GLN")), 0)
                            End If

                            '直送先名称[20:40]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_NAME")), 0)

                            '直送先カナ名称[21:40]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_KANA")), 0)

                    End Select


                    '出荷予定日[22:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_SHIP_DATE"), "yyyyMMdd"), 0)

                    '直送予定日[23:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)

                    '訂正直送日[24:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)

                    '出荷便名[25:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DELV_SHIP_NUMBER")), 0)

                    '集約合計数量[26:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_PACKING_SUM")), 0)

                    '配送サービスコード[27:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DELV_SERVICE_CD")), 0)

                    '配送時間帯[28:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DELV_TIME")), 0)

                    '輸送手段[29:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRANSPORT_CD")), 0)


                ' Type B carries the stock-registration buyer and the final delivery destination
                ' from dr, plus the container count from packDr's PI_CONTAINER_NUMBER. It has no
                ' date or conditional columns, so every field is copied straight through
                ' DB2String.
                Case "B"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("B", 0)

                    '納品先の在庫登録コード[30:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_BUYER_CD")), 0)

                    '納品先の在庫登録コード(GLN)[31:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_BUYER_GLN")), 0)

                    '納品先の在庫登録名称[32:70]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_BUYER_NAME")), 0)

                    '納品先の在庫登録カナ名称[33:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_BUYER_KANA")), 0)

                    '最終納品先コード[34:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_CD")), 0)

                    '最終納品先GLN[35:13]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_GLN")), 0)

                    '最終納品先名称[36:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_NAME")), 0)

                    '最終納品先名カナ称[37:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_KANA")), 0)

                    'コンテナ個数[43:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_CONTAINER_NUMBER")), 0)

                ' Type C describes one package. It takes the parent and own package numbers from
                ' packDr's PI_ columns, then the display-space block from dr. After that come the
                ' campaign start date, barcode print flag, two category names, the abbreviation,
                ' and the label free-text name and kana.
                Case "C"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("C", 0)

                    '親梱包番号[44:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_PARENT_PACKAGE_NUMBER")), 0)

                    '梱包通番[45:10]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_PACKAGE_NUMBER")), 0)

                    '商品陳列場所コード[46:11]
                    Select Case Db2Func.DB2String(dr.Item("OL_DISP_SPACE_CD"))
                        ' This follows the same rule as the direct-delivery block. An empty
                        ' display-space code forces the name and kana columns to be empty as well,
                        ' so three columns are written either way. The identical block appears
                        ' again in type E, so any change to this rule must be made in both places
                        ' to keep the two record types consistent.
                        Case String.Empty
                            '商品陳列場所コードが未設定の場合
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '商品陳列場所名[47:20]
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '商品陳列場所カナ名[48:20]
                            strSetData = strSetData & makeCSVColumn("", 0)

                        ' When a code is present, the name and kana are copied unchanged. Empty
                        ' name or kana values get no placeholder, unlike the direct-delivery GLN
                        ' in type A.
                        Case Else
                            '商品陳列場所コードがあった場合
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_CD")), 0)

                            '商品陳列場所名[47:20]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_NAME")), 0)

                            '商品陳列場所カナ名[48:20]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_KANA")), 0)
                    End Select


                    '商品陳列場所用販売開始日[49:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)

                    'バーコード印字[50]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_BAR_PRINT")), 0)

                    '分類名称1(用途)[251:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CATEG_NAME1")), 0)

                    '分類名称2(サイズ)[252:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CATEG_NAME2")), 0)

                    '記号(アルファベット)[253:12]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_REC_ABBR_NAME")), 0)

                    'ラベルフリー領域[XXX:38]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_LABEL_FREE_NAME")), 0)

                    'ラベルフリー領域カナ[XXX:38]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_LABEL_FREE_KANA")), 0)


                ' Type D is the line-item record. From dr it takes the trade number, line number,
                ' order and delivery dates, item codes, four category levels, order codes, order
                ' quantities, prices and the statutory content class. The sell-by date, production
                ' date, lot number, quantity and order-unit count come from packDr's PR_ columns,
                ' so here packDr must be a row that carries those PR_ columns rather than only PI_
                ' ones.
                Case "D"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("D", 0)

                    '取引番号[54:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADE_NUMBER")), 0)

                    '行番号[55:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_LINE_NO")), 0)

                    '出荷指示日[56:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)

                    '納品予定日[57:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    'GTIN[58:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_GTIN")), 0)

                    '発注者商品コード[59:12]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_ITEM_CD")), 0)

                    '供給業者商品コード[60:17]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SUPP_ITEM_CD")), 0)

                    '商品コード識別子[61:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ITEM_CD_TYPE")), 0)

                    '大分類[200:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_MAJOR_CATEG")), 0)

                    '中分類[201:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SUB_MAJOR_CATEG")), 0)

                    '小分類[202:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_MINOR_CATEG")), 0)

                    '細分類[203:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_DETAIL_CATEG")), 0)

                    '賞味期限[62:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_SELL_BY_DATE"), "yyyyMMdd"), 0)

                    '製造年月[63:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0)

                    'ロット番号[64:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_LOT_NUMBER")), 0)

                    '商品分類コード[66:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_GOODS_CATEG_CD")), 0)

                    '発注分類コード[67:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_CATEG_CD")), 0)

                    'EOS種別コード[69:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_EOS_CD")), 0)

                    '取引区分コード[70:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADETYPE_CD")), 0)

                    '発注数量[72:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_QUANT")), 0)

                    '発注単位[73:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT")), 0)

                    '発注単位数量[74:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_QUANT")), 0)

                    '発注単位コード[75:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_CD")), 0)

                    '数量[76:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_QUANT")), 0)

                    '発注単位数[77:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_NUM_OF_ORDER_UNITS")), 0)

                    '原単価[78:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORIGNL_PRICE")), 0)

                    '売価[79:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SELL_PRICE")), 0)

                    '内容量の法定区分[80:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_STATUTO_CLASSIFI_CD")), 0)


                ' Type E starts with the ITF code, package count and items-per-package from
                ' packDr's PI_ columns. Then come the display-space block and campaign date as in
                ' type C, and then the same line-item columns in the same order as type D. For
                ' this type packDr must therefore hold both PI_ and PR_ columns at once.
                Case "E"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("E", 0)

                    'ITF[81:14]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_ITF_CODE")), 0)

                    '商品数[82:5]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_NUM_OF_PACKAGES")), 0)

                    '入数[83:5]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0)


                    '商品陳列場所コード[84:11]
                    Select Case Db2Func.DB2String(dr.Item("OL_DISP_SPACE_CD"))
                        ' An empty display-space code gives three empty columns, the same as in
                        ' type C.
                        Case String.Empty
                            '商品陳列場所コードが未設定の場合
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '商品陳列場所名[85:20]
                            strSetData = strSetData & makeCSVColumn("", 0)

                            '商品陳列場所カナ名[86:20]
                            strSetData = strSetData & makeCSVColumn("", 0)

                        ' When a code is present, the code, name and kana are copied from dr
                        ' unchanged.
                        Case Else
                            '商品陳列場所コードがあった場合
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_CD")), 0)

                            '商品陳列場所名[85:20]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_NAME")), 0)

                            '商品陳列場所カナ名[86:20]
                            strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_DISP_SPACE_KANA")), 0)
                    End Select

                    '商品陳列場所用販売開始日[87:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)

                    '取引番号[88:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADE_NUMBER")), 0)

                    '行番号[89:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_LINE_NO")), 0)

                    '出荷指示日[90:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)

                    '納品予定日[91:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    'GTIN[92:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_GTIN")), 0)

                    '発注者商品コード[93:12]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_ITEM_CD")), 0)

                    '供給業者商品コード[94:17]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SUPP_ITEM_CD")), 0)

                    '商品コード識別子[95:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ITEM_CD_TYPE")), 0)

                    '大分類[207:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_MAJOR_CATEG")), 0)

                    '中分類[208:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SUB_MAJOR_CATEG")), 0)

                    '小分類[209:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_MINOR_CATEG")), 0)

                    '細分類[210:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_DETAIL_CATEG")), 0)

                    '賞味期限[96:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_SELL_BY_DATE"), "yyyyMMdd"), 0)

                    '製造年月[97:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0)

                    'ロット番号[98:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_LOT_NUMBER")), 0)

                    '商品分類コード[100:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_GOODS_CATEG_CD")), 0)

                    '発注分類コード[101:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_CATEG_CD")), 0)

                    'EOS種別コード[103:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_EOS_CD")), 0)

                    '取引区分コード[104:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADETYPE_CD")), 0)

                    '発注数量[106:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_QUANT")), 0)

                    '発注単位[107:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT")), 0)

                    '発注単位数量[108:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_QUANT")), 0)

                    '発注単位コード[109:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_CD")), 0)

                    '数量[110:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_QUANT")), 0)

                    '発注単位数[111:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_NUM_OF_ORDER_UNITS")), 0)

                    '原単価[112:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORIGNL_PRICE")), 0)

                    '売価[113:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SELL_PRICE")), 0)

                    '内容量の法定区分[114:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_STATUTO_CLASSIFI_CD")), 0)


                ' Type F reports a shortage. It takes the stockout quantity, the stockout quantity
                ' in order units and the reason code from packDr's PR_ columns, followed by the
                ' line identifiers, dates, item codes, categories, order-unit fields and prices
                ' from dr. Compared with type D, it leaves out the sell-by date, production date,
                ' lot number, shipped quantity, order-unit count and the statutory content class,
                ' and it ends with the selling price.
                Case "F"
                    'レコード区分[2:1]
                    strSetData = makeCSVColumn("F", 0)

                    '欠品数[115:5]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_STOCKOUT_QUANT")), 0)

                    '欠品数量[116:5]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_STOCKOUT_QUANT_OF_ORDER_UNITS")), 0)

                    '欠品理由コード[117:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(packDr.Item("PR_STOCKOUT_REASON_CODE")), 0)

                    '取引番号[125:40]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADE_NUMBER")), 0)

                    '行番号[126:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_LINE_NO")), 0)

                    '出荷指示日[127:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)

                    '納品予定日[128:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    'GTIN[129:20]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_GTIN")), 0)

                    '発注者商品コード[130:12]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_ITEM_CD")), 0)

                    '供給業者商品コード[131:17]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SUPP_ITEM_CD")), 0)

                    '商品コード識別子[132:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ITEM_CD_TYPE")), 0)

                    '大分類[216:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_MAJOR_CATEG")), 0)

                    '中分類[217:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_SUB_MAJOR_CATEG")), 0)

                    '小分類[218:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_MINOR_CATEG")), 0)

                    '細分類[219:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_DETAIL_CATEG")), 0)

                    '商品分類コード[133:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_GOODS_CATEG_CD")), 0)

                    '発注分類コード[134:2]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_ORDER_CATEG_CD")), 0)

                    'EOS種別コード[136:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_EOS_CD")), 0)

                    '取引区分コード[137:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OL_TRADETYPE_CD")), 0)

                    '発注数量[139:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_QUANT")), 0)

                    '発注単位[140:4]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT")), 0)

                    '発注単位数量[141:6]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_QUANT")), 0)

                    '発注単位コード[142:1]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORDER_UNIT_CD")), 0)

                    '原単価[145:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_ORIGNL_PRICE")), 0)

                    '売価[146:8]
                    strSetData = strSetData & makeCSVColumn(Db2Func.DB2String(dr.Item("OD_SELL_PRICE")), 0)
            End Select

            ' The returned string holds only the joined columns of one record. No line terminator
            ' is added in this function, so the caller decides how the lines are joined.
            Return strSetData

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace. Nothing is logged or cleaned up here.
            Throw

        End Try

    End Function


#End Region


#End Region

End Class
