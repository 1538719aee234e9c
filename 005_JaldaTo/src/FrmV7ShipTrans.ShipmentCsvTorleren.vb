' Writes the first table of a DataSet to a Shift_JIS shipment CSV: one H header line, then nested
' A, B and C records. It makes two passes over the rows. The first pass only counts group changes,
' to fill the line-count field of the H line. The second writes an A line when the payer/buyer
' code pair changes, a B line when OL_INDEX changes or a new A began, and a C line when the
' OD_INDEX/OD_LINE_NO pair changes or a new A or B began. Each row is compared only with the one
' before it, so rows must be sorted by these keys for each group to appear once.
Imports IT2CommonLib
Imports IT2InOutCtl.ClsImport
Imports IT2DBEngine
Imports GrapeCity.Win.MultiRow
Imports System.IO

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CSV ファイルに出力（追加）
    ''' </summary>
    ''' <param name="outDs">出力するＤＳ</param>
    ''' <param name="strCSVFilePath">出力ファイルパス</param>
    ''' <returns>ture/false</returns>
    ''' <remarks></remarks>
    Private Function OutputDS2CSV_Shipment_Torleren(ByRef outDs As DataSet, ByVal strCSVFilePath As String) As Boolean
        ' Declared outside the Try and left unassigned so the Finally block can test it for
        ' Nothing; it is still Nothing when the early Return False below runs.
        Dim sw As StreamWriter

        Try
            ' A missing DataSet returns False without creating or touching the output file; the
            ' Finally block still runs and skips the Close.
            If IsNothing(outDs) Then
                Return False
            End If

            Dim rec As DataRow
            ' The Old buffers hold the previous row's group keys. Starting them at "" makes the
            ' first row always count as a change, as long as its built key is non-empty, which the
            ' trailing commas guarantee.
            Dim strOldLabelBuffer As String = ""
            Dim strDBLabelBuffer As String
            Dim strOldIndexBuffer As String = ""
            Dim strDBIndexBuffer As String
            Dim strOldGyoBuffer As String = ""
            Dim strDBGyoBuffer As String
            Dim isHEnd As Boolean = False
            Dim isLineEnd As Boolean = False
            Dim isISEnd As Boolean = False
            Dim strCsvBuf As String

            Dim func As ClsFuncDataSet = New ClsFuncDataSet

            'CSVファイル作成
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' The StreamWriter is opened with append set to False, so any existing file at the
            ' path is replaced. AutoFlush pushes every WriteLine to disk at once, so lines written
            ' before a failure stay in the file.
            sw.AutoFlush = True

            ' SendRecordCount is a form-level field reused by both passes. Here it counts rows
            ' where the label key or OL_INDEX changed, with at most one count per row.
            SendRecordCount = 0

            '見出し１行目作成、出力
            For Each rec In outDs.Tables(0).Rows

                '支払企業コードのみの場合も見出し行出力
                strDBLabelBuffer = func.DB2String(rec("OL_PAYER_CD")) & ","
                ' In this first pass the label key also includes the payer and buyer GLNs. A
                ' change only in a GLN therefore counts here, even though the second pass starts
                ' no new A record for it.
                strDBLabelBuffer &= func.DB2String(rec("OL_PAYER_GLN")) & ","
                '発注者コードのみの場合も見出し行出力
                strDBLabelBuffer &= func.DB2String(rec("OL_BUYER_CD")) & ","
                '発注者GLNのみの場合も見出し行出力
                strDBLabelBuffer &= func.DB2String(rec("OL_BUYER_GLN")) & ","

                ' Each key part ends with "," so that adjacent values cannot run together: payer
                ' "1" with buyer "23" gives "1,23,", while payer "12" with buyer "3" gives
                ' "12,3,".
                strDBIndexBuffer = func.DB2String(rec("OL_INDEX")) & ","

                ' isHEnd and isISEnd are set in this pass but never read in it; only isLineEnd
                ' drives the count.
                If strDBLabelBuffer <> strOldLabelBuffer Then
                    isHEnd = True
                    isLineEnd = True
                    strOldLabelBuffer = strDBLabelBuffer
                End If

                ' A row whose label and index both change sets isLineEnd twice but is still
                ' counted once, because the count is taken after both checks.
                If strDBIndexBuffer <> strOldIndexBuffer Then
                    isLineEnd = True
                    isISEnd = True
                    strOldIndexBuffer = strDBIndexBuffer
                End If

                ' Worked example: rows (P1/B1, index 10), (P1/B1, index 10), (P1/B1, index 11)
                ' count 1, 0 and 1, for a total of 2.
                If isLineEnd = True Then
                    SendRecordCount = SendRecordCount + 1
                    isLineEnd = False
                End If

            Next

            ' With an empty table, Rows(0) throws. The exception reaches the Catch block, which
            ' shows the stack trace and rethrows, leaving an empty file behind.
            rec = outDs.Tables(0).Rows(0)

            'ヘッダー項目の値を取得
            strCsvBuf = makeCSVColumn("H", 0)
            ' The H line's identifiers come from the form's info object, not from any row, so
            ' every file has the same header apart from the send date and the count.
            strCsvBuf &= makeCSVColumn(info.USER_SBDH_ID, 0)
            strCsvBuf &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            strCsvBuf &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            ' The one strSendDate is formatted three ways: as a compact timestamp, as a date-time
            ' with a T separator, and with a MSG- prefix further on. All three therefore stay
            ' consistent within one file.
            strCsvBuf &= Format(strSendDate, "yyyyMMddHHmmss") & ","
            strCsvBuf &= makeCSVColumn("Shipment Notification", 0)
            strCsvBuf &= Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            ' The field holds 1 only when TEST_FLG_SHIP equals 1; any other value leaves it empty.
            If info.TEST_FLG_SHIP = 1 Then
                strCsvBuf &= "1" & ","
            Else
                strCsvBuf &= "" & ","
            End If
            strCsvBuf &= "" & ","
            strCsvBuf &= "MSG-" & Format(strSendDate, "yyyyMMddHHmmss") & ","
            strCsvBuf &= "" & ","
            strCsvBuf &= "" & ","
            strCsvBuf &= "" & ","
            'メッセージ内行数数を項目に
            strCsvBuf &= SendRecordCount & ","
            strCsvBuf &= "" & ","
            strCsvBuf &= "" & ","
            strCsvBuf &= "" & ","
            strCsvBuf &= "" & ","

            'ヘッダーをCSV書き込み
            sw.WriteLine(removeC(strCsvBuf))

            'フラグ関連を初期化
            isHEnd = False
            ' Flags and Old buffers are reset so the second pass again treats its first row as a
            ' change. strOldGyoBuffer is not reset, but it was never changed in the first pass, so
            ' it is still "".
            isLineEnd = False
            isISEnd = False
            strOldLabelBuffer = ""
            strOldIndexBuffer = ""
            ' From here SendRecordCount counts every A, B and C line written. It keeps that value
            ' after the method returns.
            SendRecordCount = 0

            '明細行作成、出力
            For Each rec In outDs.Tables(0).Rows

                '企業コードのみに値がある場合、行を書き出さないようここを修正
                strDBLabelBuffer = func.DB2String(rec("OL_PAYER_CD")) & ","
                ' The second-pass label key uses only the payer and buyer codes, without the GLNs.
                ' A new A record therefore starts only when one of these two codes changes.
                strDBLabelBuffer &= func.DB2String(rec("OL_BUYER_CD")) & ","
                strDBIndexBuffer = func.DB2String(rec("OL_INDEX")) & ","
                ' The C-record key pairs OD_INDEX with OD_LINE_NO. The same line number under a
                ' different OD_INDEX still counts as a new C record.
                strDBGyoBuffer = func.DB2String(rec("OD_INDEX")) & ","
                strDBGyoBuffer &= func.DB2String(rec("OD_LINE_NO")) & ","

                ' A label change also raises isLineEnd and isISEnd. A new A record is therefore
                ' always followed by a B and a C, even when OL_INDEX or the detail key equals the
                ' previous row's.
                If strDBLabelBuffer <> strOldLabelBuffer Then
                    isHEnd = True
                    isLineEnd = True
                    isISEnd = True
                    strOldLabelBuffer = strDBLabelBuffer
                End If

                'ヘッダー側
                If isHEnd = True Then
                    '項目名を出力せず数のみ出力
                    strCsvBuf = makeCSVColumn("A", 0)
                    ' The A record takes the payer and buyer codes and the buyer's names from the
                    ' current row, which is the first row of the new label group.
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_PAYER_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_BUYER_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_BUYER_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_BUYER_KANA")), 0)

                    ' isHEnd is cleared after writing, so the other rows of the same label group
                    ' write no further A line.
                    sw.WriteLine(removeC(strCsvBuf))
                    'カウントを加算
                    SendRecordCount = SendRecordCount + 1
                    isHEnd = False
                End If

                '明細側
                If strDBIndexBuffer <> strOldIndexBuffer Then
                    ' strOldIndexBuffer is not reset on a label change. If the index stays the
                    ' same across a label change, the B line comes from the isLineEnd set by the
                    ' label check.
                    isLineEnd = True
                    isISEnd = True
                    strOldIndexBuffer = strDBIndexBuffer
                End If

                ' A B record is written for the first row of each OL_INDEX run, or after a new A
                ' record, and its values come from that row only.
                If isLineEnd = True Then
                    strCsvBuf = makeCSVColumn("B", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TRADE_NUMBER")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_ADD_TRADE_NUMBER")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    '直接納品先コード
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DIRCT_DELV_CD")), 0)
                    '直接納品先コード枝番
                    strCsvBuf &= makeCSVColumn(getInputString(rec, "0", True, "OL_DIRCT_DELV_CD"), 0)
                    '直接納品先名
                    strCsvBuf &= makeCSVColumn(getInputString(rec, "OL_DIRCT_DELV_NAME", False, "OL_DIRCT_DELV_CD"), 0)
                    '直接納品先名カナ
                    strCsvBuf &= makeCSVColumn(getInputString(rec, "OL_DIRCT_DELV_KANA", False, "OL_DIRCT_DELV_CD"), 0)
                    ' For the final delivery destination, the branch and name fields are read
                    ' directly from the row with a constant "0" branch. The direct delivery fields
                    ' above instead go through getInputString with OL_DIRCT_DELV_CD as its last
                    ' argument.
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FINL_DELV_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FINL_DELV_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FINL_DELV_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIPLOC_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIPLOC_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DISP_SPACE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DISP_SPACE_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DISP_SPACE_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CLAIM_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CLAIM_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CLAIM_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SELLER_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SELLER_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SELLER_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SELLER_BRANCH")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIP_CD")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_ROUTE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DELV_SERVICE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_STOCK_TRANS_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DELV_CD")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_BAR_PRINT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CATEG_NAME1")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CATEG_NAME2")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_REC_ABBR_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_LABEL_FREE_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_LABEL_FREE_KANA")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DELV_SHIP_NUMBER")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_MAJOR_CATEG")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SUB_MAJOR_CATEG")), 0)
                    ' Date columns go through the DB2String overload with a "yyyyMMdd" format,
                    ' unlike the plain text and code columns.
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_CAMPAIGN_END_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_GOODS_CATEG_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_ORDER_CATEG_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIP_NOTIFI_REQ_CD")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_PB_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TEMPERATURE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_LIQUOR_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TRADETYPE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_PAPERLESS_CD")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    ' When the row's tax type code is empty, the column value comes from
                    ' getInputString with "00" and OL_TAX_RATE. Otherwise the stored code is
                    ' written as it is.
                    If func.DB2String(rec("OL_TAXTYPE_CD")) = String.Empty Then
                        strCsvBuf &= makeCSVColumn(getInputString(rec, "00", True, "OL_TAX_RATE"), 0)
                    Else
                        strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TAXTYPE_CD")), 0)
                    End If
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_TAX_RATE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FREE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_FREE_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OL_SHIP_QUANT_TOTAL")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)

                    'ヘッダーをCSV書き込み
                    sw.WriteLine(removeC(strCsvBuf))
                    'カウントを加算
                    SendRecordCount = SendRecordCount + 1
                    isLineEnd = False
                End If


                ' The detail key is compared on every row. A C record is also forced when an A or
                ' B record was just written, because those set isISEnd earlier in this iteration.
                If strDBGyoBuffer <> strOldGyoBuffer Then
                    strOldGyoBuffer = strDBGyoBuffer
                    isISEnd = True
                End If

                ' For the three-row example, rows 1 and 3 write a C line through the forced flag,
                ' and row 2 writes one through the changed detail key.
                If isISEnd = True Then

                    strCsvBuf = makeCSVColumn("C", 0)

                    ' The C record carries per-row item, price and quantity columns. Each row with
                    ' a new detail key adds exactly one C line.
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_LINE_NO")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ADD_LINE_NO")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_DETAIL_CATEG")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_DEADLINE_DATE"), "yyyyMMdd"), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_GTIN")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_ITEM_CD")), 0)
                    strCsvBuf &= makeCSVColumn("0", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ITEM_CD_TYPE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ITEM_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ITEM_KANA")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_COLOR_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_COLOR_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_COLOR_KANA")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SIZE_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SIZE_NAME")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SIZE_KANA")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_STATUTO_CLASSIFI_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_ORIGNL_PRICE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_SELL_PRICE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_AMOUNT_SELL_PRICE")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_UNIT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_UNIT_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_UNIT_CD")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_ORDER_UNIT_PACKAGE")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_SHIP_UNIT_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_STOCKOUT_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_STOCKOUT_UNIT_QUANT")), 0)
                    strCsvBuf &= makeCSVColumn(func.DB2String(rec("OD_STOCKOUT_CD")), 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)
                    strCsvBuf &= makeCSVColumn("", 0)

                    'ヘッダーをCSV書き込み
                    sw.WriteLine(removeC(strCsvBuf))
                    'カウントを加算
                    SendRecordCount = SendRecordCount + 1
                    ' Clearing isISEnd here means the next row writes a C line only if its own
                    ' detail key differs or a new A or B record sets the flag again.
                    isISEnd = False
                End If


            Next

            ' True is returned only after every row has been written. The writer is closed by the
            ' Finally block after this Return.
            Return True
        Catch ex As Exception
            ' The stack trace is shown to the user before Throw rethrows the same exception, so
            ' the caller still sees the failure instead of a False result.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' The Nothing check covers the early Return False, where no writer was ever created,
            ' and a failure inside the StreamWriter constructor itself.
            If sw IsNot Nothing Then
                sw.Close()
            End If
        End Try
    End Function

End Class
