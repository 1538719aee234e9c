' Writes one outbound shipment CSV file into the work directory, built from the extracted order
' rows in OutDs, values typed into the screen input area, and the package rows in dsInputPackInfo.
' Lines go out in a fixed order: one H header, one A and one B record taken from the first sorted
' order row, one C record per package row, then D records and finally F records derived from the
' order rows. OutDs, OutFileName, sendDate, info and dsInputPackInfo must all be populated before
' CreateCSVFile is called, and SendRecordCount is reset to zero here. Apart from a missing
' extract, failures surface as a rethrown exception rather than a False result.
Imports System.Text
Imports IT2DBEngine.clsDB
Imports IT2ScreenCtl
Imports System.IO
Imports IT2CommonLib.ClsCommonConst
Imports IT2logger.ClsLogger
Imports IT2History.clsRegistHistory
Imports IT2ShareInfo.ClsShareInfo

Partial Public Class FrmV7NonPackShipTrans
    Inherits System.Windows.Forms.Form

#Region "CreateCSVFile"
    ''' <summary>
    ''' 出荷出力ファイル作成
    ''' </summary>
    ''' <returns>True/False:成功/失敗</returns>
    ''' <remarks>
    ''' </remarks>
    Private Function CreateCSVFile() As Boolean
        ' Declared outside the Try so the Finally block can close the writer on both the normal
        ' return and the exception path.
        Dim swStreamwriter As StreamWriter = Nothing
        Try
            Dim OutPath As String
            ' The work directory value is concatenated directly, so it must already end with a
            ' path separator for the file to land inside it.
            OutPath = info.DIR_WK & Me.OutFileName
            '***履歴情報用***
            Dim registHistory As IT2History.clsRegistHistory
            registHistory = CType(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            '抽出データの存在チェック
            If IsNothing(Me.OutDs) Then
                Return False
            End If
            Dim Rows() As DataRow = Nothing
            ' The second argument False overwrites any existing file of that name rather than
            ' appending to it, and every line is encoded as Shift_JIS.
            swStreamwriter = New StreamWriter(OutPath, False, Encoding.GetEncoding("Shift_JIS"))
            ' With AutoFlush each WriteLine reaches the file at once, so if an exception is thrown
            ' midway the file keeps the lines written up to that point.
            swStreamwriter.AutoFlush = True

            '送信レコード枚数
            Me.SendRecordCount = 0
            ' An empty filter selects every row, sorted by trade number then line number; this
            ' order decides which row feeds the A and B records and the order of the D and F
            ' records.
            Rows = OutDs.Tables(0).Select("", "OL_TRADE_NUMBER, OD_LINE_NO")
            Dim record As DataRow
            Dim buzicomb_detail As String = String.Empty

            ' The same 14-digit timestamp appears twice in the header: bare as the message ID
            ' column, and with a "MSG-" prefix further along.
            Dim msgID As String = Format(sendDate, "yyyyMMddHHmmss")

            '１行目
            buzicomb_detail = makeCSVColumn("H")
            buzicomb_detail &= makeCSVColumn(info.USER_CODE)
            buzicomb_detail &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER)
            buzicomb_detail &= makeCSVColumn(info.CHAIN_SBDH_ID)
            buzicomb_detail &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER)
            buzicomb_detail &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION)
            ' msgID and the formatted timestamp are appended with a literal comma instead of going
            ' through makeCSVColumn.
            buzicomb_detail &= msgID & ","
            buzicomb_detail &= makeCSVColumn("Non-associated Package Shipment Notification")
            buzicomb_detail &= Format(sendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            ' Only a flag value of exactly 1 marks the message as a test; any other value leaves
            ' the column empty, but the separator is still written so later columns keep their
            ' positions.
            If info.TEST_FLG_SHIP = 1 Then
                buzicomb_detail &= "1,"
            Else
                buzicomb_detail &= ","
            End If
            ' The run of bare commas from here on writes empty fields at fixed positions; adding
            ' or removing one shifts every following header column.
            buzicomb_detail &= ","
            buzicomb_detail &= "MSG-" & msgID & ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            buzicomb_detail &= ","
            swStreamwriter.WriteLine(removeC(buzicomb_detail))
            ' Party and delivery fields for the A and B records are read only from the first
            ' sorted row, so values in other rows never reach these two records; if the table has
            ' no rows, this indexing throws and the Catch below rewraps the error.
            record = Rows(0)
            '２行目
            buzicomb_detail = makeCSVColumn("A")    '1:行種別配送
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_CLAIM_CD")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_CLAIM_GLN")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_CLAIM_NAME")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_CLAIM_KANA")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SELLER_CD")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SELLER_GLN")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SELLER_NAME")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SELLER_KANA")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SELLER_BRANCH")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_SHIP_CD")))
            ' From here the A record mixes database columns with values taken from the screen
            ' input area by item name, such as ship-from code, contact person and packing count.
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("OL_SHIPFROM_CD"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_PERSON"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_PERSON_KANA"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_TEL"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_FAX"))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_DIRCT_DELV_CD")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_DIRCT_DELV_GLN")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_DIRCT_DELV_NAME")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_DIRCT_DELV_KANA")))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_SHIP_DATE"))
            ' Dates from the database are formatted as yyyyMMdd, while the screen-entered dates on
            ' the neighbouring lines are written exactly as getInputAreaData returns them.
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_DIRCT_DELV_DATE"), "yyyyMMdd"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_CORRECT_DIRCT_DELV_DATE"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("OL_DELV_SHIP_NUMBER"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_PACKING_SUM"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("OL_DELV_SERVICE_CD"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("OL_DELV_TIME"))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("OL_TRANSPORT_CD"))
            swStreamwriter.WriteLine(removeC(buzicomb_detail))

            '3行目
            buzicomb_detail = makeCSVColumn("B")
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_BUYER_CD")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_BUYER_GLN")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_BUYER_NAME")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_BUYER_KANA")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_FINL_DELV_CD")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_FINL_DELV_GLN")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_FINL_DELV_NAME")))
            buzicomb_detail &= makeCSVColumn(comFunc.DB2String(record("OL_FINL_DELV_KANA")))
            buzicomb_detail &= makeCSVColumn(Me.getInputAreaData("PI_CONTAINER_NUMBER"))
            swStreamwriter.WriteLine(removeC(buzicomb_detail))

            '4行目以降
            Dim drRow As DataRow
            ' One C record per package input row, in the table's existing row order; an empty
            ' package table writes no C records.
            For Each drRow In dsInputPackInfo.Tables(0).Rows
                buzicomb_detail = makeCSVColumn("C")
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_PARENT_PACKAGE_NUMBER"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_PACKAGE_NUMBER"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_EXTRA_TEXT1"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_EXTRA_TEXT2"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_EXTRA_TEXT3"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_EXTRA_TEXT4"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PI_EXTRA_TEXT5"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PR_EXTRA_TEXT1"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PR_EXTRA_TEXT2"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PR_EXTRA_TEXT3"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PR_EXTRA_TEXT4"))
                buzicomb_detail &= makeCSVColumn(getDataFromInputDataSet(drRow, "PR_EXTRA_TEXT5"))
                swStreamwriter.WriteLine(removeC(buzicomb_detail))
            Next

            Dim dsOutput As New DataSet
            Dim drCheck As DataRow
            Dim dcPreQuant As Decimal
            Dim dcPreUnitQuant As Decimal
            ' Clone copies only the schema of OutDs, giving an empty table with the same columns
            ' that collects the rows needing an F record.
            dsOutput = Me.OutDs.Clone

            ' Each order row is sorted out by its stockout quantity, whose column name comes from
            ' the screen's extra settings: zero gives a D record only, equal to the order quantity
            ' gives an F record only, and anything else gives both. For example, order 10 with
            ' stockout 0 writes D, order 10 with stockout 10 writes F, and order 10 with stockout
            ' 4 writes both D and F.
            For Each drRow In Rows
                ' The empty Then branch makes a zero-stockout row skip the copy and fall straight
                ' through to writing its D record.
                If Me.GetDecimalItem(drRow(Me.scr.getExtraValue("STOCKOUT_QUANT_COL"))) = 0 Then
                Else
                    ' ItemArray copies the values into a new row of the cloned table, so the
                    ' source row stays attached to OutDs.
                    dsOutput.Tables(0).Rows.Add(drRow.ItemArray)
                    ' The order quantity column name also comes from the screen settings, and both
                    ' sides pass through GetDecimalItem so they are compared as Decimal.
                    If Me.GetDecimalItem(drRow(Me.scr.getExtraValue("ORDER_QUANT_COL"))) = Me.GetDecimalItem(drRow(Me.scr.getExtraValue("STOCKOUT_QUANT_COL"))) Then
                        '出庫数と出荷数が同じ場合は終わり
                        Continue For
                    End If
                End If
                '5行目以降
                buzicomb_detail = makeCSVColumn("D")
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_TRADE_NUMBER")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_LINE_NO")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_ORDER_DATE"), "yyyyMMdd"))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_FINL_DELV_DATE"), "yyyyMMdd"))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_GTIN")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ORDER_ITEM_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_SUPP_ITEM_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ITEM_CD_TYPE")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_MAJOR_CATEG")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_SUB_MAJOR_CATEG")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_MINOR_CATEG")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_DETAIL_CATEG")))
                ' Three fixed empty columns hold positions in the D layout that are never filled
                ' from the data.
                buzicomb_detail &= makeCSVColumn("")
                buzicomb_detail &= makeCSVColumn("")
                buzicomb_detail &= makeCSVColumn("")
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_GOODS_CATEG_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_ORDER_CATEG_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_EOS_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OL_TRADETYPE_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ORDER_QUANT")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ORDER_UNIT")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ORDER_UNIT_QUANT")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_ORDER_UNIT_CD")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_SHIP_QUANT")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_SHIP_UNIT_QUANT")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_SHIP_ORIGNL_PRICE")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_SHIP_SELL_PRICE")))
                buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drRow("OD_STATUTO_CLASSIFI_CD")))
                swStreamwriter.WriteLine(removeC(buzicomb_detail))

            Next
            ' F records are written only after the D loop finishes, in trade and line order,
            ' because rows were copied in sorted order.
            If dsOutput.Tables(0).Rows.Count > 0 Then
                For Each drCheck In dsOutput.Tables(0).Rows
                    ' Stockout quantities are converted to Decimal before being written, unlike
                    ' the other F columns, which pass through DB2String.
                    dcPreQuant = Me.GetDecimalItem(drCheck(Me.scr.getExtraValue("STOCKOUT_QUANT_COL")))
                    dcPreUnitQuant = Me.GetDecimalItem(drCheck(Me.scr.getExtraValue("STOCKOUT_UNIT_QUANT_COL")))

                    '6 行目以降  
                    buzicomb_detail = makeCSVColumn("F")
                    buzicomb_detail &= makeCSVColumn(dcPreQuant)
                    buzicomb_detail &= makeCSVColumn(dcPreUnitQuant)
                    ' Compared with the D record, the F layout adds the stockout code and stockout
                    ' quantities. It leaves out the three empty columns, the ship quantity columns
                    ' and the statutory classification code.
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_STOCKOUT_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_TRADE_NUMBER")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_LINE_NO")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_ORDER_DATE"), "yyyyMMdd"))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_FINL_DELV_DATE"), "yyyyMMdd"))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_GTIN")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ORDER_ITEM_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_SUPP_ITEM_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ITEM_CD_TYPE")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_MAJOR_CATEG")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_SUB_MAJOR_CATEG")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_MINOR_CATEG")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_DETAIL_CATEG")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_GOODS_CATEG_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_ORDER_CATEG_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_EOS_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OL_TRADETYPE_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ORDER_QUANT")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ORDER_UNIT")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ORDER_UNIT_QUANT")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_ORDER_UNIT_CD")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_SHIP_ORIGNL_PRICE")))
                    buzicomb_detail &= makeCSVColumn(comFunc.DB2String(drCheck("OD_SHIP_SELL_PRICE")))
                    swStreamwriter.WriteLine(removeC(buzicomb_detail))
                Next
            End If

            ' Reached only after every record type has been written; the Finally block then closes
            ' the writer.
            Return True
        Catch ex As Exception
            ' The original exception is kept only as message text, so its type and stack trace are
            ' not carried by the new exception.
            Throw New Exception("送信ＣＳＶ作成処理にて予期せぬエラーが発生しました[CreateCSVFile]" & ControlChars.CrLf & ex.Message)
        Finally
            ' The writer is Nothing when the method returned early for a missing extract or when
            ' opening the file failed, so only a writer that was actually opened is closed.
            If swStreamwriter IsNot Nothing Then
                swStreamwriter.Close()
            End If
        End Try
    End Function
#End Region


End Class
