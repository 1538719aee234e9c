' Turns the rows of the first table of a DataSet into a Shift_JIS shipment CSV file made of one H
' header line followed by A, B and C lines that nest by changes in key columns between consecutive
' rows. The function makes two passes over the same rows: the first only counts heading-group
' changes for the H line's record-count field, and the second writes the A, B and C lines and
' counts them in SendRecordCount. Header values come from the form's info object, strSendDate and
' the first data row. Each field is built with makeCSVColumn, and each finished line goes through
' removeC before it is written. Breaks compare each row only with the row before it, so rows that
' share keys but are not adjacent produce repeated A or B lines.
Imports System.Text

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "出荷検品指示ファイル作成"
    ''' <summary>
    ''' dsデータを出荷検品指示CSV形式に変換
    ''' </summary>
    Private Function OutputDS2CSV_Shipment(ByRef outDs As DataSet, _
                                         ByVal strCSVFilePath As String) As Boolean

        ' Declared outside the Try so the Finally block can close it; it stays Nothing when the
        ' function returns before the file is opened.
        Dim writer As System.IO.StreamWriter

        ' Any exception below is shown to the user and then rethrown, so callers get True, False
        ' for a missing DataSet, or an exception.
        Try
            ' A missing DataSet returns False before any file is created, so an existing file at
            ' strCSVFilePath is left untouched.
            If IsNothing(outDs) Then
                Return False
            End If

            ' The three _pre variables hold the previous row's keys. They start as Nothing, which
            ' VB string comparison treats like an empty string, and every built key ends in at
            ' least one comma, so the first row always counts as a break.
            Dim strLINECOMP_pre As String           '前回ラインブレーク比較用
            Dim strHEADCOMP_pre As String           '前回見出ブレーク比較用
            ' Not assigned in the first pass, so it is still Nothing when the second pass begins.
            Dim strDetailsCOMP_pre As String        '前回詳細ブレーク比較用
            ' Keys join column values with a trailing comma after each one, so "AB" + "C" gives
            ' "AB,C," and "A" + "BC" gives "A,BC,", and the two do not compare equal.
            Dim strLINECOMP As String               'ラインブレーク比較用
            Dim strHEADCOMP As String               '見出ブレーク比較用
            Dim strDetailsCOMP As String            '詳細ブレーク比較用
            ' A line (payer/buyer) break forces a heading break, and a heading break forces a
            ' details break, so a change at an outer level always emits the inner records as well.
            Dim blnLINEBreak As Boolean = False     'ラインブレーク判定用
            Dim blnHEADBreak As Boolean = False     '見出ブレーク判定用
            Dim blnDetailsBreak As Boolean = False  '詳細ブレーク判定用
            ' Holds one output line at a time; each record restarts from its type letter, appends
            ' its fields, and is passed through removeC before writing.
            Dim strCsv As String

            ' Every column value goes through DB2String before it is compared or written; the
            ' two-argument form with "yyyyMMdd" is used for date columns.
            Dim CFuncDataSet As New IT2CommonLib.ClsFuncDataSet
            ' Row that supplies the per-file header values; only the first data row is consulted
            ' for them.
            Dim drwDetails As DataRow = Nothing

            '出力ファイルの作成
            writer = New System.IO.StreamWriter(strCSVFilePath, False, Encoding.GetEncoding("Shift_JIS"))
            ' Each WriteLine is flushed at once, so if an exception stops the loop, the file holds
            ' every line written up to that point. The writer opens with append False, so an
            ' earlier file at the same path is overwritten.
            writer.AutoFlush = True

            '送信件数 - 処理件数を合わせる ヘッダは必ず1件、フッタは造らない
            SendRecordCount = 0

            ' First pass: it writes nothing and only counts rows where the payer/buyer key or
            ' OL_INDEX differs from the previous row, which equals the number of B lines the
            ' second pass emits. That number goes into the header's record-count field, so the
            ' header cannot be written until this loop ends.
            For Each drow As DataRow In outDs.Tables(0).Rows
                'ラインブレーク判定用
                strLINECOMP = CFuncDataSet.DB2String(drow.Item("OL_PAYER_CD")) & ","
                ' The line key is payer code, payer GLN, buyer code and buyer GLN; a change in any
                ' of the four starts a new group.
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_PAYER_GLN")) & ","
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_BUYER_CD")) & ","
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_BUYER_GLN")) & ","
                '見出ブレーク判定用
                strHEADCOMP = CFuncDataSet.DB2String(drow.Item("OL_INDEX")) & ","
                ' A payer/buyer change also counts as a heading change even when OL_INDEX matches
                ' the previous row; without setting blnHEADBreak here, such a row would go
                ' uncounted.
                If strLINECOMP <> strLINECOMP_pre Then
                    blnLINEBreak = True
                    blnHEADBreak = True
                    strLINECOMP_pre = strLINECOMP
                End If
                ' OL_INDEX alone forms the heading key.
                If strHEADCOMP <> strHEADCOMP_pre Then
                    blnHEADBreak = True
                    blnDetailsBreak = True
                    strHEADCOMP_pre = strHEADCOMP
                End If
                ' Counts at most once per row even when both keys changed, because the flag is
                ' cleared right after. For rows keyed (P1, index 1), (P1, 1), (P1, 2), (P2, 2),
                ' the count goes 1, unchanged, 2, 3, giving 3.
                If blnHEADBreak = True Then
                    ' SendRecordCount is not declared in this function; here it briefly holds the
                    ' header count before the second pass reuses it.
                    SendRecordCount += 1
                    blnHEADBreak = False
                End If

            Next

            ' An empty table gives the first loop no iterations and makes this index throw. The
            ' Catch then shows the stack trace and rethrows, leaving the newly created file
            ' without any lines.
            drwDetails = outDs.Tables(0).Rows(0)

            'ヘッダの書き込み
            strCsv = makeCSVColumn("H", 0)

            '送信者コード
            strCsv = strCsv & makeCSVColumn(info.USER_CODE, 0)
            '送信者SBDH-ID(Publisher)
            strCsv = strCsv & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            '受信者SBDH-ID
            strCsv = strCsv & makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            '受信者SBDH-ID(Publisher)
            strCsv = strCsv & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            '受信者SBDH-Type Version 
            strCsv = strCsv & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            '送信者SBDH-Instance Identifire
            strCsv = strCsv & info.USER_CODE & "-" & info.CHAIN_SBDH_ID & "-" & Format(strSendDate, "yyyyMMddHHmmss") & ","
            '文書様式
            strCsv = strCsv & makeCSVColumn("Shipment Notification", 0)
            '帳票作成日時
            strCsv = strCsv & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            'テストフラグ
            If info.TEST_FLG_SHIP = 1 Then
                ' Only a TEST_FLG_SHIP value of 1 marks the file as a test; any other value writes
                ' an empty column.
                strCsv = strCsv & "1" & ","
            Else
                strCsv = strCsv & "" & ","
            End If
            'Final_Transaction Identify
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_FINL_TRANS_ID_SHIP")), 0)
            '文書番号
            strCsv = strCsv & "MSG-" & info.USER_CODE & "-" & info.CHAIN_SBDH_ID & "-" & Format(strSendDate, "yyyyMMddHHmmss") & ","
            '最終受信場所
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_FINAL_RECEIVER_STATION_AD")), 0)
            '送信者
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_SENDER_STATION_AD")), 0)
            '直接受信者
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_DIRECT_RECEIVER_STATION_AD")), 0)
            'レコード数
            strCsv = strCsv & makeCSVColumn(SendRecordCount, 0)
            '共通バージョンID
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_COMMON_VERSION_ID")), 0)
            'メッセージバージョンID
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_MESSAGE_VERSION_ID")), 0)
            'Name Space
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_NAME_SPACE")), 0)
            'Extra Version
            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drwDetails.Item("OL_EXTRA_VERSION_ID")), 0)
            ' The H line is written once, before any A, B or C line. The instance identifier and
            ' document number in it are both built from USER_CODE, CHAIN_SBDH_ID and strSendDate
            ' formatted as yyyyMMddHHmmss, the document number with an MSG- prefix, and both are
            ' appended with a literal comma instead of through makeCSVColumn.
            writer.WriteLine(removeC(strCsv))

            ' All break state and the counter are reset so the second pass starts as the first
            ' did, and SendRecordCount ends up counting only the A, B and C lines written, not the
            ' H line.
            drwDetails = Nothing
            blnLINEBreak = False
            blnHEADBreak = False
            blnDetailsBreak = False
            ' Cleared so the first row again registers a line and heading break; otherwise it
            ' would still hold the last row's keys from the first pass, and the first group could
            ' lose its A and B lines.
            strLINECOMP_pre = ""
            strHEADCOMP_pre = ""
            SendRecordCount = 0

            '< 前回と違うものをさがす>
            For Each drow As DataRow In outDs.Tables(0).Rows
                'ラインブレーク判定用
                strLINECOMP = CFuncDataSet.DB2String(drow.Item("OL_PAYER_CD")) & ","
                ' Must stay identical to the key built in the first pass; if the two differ, the
                ' header's record count no longer matches the B lines written.
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_PAYER_GLN")) & ","
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_BUYER_CD")) & ","
                strLINECOMP = strLINECOMP & CFuncDataSet.DB2String(drow.Item("OL_BUYER_GLN")) & ","
                '見出ブレーク判定用
                strHEADCOMP = CFuncDataSet.DB2String(drow.Item("OL_INDEX")) & ","
                '詳細ブレーク判定用
                strDetailsCOMP = CFuncDataSet.DB2String(drow.Item("OD_INDEX")) & ","
                ' The details key is OD_INDEX plus OD_LINE_NO; consecutive rows with the same
                ' pair, under the same heading, produce a single C line.
                strDetailsCOMP = strDetailsCOMP & CFuncDataSet.DB2String(drow.Item("OD_LINE_NO")) & ","
                ' Trace for rows (P1, OL_INDEX 1, OD 1/1), (P1, 1, 1/2), (P1, 2, 2/1), (P2, 2,
                ' 2/1): row 1 writes A, B and C; row 2 only C; row 3 B and C; row 4 A, B and C
                ' although its heading and details keys equal row 3's, because a line break sets
                ' all three flags. That yields 2 A, 3 B and 5 C lines, so SendRecordCount ends at
                ' 10 while the header says 3.
                If strLINECOMP <> strLINECOMP_pre Then
                    blnLINEBreak = True
                    blnHEADBreak = True
                    blnDetailsBreak = True
                    strLINECOMP_pre = strLINECOMP
                End If
                ' The A line carries payer and buyer identity and precedes the B lines of its
                ' group.
                If blnLINEBreak = True Then
                    ' Each record type starts with its letter in the first column: H, A, B or C.
                    strCsv = makeCSVColumn("A", 0)
                    '支払い者コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PAYER_CD")), 0)
                    '支払い者GLN(出荷情報）
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_PAYER_GLN")) = String.Empty Then
                        ' An empty payer GLN is written as "0" rather than as an empty column. The
                        ' same substitution applies to the buyer, direct-delivery, final-delivery,
                        ' ship-location and seller GLNs, but not to the claim GLN, which is
                        ' written as read.
                        strCsv = strCsv & makeCSVColumn("0", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PAYER_GLN")), 0)
                    End If
                    '支払い者名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PAYER_NAME")), 0)
                    '支払い者カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PAYER_KANA")), 0)
                    '得意先コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_BUYER_CD")), 0)
                    '得意先GLN
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_BUYER_GLN")) = String.Empty Then
                        strCsv = strCsv & makeCSVColumn("0", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_BUYER_GLN")), 0)
                    End If
                    '得意先名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_BUYER_NAME")), 0)
                    '得意先カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_BUYER_KANA")), 0)
                    ' Written before the heading check, so within one row A always precedes B and
                    ' C.
                    writer.WriteLine(removeC(strCsv))
                    SendRecordCount += 1
                    ' Cleared so later rows of the same payer/buyer do not repeat the A line; only
                    ' a line-key change sets it again.
                    blnLINEBreak = False
                End If
                ' Checked after the line check, so a row that changes both keys sets the same
                ' flags twice with no extra effect.
                If strHEADCOMP <> strHEADCOMP_pre Then
                    blnHEADBreak = True
                    ' A new heading also forces a C line for this row, even if OD_INDEX and
                    ' OD_LINE_NO match the previous row.
                    blnDetailsBreak = True
                    strHEADCOMP_pre = strHEADCOMP
                End If
                ' One B line per heading group, holding the trade's delivery, location, party,
                ' code, date, tax and total fields.
                If blnHEADBreak = True Then
                    strCsv = makeCSVColumn("B", 0)
                    '取引番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TRADE_NUMBER")), 0)
                    '連番
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_ADD_TRADE_NUMBER")), 0)
                    '出荷番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_NUMBER")), 0)
                    '直接納品場所
                    '直接納品場所(コード)
                    '直接納品場所(GLN)
                    '直接納品場所(名称)
                    '直接納品場所(カナ)
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_DIRCT_DELV_CD")) = String.Empty Then
                        ' With no direct-delivery code, all four direct-delivery columns (code,
                        ' GLN, name, kana) are written empty, so the B line keeps the same column
                        ' count either way.
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DIRCT_DELV_CD")), 0)
                        ' When a code exists, an empty GLN becomes "0" as elsewhere, while an
                        ' empty name or kana stays empty.
                        If CFuncDataSet.DB2String( _
                                 drow.Item("OL_DIRCT_DELV_GLN")) = String.Empty Then
                            strCsv = strCsv & makeCSVColumn("0", 0)
                        Else
                            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DIRCT_DELV_GLN")), 0)
                        End If
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DIRCT_DELV_NAME")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DIRCT_DELV_KANA")), 0)
                    End If
                    '確定納品場所(コード)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FINL_DELV_CD")), 0)
                    '確定納品場所(GLN)
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_FINL_DELV_GLN")) = String.Empty Then
                        strCsv = strCsv & makeCSVColumn("0", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FINL_DELV_GLN")), 0)
                    End If
                    '確定納品場所(名称)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FINL_DELV_NAME")), 0)
                    '確定納品場所(カナ)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FINL_DELV_KANA")), 0)
                    '出荷場所(コード)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIPLOC_CD")), 0)
                    '出荷場所(GLN)
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_SHIPLOC_GLN")) = String.Empty Then
                        strCsv = strCsv & makeCSVColumn("0", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIPLOC_GLN")), 0)
                    End If
                    '出荷場所(名称)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIPLOC_NAME")), 0)
                    '出荷場所(カナ)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIPLOC_KANA")), 0)
                    '陳列スペース
                    'コード
                    '名称
                    'カナ
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_DISP_SPACE_CD")) = String.Empty Then
                        ' The same fixed-width rule applies to the display-space group, which has
                        ' three columns: code, name and kana.
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DISP_SPACE_CD")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DISP_SPACE_NAME")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DISP_SPACE_KANA")), 0)
                    End If
                    '請求先コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CLAIM_CD")), 0)
                    '請求先GLN
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CLAIM_GLN")), 0)
                    '請求先名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CLAIM_NAME")), 0)
                    '請求先カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CLAIM_KANA")), 0)
                    '売り主コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SELLER_CD")), 0)
                    '売り主GLN
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OL_SELLER_GLN")) = String.Empty Then
                        strCsv = strCsv & makeCSVColumn("0", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SELLER_GLN")), 0)
                    End If
                    '売り主名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SELLER_NAME")), 0)
                    '売り主カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SELLER_KANA")), 0)
                    '仕入先支店
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SELLER_BRANCH")), 0)
                    '出荷指定物区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_CD")), 0)
                    '出荷場所区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIPFROM_CD")), 0)
                    '配送ルートコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_ROUTE_CD")), 0)
                    '配送サービスコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DELV_SERVICE_CD")), 0)
                    '在庫振り替えコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_STOCK_TRANS_CD")), 0)
                    '配送先コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DELV_CD")), 0)
                    '配送時間
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DELV_TIME")), 0)
                    '輸送方法コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TRANSPORT_CD")), 0)
                    'バーコード印字
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_BAR_PRINT")), 0)
                    '分類名１
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CATEG_NAME1")), 0)
                    '分類名２
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CATEG_NAME2")), 0)
                    '受領者略名
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_REC_ABBR_NAME")), 0)
                    'ラベル記入欄略式名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_LABEL_FREE_NAME")), 0)
                    'ラベル記入欄カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_LABEL_FREE_KANA")), 0)
                    '受注メーカーコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_RECV_MAKER_CD")), 0)
                    '納品書出荷番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DELV_SHIP_NUMBER")), 0)
                    '大分類
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_MAJOR_CATEG")), 0)
                    '中分類
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SUB_MAJOR_CATEG")), 0)
                    '発注日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    '直接納品日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    '確定納品日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                    '校正配送日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    '所有権確定日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 0)
                    'キャンペーン開始日
                    If CFuncDataSet.DB2String(drow.Item("OL_CAMPAIGN_START_DATE")) = "0" Then
                        ' A campaign start date whose DB2String value is "0" is written as an
                        ' empty column; any other value is formatted as yyyyMMdd.
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)
                    End If
                    'キャンペーン終了日
                    If CFuncDataSet.DB2String(drow.Item("OL_CAMPAIGN_END_DATE")) = "0" Then
                        ' The same "0" rule applies to the campaign end date.
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_CAMPAIGN_END_DATE"), "yyyyMMdd"), 0)
                    End If
                    '商品分類コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_GOODS_CATEG_CD")), 0)
                    '発注区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_ORDER_CATEG_CD")), 0)
                    '出荷通知要求コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_NOTIFI_REQ_CD")), 0)
                    'EOS区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_EOS_CD")), 0)
                    'PB区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PB_CD")), 0)
                    '温度帯コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TEMPERATURE_CD")), 0)
                    '酒税区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_LIQUOR_CD")), 0)
                    '取引区分コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TRADETYPE_CD")), 0)
                    'ペーパーレスコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PAPERLESS_CD")), 0)
                    '取引番号コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TRADE_NUMBER_CD")), 0)
                    '包装コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_PACK_CD")), 0)
                    '変動計数コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_VAR_MEASURE_CD")), 0)
                    '税タイプコード
                    If CFuncDataSet.DB2String(drow.Item("OL_TAXTYPE_CD")) = String.Empty Then
                        '税率
                        If CFuncDataSet.DB2String(drow.Item("OL_TAX_RATE")) = String.Empty Then
                            ' Tax type and rate are always written as a pair of columns. If both
                            ' are empty, two empty columns are written. If the type is empty but a
                            ' rate exists, the type is written as "00" next to the rate. If a type
                            ' exists, both are written as read, even when the rate is empty.
                            strCsv = strCsv & makeCSVColumn("", 0)
                            strCsv = strCsv & makeCSVColumn("", 0)
                        Else
                            strCsv = strCsv & makeCSVColumn("00", 0)
                            strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TAX_RATE")), 0)
                        End If
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TAXTYPE_CD")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_TAX_RATE")), 0)
                    End If
                    'フリースペース
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FREE")), 0)
                    'フリースペースカナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_FREE_KANA")), 0)
                    '出荷金額合計(原価)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0)
                    '出荷金額合計(売価)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0)
                    '出荷額消費税金額
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_TAX_TOTAL")), 0)
                    '出荷数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_QUANT_TOTAL")), 0)
                    '出荷入数
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_UNITQUANT_TOTAL")), 0)
                    '出荷重量合計
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OL_SHIP_UNIT_WEIGHT_TOTAL")), 0)
                    ' Written after any A line of the same row and before its C line.
                    writer.WriteLine(removeC(strCsv))
                    SendRecordCount += 1
                    ' Cleared so the remaining rows of this heading only add C lines.
                    blnHEADBreak = False
                End If
                ' On the first row strDetailsCOMP_pre is still Nothing, and since the key is at
                ' least ",,", the first row always writes a C line.
                If strDetailsCOMP <> strDetailsCOMP_pre Then
                    strDetailsCOMP_pre = strDetailsCOMP
                    blnDetailsBreak = True
                End If
                ' Every row that changes any key writes exactly one C line; a row that repeats all
                ' three keys of the previous row writes nothing.
                If blnDetailsBreak = True Then
                    ' One C line per item row, holding item identity, classification, origin,
                    ' price, quantity, stockout and weight fields.
                    strCsv = makeCSVColumn("C", 0)
                    '行番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_LINE_NO")), 0)
                    '追加行番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ADD_LINE_NO")), 0)
                    '前回取引番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_PREVIOUS_TRADE_NUMBER")), 0)
                    '前回行番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_PREVIOUS_LINE_NO")), 0)
                    '出荷行番号
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_LINE_NO")), 0)
                    '小分類
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_MINOR_CATEG")), 0)
                    '細分類
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_DETAIL_CATEG")), 0)
                    '予定日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SCHEDUL_DATE"), "yyyyMMdd"), 0)
                    '締め日
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_DEADLINE_DATE"), "yyyyMMdd"), 0)
                    '包括納品場所(コード)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_CENTER_DELV_CD")), 0)
                    '中間(コード)
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_INTERIM_CD")), 0)
                    '商品メーカーコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_MAKER_CD")), 0)
                    'GTIN
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_GTIN")), 0)
                    '発注商品コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_ITEM_CD")), 0)
                    '仕入先商品コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SUPP_ITEM_CD")), 0)
                    '商品コード種類
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_CD_TYPE")), 0)
                    '商品名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_NAME")), 0)
                    '商品カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_KANA")), 0)
                    '出荷-商品コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_ITEM_CD")), 0)
                    '規格名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_SPEC")), 0)
                    '規格カナ
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_SPEC_KANA")), 0)
                    'カラーコード
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OD_COLOR_CD")) = String.Empty Then
                        ' With no color code, the three color columns are blank so the C line's
                        ' column count stays fixed; the size group below follows the same rule.
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        ' When a color code exists, name and kana are written as read, empty or
                        ' not.
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_COLOR_CD")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_COLOR_NAME")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_COLOR_KANA")), 0)
                    End If
                    'サイズコード
                    If CFuncDataSet.DB2String( _
                                 drow.Item("OD_SIZE_CD")) = String.Empty Then
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                        strCsv = strCsv & makeCSVColumn("", 0)
                    Else
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SIZE_CD")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SIZE_NAME")), 0)
                        strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SIZE_KANA")), 0)
                    End If
                    '包装数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_PACK_QUANT")), 0)
                    '都道府県コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_PREF_CD")), 0)
                    '原産国コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_COUNTRY_CD")), 0)
                    '原産国名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_FIELD_NAME")), 0)
                    '水域コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_WATER_AREA_CD")), 0)
                    '水域名称
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_WATER_AREA_NAME")), 0)
                    '原産地
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_AREA_OF_ORIGIN")), 0)
                    '等級
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_GRADE")), 0)
                    '階級
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_CLASS")), 0)
                    '銘柄
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_BRAND")), 0)
                    '商品PR
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_PR")), 0)
                    'BIOコード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_BIO_CD")), 0)
                    '品種コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_BREED_CD")), 0)
                    '栽培コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_CULT_CD")), 0)
                    '解凍コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_DEFROST_CD")), 0)
                    '商品-保存コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ITEM_PRESERVE_CD")), 0)
                    '形状コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHAPE_CD")), 0)
                    '用途
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_USE")), 0)
                    '法定分類コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_STATUTO_CLASSIFI_CD")), 0)
                    '出荷単価原
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_ORIGNL_PRICE")), 0)
                    '出荷額-商品単価原
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)
                    '出荷売上単価
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_SELL_PRICE")), 0)
                    '出荷額-売上単価
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_AMOUNT_SELL_PRICE")), 0)
                    '出荷消費税額
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_ITEM_TAX")), 0)
                    '発注数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_QUANT")), 0)
                    '出荷発注単位
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_ORDER_UNIT")), 0)
                    '発注単位数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_UNIT_QUANT")), 0)
                    '発注単位コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_UNIT_CD")), 0)
                    '発注単位包装
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_UNIT_PACKAGE")), 0)
                    '出荷数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_QUANT")), 0)
                    '出荷単位数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_UNIT_QUANT")), 0)
                    '欠品数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_STOCKOUT_QUANT")), 0)
                    '欠品単位数量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_STOCKOUT_UNIT_QUANT")), 0)
                    '欠品コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_STOCKOUT_CD")), 0)
                    '発注単位重量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_UNIT_WEIGHT")), 0)
                    '発注単位重量コード
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_UNIT_WEIGHT_CD")), 0)
                    '発注商品重量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_ITEM_WEIGHT")), 0)
                    '発注重量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_ORDER_WEIGHT")), 0)
                    '出荷重量
                    strCsv = strCsv & makeCSVColumn(CFuncDataSet.DB2String(drow.Item("OD_SHIP_WEIGHT")), 0)
                    ' The last line a row can produce; the A, B and C order within a row comes
                    ' from the fixed order of these three blocks.
                    writer.WriteLine(removeC(strCsv))
                    SendRecordCount += 1
                    ' Cleared so the flag rises again only through a details, heading or line
                    ' change.
                    blnDetailsBreak = False
                End If

            Next

            ' Reached only after every row has been processed; the Finally block still closes the
            ' writer before the value reaches the caller.
            Return True

        Catch ex As Exception
            ' Shows the stack trace in a critical message box titled with the form's caption, then
            ' rethrows the original exception so the caller still handles the failure.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally

            'ファイルCLOSE
            If writer IsNot Nothing Then
                ' Runs on success, on the early False return and on exceptions; closing releases
                ' the file handle so the finished file can be opened elsewhere.
                writer.Close()
            End If
        End Try

    End Function
#End Region

End Class
