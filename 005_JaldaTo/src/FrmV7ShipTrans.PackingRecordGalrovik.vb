' Builds one line of the Galrovik shipment-confirmation CSV export, one record kind per call,
' chosen by a one-letter code from A to F. Each kind writes its code as the first column and then
' a fixed run of columns. The values come from the order row dr and the packing row packDr, and
' empty strings hold the places of columns this layout leaves blank. The result is handed back to
' the caller as a string, so the order of the records within the file rests with the caller.
Imports IT2CommonLib.IT2Common
Imports IT2Communication
Imports IT2CommonLib.ParentForm
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2Logger
Imports IT2ParameterInfo
Imports IT2ShareInfo
Imports IT2CommonLib
Imports GrapeCity.Win.MultiRow
Imports IT2DBEngine.DBClass
Imports IT2CommonLib.ClsFuncConvert

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the finished CSV line for record kind RecIndent by concatenating makeCSVColumn
    ''' results in a fixed column order. Every field name is looked up by name, so a DataRow lacking
    ''' a column the chosen kind reads makes the indexer throw ArgumentException. For D, E and F, dr
    ''' must carry both OL_ and OD_ columns.
    ''' </summary>
    Private Function SetPackingRecord_Galrovik(RecIndent As String, dr As DataRow, packDr As DataRow) As String
        ' Assigned only inside a Case, so a RecIndent outside A to F leaves it Nothing and the
        ' method returns Nothing.
        Dim strBuf As String

        Try
            ' Created fresh on every call and used only for the DB2String conversions; the dates
            ' go through it with the "yyyyMMdd" format.
            Dim fncDataset As New IT2CommonLib.ClsFuncDataSet
            Select Case RecIndent
                ' Header record of 28 columns. It mixes sources: the shipper kana, phone, ship
                ' date and packing total come from packDr, and the rest come from dr. The
                ' direct-delivery GLN is the one field here read through getInputString rather
                ' than DB2String, with OL_DIRCT_DELV_CD passed alongside it.
                Case "A"
                    '出荷確定データ (ヘッダー)

                    strBuf = makeCSVColumn(RecIndent, 0)

                    '--スーパーｺｰﾄﾞ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_CLAIM_CD")), 0)
                    '--請求先ＧＬＮ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_CLAIM_GLN")), 0)
                    '--請求先部課コード(ｵｲｽﾀ本部コード)
                    strBuf &= makeCSVColumn("", 0)
                    '--請求先名称カナ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_CLAIM_KANA")), 0)

                    '--発注先部課名コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SELLER_CD")), 0)
                    '--発注先ＧＬＮ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SELLER_GLN")), 0)
                    '--発注先部課コード(センターコード)
                    strBuf &= makeCSVColumn("", 0)
                    '--発注先名称カナ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SELLER_KANA")), 0)

                    '--支払先部課名コード
                    strBuf &= makeCSVColumn("", 0)
                    '--支払先ＧＬＮ
                    strBuf &= makeCSVColumn("", 0)
                    '--支払先部課コード
                    strBuf &= makeCSVColumn("", 0)
                    '--支払先名称カナ
                    strBuf &= makeCSVColumn("", 0)

                    '--出荷者掛ナ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_PERSON_KANA")), 0)
                    '--出荷者電話
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_TEL")), 0)
                    '--出荷時間
                    strBuf &= makeCSVColumn("", 0)

                    '--直納先店部課名コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DIRCT_DELV_CD")), 0)
                    '--直納先ＧＬＮ
                    strBuf &= makeCSVColumn(getInputString(dr, "OL_DIRCT_DELV_GLN", False, "OL_DIRCT_DELV_CD"), 0)
                    '--直納先店部課コード
                    strBuf &= makeCSVColumn("", 0)
                    '--直納方便
                    strBuf &= makeCSVColumn("", 0)

                    '--出荷日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_SHIP_DATE"), "yyyyMMdd"), 0)
                    '--着日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    '--納品予定
                    strBuf &= makeCSVColumn("", 0)
                    '納品時間
                    strBuf &= makeCSVColumn("", 0)
                    '出荷数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_PACKING_SUM")), 0)

                    '配送業者コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DELV_SERVICE_CD")), 0)
                    '役務シート有無
                    strBuf &= makeCSVColumn("", 0)
                    'パレット段数
                    strBuf &= makeCSVColumn("", 0)

                ' Record of 10 columns built from dr alone; packDr is not read. It holds the buyer
                ' code and GLN and the final-delivery code, GLN and kana.
                Case "B"
                    strBuf = makeCSVColumn(RecIndent, 0)

                    '--請求先部課名コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_BUYER_CD")), 0)
                    ' Buyer GLN, column 3.
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_BUYER_GLN")), 0)

                    ' These two blanks fill columns 4 and 5, so the final-delivery code lands in
                    ' column 6.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    '--最終納品先部課名コード(デポコード)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_CD")), 0)
                    '--最終納品先ＧＬＮ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_GLN")), 0)
                    ' Blank column 8 sits between the final-delivery GLN and its kana name.
                    strBuf &= makeCSVColumn("", 0)
                    '--最終納品先部課名称カナ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_KANA")), 0)

                    ' Trailing blank, making 10 columns.
                    strBuf &= makeCSVColumn("", 0)

                ' Record of 13 columns. Only the package number is taken from packDr; the
                ' display-space code and name come from dr.
                Case "C"
                    '出荷確定データ (販単ごと)

                    strBuf = makeCSVColumn(RecIndent, 0)

                    ' Blank column 2, which pushes the package number to column 3.
                    strBuf &= makeCSVColumn("", 0)

                    'パッケージ番号
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_PACKAGE_NUMBER")), 0)

                    '--陳列スペースネーム(クラスコード)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DISP_SPACE_CD")), 0)
                    '--陳列スペース名称(クラス名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DISP_SPACE_NAME")), 0)
                    ' Columns 6 to 13 are all blank; removing any of them shortens the record.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)

                ' Line-detail record of 29 columns. The ordered quantity and unit come from dr,
                ' but the sales quantity is PR_QUANT from packDr, so the two can differ on one
                ' line.
                Case "D"
                    '出荷確定データ (明細単位)
                    strBuf = makeCSVColumn(RecIndent, 0)

                    '--オーダー№
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADE_NUMBER")), 0)

                    '--オーダー明細№
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_LINE_NO")), 0)

                    '--発注日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    '--納品日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    '--数字コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_GTIN")), 0)
                    '--発注者品番
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_ITEM_CD")), 0)
                    ' Blank column 8 sits between the orderer item code and the item code type.
                    strBuf &= makeCSVColumn("", 0)

                    ' Item code type, column 9.
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ITEM_CD_TYPE")), 0)

                    '--商品名(大分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_MAJOR_CATEG")), 0)
                    '--商品名(小分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)


                    ' Blank column 12, followed by four more blanks in columns 13 to 16. Together
                    ' they put the season code in column 17.
                    strBuf &= makeCSVColumn("", 0)

                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)

                    '--シーズン
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_GOODS_CATEG_CD")), 0)
                    '--オーダーカテゴリ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_CATEG_CD")), 0)
                    ' Blank column 19 sits between the order category and the trade type.
                    strBuf &= makeCSVColumn("", 0)
                    ' Trade type code, column 20.
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADETYPE_CD")), 0)

                    '--発注数(訂正後)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_QUANT")), 0)
                    '--発注数(訂正後)発注数単位
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT")), 0)

                    ' Blank column 23 sits between the order unit and the unit code.
                    strBuf &= makeCSVColumn("", 0)
                    '入数コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT_CD")), 0)
                    '売上数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PR_QUANT")), 0)
                    ' Blank column 26 separates the sales quantity from the prices.
                    strBuf &= makeCSVColumn("", 0)

                    '原単価（発注原単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORIGNL_PRICE")), 0)

                    '売上単価（発注売単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_SELL_PRICE")), 0)
                    ' Trailing blank, making 29 columns.
                    strBuf &= makeCSVColumn("", 0)

                ' Item record of 36 columns. Eight leading columns hold the ITF code, package
                ' count, items per package, display-space code and name, and two blanks. After
                ' them come the same 28 columns as D's columns 2 to 29, in the same order, written
                ' out again here. Any change to D's line layout therefore has to be copied into
                ' this case as well.
                Case "E"
                    '出荷確定データ (アイテム単位)

                    strBuf = makeCSVColumn(RecIndent, 0)

                    '--ＩＴＦコード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_ITF_CODE")), 0)

                    '--個装函数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_NUM_OF_PACKAGES")), 0)
                    '--個装入数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PI_NUM_OF_ITEMS_IN_PACKAGE")), 0)

                    '--陳列スペースネーム(クラスコード)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DISP_SPACE_CD")), 0)
                    '--陳列スペース名称(クラス名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_DISP_SPACE_NAME")), 0)

                    ' Blank columns 7 and 8 close the item-specific prefix, so the order number
                    ' starts at column 9.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)

                    '--オーダー№
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADE_NUMBER")), 0)

                    '--オーダー明細№
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_LINE_NO")), 0)

                    '--発注日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    '--納品日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    '--数字コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_GTIN")), 0)
                    '--発注者品番
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_ITEM_CD")), 0)

                    ' Blank column 15, matching D's column 8.
                    strBuf &= makeCSVColumn("", 0)

                    '--商品コード定義(ITFコード)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ITEM_CD_TYPE")), 0)

                    '--商品名(大分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_MAJOR_CATEG")), 0)
                    '--商品名(小分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)

                    ' Five blanks, matching D's columns 12 to 16.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)

                    '--シーズン
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_GOODS_CATEG_CD")), 0)
                    '--オーダーカテゴリ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_CATEG_CD")), 0)
                    ' Matches D's blank column 19.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADETYPE_CD")), 0)

                    '--発注数(訂正後)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_QUANT")), 0)
                    '--発注数(訂正後)発注数単位
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT")), 0)

                    ' Matches D's blank column 23.
                    strBuf &= makeCSVColumn("", 0)
                    '入数コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT_CD")), 0)
                    '売上数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PR_QUANT")), 0)
                    ' Matches D's blank column 26.
                    strBuf &= makeCSVColumn("", 0)

                    '原単価（発注原単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORIGNL_PRICE")), 0)

                    '売上単価（発注売単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_SELL_PRICE")), 0)
                    ' Trailing blank, making 36 columns.
                    strBuf &= makeCSVColumn("", 0)

                ' Stock-out record of 26 columns. The shortage quantity and reason code come from
                ' packDr. It has no sales-quantity column and no trailing blank, so it ends at the
                ' selling price.
                Case "F"
                    '出荷確定データ (欠品)

                    strBuf = makeCSVColumn(RecIndent, 0)

                    '--欠品数
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PR_STOCKOUT_QUANT")), 0)
                    ' Blank column 3 sits between the shortage quantity and the reason code.
                    strBuf &= makeCSVColumn("", 0)
                    '--欠品理由コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(packDr("PR_STOCKOUT_REASON_CODE")), 0)
                    '--オーダーNO
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADE_NUMBER")), 0)
                    '--明細NO
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_LINE_NO")), 0)
                    '--発注日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    '--納品日
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                    '--数字コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_GTIN")), 0)
                    '--発注者品番
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_ITEM_CD")), 0)
                    strBuf &= makeCSVColumn("", 0)
                    '--商品コード定義(ITFコード)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ITEM_CD_TYPE")), 0)


                    '商品名(大分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_MAJOR_CATEG")), 0)
                    '商品名(小分類名)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0)

                    ' Only two blanks here, against five in D. Because F has three extra leading
                    ' columns, the season code still lands in column 17, as in D. The same holds
                    ' for the trade type (20), the order quantity (21) and the unit code (24).
                    ' After that, column 25 is the original price here but the sales quantity in
                    ' D.
                    strBuf &= makeCSVColumn("", 0)
                    strBuf &= makeCSVColumn("", 0)

                    '--シーズン
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_GOODS_CATEG_CD")), 0)
                    '--オーダーカテゴリ
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_ORDER_CATEG_CD")), 0)
                    ' Blank column 19, as in D.
                    strBuf &= makeCSVColumn("", 0)
                    ' Trade type code, column 20.
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OL_TRADETYPE_CD")), 0)

                    '--発注数(訂正後)
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_QUANT")), 0)
                    '--発注数(訂正後)発注数単位
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT")), 0)

                    ' Blank column 23, as in D.
                    strBuf &= makeCSVColumn("", 0)
                    '入数コード
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORDER_UNIT_CD")), 0)
                    '原単価（発注原単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_ORIGNL_PRICE")), 0)
                    '売上単価（発注売単価）
                    strBuf &= makeCSVColumn(fncDataset.DB2String(dr("OD_SELL_PRICE")), 0)
            End Select

        Catch ex As Exception
            ' Rethrows the same exception with its stack intact. No partial line is returned; any
            ' lookup or conversion failure reaches the caller.
            Throw

        End Try

        ' Returns the single CSV line for the chosen kind, or Nothing when RecIndent matched no
        ' Case.
        Return strBuf

    End Function

End Class
