' Writes the shipment rows of a DataSet to a Shift_JIS CSV file as a hierarchy of records: one "H"
' line per file, then "A", "B" and "C" lines driven by control breaks over the first table's rows.
' A buyer change (OL_BUYER_CD) forces all three record kinds, an OL_INDEX change forces B and C,
' and a change of the OD_INDEX/OD_LINE_NO pair forces only C, so a row repeating the previous
' row's keys adds nothing. Each row is compared only with the one before it, so rows need to
' arrive grouped by buyer, then OL_INDEX, then line. The form-level strSendDate, info and
' cboWhere1 feed the header identifiers, and SendRecordCount is left holding the number of A, B
' and C lines written.
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports System.Math
Imports GrapeCity.Win.MultiRow
Imports IT2DBEngine.DBCommon
Imports IT2CommonLib
Imports IT2ScreenCtl.cDB2MultiRow
Imports IT2ShareInfo
Imports IT2InOutCtl
Imports IT2ScreenCtl
Imports IT2Communication.ClsCommunication
Imports IT2Communication.Classes
Imports CyveVex
Imports IT2DBctl
Imports SelsaRex

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "出荷データロジック"

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     DataSetをCSVファイル（BOM無し）に出力します。</summary>
    ''' <param name="outDs">
    '''     出力元のDataSet</param>
    ''' <param name="strCSVFilePath">
    '''     出力するCSVファイルパス</param>
    ''' --------------------------------------------------------------------------------
    Private Function OutputDS2CSV_Shipment_Talneza(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        ' Declared outside the Try so the Finally block can close it however the method exits; it
        ' stays Nothing if the method returns or fails before the file is opened.
        Dim wsvFile As StreamWriter = Nothing
        ' Holds the line key of the previous row for C records; it starts as Nothing, which never
        ' equals a real key because every key built below contains commas, so the first row always
        ' writes a C line.
        Dim nowJanCd As String

        Try

            'null check
            If IsNothing(outDs) Then
                ' With no DataSet the method returns False before any file is opened, so an
                ' existing file at the path is left untouched.
                Return False
            End If

            ' KEY_ORDER_TYPE carries the buyer code, nowHeader the OL_INDEX value and nowLineNo
            ' the OD_INDEX/OD_LINE_NO pair of the current row; each part gets a trailing comma
            ' when built.
            Dim KEY_ORDER_TYPE As String
            Dim nowBuyerCd As String
            Dim nowHeader As String
            Dim prevHeader As String
            Dim nowLineNo As String

            ' Each flag says whether the current row must still write its A, B or C line; it is
            ' raised by a break test and cleared right after its line is written in the same pass,
            ' so no flag carries over to the next row.
            Dim HeaderWriteFlg As Boolean = False
            Dim BuyerWriteFlg As Boolean = False
            Dim ItemWriteFlg As Boolean = False

            ' Rebuilt from scratch for every output line, starting with that line's record letter.
            Dim strBuf As String

            'DataSet操作クラス
            Dim ClsExExcel As New IT2CommonLib.ClsFuncDataSet

            '***** 初期処理 *****
            Dim strMsgID As String = String.Empty
            ' Receives OL_EOS_CD for each row; the same value is written as the print
            ' classification of the B line and decides whether the C line carries the minor
            ' category.
            Dim strNextWhere As String = String.Empty
            Dim dsShipWhere As String = String.Empty
            Dim strSbdhID As String = String.Empty

            'ストリームライターCSVファイル作成
            wsvFile = New StreamWriter(strCSVFilePath, False, Encoding.GetEncoding("Shift_JIS"))
            ' Every WriteLine is flushed at once, so lines written before a failure are already in
            ' the file when the exception leaves the method.
            wsvFile.AutoFlush = True

            '出荷ファイル'90'変換
            dsShipWhere = ClsExExcel.DB2String(cboWhere1.Text.ToString)
            ' The sender ID is the user's SBDH ID followed by characters 3 and 4 of the combo text
            ' (Mid is 1-based): for a text "AB12XYZ" the suffix is "12", and a text shorter than
            ' three characters adds nothing.
            strSbdhID = info.USER_SBDH_ID & Mid(dsShipWhere, 3, 2)

            '出荷ファイル'90'作成
            With outDs.Tables(0).Rows(0)
                ' The message ID is the send time as yyyyMMddHHmmss followed by the sender ID.
                ' Rows(0) is touched here, so the first table must hold at least one row; an empty
                ' table throws at this point and the method leaves through the Catch block after
                ' the file has been opened.
                strMsgID = Format(strSendDate, "yyyyMMddHHmmss") & strSbdhID
            End With

            '出荷依頼ヘッダー レイアウトタイトル出力
            strBuf = makeCSVColumn("H", 0)

            ' The header line is built only from fixed and user-level identifiers, so it is
            ' written exactly once per file whatever the rows contain, and it is not counted in
            ' SendRecordCount.
            strBuf = strBuf & makeCSVColumn(strSbdhID, 0) 'SBDH.送信者ID
            strBuf = strBuf & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0) 'SBDH.送信者ID発行者
            strBuf = strBuf & makeCSVColumn(info.CHAIN_SBDH_ID, 0) 'SBDH.受信者ID
            strBuf = strBuf & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0) 'SBDH.受信者ID発行者
            strBuf = strBuf & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0) 'SBDH.データターゲットタイプバージョンアリ
            strBuf = strBuf & makeCSVColumn(strMsgID, 0) 'SBDH.ドキュメントID
            strBuf = strBuf & makeCSVColumn("Shipment Notification", 0) 'SBDH.ドキュメントタイトル
            ' The creation date is appended directly with its own comma rather than through
            ' makeCSVColumn, in the form yyyy-MM-ddTHH:mm:ss; the empty fields that follow are
            ' likewise bare commas.
            strBuf = strBuf & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","  'SBDH.作成日
            strBuf = strBuf & "," 'SBDH.送信部門名
            strBuf = strBuf & "," 'SBDH.送信者名
            strBuf = strBuf & makeCSVColumn("MSG-" & strMsgID, 0) 'ASN.送信者参照番号
            strBuf = strBuf & makeCSVColumn(strSbdhID, 0) 'ASN.発信人ＧＬＮ
            strBuf = strBuf & "," 'ASN.送信者名
            strBuf = strBuf & "," 'ASN.受信者参照番号
            strBuf = strBuf & "," 'ASN.受信者名
            strBuf = strBuf & "," 'ASN.送信日
            strBuf = strBuf & "," 'ASN.通貨識別子
            strBuf = strBuf & "," 'ASN.長バーコード
            strBuf = strBuf & "," 'ASN.短バーコード
            ' removeC is applied to every line before it is written, this header line included.
            wsvFile.WriteLine(removeC(strBuf))

            ' All three flags start cleared; the first row always raises them, because its buyer
            ' key ends in a comma and so can never equal the empty nowBuyerCd.
            HeaderWriteFlg = False  'V4
            BuyerWriteFlg = False   'V5
            ItemWriteFlg = False    'V6

            '比較用に、キー項目を設定
            nowBuyerCd = ""
            ' prevHeader starts empty, but the first B line does not depend on it, since the buyer
            ' break on the first row already raises BuyerWriteFlg.
            prevHeader = ""

            ' Reset so that it counts only this file's A, B and C lines: for one buyer with two
            ' OL_INDEX values covering three distinct lines it ends at 1 + 2 + 3 = 6.
            SendRecordCount = 0 '送信レコード数

            'レコード(V910-915)の詰め込みデータ作成
            For Each dr As DataRow In outDs.Tables(0).Rows
                'キー項目をセット
                KEY_ORDER_TYPE = ClsExExcel.DB2String(dr("OL_BUYER_CD")) & ","
                nowHeader = ClsExExcel.DB2String(dr("OL_INDEX")) & ","
                ' The comma after each part keeps joined keys apart: OD_INDEX "1" with OD_LINE_NO
                ' "23" gives "1,23," while "12" with "3" gives "12,3,", so the two pairs never
                ' compare equal.
                nowLineNo = ClsExExcel.DB2String(dr("OD_INDEX")) & ","
                nowLineNo = nowLineNo & ClsExExcel.DB2String(dr("OD_LINE_NO")) & ","
                strNextWhere = ClsExExcel.DB2String(dr("OL_EOS_CD"))

                '発注者がブレイクしたら新規出力
                If KEY_ORDER_TYPE <> nowBuyerCd Then

                    'ブレイクしたら、明細もブレイクする
                    HeaderWriteFlg = True   'V4
                    ' A buyer break forces B and C as well as A, so every new A line is followed
                    ' by its B and C lines even when OL_INDEX or the line key equals the previous
                    ' buyer's last values.
                    BuyerWriteFlg = True    'V5
                    ItemWriteFlg = True     'V6

                    nowBuyerCd = KEY_ORDER_TYPE
                End If

                If HeaderWriteFlg Then

                    'V4(ヘッダー情報)
                    strBuf = makeCSVColumn("A", 0)

                    ' The payer and buyer columns come from the first row of each buyer group;
                    ' later rows of the same buyer are not read for them.
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_PAYER_CD")), 0) 'V4.請求先コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_PAYER_GLN")), 0) 'V4.請求先ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.請求先名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.請求先仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_BUYER_CD")), 0) 'V4.発注者コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_BUYER_GLN")), 0) 'V4.発注者ＧＬＮ
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_BUYER_NAME")), 0) 'V4.発注者名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_BUYER_KANA")), 0) 'V4.発注者仮名
                    wsvFile.WriteLine(removeC(strBuf))
                    ' Every A, B and C line written adds one to SendRecordCount.
                    SendRecordCount = SendRecordCount + 1

                    HeaderWriteFlg = False
                End If

                '伝票がブレイクしたら新規出力
                If nowHeader <> prevHeader Then
                    ' An OL_INDEX change raises B and C but not A, so a new slip under the same
                    ' buyer gets a B line and its first C line without a repeated A line.
                    BuyerWriteFlg = True
                    ItemWriteFlg = True
                    ' prevHeader is updated only here; after a buyer break with an unchanged
                    ' OL_INDEX it keeps its value, and the B line is still written because the
                    ' buyer break raised the flag.
                    prevHeader = nowHeader
                End If

                If BuyerWriteFlg Then

                    'V5(内訳請求書情報)
                    strBuf = makeCSVColumn("B", 0)

                    ' The B columns come from the first row of each slip group; values that differ
                    ' on later rows of the same slip are not written.
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_TRADE_NUMBER")), 0) 'V4.取引番号
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_ADD_TRADE_NUMBER")), 0) 'V4.追加取引番号
                    strBuf = strBuf & makeCSVColumn("", 0) '直配送先（コード）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DIRCT_DELV_CD")), 0) 'V4.直配送先（コード）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DIRCT_DELV_GLN")), 0) 'V4.直配送先ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.直配送先店舗名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DIRCT_DELV_KANA")), 0) 'V4.直配送先仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_FINL_DELV_CD")), 0) 'V4.最終配送先（コード）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_FINL_DELV_GLN")), 0) 'V4.最終配送先ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.最終配送先店舗名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_FINL_DELV_KANA")), 0) 'V4.最終配送先仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIPLOC_CD")), 0) 'V4.出荷場所コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIPLOC_GLN")), 0) 'V4.出荷場所ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.出荷場所名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIPLOC_KANA")), 0) 'V4.出荷場所仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.物流拠点コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.物流拠点名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.物流拠点仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_CLAIM_CD")), 0) 'V4.請求先（コード）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_CLAIM_GLN")), 0) 'V4.請求先ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.請求先名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_CLAIM_KANA")), 0) 'V4.請求先仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SELLER_CD")), 0) 'V4.納品者コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SELLER_GLN")), 0) 'V4.納品者ＧＬＮ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.納品者名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SELLER_KANA")), 0) 'V4.納品者仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.百貨店コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.百貨店名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIPFROM_CD")), 0) 'V4.出荷元（コード）
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.出荷元名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DELV_SERVICE_CD")), 0) 'V4.配送依頼情報サービス識別子
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.配送依頼情報サービス名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DELV_CD")), 0) 'V4.運送便
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DELV_TIME")), 0) 'V4.納品時間帯
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.輸送区分
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.輸配送区分
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.クロスドッキングセンタコード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.在庫区分
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.在庫区分カナ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.行事コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.行事名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.行事詳細コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.行事詳細情報
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_MAJOR_CATEG")), 0) 'V4.大分類
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SUB_MAJOR_CATEG")), 0) 'V4.中分類
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), 0) 'V4.発注締日時
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0) 'V4.直配送先発注時刻
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0) 'V4.最終配送先納品日時
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.タグ１
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.タグ２
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.タグ３
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.タグ４
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.タグ５
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_ORDER_CATEG_CD")), 0) 'V4.注文書区分タグ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.印字ラベル
                    strBuf = strBuf & makeCSVColumn(strNextWhere, 0) 'V4.印字分類コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.印字データ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.内訳明細書（個別）有無
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.取引条件
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_TRADETYPE_CD")), 0) 'V4.取引区分コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.受領印欄
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.受領日
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.会員番号
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.備考１
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_TAXTYPE_CD")), 0) 'V4.内税・外税区分
                    ' The tax rate is the only column in this method passed to makeCSVColumn with
                    ' 1 as the second argument; every other column uses 0.
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_TAX_RATE")), 1) 'V4.消費税率
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.統一伝票番号
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_FREE_KANA")), 0) 'V4.フリー仮名
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0) 'V4.アイテム原単価金額（仮）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0) 'V4.出荷アイテム売単価金額
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.出荷アイテム総箱数
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OL_SHIP_QUANT_TOTAL")), 0) 'V4.出荷アイテム総数量
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.送り状数
                    strBuf = strBuf & makeCSVColumn("", 0) 'V4.送り状番号
                    wsvFile.WriteLine(removeC(strBuf))
                    SendRecordCount = SendRecordCount + 1

                    BuyerWriteFlg = False
                End If

                'V6(アイテム情報)
                If nowLineNo <> nowJanCd Then

                    ' nowJanCd only ever tracks the previous row's line key; it is not cleared on
                    ' a buyer or slip break, but those breaks raise ItemWriteFlg on their own.
                    nowJanCd = nowLineNo
                    ItemWriteFlg = True

                End If

                ' A row whose buyer, OL_INDEX and line key all equal the previous row's reaches
                ' here with the flag cleared and writes nothing, so repeated detail rows collapse
                ' into the first one.
                If ItemWriteFlg Then

                    'V6(アイテム情報)
                    strBuf = makeCSVColumn("C", 0)

                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_LINE_NO")), 0) 'V6.行番号
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ADD_LINE_NO")), 0) 'V6.提供用追加行番号
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.大分類
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.中分類
                    strBuf = strBuf & makeCSVColumn("", 0)

                    '印字分類コード = 02 の場合、小分類は出力しない
                    If strNextWhere = "02" Then
                        strBuf = strBuf & makeCSVColumn("", 0) 'V6.小分類
                    Else
                        ' Any OL_EOS_CD other than "02", including an empty one, writes
                        ' OD_MINOR_CATEG in the minor category column.
                        strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_MINOR_CATEG")), 0)
                    End If

                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.明細単位換算係数
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.ソート番号
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.商品属性フォーマットリビジョン番号
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.Gnet内線形式提供先
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_GTIN")), 0) 'V6.GTIN
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_ITEM_CD")), 0) 'V6.出荷アイテムコード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.ブランド
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ITEM_CD_TYPE")), 0) 'V6.発注アイテムコードタイプ
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ITEM_NAME")), 0) 'V6.発注アイテム名称
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ITEM_KANA")), 0) 'V6.発注アイテム仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.数量単位コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.数量単位名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.数量単位仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.色コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.色名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.色仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.サイズコード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.サイズ名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.サイズ仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.JANコード商品名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.JANコード商品仮名
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.画像コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.アイテム参照コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.アイテム参照名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.アイテム参照仮名
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn("", 0)
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), 0) 'V6.出荷アイテム原単価（仮）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0) 'V6.出荷アイテム原単価金額（仮）
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_SHIP_SELL_PRICE")), 0) 'V6.出荷アイテム売単価
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_SHIP_AMOUNT_SELL_PRICE")), 0) 'V6.出荷アイテム売単価金額
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.出荷アイテム掛率商品コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_QUANT")), 0) 'V6.受注アイテム数量
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_UNIT")), 0) 'V6.受注数量単位
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_UNIT_QUANT")), 0) 'V6.受注数量単位数
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_UNIT_CD")), 0) 'V6.受注数量単位コード
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_ORDER_UNIT_PACKAGE")), 0) 'V6.受注数量単位荷姿数
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_SHIP_QUANT")), 0) 'V6.受注数量単位数量
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.配送依頼利用数
                    strBuf = strBuf & makeCSVColumn(ClsExExcel.DB2String(dr("OD_STOCKOUT_QUANT")), 0) 'V6.欠品数
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.欠品理由
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.代替GTIN
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.在庫区分
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.在庫区分カナ
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.行事コード
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.行事名称
                    strBuf = strBuf & makeCSVColumn("", 0) 'V6.行事詳細コード
                    wsvFile.WriteLine(removeC(strBuf))
                    SendRecordCount = SendRecordCount + 1

                    ItemWriteFlg = False
                End If

            Next
            ' True is returned only after every row has been processed; the Finally block then
            ' closes the writer.
            Return True

        Catch ex As Exception
            ' The stack trace is shown to the user and Throw rethrows the same exception with its
            ' original stack, so the caller still receives it; failures after the null check never
            ' return False.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' wsvFile is still Nothing when the null check returns early or the StreamWriter
            ' constructor throws, so this test keeps Finally from failing in those cases.
            If wsvFile IsNot Nothing Then
                wsvFile.Close()
            End If
        End Try
    End Function

#End Region

End Class
