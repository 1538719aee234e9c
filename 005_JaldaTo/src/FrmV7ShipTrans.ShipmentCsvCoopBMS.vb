' Writes a shipment notification CSV in Shift_JIS from the first table of a DataSet. The method
' makes two passes over the same rows. The first pass counts order groups into the form field
' SendRecordCount. The second pass writes one H header line carrying that count, then a hierarchy
' of A, B, C and D lines. A key change against the previous row opens a new A (buyer), B
' (OL_INDEX) or C (OD_INDEX_CHILD) line, and a higher-level change also forces the lower ones, so
' rows must arrive grouped by buyer, then order, then detail for each group to be written once.
Imports System.IO
Imports System.Text.Encoding
Imports System.Runtime.InteropServices

Imports MultiRow = GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow

Imports IT2CommonLib
Imports IT2CommonLib.ClsCommon
Imports IT2ShareInfo.ShareInfoCommon
Imports IT2ShareInfo.ShareInfoFunc
Imports IT2ShareInfo.ShareInfo
Imports IT2DBEngine
Imports IT2Communication
Imports IT2InOutCtl.InOutCtlConst
Imports IT2Print
Imports IT2Print.Form
Imports IT2ScreenCtl.ScreenCtlConst

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' BMS　出荷一覧
    ''' </summary>
    ''' <param name="outDs"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Shipment_CoopBMS(ByRef outDs As DataSet, strCSVFilePath As String) As Boolean

        ' Declared outside the Try so that the Finally block can close the file on every exit
        ' path, including an exception thrown partway through writing.
        Dim csvStreamWriter As StreamWriter = Nothing

        Try

            ' A missing DataSet returns False before any file is opened or created; the Finally
            ' block then finds a Nothing writer and skips closing.
            If IsNothing(outDs) Then
                Return False
            End If

            ' Each key pair holds the current row's key (ini…) and the key of the last row that
            ' opened a record (old…). The old values start empty and keys are stored with a
            ' trailing comma, so the first row always counts as a change, even when its column
            ' converts to nothing.
            Dim oldOD_Index As String = String.Empty
            Dim iniOD_Index As String = String.Empty

            Dim oldOL_BuyerCd As String = String.Empty
            Dim iniOL_BuyerCd As String = String.Empty
            Dim oldOL_INDEX As String = String.Empty
            Dim iniOL_INDEX As String = String.Empty

            ' These flags request an A, B or C line for the current row. They are raised on key
            ' changes and cleared once the line is written, and a higher-level change raises every
            ' lower flag as well.
            Dim iniOut As Boolean = False
            Dim iniOutDetLine As Boolean = False
            Dim iniOutDet As Boolean = False

            ' Per-row flag for writing a D line; it is set when SP_SHIP_PACK_QUANT is non-empty
            ' and cleared after the line is written.
            Dim InfoShipLoc As Boolean = False

            Dim outString As String = String.Empty

            ' KeyDs is used only for its DB2String conversions of row values, which optionally
            ' take a format pattern for date columns.
            Dim KeyDs As New ClsFuncDataSet
            Dim strFileDate As String = String.Empty

            ' Holds OL_EOS_CD of the current row; it is refreshed on every row but written only in
            ' B lines.
            Dim OL_EOS_CD As String = String.Empty


            ' False overwrites any existing file at the path rather than appending. AutoFlush
            ' pushes each WriteLine out immediately, so lines written before an exception remain
            ' in the file.
            csvStreamWriter = New StreamWriter(strCSVFilePath, False, GetEncoding("Shift_JIS"))
            csvStreamWriter.AutoFlush = True

            ' SendRecordCount is shared form state. It must be reset here and fully counted before
            ' the header is built, because the header's total column comes from it.
            SendRecordCount = 0

            ' First pass: counts how many times OL_INDEX changes between consecutive rows. The
            ' count goes by adjacency, not by distinct values: an OL_INDEX sequence 5,5,7,7,5
            ' gives 3, because the second run of 5 counts again.
            For Each outDsRow As DataRow In outDs.Tables(0).Rows

                iniOL_INDEX = KeyDs.DB2String(outDsRow.Item("OL_INDEX")) & ","
                If (iniOL_INDEX) <> oldOL_INDEX Then
                    iniOutDetLine = True
                    oldOL_INDEX = iniOL_INDEX
                End If

                '明細行数CSV
                If iniOutDetLine = True Then
                    ' The flag is set and cleared within the same row, so this adds exactly one
                    ' per change of OL_INDEX.
                    SendRecordCount += 1
                    iniOutDetLine = False
                End If

            Next

            'ファイル作成日時
            strFileDate = Format(strSendDate, "yyyyMMddHHmmssfff")

            'データ作成
            '1行目 (ファイルヘッダー情報)
            outString = makeCSVColumn("H", 0)
            '送信者コード
            outString = outString & makeCSVColumn(info.USER_CODE, 0)  '送信者利用者コード
            ' Sender and receiver identifiers are read from the shared info settings, not from the
            ' DataSet, so they do not vary by row.
            outString = outString & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)  '送信者GLN
            ' 受信者GLNコード
            outString = outString & makeCSVColumn(info.CHAIN_SBDH_ID, 0)  '受信者利用者コード
            outString = outString & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)  '受信者GLN
            outString = outString & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)  '標準BeanバージョンID
            ' strFileDate was formatted above as year through milliseconds in 17 digits. It fills
            ' this column and also forms the message number below, so both identify the same file
            ' creation time.
            outString = outString & makeCSVColumn(strFileDate, 0)  'メディアタイプ一連番号
            outString = outString & makeCSVColumn("Shipment Notification", 0)  'ファイル種類
            '作成日付
            outString = outString & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","   'ファイル送信・作成日時
            ' The test flag column is always written. TEST_FLG_SHIP = 1 puts 1 in it and any other
            ' value leaves it empty, so the header keeps the same column count either way.
            If info.TEST_FLG_SHIP = 1 Then    'テストフラグ
                outString = outString & "1" & ","    'テストフラグ
            Else
                outString = outString & "" & ","    'テストフラグ
            End If
            ' Columns with no data are still emitted as bare commas, so each later column, such as
            ' the total count, stays at its fixed position.
            outString = outString & ","            'ファイル改定番号
            ' The message number is the literal MSG-ShipmentNotification followed by the same 17
            ' digits as strFileDate.
            outString = outString & makeCSVColumn("MSG-ShipmentNotification" & strFileDate, 0)  'メッセージ番号
            outString = outString & ","            'メッセージ機能番号
            outString = outString & ","            '出荷メッセージ番号
            outString = outString & ","            'MSG-ShipmentNotification39485632
            ' The total is taken from the first pass, which counted the number of OL_INDEX
            ' changes.
            outString = outString & SendRecordCount & ","            '総件数
            outString = outString & ","            '件名
            outString = outString & ","            '本文
            outString = outString & ","            '送信者メモ
            outString = outString & ","            '受信者メモ

            ' Every line, header and record alike, passes through removeC before being written.
            csvStreamWriter.WriteLine(removeC(outString))


            ' The first pass left oldOL_INDEX at the last row's key and may have left flags set.
            ' Resetting all state here is required; otherwise the first row of the second pass
            ' could match the stale key and skip its B line.
            iniOut = False
            iniOutDetLine = False
            iniOutDet = False
            InfoShipLoc = False

            oldOL_BuyerCd = String.Empty
            oldOL_INDEX = String.Empty
            oldOD_Index = String.Empty

            ' Second pass: writes the record hierarchy. Each row's keys are compared with the last
            ' written keys in the order buyer, order, detail, so the A, B and C checks below must
            ' stay in this sequence.
            For Each outDsRow As DataRow In outDs.Tables(0).Rows
                'キー情報取得
                iniOL_BuyerCd = KeyDs.DB2String(outDsRow.Item("OL_BUYER_CD")) & ","
                iniOL_INDEX = KeyDs.DB2String(outDsRow.Item("OL_INDEX")) & ","
                ' OD_INDEX_CHILD decides when a new C line starts; it carries the same trailing
                ' comma as the other keys.
                iniOD_Index = KeyDs.DB2String(outDsRow.Item("OD_INDEX_CHILD")) & ","

                '出荷日時
                OL_EOS_CD = KeyDs.DB2String(outDsRow.Item("OL_EOS_CD"))

                '「A」出力を確認
                If iniOL_BuyerCd <> oldOL_BuyerCd Then
                    ' A new buyer requests A, B and C together, so a block under a new buyer
                    ' always opens with its own order and detail lines, even when OL_INDEX or
                    ' OD_INDEX_CHILD equals the previous row's. For example, rows (buyer X, order
                    ' 1) then (buyer Y, order 1) write A, B, C for X and again A, B, C for Y.
                    iniOut = True
                    iniOutDetLine = True
                    iniOutDet = True

                    oldOL_BuyerCd = iniOL_BuyerCd
                End If

                '「A」引取先情報　出力
                If iniOut Then
                    'カラム作成
                    outString = makeCSVColumn("A", 0)   'レコード識別
                    ' Both GLN columns take the same fixed literal rather than row data.
                    outString = outString & makeCSVColumn("4902220000005", 0)  '発注者GLN
                    outString = outString & makeCSVColumn("4902220000005", 0)  '納品先GLN
                    outString = outString & makeCSVColumn("", 0)               '納品先区分
                    outString = outString & makeCSVColumn("", 0)               '発注元センターコード
                    ' The buyer code is written from the raw column, without the comma suffix used
                    ' for key comparison.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_BUYER_CD")), 0)               '発注元センターGLN
                    outString = outString & makeCSVColumn("0", 0)                  '直納品サービス区分
                    outString = outString & makeCSVColumn("", 0)      ' 作業コード
                    outString = outString & makeCSVColumn("", 0)      ' 作業コードリスト
                    csvStreamWriter.WriteLine(removeC(outString))
                    ' Cleared so the remaining rows of the same buyer write no further A lines.
                    iniOut = False
                End If


                ' A new order requests B and C but leaves the A flag alone, so all orders under
                ' one buyer share a single A line.
                If iniOL_INDEX <> oldOL_INDEX Then
                    iniOutDetLine = True
                    iniOutDet = True

                    oldOL_INDEX = iniOL_INDEX
                End If
                'B行情報出力
                If iniOutDetLine Then
                    outString = makeCSVColumn("B", 0)   'レコード識別
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_TRADE_NUMBER")), 0)               '取引番号
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_ADD_TRADE_NUMBER")), 0)           '付加取引番号
                    outString = outString & makeCSVColumn("", 0)      ' 請求書番号(集約請求伝票の場合)
                    ' The four direct-delivery columns depend on which of OL_DIRCT_DELV_CD and
                    ' OL_DIRCT_DELV_GLN are blank after trimming. If neither is set, the line gets
                    ' four empty columns. If only the GLN is set, it gets 0, GLN, name, kana. If
                    ' only the code is set, it gets code, 0, name, kana. If both are set, it gets
                    ' code, GLN, name, kana. Every branch writes exactly four columns, so later
                    ' columns keep their positions. The trim applies only to the test; the written
                    ' values are untrimmed.
                    If KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_CD")).Trim = String.Empty Then
                        If KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_GLN")).Trim = String.Empty Then

                            outString = outString & makeCSVColumn("", 0)               '直納品サービス区分
                            outString = outString & makeCSVColumn("", 0)      ' 直納品先GLN
                            outString = outString & makeCSVColumn("", 0)               '直納品先名（漢字）
                            outString = outString & makeCSVColumn("", 0)      ' 直納品先名（カナ）
                        Else
                            outString = outString & makeCSVColumn("0", 0)                  '直納品サービス区分
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_GLN")), 0)      ' 直納品先GLN
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_NAME")), 0)               '直納品先名（漢字）
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_KANA")), 0)      ' 直納品先名（カナ）
                        End If
                    Else
                        outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_CD")), 0)      ' 直納品先コード
                        If KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_GLN")).Trim = String.Empty Then
                            outString = outString & makeCSVColumn("0", 0)      ' 直納品先コードフォーマット識別
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_NAME")), 0)               '直納品先名（漢字）
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_KANA")), 0)      ' 直納品先名（カナ）
                        Else
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_GLN")), 0)      ' 直納品先GLN
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_NAME")), 0)               '直納品先名（漢字）
                            outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_KANA")), 0)      ' 直納品先名（カナ）
                        End If
                    End If

                    ' Final-delivery, ship-location, claim and seller fields are copied from the
                    ' order row, and the name columns between them are left empty.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_FINL_DELV_CD")), 0)      ' 最終納品先コード
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_FINL_DELV_GLN")), 0)      ' 最終納品先GLN
                    outString = outString & makeCSVColumn("", 0)               '最終納品先名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 最終納品先名（カナ）

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SHIPLOC_CD")), 0)      ' 出荷場所コード
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SHIPLOC_GLN")), 0)      ' 出荷場所GLN
                    outString = outString & makeCSVColumn("", 0)               '出荷場所名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 出荷場所名（カナ）

                    ' Unlabeled empty columns here and below are placeholders that keep the column
                    ' count fixed; removing one would shift every following field.
                    outString = outString & makeCSVColumn("", 0)               '責任部署または責任センター名（漢字）
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_CLAIM_CD")), 0)      ' クレームコード
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_CLAIM_GLN")), 0)      ' クレームGLNコード
                    outString = outString & makeCSVColumn("", 0)               'クレームコード（日伝センター固有）

                    outString = outString & makeCSVColumn("", 0)               '請求書納品書伝票タイプ識別
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SELLER_CD")), 0)      ' 取引先コード
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SELLER_GLN")), 0)      ' 取引先GLN
                    outString = outString & makeCSVColumn("", 0)               '取引先コードフォーマット識別
                    outString = outString & makeCSVColumn("", 0)               '取引先名（漢字）
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SELLER_BRANCH")), 0)               '取引先事業所名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 取引先事業所名（カナ）
                    outString = outString & makeCSVColumn("", 0)   '取引先部名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 取引先部名（カナ）
                    outString = outString & makeCSVColumn("", 0)   ' 取引先課名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 取引先課名（カナ）
                    outString = outString & makeCSVColumn("", 0)   ' 取引先担当者名（漢字）
                    outString = outString & makeCSVColumn("", 0)      ' 取引先担当者名（カナ）
                    outString = outString & makeCSVColumn("", 0)  '取引先電話番号

                    outString = outString & makeCSVColumn("", 0)      ' 取引先FAX番号
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)
                    Dim strLabel As String = KeyDs.DB2String(outDsRow.Item("OL_LABEL_FREE_KANA"))
                    ' This pads the label with trailing spaces to 48 characters. For example,
                    ' "ABC" gets 45 spaces. Length is counted in characters, not Shift_JIS bytes,
                    ' so a full-width character counts as 1 but is written as 2 bytes. A label
                    ' longer than 48 is written as it is.
                    strLabel = strLabel.PadRight(48, " "c)
                    outString = outString & makeCSVColumn(strLabel, 0)      ' ラベル情報
                    outString = outString & makeCSVColumn("", 0)      ' アパレル固有（取引種別コード）

                    outString = outString & makeCSVColumn("", 0)      ' アパレル固有（承認日）
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_MAJOR_CATEG")), 0)      ' パレット回収（大分類）
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_SUB_MAJOR_CATEG")), 0)      ' パレット回収（中分類）
                    ' Date columns pass the pattern yyyyMMdd to DB2String as a second argument,
                    ' while other columns are converted without a pattern.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)      ' 発注日
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)      ' 直納品日
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)      ' 最終納品日
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)      ' 訂正直納品日
                    outString = outString & makeCSVColumn("", 0)               '訂正出荷作業日

                    outString = outString & makeCSVColumn("", 0)               '指定納品日
                    outString = outString & makeCSVColumn("", 0)               '仕入計上日
                    outString = outString & makeCSVColumn("", 0)      ' 出荷日時
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)
                    ' OL_EOS_CD, read at the top of the loop, is written here. Because a B line is
                    ' written only on the first row of an order, the values in that order's later
                    ' rows are not written.
                    outString = outString & makeCSVColumn(OL_EOS_CD, 0)      ' 納品日時
                    outString = outString & makeCSVColumn("", 0)      ' 着荷予定日時
                    outString = outString & makeCSVColumn("", 0)               'クレジット記入欄
                    outString = outString & makeCSVColumn("", 0)      ' 一般繰返し枠

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_TRADETYPE_CD")), 0)      ' 取引種別
                    outString = outString & makeCSVColumn("", 0)      '返品ラベル
                    outString = outString & makeCSVColumn("", 0)      '再配達link番号

                    outString = outString & makeCSVColumn("", 0)      'ラベル用空き領域
                    outString = outString & makeCSVColumn("", 0)      'データ予約27
                    outString = outString & makeCSVColumn("", 0)      'データ予約28
                    outString = outString & makeCSVColumn("", 0)      '送信者メモ3
                    ' The carrier and inquiry number columns come from the generic OL_EXTRA_TEXT4
                    ' and OL_EXTRA_TEXT5 fields.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_EXTRA_TEXT4")), 0)      '運送会社

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OL_EXTRA_TEXT5")), 0)      'お問合せ番号
                    outString = outString & makeCSVColumn("", 0)               'お買上番号
                    outString = outString & makeCSVColumn("", 0)      ' サービスコード
                    outString = outString & makeCSVColumn("", 0)      ' 店舗固有データ
                    outString = outString & makeCSVColumn("", 0)
                    outString = outString & makeCSVColumn("", 0)      '送信者予約欄
                    outString = outString & makeCSVColumn("", 0)      '受信者予約欄

                    '*****明細項目出力*****
                    csvStreamWriter.WriteLine(removeC(outString))

                    ' Cleared so later rows with the same OL_INDEX produce no further B lines.
                    iniOutDetLine = False

                End If

                ' A new OD_INDEX_CHILD starts a C line. Buyer and order changes have already
                ' raised this flag, so a child index repeated under a new order still gets its own
                ' C line.
                If iniOD_Index <> oldOD_Index Then
                    iniOutDet = True
                    oldOD_Index = iniOD_Index

                End If

                If iniOutDet Then
                    'C行情報
                    outString = makeCSVColumn("C", 0)               ' レコード識別
                    ' Line numbers and item fields come from the OD_ columns of the same row that
                    ' supplied the order fields.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_LINE_NO")), 0)      ' 取引行番号
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ADD_LINE_NO")), 0)      ' 付加取引行番号
                    outString = outString & makeCSVColumn("", 0)               'アパレル頂き行番号

                    outString = outString & makeCSVColumn("", 0)      ' アパレル販品行番号
                    outString = outString & makeCSVColumn("", 0)               'アパレルPO行番号
                    outString = outString & makeCSVColumn("", 0)      ' 納品日指定情報
                    outString = outString & makeCSVColumn("", 0)               '店出荷日
                    outString = outString & makeCSVColumn("", 0)      ' 過去の店区分
                    outString = outString & makeCSVColumn("", 0)               '切り捨て区分
                    outString = outString & makeCSVColumn("", 0)      ' 使用期限（年月日）
                    outString = outString & makeCSVColumn("", 0)      ' 賞味期限（年月日）
                    outString = outString & makeCSVColumn("", 0)               'フリーエリア利用区分

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_GTIN")), 0)               '共通商品コード
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ORDER_ITEM_CD")), 0)               '発注者コード
                    outString = outString & makeCSVColumn("", 0)               '商品規格
                    ' Fixed literal codes, such as 005 here and 00 for the quantity class below,
                    ' are written regardless of row data.
                    outString = outString & makeCSVColumn("005", 0)               '商品名コードフォーマット識別
                    outString = outString & makeCSVColumn("", 0)               '商品名（漢字）
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ITEM_KANA")), 0)               '商品名（カナ）
                    outString = outString & makeCSVColumn("", 0)      ' 商品区分（JAN商品区分）
                    outString = outString & makeCSVColumn("", 0)      ' パック毎の販品数
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_EXTRA_TEXT1")), 0)  ' フリースタイル項目１　アパレル開始月
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目２　アパレル終了月
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目３　女店区分
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目４　男店区分
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目５　子店区分
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目６　売場コード
                    outString = outString & makeCSVColumn("", 0)      ' フリースタイル項目７　送り状フラグ

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_PACK_QUANT")), 0)               '納品パック数
                    outString = outString & makeCSVColumn("", 0)      ' アパレル下代
                    outString = outString & makeCSVColumn("", 0)      ' アパレル消費税率
                    outString = outString & makeCSVColumn("", 0)      ' アパレル上代
                    outString = outString & makeCSVColumn("", 0)      ' アパレル後打ち区分
                    outString = outString & makeCSVColumn("", 0)      ' 組数
                    outString = outString & makeCSVColumn("", 0)      ' リンク番号
                    outString = outString & makeCSVColumn("", 0)      ' 新型番区分

                    outString = outString & makeCSVColumn("", 0)      ' 加工区分
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_BRAND")), 0)      ' ブランド名
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ITEM_PR")), 0)        ' 宣伝・提案名称
                    outString = outString & makeCSVColumn("", 0)        ' 宣伝・提案名称コードフォーマット識別
                    outString = outString & makeCSVColumn("", 0)        ' 注文拒否フラグ
                    outString = outString & makeCSVColumn("", 0)      ' アイテム回収用単位数量
                    outString = outString & makeCSVColumn("", 0)      ' 販品単位数量
                    outString = outString & makeCSVColumn("", 0)      ' 回収の有無
                    outString = outString & makeCSVColumn("", 0)      ' 回収の無し理由

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_USE")), 0)    ' USE(なし)
                    outString = outString & makeCSVColumn("", 0)      ' パック毎の回収数
                    ' Prices, amounts and quantities are written exactly as DB2String returns
                    ' them, with no rounding or formatting in this method.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_ORIGNL_PRICE")), 0)               '出荷/発注・単価
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)               '出荷・行毎発注金額
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_SELL_PRICE")), 0)               '出荷/取引単価(切捨)
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_AMOUNT_SELL_PRICE")), 0)               '出荷・行毎販売金額
                    outString = outString & makeCSVColumn("", 0)               '出荷大・行毎販売金額

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ORDER_QUANT")), 0)       '発注数量(バラ或ケース合算単位(バラ換算))
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ORDER_UNIT")), 0)        ' 数量単位コード(基本)
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_ORDER_UNIT_QUANT")), 0)               '発注数量(発注数量単位換算)
                    outString = outString & makeCSVColumn("00", 0)               '数量区分
                    outString = outString & makeCSVColumn("", 0)               '出荷数量(バラ)

                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_QUANT")), 0)       '出荷数量(バラ或ケース合算単位(バラ換算))
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_SHIP_UNIT_QUANT")), 0)               '出荷数量(出荷数量単位換算)
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_STOCKOUT_QUANT")), 0)  '在庫切れ数量(基本単位換算)
                    outString = outString & makeCSVColumn("", 0)               'アパレル販品数量
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("OD_STOCKOUT_CD")), 0)      ' 在庫切れ理由コード
                    outString = outString & makeCSVColumn("", 0)      ' 不足理由


                    outString = outString & makeCSVColumn("", 0)      ' 代替商品区分
                    outString = outString & makeCSVColumn("", 0)      ' 返品基準日
                    outString = outString & makeCSVColumn("", 0)               '過去日開始出荷日
                    outString = outString & makeCSVColumn("", 0)      ' 過去日終了出荷日

                    '***********明細項目出力***********
                    csvStreamWriter.WriteLine(removeC(outString))

                    ' Cleared so rows repeating the same OD_INDEX_CHILD write no further C lines;
                    ' their D data below is still written.
                    iniOutDet = False
                End If

                '「D」トレーサビリティ情報　出力
                Dim tmp_Str As String = KeyDs.DB2String(outDsRow.Item("SP_SHIP_PACK_QUANT"))
                ' D lines are not grouped by key: each row with a non-empty SP_SHIP_PACK_QUANT
                ' writes one. A detail with three such rows therefore gets three D lines after its
                ' C line.
                If Not tmp_Str.Equals(String.Empty) Then
                    InfoShipLoc = True
                End If

                If InfoShipLoc Then

                    'カラム作成
                    outString = makeCSVColumn("D", 0)   'レコード識別
                    ' The line number column is always the literal 0.
                    outString = outString & makeCSVColumn("0", 0)  '行番号
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("SP_SHIP_UNIT_PACKAGE")), 0)  '　出荷数量単位パッケージの種類
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("SP_SHIP_PACK_QUANT")), 0)  '出荷数量単位パック数
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("SP_DELICIOUS_LIMIT")), 0)  '消費期限
                    ' Only the production date gets the yyyyMMdd pattern; SP_DELICIOUS_LIMIT above
                    ' is converted without one.
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("SP_PRODUCTION_DATE"), "yyyyMMdd"), 0)  '生産日
                    outString = outString & makeCSVColumn(KeyDs.DB2String(outDsRow.Item("SP_LOT_NUMBER")), 0)  'ロット

                    csvStreamWriter.WriteLine(removeC(outString))

                    ' Reset so the next row writes a D line only if its own pack quantity is
                    ' present.
                    InfoShipLoc = False
                End If
            Next

            ' True is set only after every row has been written; a failure never reaches this
            ' line.
            OutputDS2CSV_Shipment_CoopBMS = True


        Catch ex As Exception
            ' The stack trace is shown to the user, and the exception is then rethrown, so the
            ' caller sees the failure rather than a False result.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' Closing here runs on success, on exception and on early return alike. The Nothing
            ' check covers the missing-DataSet return, where no writer was created.
            If csvStreamWriter IsNot Nothing Then
                csvStreamWriter.Close()
            End If
        End Try

    End Function

End Class
