' Builds one comma-separated packing-link record for the ALVOFEN layout, and the identifier passed
' in picks one of six record layouts, A to F. Each layout is built left to right by appending
' makeCSVColumn output for every numbered field. Order and item values come from the detail row
' dr, packing values come from packDr, and the remaining fields are blanks or fixed literals. Row
' values become text through a ClsFuncDataSet helper, and date columns use the pattern yyyyMMdd.
' The caller chooses which records to request and in what order, and each call returns the text
' for a single record.
#Region "Imports"

Imports IT2CommonLib
Imports IT2CommonLib.ClsCommon
Imports IT2ShareInfo.ClsShareInfo
Imports IT2CommonLib.IT2MessageManager
Imports GrapeCity.Win.MultiRow

#End Region

Partial Public Class FrmV7ShipTrans
    Inherits Form

    ''' <summary>
    ''' 梱包連携レコード set (ALVOFEN)
    ''' </summary>
    ''' <param name="RecIndent">レコード識別記号（A,B,C,D,E,F）</param>
    ''' <param name="dr">連携元明細DataRow</param>
    ''' <param name="packDr">連携元梱包DataRow</param>
    ''' <returns>連携データ</returns>
    ''' <remarks></remarks>
    Private Function SetPackingRecord_ALVOFEN(ByVal RecIndent As String, ByVal dr As DataRow, ByVal packDr As DataRow) As String

        ' Any exception here goes to the caller, including the ArgumentException the DataRow
        ' indexer raises when a named column is absent from dr or packDr, so a failure returns no
        ' partly built record.
        Try

            ' A new helper is created on every call and is used only for its DB2String
            ' conversions, so nothing from it carries over between records.
            Dim fDataSet As New ClsFuncDataSet

            ' Only the exact strings A through F are handled and there is no Case Else, so any
            ' other identifier, including Nothing or an empty string, leaves the function's return
            ' value at its String default of Nothing.
            Select Case RecIndent
                ' Record A is the header-level line with 28 fields: the seller, the packing
                ' contact, the delivery place, the ship and delivery dates and the package count.
                Case "A"
                    ' Every case starts with plain assignment so the result begins with the record
                    ' letter, and each later field is appended with +=. The statement order is
                    ' therefore the column order, and adding or removing one line shifts every
                    ' column after it. Every column passes 0 as the second makeCSVColumn argument.
                    SetPackingRecord_ALVOFEN = makeCSVColumn("A", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_USER_CD")), 0)                      '02:伝票種別コード
                    ' The buyer-kind code in field 03 and the user district in field 07 are always
                    ' the literal 0 in this layout.
                    SetPackingRecord_ALVOFEN += makeCSVColumn("0", 0)                                                        '03:伝票種別名（バイヤー種類コード）
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '04:税抜き１０%
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '05:内消費７％

                    ' Field 06 takes the same POL_USER_CD value already written to field 02.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_USER_CD")), 0)                      '06:ユーザーコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("0", 0)                                                        '07:ユーザー地区

                    ' Seller name and kana come from dr, and fields 10 to 13 (contact name, spare,
                    ' postal code, address) are written blank.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_SELLER_NAME")), 0)                  '08:売主名称
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_SELLER_KANA")), 0)                  '09:売主名称（カナ）
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '10:売主担当者名
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '11:予備
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '12:郵便番号
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '13:住所

                    ' Fields 14 to 16 come from the packing row packDr rather than the detail row,
                    ' as do the ship date and package count further down.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_PERSON_KANA")), 0)               '14:担当者
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_TEL")), 0)                       '15:電話番号
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_FAX")), 0)                       '16:FAX番号

                    '直接出荷?
                    If fDataSet.DB2String(dr("POL_DIRCT_DELV_CD")) = String.Empty Then
                        ' With no direct-delivery code, all four delivery-place fields 17 to 20
                        ' are blank. The other branch also writes exactly four fields, so field 21
                        ' onward stays in the same position either way.
                        SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                     '17:センターコード
                        SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                     '18:納品場所コード
                        SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                     '19:納品場所名称
                        SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                     '20:納品場所名称(カナ)
                    Else
                        ' With a direct-delivery code present, for example code D10 and an empty
                        ' GLN, fields 17 to 20 come out as D10, 0, then the place name and its
                        ' kana from dr.
                        SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_DIRCT_DELV_CD")), 0)           '17:センターコード

                        ' An empty GLN is replaced by the literal 0 rather than left blank, so the
                        ' value passed for field 18 is never empty in this branch.
                        If fDataSet.DB2String(dr("POL_DIRCT_DELV_GLN")) = String.Empty Then
                            SetPackingRecord_ALVOFEN += makeCSVColumn("0", 0)                                                '18:納品場所コード
                        Else
                            SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_DIRCT_DELV_GLN")), 0)       '18:納品場所コード
                        End If

                        SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_DIRCT_DELV_NAME")), 0)          '19:納品場所名称
                        SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_DIRCT_DELV_KANA")), 0)          '20:納品場所名称(カナ)
                    End If

                    ' Dates use the pattern yyyyMMdd: a four-digit year, two-digit month and
                    ' two-digit day with no separators. The ship date is read from packDr, while
                    ' the planned delivery date is read from dr.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"), 0)                 '21:出荷日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)              '22:納品予定日
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '23:最終納品日
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '24:時間指定サブコード
                    ' The package count is taken from packDr as stored, with no arithmetic here,
                    ' and fields 26 to 28 are blank.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_PACKING_SUM")), 0)               '25:梱包数（総選果数）
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '26:容量
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '27:重量
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '28:色

                ' Record B has 10 fields covering the buyer or sales floor and the final delivery
                ' center. All come from dr except the fixed 0 in field 07 and the blank field 10.
                Case "B"
                    SetPackingRecord_ALVOFEN = makeCSVColumn("B", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_BUYER_CD")), 0)                     '02:バイヤー・売場コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_BUYER_GLN")), 0)                    '03:バイヤー・売場GLN
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_BUYER_NAME")), 0)                   '04:バイヤー・売場名
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_BUYER_KANA")), 0)                   '05:バイヤー・売場名(カナ)
                    ' Final delivery center fields 06, 08 and 09 read the POD_ detail columns,
                    ' while the buyer fields read POL_ columns, all on the same dr row.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_FINL_DELV_CD")), 0)                 '06:最終配送センターコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("0", 0)                                                        '07:最終配送センター名称コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_FINL_DELV_NAME")), 0)               '08:最終配送センター名
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_FINL_DELV_KANA")), 0)               '09:最終配送センター名(カナ)
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '10:納品先（施設）コード

                ' Record C has 13 fields and fills only the package number from packDr and the
                ' seller branch from dr. Fields 02 and 05 to 13 are blank.
                Case "C"
                    SetPackingRecord_ALVOFEN = makeCSVColumn("C", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '02:商品コード項目種類コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_PACKAGE_NUMBER")), 0)            '03:梱包個口コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_SELLER_BRANCH")), 0)                '04:課コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '05:課名
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '06:課名(カナ)
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '07:場所コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '08:場所名称
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '09:場所名称(カナ)
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '10:形式コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '11:ブロックコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '12:配送日
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '13:配送時間

                ' Record D is a 29-field line-item record led by trade number, line number and
                ' order date from dr. Only field 25, the ordered-in quantity, comes from packDr.
                Case "D"
                    SetPackingRecord_ALVOFEN = makeCSVColumn("D", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_TRADE_NUMBER")), 0)                '02:取引番号
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_LINE_NO")), 0)                      '03:行No
                    ' Order and final delivery dates get the yyyyMMdd pattern like every date
                    ' column here, while line numbers, codes and quantities are passed without a
                    ' format.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_ORDER_DATE"), "yyyyMMdd"), 0)                   '04:発注日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_FINL_DELV_DATE"), "yyyyMMdd"), 0)               '05:最終納品日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_GTIN")), 0)                         '06:ＧＴＩＮコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_ITEM_CD")), 0)                '07:発注商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '08:取引先商品コード
                    ' Field 09 is the fixed text 999 and field 24 the fixed text 00. Record F
                    ' repeats both literals at its fields 12 and 24.
                    SetPackingRecord_ALVOFEN += makeCSVColumn("999", 0)                                                      '09:得意先商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_MAJOR_CATEG")), 0)                  '10:商品分類
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_LABEL_FREE_NAME")), 0)              '11:商品名
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_DELV_LINE_NO")), 0)                 '12:納品行No
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '13:色
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '14:柄
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '15:サイズ
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '16:色詳細
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '17:柄詳細
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '18:サイズ詳細
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '19:ロットナンバー
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '20:予備
                    ' Delivery order quantity and unit are copied from dr as stored. Field 23, the
                    ' sales unit, is left blank between them and the fixed field 24.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_DELV_ORDER_QUANT")), 0)            '21:納品発注数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SHIP_ORDER_UNIT")), 0)              '22:納品発注単位
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '23:販売単位
                    SetPackingRecord_ALVOFEN += makeCSVColumn("00", 0)                                                       '24:小数点数位置
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_QUANT")), 0)                     '25:取り寄せ数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '26:何ダース
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SHIP_ORIGNL_PRICE")), 0)            '27:参考原単価
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '28:原単価
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '29:予備

                ' Record E is the widest, with 36 fields. The ITF code, both package counts,
                ' sell-by date, production date, lot number and both ordered-in quantities come
                ' from packDr, and the order, category, unit and price columns come from dr.
                Case "E"
                    SetPackingRecord_ALVOFEN = makeCSVColumn("E", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_ITF_CODE")), 0)                  '02:ITFコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_NUM_OF_PACKAGES")), 0)           '03:梱包個数
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0)   '04:内梱包個数
                    ' Field 05 reads POL_SELLER_BRANCH, the same dr column that record C writes to
                    ' its field 04.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_SELLER_BRANCH")), 0)                '05:放送センタコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '06:店内区分
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '07:キャンペーン区分
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)         '08:キャンペーン開始日
                    ' Fields 09 to 14 read the same six dr columns, in the same order, as record D
                    ' fields 02 to 07 and record F fields 05 to 10: trade number, line number,
                    ' order date, final delivery date, GTIN and ordered item code.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_TRADE_NUMBER")), 0)                 '09:取引番号
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_LINE_NO")), 0)                      '10:行No
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_ORDER_DATE"), "yyyyMMdd"), 0)                   '11:発注日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_FINL_DELV_DATE"), "yyyyMMdd"), 0)               '12:最終納品日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_GTIN")), 0)                         '13:ＧＴＩＮコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_ITEM_CD")), 0)                '14:発注商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SUPP_ITEM_CD")), 0)                 '15:取引先商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ITEM_CD_TYPE")), 0)                 '16:商品コード区分
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_MAJOR_CATEG")), 0)                  '17:商品分類コード（大分類）
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_SUB_MAJOR_CATEG")), 0)              '18:商品分類コード（中分類）
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_MINOR_CATEG")), 0)                  '19:商品分類コード（小分類）
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_DETAIL_CATEG")), 0)                 '20:商品分類コード（細分類）
                    ' Sell-by and production dates are held on the packing row, not the detail
                    ' row, and use the same yyyyMMdd pattern as the order dates.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_SELL_BY_DATE"), "yyyyMMdd"), 0)              '21:賞味期限
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_PRODUCTION_DATE"), "yyyyMMdd"), 0)           '22:製造年月日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_LOT_NUMBER")), 0)                '23:ロットナンバー
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_GOODS_CATEG_CD")), 0)               '24:商品区分コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_ORDER_CATEG_CD")), 0)               '25:発注区分コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_EOS_CD")), 0)                       '26:ＥＯＳ区分
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_TRADETYPE_CD")), 0)                 '27:取引区分コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_QUANT")), 0)                  '28:発注数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_UNIT")), 0)                   '29:発注単位
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_UNIT_QUANT")), 0)             '30:発注単位数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_UNIT_CD")), 0)                '31:発注単位コード
                    ' Field 32 is the same PR_QUANT that record D writes in field 25, and field 33
                    ' adds the packDr count expressed in order units.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_QUANT")), 0)                     '32:取り寄せ数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_NUM_OF_ORDER_UNITS")), 0)        '33:取り寄せ数量（単位）
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORIGNL_PRICE")), 0)                 '34:原単価
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SELL_PRICE")), 0)                   '35:売単価
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_STATUTO_CLASSIFI_CD")), 0)         '36:関税分類（HSコード）

                ' Record F has 26 fields and opens with the stockout quantity, the only packDr
                ' column it reads, followed by the item columns in record D's order.
                Case "F"
                    SetPackingRecord_ALVOFEN = makeCSVColumn("F", 0)                                                         '01:レコード種別
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(packDr("PR_STOCKOUT_QUANT")), 0)            '02:欠品数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '03:規格
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '04:原価単価（非課税）
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_TRADE_NUMBER")), 0)                '05:取引番号
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_LINE_NO")), 0)                      '06:行No
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_ORDER_DATE"), "yyyyMMdd"), 0)                   '07:発注日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_FINL_DELV_DATE"), "yyyyMMdd"), 0)               '08:最終納品日
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_GTIN")), 0)                         '09:ＧＴＩＮコード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_ORDER_ITEM_CD")), 0)                '10:発注商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '11:取引先商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn("999", 0)                                                      '12:得意先商品コード
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POL_MAJOR_CATEG")), 0)                  '13:商品分類
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_LABEL_FREE_NAME")), 0)              '14:商品名
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_DELV_LINE_NO")), 0)                 '15:納品行No
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '16:色
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '17:柄
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '18:サイズ
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '19:色詳細
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '20:柄詳細
                    ' F's item columns sit three places right of D's (05 to 15 versus 02 to 12). F
                    ' then omits size detail, lot number and the spare field, so the delivery
                    ' quantity realigns at field 21. F has no ordered-in quantity, so the
                    ' reference unit cost lands at field 25 instead of D's 27.
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_DELV_ORDER_QUANT")), 0)            '21:納品発注数量
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SHIP_ORDER_UNIT")), 0)              '22:納品発注単位
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '23:販売単位
                    SetPackingRecord_ALVOFEN += makeCSVColumn("00", 0)                                                       '24:小数点数位置
                    SetPackingRecord_ALVOFEN += makeCSVColumn(fDataSet.DB2String(dr("POD_SHIP_ORIGNL_PRICE")), 0)            '25:参考原単価
                    SetPackingRecord_ALVOFEN += makeCSVColumn("", 0)                                                         '26:原単価


            End Select

        Catch ex As Exception

            ' The bare Throw rethrows the same exception object with its original stack trace, so
            ' the Try block changes nothing about what the caller sees.
            Throw

        End Try

    End Function

End Class
