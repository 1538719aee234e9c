' Writes a shipment notification as a Shift_JIS CSV file from the first table of a DataSet, as one
' partial piece of the FrmV7ShipTrans form. The single function writes one H header line, then
' walks the rows in order and emits a three-level hierarchy: an A record when the buyer key
' changes, a B record when the order key changes, and a C record when the detail key changes. It
' draws on form-level state (info, strSendDate, cboWhere1, SepC, UtoQ, UtoN) and the helpers
' makeCSVColumn and removeC, and it leaves the count of A, B and C lines in SendRecordCount.
' Option Strict Off lets Object values from DataRow columns convert implicitly, as in the MAXCOUNT
' read.
Option Strict Off
Option Explicit On

Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.InputMan


Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "　共通関数領域"


    ''' <summary>
    ''' Returns False only when outDs is Nothing, and then no file is created; otherwise it returns
    ''' True after writing every row, and any exception is reported and rethrown. It needs Tables(0)
    ''' to hold at least one row with all the referenced columns. The rows must already be sorted by
    ''' buyer, then order, then detail, because grouping compares each row only with the previous
    ''' one, so an unsorted table repeats A and B records.
    ''' </summary>
    Private Function OutputDS2CSV_Shipment_ObvinoBMS(ByRef outDs As System.Data.DataSet _
                                                        , ByVal strCSVFilePath As String) As Boolean
        ' Starts as Nothing so the Finally block can tell whether the writer was ever opened
        ' before closing it.
        Dim CsvFile As System.IO.StreamWriter = Nothing
        Try
            ' Checked before the writer is created, so a missing DataSet leaves no file behind.
            If IsNothing(outDs) Then Return False

            ' These hold the previous row's keys; a record level is written whenever the current
            ' row's key differs from the stored one.
            Dim strLineBf_OL_BUYER_CD As String
            Dim strLineBf_OL_ORDER_NUMBER As String
            ' Unlike the other two keys, this one is not set to an empty string before the loop;
            ' Visual Basic string comparison treats Nothing as equal to an empty string, so the
            ' first comparison behaves the same.
            Dim strLineBf_OD_ORDER_ROW_NUMBER As String

            ' Each flag is raised when its own key or a higher-level key changes, and is lowered
            ' right after that record is written.
            Dim flgWriteLine_Ship As Boolean = False
            Dim flgWriteLine_ShipLine As Boolean = False
            Dim flgWriteLine_ShipDetail As Boolean = False

            Dim strRetLine As String

            Dim objFuncDS As New IT2CommonLib.ClsFuncDataSet

            Dim strContNum As String = String.Empty
            Dim strTrgName As String = String.Empty
            ' Keeps the last two characters of the user code, e.g. "ABC123" gives "23"; it is
            ' written into the first special-note column of every B record.
            Dim strLast As String = Strings.Right(info.USER_CODE, 2)

            'CSVファイルの生成 (ファイル名は、呼び出し元で設定ずみでここでは指定不要)
            CsvFile = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Each WriteLine is flushed at once, so if an exception stops the loop, the lines
            ' already written stay in the file when Finally closes it.
            CsvFile.AutoFlush = True

            ' The value is taken from the current cboWhere1 selection and goes into the fourth
            ' header column.
            strTrgName = objFuncDS.DB2String(cboWhere1.getSplitStringBf())

            ' Reading Rows(0) needs at least one row; with an empty table this line throws, and
            ' the Catch block reports and rethrows the error, leaving an empty file.
            Dim maxcount As Integer = outDs.Tables(0).Rows(0)("MAXCOUNT")
            ' The content group ID is the user code, the literal "ShipmentNotification", and the
            ' send time formatted to milliseconds; the same string is reused with a "MSG-" prefix
            ' as the message ID.
            strContNum = info.USER_CODE & "ShipmentNotification" & Format(strSendDate, "yyyyMMddHHmmssfff")

            '###############################################
            'ヘッダー部分生成
            '###############################################
            strRetLine = makeCSVColumn("H", UtoQ)                                   'レコード区分
            ' Columns are concatenated with nothing in between, so each makeCSVColumn result
            ' carries its own delimiter; the bare commas below stand for empty header fields in
            ' the same layout.
            strRetLine = strRetLine & makeCSVColumn(info.USER_CODE, UtoQ)             'データ送信企業コード
            strRetLine = strRetLine & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, UtoQ)    '送信ID種別
            strRetLine = strRetLine & makeCSVColumn(strTrgName, UtoQ)      '送信ID種別
            strRetLine = strRetLine & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, UtoQ)    '送信SBDH_ID_PUBLISHER
            strRetLine = strRetLine & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, UtoQ)    'SBDH_TYPE_VERSION_販社は空白
            strRetLine = strRetLine & makeCSVColumn(strContNum, UtoQ)               'データ送信コンテンツグループID_英数７０
            strRetLine = strRetLine & makeCSVColumn("Shipment Notification", UtoQ)  'データ送信コンテンツID
            ' The send time is written unquoted in an ISO-like layout, where the T is a literal,
            ' unlike the compact 8-digit dates in the B records.
            strRetLine = strRetLine & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") _
                                    & ","       'データ送信日時

            strRetLine = strRetLine & ","    'バイヤー識別番号定義書

            strRetLine = strRetLine & ","    'メーカー識別番号定義書
            strRetLine = strRetLine & makeCSVColumn("MSG-" & strContNum, UtoQ)  'データ送信メッセージID
            strRetLine = strRetLine & ","    '相殺関係バイヤー
            strRetLine = strRetLine & ","    '相殺関係メーカー
            strRetLine = strRetLine & ","    '取引数量小数点位置 
            strRetLine = strRetLine & ","    '単価小数点位置
            strRetLine = strRetLine & ","    '金額小数点位置
            strRetLine = strRetLine & ","    '税率小数点位置
            ' Two trailing empty fields close out the header's fixed column count.
            strRetLine = strRetLine & ","
            strRetLine = strRetLine & ","

            '###############################################
            'タイトル行書き込み
            '###############################################
            CsvFile.WriteLine(removeC(strRetLine))

            flgWriteLine_Ship = False
            flgWriteLine_ShipLine = False
            flgWriteLine_ShipDetail = False

            strLineBf_OL_BUYER_CD = ""
            strLineBf_OL_ORDER_NUMBER = ""
            Dim ins_param As String
            Dim ins_param1 As String
            Dim ins_param2 As String

            ' Reset here because it is form-level state; e.g. one buyer with two orders and three
            ' detail lines in total leaves 1 + 2 + 3 = 6.
            SendRecordCount = 0

            ' Example of the grouping: rows (buyer X, order 1, detail 1/1), (X, 1, 1/2), (X, 2,
            ' 2/1), (Y, 2, 2/1) write A B C, then C, then B C, then A B C, because the last row's
            ' buyer change forces all three levels even though its order and detail keys repeat.
            For Each dr As DataRow In outDs.Tables(0).Rows

                ' Each key part is followed by SepC before comparison; the buyer key is the buyer
                ' code alone.
                ins_param = objFuncDS.DB2String(dr("OL_BUYER_CD")) & SepC

                ins_param1 = objFuncDS.DB2String(dr("OL_INDEX")) & SepC

                ' The detail key combines OD_INDEX and OD_LINE_NO, so a change in either one
                ' starts a new C record.
                ins_param2 = objFuncDS.DB2String(dr("OD_INDEX")) & SepC
                ins_param2 += objFuncDS.DB2String(dr("OD_LINE_NO")) & SepC

                ' A new buyer forces all three levels, so the first order and detail of each buyer
                ' are always written even if their keys match the previous buyer's last row.
                If ins_param <> strLineBf_OL_BUYER_CD Then
                    flgWriteLine_Ship = True
                    flgWriteLine_ShipLine = True
                    flgWriteLine_ShipDetail = True
                    strLineBf_OL_BUYER_CD = ins_param
                End If

                '################################################
                '出荷情報 
                '################################################
                If flgWriteLine_Ship Then
                    ' The A record takes its payer, buyer and name values from the first row of
                    ' the buyer group; later rows of the same buyer are not read for these
                    ' columns.
                    strRetLine = makeCSVColumn("A", UtoQ)                               'レコード区分
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_PAYER_CD")), UtoQ)    '取引先コード（表紙用）
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ウケ間
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '取引先支所コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '部課コード
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_BUYER_CD")), UtoQ)   'バイヤー識別番号
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ウケ間
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_BUYER_NAME")), UtoQ)  'バイヤー識別名称１
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_BUYER_KANA")), UtoQ)  'バイヤー識別名称２（カナ）
                    '（子供行中）
                    CsvFile.WriteLine(removeC(strRetLine))
                    SendRecordCount += 1
                    flgWriteLine_Ship = False
                End If

                ' An order change forces both B and C, so every order starts with its own B record
                ' followed by at least one detail line.
                If ins_param1 <> strLineBf_OL_ORDER_NUMBER Then
                    flgWriteLine_ShipLine = True
                    flgWriteLine_ShipDetail = True
                    strLineBf_OL_ORDER_NUMBER = ins_param1
                End If


                '################################################
                '納品情報 
                '################################################
                If flgWriteLine_ShipLine Then
                    ' The B record is built from the first row of each order group, so order-level
                    ' columns on later rows of that order are not written.
                    strRetLine = makeCSVColumn("B", UtoQ)                                       'レコード区分
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_TRADE_NUMBER")), UtoQ)    '取引番号_オーナーコードをプレフィックスとして付与する
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                           '取引区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                           '相殺取引番号
                    ' When there is no direct-delivery code, all four direct-delivery columns stay
                    ' empty, including the "0" column that is otherwise written beside the code.
                    If objFuncDS.DB2String(dr("OL_DIRCT_DELV_CD")) = String.Empty Then
                        strRetLine = strRetLine & makeCSVColumn("", UtoQ)                       '直送先コード
                        strRetLine = strRetLine & makeCSVColumn("", UtoQ)                       'ゼロ
                        strRetLine = strRetLine & makeCSVColumn("", UtoQ)                        '直送先名称１
                        strRetLine = strRetLine & makeCSVColumn("", UtoQ)                         '直送先名称２（カナ）
                    Else
                        strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_DIRCT_DELV_CD")), UtoQ)                       '直送先コード
                        strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                       'ゼロ
                        strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_DIRCT_DELV_NAME")), UtoQ)                        '直送先名称１
                        strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_DIRCT_DELV_KANA")), UtoQ)                         '直送先名称２（カナ）
                    End If


                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_FINL_DELV_CD")), UtoQ)     '最終納品先コード
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_FINL_DELV_NAME")), UtoQ)   '最終納品先名称１
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_FINL_DELV_KANA")), UtoQ)  '最終納品先名称２（カナ）
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_SHIPLOC_CD")), UtoQ)   '納品場所コード
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '納品場所名称１
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_SHIPLOC_KANA")), UtoQ)   '納品場所名称２（カナ）
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '請求先コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '請求先名称１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '請求先名称２（カナ）
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_CLAIM_CD")), UtoQ)    '担当コード
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_CLAIM_NAME")), UtoQ)  '担当名称１
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_CLAIM_KANA")), UtoQ)  '担当名称２（カナ）
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_SELLER_CD")), UtoQ)   '直送発注者コード
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_SELLER_NAME")), UtoQ)  '直送発注者名称１
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_SELLER_KANA")), UtoQ)  '直送発注者名称２（カナ）
                    strRetLine = strRetLine & makeCSVColumn(strLast, UtoQ)                   '特記事項１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項２
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項３
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項４
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項５
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項６
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項７
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項８
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項９
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項１０
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項１１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項１２
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項１３
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特記事項１４
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_LABEL_FREE_KANA")), UtoQ)   '請求先電話番号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '請求先ＦＡＸ番号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '直送先電話番号
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_MAJOR_CATEG")), UtoQ)    '部門コード
                    strRetLine = strRetLine & makeCSVColumn("0", UtoQ)                  'ゼロ
                    ' Each date column is passed with the "yyyyMMdd" pattern, producing 8 digits
                    ' with no separators.
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_ORDER_DATE"), "yyyyMMdd"), UtoQ)    '受注日
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), UtoQ)    '直送納品予定日
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_FINL_DELV_DATE"), "yyyyMMdd"), UtoQ)    '最終納品予定日
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), UtoQ)    '訂正最終納品予定日
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), UtoQ)    '所有権移転日
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '有効期限警告日数
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード２
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード３
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード４
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード５
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード６
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード７
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード８
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード９
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード１０
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード１１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード１２
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特殊処理コード１５
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_TAXTYPE_CD")), UtoQ)    '課税区分（＊全て　課税　でOK）
                    ' The tax rate is the only column built with UtoN instead of UtoQ; keep that
                    ' argument if the column is moved.
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OL_TAX_RATE")), UtoN)    '消費税率（メンテ済 10％）
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '掛掲載区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '項目圧縮印字要否フラグ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '単価印字区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '数量印字区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '金額印字区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '割引計算区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '訂正事由名称
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '備考行順序
                    '（子供行中）
                    CsvFile.WriteLine(removeC(strRetLine))
                    SendRecordCount += 1
                    flgWriteLine_ShipLine = False

                End If



                ' The detail key is compared for every row, but the flag may already be set by a
                ' buyer or order change, in which case a C record is written even if this key is
                ' unchanged.
                If ins_param2 <> strLineBf_OD_ORDER_ROW_NUMBER Then
                    strLineBf_OD_ORDER_ROW_NUMBER = ins_param2
                    flgWriteLine_ShipDetail = True
                End If


                '################################################
                '納品明細情報
                '################################################
                If flgWriteLine_ShipDetail Then
                    ' The C record is written once per distinct detail key, using only the current
                    ' row's OD_ columns.
                    strRetLine = makeCSVColumn("C", UtoQ)                                             'レコード区分
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_LINE_NO")), UtoQ)    '行番号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'ゼロ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '伝票番号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '伝票行番号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '明細種別区分
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_MINOR_CATEG")), UtoQ)   '品種コード
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_DETAIL_CATEG")), UtoQ)   '項目細別コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '備考コード１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '総額区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '項目適用区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_MAKER_CD")), UtoQ)   'メーカーコード
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_GTIN")), UtoQ)   'メーカー品番                                           
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ORDER_ITEM_CD")), UtoQ)   '品名コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '品名コード桁
                    ' Fixed literals here and in the quantity-unit area ("999", "1", "00") are the
                    ' same on every C record and do not come from the row.
                    strRetLine = strRetLine & makeCSVColumn("999", UtoQ)                   'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ITEM_NAME")), UtoQ)   '品名
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ITEM_KANA")), UtoQ)   '品名カナ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '品名コード
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ITEM_SPEC")), UtoQ)   '規格
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ITEM_SPEC_KANA")), UtoQ)   '規格カナ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_COLOR_CD")), UtoQ)   '色コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '色コード桁
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_COLOR_KANA")), UtoQ)   '色カナ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SIZE_CD")), UtoQ)   'サイズコード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'サイズコード桁
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SIZE_KANA")), UtoQ)   'サイズカナ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '総額区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '項目適用区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '原単位・軽減税率初期値
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '特売区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '掛区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'ＰＯＳ品種区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'ＶＭＩ区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '取込抑止区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '取戻区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '取置区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '旧新区分
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '置場符号１
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '置場符号２
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '置場符号３
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '品番
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'キャビ符号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SHIP_ORIGNL_PRICE")), UtoQ)    '原単価
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SHIP_AMOUNT_ORIGNL_PRICE")), UtoQ)    '原金額
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SHIP_SELL_PRICE")), UtoQ)   '本来売単価
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SHIP_AMOUNT_SELL_PRICE")), UtoQ)   '本来売価金額
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '商品引当単価
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ORDER_QUANT")), UtoQ)   '数量（検数）
                    strRetLine = strRetLine & makeCSVColumn("1", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_ORDER_UNIT_QUANT")), UtoQ)   '数量単位
                    strRetLine = strRetLine & makeCSVColumn("00", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                  'ゼロ
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_SHIP_QUANT")), UtoQ)   '出荷数量1
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '出荷寄数1
                    strRetLine = strRetLine & makeCSVColumn(objFuncDS.DB2String(dr("OD_STOCKOUT_QUANT")), UtoQ)   '訂正出荷数量1　　OD_RESULT_QUANTは「売上伝票作成時」に値を取得するので「出荷伝票作成時」は以下の値に変更
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '曖昧数量_備売時は数入へ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '数量Ｍ＆Ｒ
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '在庫数量
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '在庫符号
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '在庫登録年月日
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   '担当者コード
                    strRetLine = strRetLine & makeCSVColumn("", UtoQ)                   'ゼロ
                    '（子供行末）
                    CsvFile.WriteLine(removeC(strRetLine))
                    ' Each C line adds one to SendRecordCount, just as each A and B line does.
                    SendRecordCount += 1
                    flgWriteLine_ShipDetail = False

                End If

            Next
            ' Reached only after every row is processed; the Finally block then closes the writer.
            Return True
        Catch ex As Exception
            ' The stack trace is shown with the form's title as the caption before the exception
            ' is rethrown unchanged, so callers still receive the original error.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' Runs on success and on failure, so the file handle is released even when the loop
            ' throws partway.
            If CsvFile IsNot Nothing Then CsvFile.Close()
        End Try
    End Function

#End Region

End Class
