' Writes the shipment rows of a dataset to a Shift_JIS CSV file as layered records: one H header
' line built from the form's info settings and strSendDate, then, over the first table's rows, an
' A record when the payer/buyer pair changes, a B record when OL_INDEX changes and a C line-detail
' record when OD_INDEX plus OD_LINE_NO changes. Each break test compares a row only with the
' previous row, so rows sharing a key produce a single record only when they are adjacent. The
' method shares state with the rest of the partial form class. It reads info and strSendDate, and
' it leaves the number of A, B and C records written in SendRecordCount.
Imports System.IO
Imports System.Text
Imports IT2CommonLib

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 出荷データのCSV出力
    ''' </summary>
    ''' <param name="outDs">出力データセット</param>
    ''' <param name="strCSVFilePath">出力ファイルパス名</param>
    ''' <returns>True:正常完了、False:正常エラー</returns>
    Private Function OutputDS2CSV_Shipment_Norremex(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean

        Dim csvStreamWriter As StreamWriter = Nothing   '書き込みストリーム

        Try
            ' A Nothing dataset returns False before any file is opened, so no existing file is
            ' overwritten; the Finally block still runs but finds no writer to close.
            If IsNothing(outDs) Then Return False

            Dim strSBDH As String               'ブレイク計算用変数
            Dim strSBDHNew As String            'ブレイク計算用変数
            Dim strInformation As String        'ブレイク計算用変数
            Dim strInformationNew As String     'ブレイク計算用変数
            Dim strBrakeDetail As String        'ブレイク計算用変数
            Dim strBrakeDetailNew As String     'ブレイク計算用変数
            ' The three flags carry a pending-record request from the break tests to the record
            ' writers within one row; each writer clears only its own flag, so a flag raised by a
            ' higher break stays set until the lower writer has run.
            Dim blnNewSBDH As Boolean = False   '新インボイス出力フラグ
            Dim blnNewLine As Boolean = False   '行出力フラグ
            Dim blnNewDetail As Boolean = False   '明細出力フラグ
            Dim row As DataRow              'データ行
            Dim strTmp As String            'CSVレコード出力文字列
            Dim DB As New ClsFuncDataSet     'データセット取得関数用
            Dim strSBDH_ID As String = String.Empty

            '書き込みストリームの作成
            csvStreamWriter = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' The writer was opened with append set to False, so an existing file is replaced;
            ' with AutoFlush each WriteLine reaches the file at once, so if a later row throws,
            ' the lines already written stay in a partly written file.
            csvStreamWriter.AutoFlush = True

            SendRecordCount = 0 'ファイルレコード数

            ' First pass writes nothing and counts rows that start a new SBDH key or a new
            ' OL_INDEX, using the four-column key that includes both GLN columns.
            For Each row In outDs.Tables(0).Rows
                'ブレイク計算（ＳＢＤＨ【帳票単位】）
                strSBDHNew = DB.DB2String(row("OL_PAYER_CD")) & ","
                strSBDHNew = strSBDHNew & DB.DB2String(row("OL_PAYER_GLN")) & ","
                strSBDHNew = strSBDHNew & DB.DB2String(row("OL_BUYER_CD")) & ","
                strSBDHNew = strSBDHNew & DB.DB2String(row("OL_BUYER_GLN")) & ","

                'ブレイク計算（インフォメーション【データ詳細】）
                strInformationNew = DB.DB2String(row("OL_INDEX")) & ","

                ' strSBDH starts as Nothing, which VB string comparison treats as empty; the key
                ' always contains at least four commas, so the first row always counts as a break.
                If strSBDHNew <> strSBDH Then
                    blnNewSBDH = True
                    blnNewLine = True
                    strSBDH = strSBDHNew
                End If

                If strInformationNew <> strInformation Then
                    blnNewLine = True
                    blnNewDetail = True
                    strInformation = strInformationNew
                End If

                ' A row that breaks on both keys is still counted once. Example: keys
                ' (S1,1),(S1,1),(S1,2),(S2,2) add 1,0,1,1, giving 3.
                If blnNewLine = True Then
                    'データ行加算
                    SendRecordCount += 1 'レコード数
                    blnNewLine = False 'ブレイクフラグクリア
                End If
            Next

            Dim RowH As DataRow = outDs.Tables(0).Rows(0)

            ' The instance identifier is CHAIN_SBDH_ID, a hyphen, USER_SBDH_ID, a hyphen and the
            ' send date in yyyyMMddHHmmssf form; it is reused raw in the instanceIdentifier column
            ' and with a MSG- prefix in the reserved column.
            strSBDH_ID = info.CHAIN_SBDH_ID + "-"
            strSBDH_ID = strSBDH_ID + info.USER_SBDH_ID + "-"
            strSBDH_ID = strSBDH_ID + Format(strSendDate, "yyyyMMddHHmmssf")

            '最初のレコード書き込み
            strTmp = makeCSVColumn("H", 0)   'H,0,
            ' Each header column sits at a fixed position, so adding or removing a column shifts
            ' every later field for the receiver.
            strTmp = strTmp + makeCSVColumn(info.USER_SBDH_ID, 0) 'SBDH.SENDER,XXX0000056,
            strTmp = strTmp + makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0) 'SBDH.SENDER,XXX0000056-ITSCM,
            strTmp = strTmp + makeCSVColumn(info.CHAIN_SBDH_ID, 0) 'SBDH.RECEIVER
            strTmp = strTmp + makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0) 'SBDH.RECEIVER
            strTmp = strTmp + makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0) 'SBDH.VERSION,2.50,
            ' The identifier is appended with an explicit comma instead of through makeCSVColumn,
            ' so it goes out exactly as built above.
            strTmp = strTmp + strSBDH_ID + "," 'SBDH.instanceIdentifier,Sender-XXXXXX_Receiver-AAAAAA_YYYY_MMDD_HHMMSS_FFFFFFFF',
            strTmp = strTmp + makeCSVColumn("Shipment Notification", 0) 'SBDH.DOCUMENTTYPE,Shipment Notification,
            ' The creation time comes from the same strSendDate as the identifier, so both
            ' describe the same moment.
            strTmp = strTmp + Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") + "," 'SBDH.CREATIONDATEANDTIME,2019-09-03T13:02:00,
            ' Bare commas keep unused header columns empty while preserving the positions of the
            ' columns after them.
            strTmp = strTmp + "," 'SBDH.SCOPE_type,SCM,
            strTmp = strTmp + "," 'SBDH.SCOPE_instanceIdentifier,Shipping,
            strTmp = strTmp + "MSG-" + strSBDH_ID + "," '(予備)
            strTmp = strTmp + makeCSVColumn(info.USER_SBDH_ID, 0) 'EVENT.sender,XXX000005,
            strTmp = strTmp + "," 'EVENT.receiver
            strTmp = strTmp + "," 'HEADER.actionCode
            strTmp = strTmp + "," 'EVENT.creationDateTime
            strTmp = strTmp + "," 'HEADER.functionCode
            strTmp = strTmp + "," 'HEADER.ediPartnerCode
            strTmp = strTmp + "," '(予備)
            strTmp = strTmp + "," '(予備)
            csvStreamWriter.WriteLine(removeC(strTmp))

            '************ヘッダー行の書き込み終了*****************

            'フラグクリア
            blnNewSBDH = False  '新インボイス出力フラグ
            blnNewLine = False '行出力フラグ
            blnNewDetail = False  '明細出力フラグ
            ' Clearing the previous keys makes the first row of the writing pass always raise a
            ' break. strBrakeDetail was never assigned in the first pass and is still Nothing,
            ' which compares as empty.
            strSBDH = ""   'ブレイク計算用変数
            strInformation = ""   'ブレイク計算用変数
            ' Restarting the count means the value left in SendRecordCount is the number of A, B
            ' and C records written below; the H line is not counted.
            SendRecordCount = 0 'レコード数

            ' Writing pass: for each row, the A, B and C checks run in that order, so a group's
            ' records always appear as A, then B, then C lines beneath it.
            For Each row In outDs.Tables(0).Rows

                'ブレイク計算（インボイス【データヘッダー】）
                strSBDHNew = DB.DB2String(row("OL_PAYER_CD")) & ","
                ' The GLN columns are replaced by a literal 0, matching the 0 columns the A record
                ' writes, so this key changes only when the payer or buyer code changes. Example:
                ' payer P1 with two different GLNs and buyer B1 gives P1,0,B1,0, for both rows and
                ' one A record.
                strSBDHNew = strSBDHNew & "0,"
                strSBDHNew = strSBDHNew & DB.DB2String(row("OL_BUYER_CD")) & ","
                strSBDHNew = strSBDHNew & "0,"

                'ブレイク計算（インフォメーション【データ詳細】）
                strInformationNew = DB.DB2String(row("OL_INDEX")) & ","

                'ブレイク計算（行明細）
                strBrakeDetailNew = DB.DB2String(row("OD_INDEX")) & ","
                strBrakeDetailNew = strBrakeDetailNew & DB.DB2String(row("OD_LINE_NO")) & ","

                ' A new payer/buyer pair raises all three flags, so the A record is always
                ' followed by a B and a C record for the same row, even when OL_INDEX or the
                ' detail key equals that of the previous group.
                If strSBDHNew <> strSBDH Then
                    'ヘッダーレコード書き込み

                    blnNewSBDH = True
                    blnNewLine = True
                    blnNewDetail = True
                    strSBDH = strSBDHNew

                End If


                ' The A record takes payer, buyer and buyer name from the row that caused the
                ' break; later rows of the same pair are not read for these columns.
                If blnNewSBDH = True Then

                    'SBDHレコード
                    strTmp = makeCSVColumn("A", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_PAYER_CD")), 0) 'XXX3 SHIP_FROMという場合ありそう
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn("", 0) '23
                    strTmp = strTmp + makeCSVColumn("", 0)   '24
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_BUYER_CD")), 0) ': XXX3     SHIP_TO という場合ありそう
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_BUYER_NAME")), 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_PAYER_CD")), 0)
                    csvStreamWriter.WriteLine(removeC(strTmp))
                    ' Each written record adds one to the count, in the same way at the B and C
                    ' writers.
                    SendRecordCount += 1
                    blnNewSBDH = False 'ブレイクフラグクリア

                End If

                '***************************************************************************************
                'インフォメーションレコード出力
                If strInformationNew <> strInformation Then
                    ' A changed OL_INDEX forces a B record and also a C record for this row, even
                    ' if its OD_INDEX and OD_LINE_NO equal those of the last detail written.
                    blnNewLine = True
                    blnNewDetail = True
                    strInformation = strInformationNew
                End If

                ' The B record is built only from the row that triggered it, so other rows with
                ' the same OL_INDEX contribute only their C records, and their header-level
                ' columns are never compared.
                If blnNewLine = True Then

                    'カード情PDレコード
                    strTmp = makeCSVColumn("B", 0) 'B,0,
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_TRADE_NUMBER")), 0)    '31
                    strTmp = strTmp + makeCSVColumn("", 0)   '32
                    strTmp = strTmp + makeCSVColumn("", 0) '33

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_DIRCT_DELV_CD")), 0)   '34
                    ' These two columns for the direct-delivery party are derived by
                    ' getInputString from the row with the given default and column name, not read
                    ' directly.
                    strTmp = strTmp + makeCSVColumn(getInputString(row, "0", True, "OL_DIRCT_DELV_CD"), 0)
                    strTmp = strTmp + makeCSVColumn(getInputString(row, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)   '35
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_FINL_DELV_CD")), 0)   '36
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_FINL_DELV_NAME")), 0)   '37
                    strTmp = strTmp + makeCSVColumn("", 0)  '38

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_SHIPLOC_CD")), 0) '売上先//39 以降は空
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_CLAIM_CD")), 0)
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_SELLER_CD")), 0)
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_SELLER_NAME")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_SELLER_BRANCH")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)


                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_ROUTE_CD")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_MAJOR_CATEG")), 0)
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    ' The date columns use the DB2String overload with a format string, so dates
                    ' are written as eight digits with no separators.
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)  '51無し
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_GOODS_CATEG_CD")), 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_ORDER_CATEG_CD")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_TRADETYPE_CD")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    '消費税区分を参照
                    If DB.DB2String(row("OL_TAXTYPE_CD")) = String.Empty Then
                        ' When the tax type code is empty, the column is filled by getInputString
                        ' with default 00 and OL_TAX_RATE; otherwise the stored code is written
                        ' unchanged.
                        strTmp = strTmp + makeCSVColumn(getInputString(row, "00", True, "OL_TAX_RATE"), 0) '空白の場合のデフォルト
                    Else
                        strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_TAXTYPE_CD")), 0)
                    End If

                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_TAX_RATE")), 0) '消費税   58
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OL_FREE")), 0) '識別用欄   59
                    ' The identification column is always the fixed value DE, regardless of the
                    ' row.
                    strTmp = strTmp + makeCSVColumn("DE", 0) '識別用欄   60
                    strTmp = strTmp + makeCSVColumn("", 0) '受領者発行番号   61
                    strTmp = strTmp + makeCSVColumn("", 0) '受領者用識別番号   62
                    strTmp = strTmp + makeCSVColumn("", 0) '更新用インデックス   63
                    strTmp = strTmp + makeCSVColumn("", 0) '処理区分   64
                    strTmp = strTmp + makeCSVColumn("", 0) '連番   65
                    strTmp = strTmp + makeCSVColumn("", 0) '66
                    csvStreamWriter.WriteLine(removeC(strTmp))
                    SendRecordCount += 1

                    ' Only the line flag is cleared here; blnNewDetail stays set, so the C record
                    ' for this row is still written.
                    blnNewLine = False 'ブレイクフラグクリア

                End If

                '*******行明細レコードの書き込み開始***************
                If strBrakeDetailNew <> strBrakeDetail Then
                    ' The detail key is OD_INDEX plus OD_LINE_NO. A row that repeats the previous
                    ' detail key, with no higher break, writes no record at all, so adjacent
                    ' duplicate lines collapse into one C record.
                    strBrakeDetail = strBrakeDetailNew
                    blnNewDetail = True

                End If

                ' Rows 1/1, 1/2 and 2/1 (OD_INDEX/OD_LINE_NO) under one OL_INDEX give three C
                ' records; repeating 1/2 directly after 1/2 would give none.
                If blnNewDetail = True Then

                    '行明細レコード
                    strTmp = makeCSVColumn("C", 0) 'C,0,
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_LINE_NO")), 0) '120 + /
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ADD_LINE_NO")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0) 'OD_LINE_NO_CLASS 都度訂 or 常備訂
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0) '129
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_MINOR_CATEG")), 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_DETAIL_CATEG")), 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_LINE_STATUS New
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn("0", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ORDER_ITEM_CD")), 0) 'JANコード
                    strTmp = strTmp + makeCSVColumn("", 0) 'バーコード種別
                    strTmp = strTmp + makeCSVColumn("999", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ITEM_NAME")), 0) ': XXX12 OR_ITEM_NAME　商品名称
                    ' Only the kana item name has its double quotes doubled before being passed
                    ' on; for example ab"c becomes ab""c. The other text columns are passed
                    ' unchanged.
                    strTmp = strTmp + makeCSVColumn(Replace(DB.DB2String(row("OD_ITEM_KANA")), """", """"""), 0) ': XXX13 OR_ITEM_KANA　商品名称
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_ITEM_KANA　商品名称
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ITEM_SPEC")), 0) ': XXX14    OR_ITEM_SPEC　規格
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ITEM_SPEC_KANA")), 0) ': XXX14    OR_ITEM_SPEC　規格
                    strTmp = strTmp + makeCSVColumn("00", 0) '色コード
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_COLOR_NAME")), 0) ': XXXX      OR_COLOR_NAME　色名
                    strTmp = strTmp + makeCSVColumn("", 0) '入り数
                    strTmp = strTmp + makeCSVColumn("00", 0) '規格コード
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SIZE_NAME")), 0) ': XXX4     OR_SIZE_NAME　規格名
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_RESERV_CODE1　予備コード１
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_RESERV_NAME2　予備名称２
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD1　ボリューム単位コードＩＤ１
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT1　ボリューム単位１
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD2　ボリューム単位コードＩＤ２
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT2　ボリューム単位２
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD3　ボリューム単位コードＩＤ３
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT3　ボリューム単位３
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD4　ボリューム単位コードＩＤ４
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT4　ボリューム単位４
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD5　ボリューム単位コードＩＤ５
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT5　ボリューム単位５
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD6　ボリューム単位コードＩＤ６
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT6　ボリューム単位６
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD7　ボリューム単位コードＩＤ７
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT7　ボリューム単位７
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD8　ボリューム単位コードＩＤ８
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT8　ボリューム単位８
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT_CD9　ボリューム単位コードＩＤ９
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_VOLUME_UNIT9　ボリューム単位９
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_ORIGNL_PRICE")), 0) '原単価
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0) '   309   OR_ORDER_AMOUNT_ORIGNL_PRICE　原単価金額
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_SELL_PRICE")), 0) '合算金額とか   310   OR_ORDER_SELL_PRICE　売単価
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_AMOUNT_SELL_PRICE")), 0) '   311   OR_ORDER_AMOUNT_SELL_PRICE　売単価金額
                    strTmp = strTmp + makeCSVColumn("", 0) 'OR_AMOUNT_FLAG　金額フラグ
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ORDER_QUANT")), 0) '   312   OR_ORDER_QUANT　発注数量
                    strTmp = strTmp + makeCSVColumn(Me.unit_X_10(DB.DB2String(row("OD_ORDER_UNIT"))), 0) '実際は10掛けするケースあり
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_ORDER_UNIT_QUANT")), 0) '   314   OR_ORDER_UNIT_QUANT　発注単位数量
                    strTmp = strTmp + makeCSVColumn("00", 0) 'OR_SHIP_UNIT　出荷単位
                    strTmp = strTmp + makeCSVColumn("", 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_QUANT")), 0) '   315   OR_SHIP_QUANT　出荷数量
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_SHIP_UNIT_QUANT")), 0)
                    strTmp = strTmp + makeCSVColumn(DB.DB2String(row("OD_STOCKOUT_QUANT")), 0) '欠品数量
                    strTmp = strTmp + makeCSVColumn("", 0) '   317   OR_GOOD_QUANT
                    strTmp = strTmp + makeCSVColumn("", 0) '   318   OR_NONDELIVERY_CODE　出荷不能区分コード
                    strTmp = strTmp + makeCSVColumn("", 0) '   319   OR_RECEIVER_NOTE　受領者用備考
                    strTmp = strTmp + makeCSVColumn("", 0) ': XXXX20    OR_SUPPLY_CODE_CLASS　仕入区分コード
                    strTmp = strTmp + makeCSVColumn("", 0) '   321   OR_REDUCE_FRACTI_FLAG　端数整理区分コード
                    strTmp = strTmp + makeCSVColumn("", 0) 'CHECK DIGIT
                    strTmp = strTmp + makeCSVColumn("", 0) 'ORDER_MODEL_CODE

                    ' The C record ends after the order-model column; its width has to stay fixed
                    ' for the columns to line up with the receiver's layout.
                    csvStreamWriter.WriteLine(removeC(strTmp))
                    SendRecordCount += 1
                    blnNewDetail = False
                End If

            Next


            ' True is returned only after every row has been processed; failures during writing do
            ' not return False but leave through the exception path.
            Return True

        Catch ex As Exception
            ' The stack trace is shown in a critical message box titled with the form caption,
            ' then Throw rethrows the same exception, so the caller must handle it rather than
            ' test for False.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' Close runs on every exit path. The Nothing check covers the early Return False and a
            ' failure while opening the file, when no writer exists.
            If csvStreamWriter IsNot Nothing Then
                csvStreamWriter.Close()
            End If
        End Try


    End Function

End Class
