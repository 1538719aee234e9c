' Writes a shipment notification CSV in Shift_JIS from the first table of a DataSet. It produces
' one H header row built from form-level settings, then a stream of A, B and C rows driven by
' control-break logic over the data rows. A buyer change forces fresh A, B and C rows, an order
' change forces B and C, and a new order line forces C. SendRecordCount, a class-level counter, is
' reset here and counts the A, B and C rows but not the header. The writer is closed in Finally on
' every exit path, and errors are shown and then rethrown to the caller.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text
Imports GrapeCity.Win.MultiRow
Imports IT2DBEngine.EngineCommon
Imports IT2DBEngine.IT2comDB2Ex
Imports IT2DBEngine.ItITcomDB2.CLS
Imports IT2CommonLib.IT2Common
Imports SelsaRex
Imports IT2ScreenCtl
Imports IT2InOutCtl.InFileInfo
Imports IT2InOutCtl.OutFileInfo
Imports IT2Communication


Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' [出荷案内データG CSV出力] G(Footer)情報 出力処理
    ''' </summary>
    ''' <remarks>[出荷案内データG CSV出力]</remarks>
    Private Function OutputDS2CSV_Shipment_GFoot(ByRef outDs As System.Data.DataSet, ByVal strCSVFilePath As String) As Boolean
        ' Declared outside the Try so the Finally block can close it. It stays Nothing when the
        ' method returns before the file is opened.
        Dim sw As System.IO.StreamWriter
        Dim strCsvWk As String
        Try
            '-----------------------------------
            'データセットの存在チェック
            '-----------------------------------
            If (IsNothing(outDs) = True) Then
                ' This return happens before the StreamWriter is created, so a missing dataset
                ' leaves any existing file at strCSVFilePath untouched.
                Return False
            End If

            '-----------------------------------
            '変数の定義
            '-----------------------------------
            Dim recBuyerCode As String
            ' The rec* keys hold the current row's values and the brk* keys the last values that
            ' triggered output. Each rec* key ends with a comma, so it is never equal to an empty
            ' brk* key.
            Dim recBuyerIndex As String
            Dim recOrderIndex As String
            Dim recOrderIndexLineNo As String
            Dim brkBuyerCode As String
            Dim brkBuyerIndex As String
            Dim brkOrderIndexLineNo As String
            '出力フラグ
            Dim brkDelv As Boolean = False
            Dim brkItem As Boolean = False
            Dim brkOrderIndex As Boolean = False
            ' One helper instance turns every column value into text for the whole loop.
            Dim clsFuncDs As New IT2CommonLib.ClsFuncDataSet
            Dim strSendHead As String = String.Empty   '発注書SBDHのID
            Dim wk_strMakingOrigin As String = String.Empty   '制作元区分

            '-----------------------------------
            'CSVファイルのオープン
            '-----------------------------------
            sw = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' With AutoFlush each WriteLine reaches the file at once, so rows written before an
            ' exception stay in the file. Append is False, so the file replaces any earlier
            ' content.
            sw.AutoFlush = True

            '-----------------------------------
            'H(Header)情報出力
            '-----------------------------------
            '　SBDHのスタンダードビジネスドキュメントID（instanceIdentifier）
            strSendHead = String.Concat(info.USER_CODE, "SHP", Format(strSendDate, "yyyyMMddHHmmssfff"))
            '　H(Header)情報　編集
            strCsvWk = makeCSVColumn("H", 0)    'ヘッダー識別子
            strCsvWk &= makeCSVColumn(info.USER_CODE, 0)        'D-01 発信企業コード
            strCsvWk &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)    'D-02(TO) 発信企業コード管理者コード
            strCsvWk &= makeCSVColumn(info.CHAIN_SBDH_ID, 0)    'D-03(TO)  受信企業コード
            strCsvWk &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)    'D-04(TO) 受信企業コード管理者コード
            strCsvWk &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)    'D-05 ドキュメント規格バージョン
            strCsvWk &= makeCSVColumn(strSendHead, 0)    'D-06 SBDHのスタンダードビジネスドキュメントID（instanceIdentifier）
            strCsvWk &= makeCSVColumn("Shipment Notification", 0)    'D-07 トランザクションID
            ' D-08 is appended directly with its own comma rather than through makeCSVColumn. Its
            ' pattern places a T between the date and the time.
            strCsvWk &= Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","    'D-08 作成日
            'D-09 テスト識別子
            If info.TEST_FLG_SHIP = 1 Then
                ' Only a TEST_FLG_SHIP value of exactly 1 writes 1 in D-09. Any other value leaves
                ' the column empty but still emits its separator, so later columns keep their
                ' positions.
                strCsvWk &= "1,"
            Else
                strCsvWk &= ","
            End If
            'D-10 同報トランザクション識別子
            strCsvWk &= ","
            'D-11 呼び出し元メッセージ識別子
            strCsvWk &= makeCSVColumn("MSG-" & strSendHead, 0)    'D-11 呼び出し元メッセージ識別子
            'D-12 識別子訂正区分
            strCsvWk &= ","
            'D-13 識別子訂正理由コード
            strCsvWk &= ","
            'D-14 受領シーケンス番号
            strCsvWk &= ","
            'D-15 シーケンス番号
            strCsvWk &= ","
            'D-16 インスタンス識別子
            strCsvWk &= ","
            'D-17 データ伝送管理番号
            strCsvWk &= ","
            'D-18 翻訳種別コード
            strCsvWk &= ","
            'D-19 オリジナル・アプリケーション
            strCsvWk &= ","
            sw.WriteLine(removeC(strCsvWk))

            ' Resetting the flags and keys before the loop means the first data row always
            ' triggers an A row, because its buyer key is at least "," and so differs from "".
            ' Example: a row with an empty OL_BUYER_CD gives recBuyerCode ",", which is not equal
            ' to "", so the break still fires.
            brkDelv = False
            brkItem = False
            brkOrderIndex = False
            'ブレーク項目「納品先」「品目」「発注明細番号」
            brkBuyerCode = ""
            brkBuyerIndex = ""
            ' SendRecordCount is a form-level field, so its value after the call covers only this
            ' file's A, B and C rows. Example: one buyer, one order and two lines give A, B, C, C
            ' and a count of 4.
            SendRecordCount = 0
            '-----------------------------------
            '発注書データを出力
            '-----------------------------------
            For Each rec As DataRow In outDs.Tables(0).Rows
                '-----------------------------------
                'レコード単位の作成
                '-----------------------------------
                'ブレーク項目「納品先」「品目」「発注明細番号」
                recBuyerCode = clsFuncDs.DB2String(rec("OL_BUYER_CD")) & ","      '納品先CD
                ' OL_INDEX identifies the order group. The trailing comma lets an empty index
                ' still differ from the initial empty key.
                recBuyerIndex = clsFuncDs.DB2String(rec("OL_INDEX")) & ","        '発注書Index
                recOrderIndex = clsFuncDs.DB2String(rec("OD_INDEX")) & ","        '発注明細Index / Index 対応発注書キー名称が違っていた対応済
                recOrderIndexLineNo = recOrderIndex & clsFuncDs.DB2String(rec("OD_LINE_NO")) & ","        '発注書ライン番号

                ' Read on every row but used only when a B row is written, so the B row takes the
                ' making-origin of the first row of its order group.
                wk_strMakingOrigin = clsFuncDs.DB2String(rec("OL_MAKING_ORIGIN")) '制作元区分

                '-----------------------------------
                'ブレーク単位の出力
                '-----------------------------------
                '納品先ブレーク
                If recBuyerCode <> brkBuyerCode Then
                    ' A buyer change raises all three flags. The A row is therefore always
                    ' followed by a B and a C row, even when OL_INDEX or the item key equal those
                    ' of the previous buyer.
                    brkDelv = True
                    brkItem = True
                    brkOrderIndex = True
                    brkBuyerCode = recBuyerCode
                End If

                ' The comparison is only against the previous row. A buyer code that reappears
                ' after a different one produces a second A row, so rows must be grouped by buyer
                ' to get one A row per buyer.
                If brkDelv = True Then
                    'G(Footer)納品先情報
                    '　G(Footer)情報　編集
                    strCsvWk = makeCSVColumn("A", 0)          '一覧識別子
                    ' The buyer code and GLN fill both the G-A03 delivery slots and the G-A05
                    ' billing slots.
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_BUYER_CD")), 0)          'G-A03-12 納品先企業コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_BUYER_GLN")), 0)          'G-A03-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-A03-3 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-A03-4 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_BUYER_CD")), 0)          'G-A05-12 請求先企業コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_BUYER_GLN")), 0)          'G-A05-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-A05-3 請求先企業コード管理者コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_BUYER_KANA")), 0)          'G-A05-4 納品先名称（カナ）
                    sw.WriteLine(removeC(strCsvWk))

                    ' Each written A, B or C row increments the counter; the H row is never
                    ' counted.
                    SendRecordCount += 1
                    brkDelv = False
                End If

                'G(Footer)発注情報
                If recBuyerIndex <> brkBuyerIndex Then
                    ' An order change raises the item flag too, so every B row is followed by at
                    ' least one C row. brkBuyerIndex is updated only here, never by a buyer change
                    ' alone.
                    brkOrderIndex = True
                    brkItem = True
                    brkBuyerIndex = recBuyerIndex
                End If

                ' The B row takes its order-level OL_ columns from the current row, which is the
                ' first row seen for this order group.
                If brkOrderIndex = True Then
                    'G(Footer)発注情報
                    strCsvWk = makeCSVColumn("B", 0)          '一覧識別子
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_TRADE_NUMBER")), 0)          'G-B03-1 取引先管理NO
                    strCsvWk &= makeCSVColumn("", 0)                'G-B03-2 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B03-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_DIRCT_DELV_CD")), 0)          'G-B04-11 店舗コード
                    strCsvWk &= makeCSVColumn(getInputString(rec, "0", True, "OL_DIRCT_DELV_CD"), 0)          'G-B04-12 社内コード 20170117  xxxF メソッドで対応
                    strCsvWk &= makeCSVColumn("", 0)                'G-B04-13 社内コード管理者コード
                    strCsvWk &= makeCSVColumn(getInputString(rec, "OL_DIRCT_DELV_KANA", False, "OL_DIRCT_DELV_CD"), 0)          'G-B04-2 直納品先センター名
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_FINL_DELV_CD")), 0)          'G-B05-11 センターコード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_FINL_DELV_GLN")), 0)          'G-B05-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-B05-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_FINL_DELV_KANA")), 0)          'G-B05-4 最終納品先センター名
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_SHIPLOC_CD")), 0)          'G-B06-11 店舗コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_SHIPLOC_GLN")), 0)          'G-B06-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-B06-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_SHIPLOC_KANA")), 0)          'G-B06-4 出荷元名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-B06-51 部署(課)名
                    strCsvWk &= makeCSVColumn("", 0)                'G-B06-52 部署(課)名カナ
                    strCsvWk &= makeCSVColumn("", 0)                'G-B06-6 予備スペース
                    ' The claim code, GLN and kana are written twice, first into the G-B07 slots
                    ' and again into the G-B08 slots.
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_CD")), 0)          'G-B07-11 請求企業コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_GLN")), 0)          'G-B07-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-B07-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_KANA")), 0)          'G-B07-4 請求先名称
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_CD")), 0)          'G-B08-11 請求企業コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_GLN")), 0)          'G-B08-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_CLAIM_KANA")), 0)          'G-B08-4 出荷元名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-51 部署(課)名
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-52 部署(課)名カナ
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-61 事業所商品管理番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-62 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-63 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B08-64 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-11 請求企業コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-21 GLN
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-3 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-4 出荷元名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-51 部署(課)名
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-52 部署(課)名カナ
                    strCsvWk &= makeCSVColumn("", 0)                'G-B09-61 事業所商品管理番号
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_MAJOR_CATEG")), 0)          'G-B10-11 商品大分類コード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_SUB_MAJOR_CATEG")), 0)          'G-B10-12 商品中分類コード
                    ' Date columns pass a yyyyMMdd pattern to DB2String, unlike the code columns,
                    ' which use the single-argument form.
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_ORDER_DATE"), "yyyyMMdd"), 0)          'G-B11-1 発注日
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)          'G-B11-2 直納品先到着予定（希望）日 XXXヘッダー部だけと思われるがデータ設計書の誤り。
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)          'G-B11-3 最終納品先到着予定（希望）日
                    strCsvWk &= makeCSVColumn("", 0)                'G-B11-4 消費使用期限日
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 0)          'G-B12-1 所有権移転日
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-11 取引条件_支払期日
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-12 取引条件_対象年
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-13 取引条件_対象月
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-14 取引条件_対象日
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-15 取引条件_日数
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-16 取引条件_割引率合計
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-17 取引条件_値引金額合計
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-18 取引条件_輸送
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-19 取引条件_納入場所
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-2 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-31 自動車特例申告_課税標準額
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-32 自動車特例申告_外税額
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-4 自動車特例申告_消費税率
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-5 自動車特例申告_レートOO
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-6 自動車特例申告_レート％反復
                    strCsvWk &= makeCSVColumn("", 0)                'G-B13-7 課税区分
                    strCsvWk &= makeCSVColumn("", 0)

                    ' Only the exact string "0" selects OL_FREE_KANA. Any other value, including
                    ' an empty one, selects OL_EXTRA_TEXT1.
                    If wk_strMakingOrigin = "0" Then
                        strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_FREE_KANA")), 0)          'G-B14-1　予備項目カナ
                    Else                'G-B14-1
                        strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OL_EXTRA_TEXT1")), 0)          'G-B14-1　予備項目カナ 20170417
                    End If                'G-B14-1


                    strCsvWk &= makeCSVColumn("", 0)                'G-B14-2 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B14-3 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B14-4 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B14-5 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)                'G-B14-6 予備スペース
                    strCsvWk &= makeCSVColumn("", 0)
                    sw.WriteLine(removeC(strCsvWk))

                    SendRecordCount += 1

                    brkOrderIndex = False
                End If

                ' brkOrderIndexLineNo starts as Nothing, which Visual Basic string comparison
                ' treats like an empty string. The first row's key, at least ",,", therefore
                ' always counts as new.
                If recOrderIndexLineNo <> brkOrderIndexLineNo Then
                    brkOrderIndexLineNo = recOrderIndexLineNo
                    ' Consecutive rows with the same OD_INDEX and OD_LINE_NO under an unchanged
                    ' buyer and order produce no further C row. Only the first such row is written
                    ' and later duplicates add nothing to the file.
                    brkItem = True
                End If

                If brkItem = True Then
                    'G(Footer)品目情報
                    strCsvWk = makeCSVColumn("C", 0)          '一覧識別子
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_LINE_NO")), 0)          'G-C03-11 行番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-12 項目行番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-21 明細行番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-22 項目行番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-3 予備スペース
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_MINOR_CATEG")), 0)          'G-C03-4 商品小分類コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-51 処理区分
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-52　処理区分事由コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-53　処理区分条件コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-54　一括処理理由コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-61　流通機構商品コード
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_GTIN")), 0)          '（修正）C03-62　43を14桁にしたGTIN管理機関採番商品コード(UPC、EAN)
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORDER_ITEM_CD")), 0)          'G-C03-63　取引先品目コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-64　12-365-2　自動車特例申告_カスタマーコード
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ITEM_CD_TYPE")), 0)          'G-C03-71　品目コード表記
                    strCsvWk &= makeCSVColumn("", 0)                'G-C03-72　品目コード化区分
                    ' Only the item name has its double quotes doubled, so AB"C becomes AB""C as
                    ' CSV quoting expects. Other free-text columns are passed through as DB2String
                    ' returns them.
                    strCsvWk &= makeCSVColumn(Replace(clsFuncDs.DB2String(rec("OD_ITEM_KANA")), Chr(34), Chr(34) & Chr(34)), 0)          'G-C05-11～13　商品名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-C05-21　商品名称_副_1行目
                    strCsvWk &= makeCSVColumn("", 0)                'G-C05-22　商品名称_副_2行目
                    strCsvWk &= makeCSVColumn("", 0)                'G-C05-23　商品名称_副_3行目
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_COLOR_CD")), 0)          'G-C05-3　商品色
                    strCsvWk &= makeCSVColumn("", 0)                'G-C05-4　商品色カナ
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_COLOR_KANA")), 0)          'G-C05-5　予備項目カナ
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_SIZE_CD")), 0)          'G-C06-1　商品サイズ
                    strCsvWk &= makeCSVColumn("", 0)                'G-C06-2　サイズ名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-11　内容_量  内容内包数 商品規格/内容量
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-12　内容_量単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-21　内容_入数
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-22　内容_入数単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-31　内容_内包装梱包数   内容内包数 内包数（内包入数）
                    strCsvWk &= makeCSVColumn("", 0)                'G-C07-32　内容_内包装梱包数単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C08-1　商品荷姿コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C08-2　商品荷姿名称
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-11　原価率表示値
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-12 原価率表示値_単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-21 重量率表示値
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-22 重量率表示値_単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-31 原価率表現方法
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-32 外税 原価率外税額
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-33 外税_単位
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-34 内税 原価率内税額
                    strCsvWk &= makeCSVColumn("", 0)                'G-C09-35 内税_単位
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn("", 0)
                    ' Standard price and its shipped-quantity amount, then sale price and its
                    ' amount, are copied from the row. Nothing is computed here, so the amounts
                    ' must already be present in the dataset.
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORIGNL_PRICE")), 0)          'G-C10-1 標準価格
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)          '標準価格出荷数金額
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_SELL_PRICE")), 0)          'G-C10-2 販売価格変更時のPO価格
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_SHIP_AMOUNT_SELL_PRICE")), 0)          '販売価格出荷数金額
                    strCsvWk &= makeCSVColumn("", 0)                'G-C10-3 販売価格限度額
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORDER_QUANT")), 0)          'G-C11-1 発注数
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORDER_UNIT")), 0)          'G-C11-2 発注数単位
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORDER_UNIT_QUANT")), 0)          'G-C11-3 発注数単位数量
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_ORDER_UNIT_CD")), 0)          'G-C11-4 発注数単位コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C12-1 出荷数
                    ' The shipped and stockout quantities come from the row, while the G-C12-1
                    ' shipped quantity column before them and the column between them stay empty.
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_SHIP_QUANT")), 0)          'G-C12-2 確定_出荷指定数
                    strCsvWk &= makeCSVColumn("", 0)
                    strCsvWk &= makeCSVColumn(clsFuncDs.DB2String(rec("OD_STOCKOUT_QUANT")), 0)          'G-C12-3 確定_欠品数
                    strCsvWk &= makeCSVColumn("", 0)                '	積送先名称 OD_CORRECT_CAUSE"
                    strCsvWk &= makeCSVColumn("", 0)                'G-C13-2　内訳数量情報 欠品数
                    strCsvWk &= makeCSVColumn("", 0)                'G-C14-1　内訳数量29-視認用_内訳番号
                    strCsvWk &= makeCSVColumn("", 0)                'G-C14-2　内訳数量29-視認用_内訳種別コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C14-3　内訳数量_内訳個数
                    strCsvWk &= makeCSVColumn("", 0)                'G-C14-4　内訳数量_単位コード
                    strCsvWk &= makeCSVColumn("", 0)                'G-C14-5　内訳数量（12-365-1　パラレル品目区分）
                    sw.WriteLine(removeC(strCsvWk))

                    SendRecordCount += 1

                    brkItem = False
                End If
            Next
            ' True is returned only after every data row has been handled. An empty table still
            ' yields a file holding just the H row, and a count of 0.
            Return True

        Catch ex As Exception
            ' The stack trace is shown to the user before Throw rethrows the original exception.
            ' Callers therefore see the failure itself rather than a False result.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            '-----------------------------------
            'ファイルのクローズ
            '-----------------------------------
            If sw IsNot Nothing Then
                ' Runs on every exit, including the early False return where sw is still Nothing,
                ' which is why the check is needed.
                sw.Close()
            End If
        End Try
    End Function


End Class
