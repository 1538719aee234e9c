' Writes one ERP-bound shipment CSV in Shift_JIS from the first table of the passed DataSet, one
' line per data row. A first pass over the rows counts how many times the payer/buyer key or
' OL_INDEX changes, and stores that in the form's SendRecordCount. A header prefix, which carries
' that count, is then built once and copied onto the front of every detail line. The second pass
' resets SendRecordCount and reuses it to count the lines actually written, so it must run only
' after the header has taken its value.
Option Strict Off
Option Explicit On

Imports System.Text.Encoding
Imports System.IO

Imports IT2ScreenCtl
Imports IT2CommonLib
Imports SelsaRex
Imports DataTable = System.Data.DataTable

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "　ArgoER用、出荷明細作成処理　"

    '------------------------------------------------------------------------
    'Argo用CSV出力処理
    '------------------------------------------------------------------------
    Private Function OutputDS2CSV_ShipmentForArgo( _
                    ByRef outDs As DataSet, _
                    ByVal strCSVFilePath As String _
                    ) As Boolean

        ' Holds the rows of table 0 for both passes, so the counting pass and the writing pass
        ' walk the same rows in the same order.
        Dim rowat As DataRow() = Nothing

        ' ele1 is the payer/buyer key of the current row and ele2 is its OL_INDEX. bfele1 and
        ' bfele2 keep the previous row's values so that a change between neighbouring rows can be
        ' detected.
        Dim ele1 As String = ""
        Dim ele2 As String = ""
        Dim bfele1 As String = ""
        Dim bfele2 As String = ""

        ' hedercsv is built once and reused as the prefix of every line. writeCsv is rebuilt from
        ' it for each row.
        Dim hedercsv As String = ""
        Dim bkFlg As Boolean = False
        Dim writeCsv As String = ""

        ' fn converts each column value to text through DB2String before it is formatted with
        ' makeCSVColumn.
        Dim fn As New ClsFuncDataSet
        Dim sw As StreamWriter = Nothing

        Try
            ' Returns before the StreamWriter is created, so no file is opened or overwritten when
            ' there is no DataSet.
            If IsNothing(outDs) Then

                '出力データが無ければ処理終了
                Return False

            End If

            ' The False argument makes any existing file at this path be replaced rather than
            ' appended to.
            sw = New StreamWriter(strCSVFilePath, False, GetEncoding("Shift_JIS"))

            'レコード数の初期設定
            SendRecordCount = 0

            ' Select() with no filter takes every row of the first table. The table must exist and
            ' have all the columns read below, or the indexer throws and control goes to the
            ' Catch.
            rowat = outDs.Tables(0).Select()
            For i = 0 To rowat.Length - 1

                ' The four key fields are joined with a trailing comma each, so ele1 is never
                ' empty. The first row therefore always differs from the initial empty bfele1 and
                ' is always counted.
                ele1 = fn.DB2String(rowat(i)("OL_PAYER_CD")) & ","
                ele1 = ele1 & fn.DB2String(rowat(i)("OL_PAYER_GLN")) & ","
                ele1 = ele1 & fn.DB2String(rowat(i)("OL_BUYER_CD")) & ","
                ele1 = ele1 & fn.DB2String(rowat(i)("OL_BUYER_GLN")) & ","
                ' OL_INDEX forms a second, independent break key. A change in either key alone
                ' starts a new counted group.
                ele2 = fn.DB2String(rowat(i)("OL_INDEX")) & ","

                If ele1 <> bfele1 Then

                    ' The flag is set rather than counting directly, so that a row where both keys
                    ' change is still counted only once.
                    bkFlg = True

                    bfele1 = ele1

                End If


                '改行条件２
                If ele2 <> bfele2 Then

                    bkFlg = True

                    bfele2 = ele2

                End If


                '改行条件
                If bkFlg Then

                    ' Only changes between neighbouring rows are counted. Keys A/1, A/1, A/2, B/2
                    ' give 3, while A/1, B/1, A/1 also gives 3 because the repeated A/1 is not
                    ' next to its earlier match. The count is only meaningful if the rows arrive
                    ' grouped by these keys.
                    SendRecordCount += 1

                    bkFlg = False

                End If

            Next

            ' The header columns come from the form's info settings and fixed literals. Each goes
            ' through makeCSVColumn with code 0, the same code used for plain text detail fields.
            hedercsv = makeCSVColumn(info.USER_SBDH_ID, 0)

            hedercsv = hedercsv & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)

            hedercsv = hedercsv & makeCSVColumn(info.CHAIN_SBDH_ID, 0)

            hedercsv = hedercsv & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("Shipment Notification", 0)

            ' Now is read once here, so every line in the file carries the same timestamp.
            hedercsv = hedercsv & makeCSVColumn(Format(Now, "yyyyMMddHHmmss"), 0)

            ' Only a TEST_FLG_SHIP value of exactly 1 writes "1". Any other value writes "0".
            If info.TEST_FLG_SHIP = 1 Then

                hedercsv = hedercsv & makeCSVColumn("1", 0)

            Else

                hedercsv = hedercsv & makeCSVColumn("0", 0)

            End If

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            hedercsv = hedercsv & makeCSVColumn("", 0)

            'ヘッダのレコード数
            hedercsv = hedercsv & SendRecordCount & ","

            '初期化
            bkFlg = False
            ' These resets have no effect on the writing loop below, which does not read them.
            ' SendRecordCount is cleared because the header has already taken the group count as
            ' text.
            bfele1 = ""
            bfele2 = ""
            SendRecordCount = 0

            ' Every data row becomes exactly one line. The header prefix, including the group
            ' count, is repeated at the start of each line.
            For i = 0 To rowat.Length - 1

                writeCsv = hedercsv

                ' Detail columns follow in a fixed order: the OL_ fields first, then the OD_ line
                ' fields. Any column added, removed or moved shifts the position of every field
                ' that follows it in the file.
                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PAYER_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PAYER_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PAYER_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PAYER_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_BUYER_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_BUYER_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_BUYER_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_BUYER_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TRADE_NUMBER")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_ADD_TRADE_NUMBER")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DIRCT_DELV_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DIRCT_DELV_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DIRCT_DELV_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DIRCT_DELV_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FINL_DELV_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FINL_DELV_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FINL_DELV_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FINL_DELV_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIPLOC_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIPLOC_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIPLOC_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIPLOC_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DISP_SPACE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DISP_SPACE_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DISP_SPACE_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CLAIM_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CLAIM_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CLAIM_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CLAIM_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SELLER_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SELLER_GLN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SELLER_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SELLER_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SELLER_BRANCH")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIPFROM_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_ROUTE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DELV_SERVICE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_STOCK_TRANS_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DELV_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_RECV_MAKER_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DELV_SHIP_NUMBER")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_MAJOR_CATEG")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SUB_MAJOR_CATEG")), 0)

                ' Dates are formatted yyyyMMdd by DB2String and passed with code 3.
                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_ORDER_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_DIRCT_DELV_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FINL_DELV_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CAMPAIGN_START_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_CAMPAIGN_END_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_GOODS_CATEG_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_ORDER_CATEG_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_NOTIFI_REQ_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_EOS_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PB_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TEMPERATURE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_LIQUOR_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TRADETYPE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_PAPERLESS_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TAXTYPE_CD")), 0)

                ' Rates, amounts, quantities and totals are passed with code 1. Codes, names and
                ' kana fields use code 0.
                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_TAX_RATE")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FREE")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_FREE_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_TAX_TOTAL")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_QUANT_TOTAL")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OL_SHIP_UNITQUANT_TOTAL")), 1)

                ' The OD_ fields start here, taken from the same row as the OL_ fields above.
                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_LINE_NO")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ADD_LINE_NO")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_MINOR_CATEG")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_DETAIL_CATEG")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SCHEDUL_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_DEADLINE_DATE"), "yyyyMMdd"), 3)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_CENTER_DELV_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_MAKER_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_GTIN")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_ITEM_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ITEM_CD_TYPE")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SUPP_ITEM_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ITEM_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ITEM_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ITEM_SPEC")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ITEM_SPEC_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_COLOR_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_COLOR_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_COLOR_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SIZE_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SIZE_NAME")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SIZE_KANA")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_AMOUNT_ORIGNL_PRICE")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_ORIGNL_PRICE")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_AMOUNT_SELL_PRICE")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_SELL_PRICE")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_ITEM_TAX")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_UNIT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_UNIT_CD")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_UNIT_PACKAGE")), 0)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_ORDER_UNIT_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_SHIP_UNIT_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_STOCKOUT_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_STOCKOUT_UNIT_QUANT")), 1)

                writeCsv = writeCsv & makeCSVColumn(fn.DB2String(rowat(i)("OD_STOCKOUT_CD")), 0)

                ' Five trailing columns carry empty values, with codes 0, 0, 1, 3 and 3, which
                ' keeps the column count fixed.
                writeCsv = writeCsv & makeCSVColumn("", 0)

                writeCsv = writeCsv & makeCSVColumn("", 0)

                writeCsv = writeCsv & makeCSVColumn("", 1)

                writeCsv = writeCsv & makeCSVColumn("", 3)

                writeCsv = writeCsv & makeCSVColumn("", 3)

                ' The last field is two literal double-quote characters appended directly, not
                ' through makeCSVColumn, so it has no trailing comma and ends the line.
                writeCsv = writeCsv & """" & """"

                ' WriteLine adds the platform line terminator after each record.
                sw.WriteLine(writeCsv)

                ' After a normal return, SendRecordCount holds the number of lines written, not
                ' the group count that the header carries.
                SendRecordCount += 1

            Next

            ' When the table has no rows, the file is still created, but it is empty and True is
            ' returned.
            Return True

        Catch ex As Exception

            ' The stack trace is shown to the user, and then the same exception is rethrown so the
            ' caller still sees the failure.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw

        Finally
            ' This runs on success, on the early-exit path and on error, so the file handle is
            ' always released and buffered lines are flushed. sw is Nothing only when the function
            ' returned before the writer was created.
            If sw IsNot Nothing Then
                sw.Close()
            End If

        End Try

    End Function

#End Region



End Class
