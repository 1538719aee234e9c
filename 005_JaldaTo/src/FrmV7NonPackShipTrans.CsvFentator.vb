' Builds a Shift_JIS CSV send file in the work directory from the sorted rows of OutDs and the
' package rows of dsInputPackInfo, one record per line, with the record type in the first column.
' Lines are written top to bottom in a fixed order: one H header line, one A line and one B line
' built from the first sorted row plus screen input, one C line per package row, D lines per
' detail row, and finally F lines for the rows gathered into tmpds during the D pass. OutDs,
' dsInputPackInfo, sendDate and OutFileName must be set before the call, and the writer is closed
' on every path.
Imports System.IO
Imports System.Text


Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form


    ' 定数定義 -------------------------------------------------


    ' ユーザー定義 ---------------------------------------------


    ''' <summary>
    ''' 出庫処理送信を起動する
    ''' </summary>
    Private Function CreateCSVFileForFentator() As Boolean

        ' Declared outside Try so Finally can close it whether the build succeeds or throws.
        Dim swSCSV As StreamWriter = Nothing

        Try
            ' ディレクトリパス
            Dim dirPath As String = info.DIR_WK & OutFileName

            Dim sendDt() As DataRow = Nothing
            Dim buff As String = String.Empty
            Dim dr As DataRow = Nothing

            Dim tmpds As New DataSet

            ' These settings name the columns used to split rows between D and F lines below, so
            ' they must name columns that exist in OutDs; an unknown name makes Item throw and the
            ' whole build fails.
            Dim Order_quant_col As String = scr.getExtraValue("ORDER_QUANT_COL")                       ' 発注数量
            Dim stockout_quant_col As String = scr.getExtraValue("STOCKOUT_QUANT_COL")                  ' 出荷数量
            Dim stockout_unit_quant_col As String = scr.getExtraValue("STOCKOUT_UNIT_QUANT_COL")        ' 出荷単位数量

            Dim stock_no As String = String.Empty


            Dim history As IT2History.clsRegistHistory
            history = DirectCast(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            ' Checked before the writer is opened, so a missing data set returns False without
            ' creating or truncating the output file.
            If IsNothing(OutDs) Then
                Return False
            End If

            '送信ファイルオープン
            swSCSV = New StreamWriter(dirPath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            swSCSV.AutoFlush = True


            SendRecordCount = 0

            'sort
            sendDt = OutDs.Tables(0).Select("", "OL_TRADE_NUMBER, OD_LINE_NO")
            dr = sendDt(0)
            ' The 14-digit send timestamp plus "_00001" appears twice in the H line, once alone
            ' and once prefixed with "MSG-".
            stock_no = Format(sendDate, "yyyyMMddHHmmss") & "_00001"
            ' 'H'ヘッダ行
            buff = makeCSVColumn("H", 0)
            buff = buff & makeCSVColumn(info.USER_CODE & comFunc.DB2String(dr.Item("OL_SELLER_BRANCH")), 0)
            buff = buff & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)

            buff = buff + makeCSVColumn(info.CHAIN_SBDH_ID, 0)             ' “CHAIN_SBDH_ID”
            buff = buff + makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)   ' “CHAIN_SBDH_ID_PUBLISHER”
            buff = buff + makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)   ' “CHAIN_SBDH_TYPE_VERSION”
            ' These H columns are appended directly with a trailing comma instead of through
            ' makeCSVColumn; each bare "," that follows adds one empty column.
            buff = buff & stock_no & ","
            buff = buff & makeCSVColumn("Non-associated Package Shipment Notification", 0)
            buff = buff & Format(sendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            buff = buff & ","
            buff = buff & ","
            buff = buff & "MSG-" & stock_no & ","
            buff = buff & ","
            buff = buff & ","
            buff = buff & ","
            buff = buff & ","
            buff = buff + ","
            buff = buff + ","
            buff = buff + ","
            buff = buff + ","
            swSCSV.WriteLine(removeC(buff))

            'A行
            buff = makeCSVColumn("A", 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_CLAIM_CD")), 0)
            buff = buff & makeCSVColumn("0", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_SELLER_CD")), 0)
            buff = buff & makeCSVColumn("0", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_SELLER_KANA")), 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_SELLER_BRANCH")), 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(getInputAreaData("PI_PERSON_KANA"), 0)
            buff = buff & makeCSVColumn(getInputAreaData("PI_TEL"), 0)
            buff = buff & makeCSVColumn("", 0)

            ' Both branches add exactly two columns, so the A line keeps the same column positions
            ' whether or not a direct delivery code exists.
            If comFunc.DB2String(dr.Item("OL_DIRCT_DELV_CD")) = String.Empty Then
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
            Else
                buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_DIRCT_DELV_CD")), 0)
                buff = buff & makeCSVColumn("0", 0)
            End If

            buff += makeCSVColumn("", 0)
            buff += makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(getInputAreaData("PI_SHIP_DATE"), 0)
            buff += makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(getInputAreaData("OL_CORRECT_DIRCT_DELV_DATE"), 0)
            buff += makeCSVColumn("", 0)
            buff += makeCSVColumn("0", 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_DELV_SERVICE_CD")), 0)
            ' The input time is split with Mid as six digits HHmmss, so "093000" becomes
            ' "09:30:00"; a shorter value gives truncated parts, so "0930" becomes "09:30:".
            Dim time As String = getInputAreaData("OL_DELV_TIME")
            If time = String.Empty Then
                buff = buff & makeCSVColumn("", 0)
            Else
                buff = buff & makeCSVColumn(Mid(time, 1, 2) & ":" & Mid(time, 3, 2) & ":" & Mid(time, 5, 2), 0)
            End If
            buff = buff & makeCSVColumn(getInputAreaData("OL_TRANSPORT_CD"), 0)
            swSCSV.WriteLine(removeC(buff))

            'B行
            buff = makeCSVColumn("B", 0)
            ' The B line is made mostly of fixed literals; only the final delivery code comes from
            ' data.
            buff = buff & makeCSVColumn("309900", 0)
            buff = buff & makeCSVColumn("4901904000003", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_FINL_DELV_CD")), 0)
            buff = buff & makeCSVColumn("0", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            buff = buff & makeCSVColumn("", 0)
            swSCSV.WriteLine(removeC(buff))

            ' C行
            Dim drItem As DataRow
            ' One C line per package row, so no C line is written when there are no package rows.
            ' The display space code and final delivery date come from the header row dr, not from
            ' the package row, and repeat on every C line.
            For Each drItem In dsInputPackInfo.Tables(0).Rows
                buff = makeCSVColumn("C", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn(getDataFromInputDataSet(drItem, "PI_PACKAGE_NUMBER"), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_DISP_SPACE_CD")), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn(getDataFromInputDataSet(drItem, "PI_EXTRA_TEXT1"), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                swSCSV.WriteLine(removeC(buff))
            Next

            'DS
            tmpds = New DataSet
            ' Clone copies only the table structure of OutDs, so tmpds starts empty with matching
            ' columns, and the DataSet created on the previous line is discarded.
            tmpds = OutDs.Clone

            ' A row with a nonzero stockout quantity is copied into tmpds for the F pass, and its
            ' D line is skipped only when the order quantity equals that stockout quantity. For
            ' example, order 10 with stockout 0 writes a D line only, order 10 with stockout 3
            ' writes a D line now and an F line later, and order 10 with stockout 10 writes only
            ' the F line.
            For Each _item As DataRow In sendDt
                ' 発注数と出荷数が差異のある行
                If GetDecimalItem(_item.Item(stockout_quant_col), 0) <> 0 Then
                    ' Adding by ItemArray puts the values into a new row of the cloned table; the
                    ' source row stays in OutDs.
                    tmpds.Tables(0).Rows.Add(_item.ItemArray)
                    If GetDecimalItem(_item.Item(Order_quant_col), 0) = GetDecimalItem(_item.Item(stockout_quant_col), 0) Then Continue For
                End If

                ' D行
                buff = makeCSVColumn("D", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_TRADE_NUMBER")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_LINE_NO")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_GTIN")), 0)
                ' The second GTIN column drops the first character, so a 14-character code becomes
                ' its last 13 characters.
                buff = buff & makeCSVColumn(Mid(comFunc.DB2String(_item.Item("OD_GTIN")), 2), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_SUPP_ITEM_CD")), 0)
                buff = buff & makeCSVColumn("005", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_MAJOR_CATEG")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_SUB_MAJOR_CATEG")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_DISP_SPACE_CD")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_DETAIL_CATEG")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_EXTRA_TEXT1")), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_GOODS_CATEG_CD")), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OL_EOS_CD")), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_ORDER_QUANT")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_ORDER_UNIT")), 0)
                buff = buff & makeCSVColumn("", 0)
                buff = buff & makeCSVColumn("00", 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_SHIP_QUANT")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_SHIP_UNIT_QUANT")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_SHIP_ORIGNL_PRICE")), 0)
                buff = buff & makeCSVColumn(comFunc.DB2String(_item.Item("OD_SHIP_SELL_PRICE")), 0)
                buff = buff & makeCSVColumn("", 0)
                swSCSV.WriteLine(removeC(buff))
            Next


            '入庫数と入荷数に差異がある場合
            If tmpds.Tables(0).Rows.Count > 0 Then
                Dim _dr As DataRow
                For Each _dr In tmpds.Tables(0).Rows
                    ' The F line's first data column is the stockout quantity itself, read from
                    ' the configured column as a decimal.
                    Dim diff As Decimal = GetDecimalItem(_dr.Item(stockout_quant_col), 0)
                    Dim un_diff As Decimal = GetDecimalItem(_dr.Item(stockout_unit_quant_col), 0)
                    ' F行
                    buff = makeCSVColumn("F", 0)
                    buff = buff & makeCSVColumn(CStr(diff), 0)
                    buff = buff & makeCSVColumn("", 0)   '不足理由
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_STOCKOUT_CD")), 0)   '在庫状態CD
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_TRADE_NUMBER")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_LINE_NO")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_ORDER_DATE"), "yyyyMMdd"), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd"), 0)

                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_GTIN")), 0)
                    buff = buff & makeCSVColumn(Mid(comFunc.DB2String(_dr.Item("OD_GTIN")), 2), 0)
                    ' The F layout differs from the D line: the supplier item code column is
                    ' empty, OD_EXTRA_TEXT2 takes the place of the detail category, extra text and
                    ' two blank columns, and the ship quantity columns are left out, so F lines
                    ' have fewer columns.
                    buff = buff & makeCSVColumn("", 0)
                    buff = buff & makeCSVColumn("005", 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_MAJOR_CATEG")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_SUB_MAJOR_CATEG")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_DISP_SPACE_CD")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_EXTRA_TEXT2")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_GOODS_CATEG_CD")), 0)
                    buff = buff & makeCSVColumn("", 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OL_EOS_CD")), 0)
                    buff = buff & makeCSVColumn("", 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_ORDER_QUANT")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_ORDER_UNIT")), 0)
                    buff = buff & makeCSVColumn("", 0)
                    buff = buff & makeCSVColumn("00", 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_SHIP_ORIGNL_PRICE")), 0)
                    buff = buff & makeCSVColumn(comFunc.DB2String(_dr.Item("OD_SHIP_SELL_PRICE")), 0)

                    swSCSV.WriteLine(removeC(buff))

                Next

            End If

            ' True is returned only after every line has been written.
            Return True

        Catch ex As Exception
            ' Any failure, including a misnamed column or an empty OutDs table, is rethrown as a
            ' new Exception whose message puts a fixed label before the original message, so
            ' callers get an exception rather than False.
            Throw New Exception("送信ＣＳＶ作成処理にて予期せぬエラーが発生しました[CreateCSVFile]" & vbCrLf & ex.Message)
        Finally
            ' Closing here releases the file even on error; with AutoFlush on, a file left by a
            ' failed run holds the lines written before the failure.
            If swSCSV IsNot Nothing Then
                swSCSV.Close()
            End If
        End Try

    End Function
End Class
