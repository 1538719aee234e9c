' Writes a shipment-notification CSV in Shift_JIS from an order-line DataSet and a packing
' DataSet. OutputDS2CSV_ALVOFEN copies ship date, packing sum and fax onto each order line, sorts
' the lines, writes one H header record, and then walks the lines, writing A and B records
' whenever their grouping fields change. For each line not yet written it builds an index list and
' passes it to CreateCDRecord_ALVOFEN and then to CreateEFRecord_ALVOFEN, once for E and once for
' F, so each group's records follow in the order C/D, E, F. The class-level lists AryCreateIndex
' and AryPackManageNo and the counter SendRecordCount are shared by these calls and reset at the
' start of each output.
Imports System.IO
Imports System.Text

Imports IT2ShareInfo.clsShareInfo
Imports IT2DBEngine.DBEngine
Imports IT2CommonLib.ClsCommon

Imports IT2CommonLib.IT2EXHashTable
Imports IT2CommonLib
Imports IT2PrintOut.clsExcel
Imports IT2Communication.IT2SendRecv
Imports CyveVex.FrmOrderSearch
Imports IT2DBctl

Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7ShipTrans
    Inherits Form

    ' 送信レコード数

    'SEIYU対応
    ''' <summary>SEIYU用 CSV出力</summary>
    Private Function OutputDS2CSV_ALVOFEN(ByRef outDs As DataSet, _
                                        ByRef outPackingDs As DataSet, _
                                        ByVal strCSVFilePath As String) As Boolean

        ' outf is declared outside the Try so the Finally block can reach it; it is still Nothing
        ' if a failure comes before the file is opened, which the Finally check allows for.
        Dim outf As StreamWriter
        Try
            Dim index As Integer

            ' A missing DataSet returns False before any file is created, while other failures
            ' leave as exceptions from the Catch, so callers must handle both outcomes.
            If IsNothing(outDs) Then
                Return False
            End If

            If IsNothing(outPackingDs) Then
                Return False
            End If


            Dim strBufRecord As String     '出力用バッファレコードエリア
            Dim WriteChar As String
            Dim WriteChar2 As String
            ' Write_CD_Flg requests an A record and Write_EF_Flg a B record for the current line;
            ' Write_CD_Line and strBufRecord hold the previous line's grouping text to compare
            ' against.
            Dim Write_CD_Flg As Boolean = False
            Dim Write_EF_Flg As Boolean = False
            Dim Write_CD_Line As String


            Dim fnc As New ClsFuncDataSet
            Dim Row As DataRow = Nothing
            Dim OL_INDEX As String = String.Empty
            Dim OD_INDEX_CHILD As String = String.Empty

            Dim SetIndexList As New IT2EXHashTable
            Dim FinlDelvCD As String = String.Empty
            '出力ファイルのオープン
            outf = New StreamWriter(strCSVFilePath, False, Encoding.GetEncoding("Shift_JIS"))
            ' The False argument above overwrites any existing file at the path instead of
            ' appending to it.
            outf.AutoFlush = True

            SendRecordCount = 0


            ' These columns are added to the caller's own table, so passing the same DataSet a
            ' second time makes Columns.Add throw because the names already exist.
            outDs.Tables(0).Columns.Add("PI_SHIP_DATE")
            outDs.Tables(0).Columns.Add("PI_PACKING_SUM")
            outDs.Tables(0).Columns.Add("PI_FAX")


            ' Copying the packing values onto each order line lets them take part in the sort
            ' below.
            For Each r As DataRow In outDs.Tables(0).Rows

                OL_INDEX = fnc.DB2String(r.Item("POL_INDEX"))
                OD_INDEX_CHILD = fnc.DB2String(r.Item("POD_INDEX_CHILD"))

                ' Row starts as Nothing and is read right after this call, so the values copied
                ' are those of the row the call leaves in it for this order index and child index.
                GetPackingInfo_ALVOFEN(Row, outPackingDs, OL_INDEX, OD_INDEX_CHILD)

                r.Item("PI_SHIP_DATE") = fnc.DB2String(Row.Item("PI_SHIP_DATE"))
                r.Item("PI_PACKING_SUM") = fnc.DB2String(Row.Item("PI_PACKING_SUM"))
                r.Item("PI_FAX") = fnc.DB2String(Row.Item("PI_FAX"))
            Next

            outDs.AcceptChanges()
            ' An empty filter selects every line; the sort keys list the A-record fields first,
            ' then the B-record fields, so lines with equal grouping values are adjacent and the
            ' change checks below write one A or B record per run.
            Dim outDr As DataRow() = outDs.Tables(0).Select("", "POL_USER_CD,POL_DIRCT_DELV_CD,POL_DIRCT_DELV_GLN,PI_SHIP_DATE,POL_DIRCT_DELV_DATE,POL_DIRCT_DELV_KANA,PI_PACKING_SUM,PI_FAX,POL_BUYER_CD,POL_BUYER_GLN,POD_FINL_DELV_CD,POL_ORDER_DATE,POL_FINL_DELV_DATE,POD_LABEL_FREE_NAME,POD_DELV_LINE_NO")
            '-------------------------------------------------------------
            'ＣＳＶレコード出力（ヘッダレコード）
            '-------------------------------------------------------------
            '-- レコードヘッダー
            WriteChar = makeCSVColumn("H", 0)


            WriteChar += makeCSVColumn(info.USER_CODE & "000", 0)                'SOURCE LOCATION CODE
            WriteChar += makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)                        'SOURCE LOCATION GLN
            WriteChar += makeCSVColumn(info.CHAIN_SBDH_ID, 0)                            'DESTINATION LOCATION CODE
            WriteChar += makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)                        'DESTINATION LOCATION GLN
            WriteChar += makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)                        'DESTINATION LOCATION 商品コード種類
            ' MESSAGE ID is the user code followed by the send time as 17 digits, year through
            ' millisecond; DOCUMENT NUMBER below repeats the same text with a MSG- prefix.
            WriteChar += makeCSVColumn(info.USER_CODE & Format(Me.strSendDate, "yyyyMMddHHmmssfff"), 0)   'MESSAGE ID
            WriteChar += makeCSVColumn("Package Shipment Notification", 0)    'MESSAGE TYPE
            WriteChar += makeCSVColumn(Format(Me.strSendDate, "yyyy-MM-ddTHH:mm:ss"), 0)    'MESSAGE CREATION DATETIME
            ' Each bare comma writes an empty field, keeping the later header fields in their
            ' positions.
            WriteChar += ","     'SCHEDULED SHIP DATE
            WriteChar += ","     'SHIPMENT DATE
            WriteChar += makeCSVColumn("MSG-" & info.USER_CODE & Format(Me.strSendDate, "yyyyMMddHHmmssfff"), 0)     'DOCUMENT NUMBER
            WriteChar += ","     'PACKING LIST NUMBER
            WriteChar += ","     'CHAIN ID CODE
            WriteChar += ","     'SHIPMENT SEQUENCE NUMBER
            WriteChar += ","     'SSCC
            WriteChar += ","     'RFID TAG UII
            WriteChar += ","     'TOTAL GROSS WEIGHT QTY
            WriteChar += ","     'TOTAL GROSS WEIGHT UNIT CODE
            WriteChar += ","     'NUMBER OF PACKAGES

            outf.WriteLine(removeC(WriteChar))


            '-- 相手先毎納品先毎のパッキングマネージメント関数
            Write_CD_Flg = False
            Write_EF_Flg = False

            Write_CD_Line = ""

            strBufRecord = ""

            ' Counting restarts here, so SendRecordCount ends as the number of A through F records
            ' written, without the header.
            SendRecordCount = 0

            'PackManageNoとDSの洗い替え
            AryCreateIndex = New ArrayList
            ' AryCreateIndex records keys of lines already written, and AryPackManageNo records
            ' packing management numbers already expanded by CreateCDRecord_ALVOFEN, so a package
            ' reached from several lines is written once per file.
            AryPackManageNo = New ArrayList

            For Each drDelivery As DataRow In outDr

                OL_INDEX = fnc.DB2String(drDelivery.Item("POL_INDEX"))
                OD_INDEX_CHILD = fnc.DB2String(drDelivery.Item("POD_INDEX_CHILD"))

                FinlDelvCD = fnc.DB2String(drDelivery.Item("POD_FINL_DELV_CD"))

                ' The key joins order index, child index and final delivery code with tabs. Lines
                ' already written through another row's index list (recorded below) are skipped.
                If Not AryCreateIndex.Contains(OL_INDEX & vbTab & OD_INDEX_CHILD & vbTab & FinlDelvCD) Then
                    GetPackingInfo_ALVOFEN(Row, outPackingDs, OL_INDEX, OD_INDEX_CHILD)

                    'レコードの設定
                    WriteChar = fnc.DB2String(drDelivery.Item("POL_USER_CD")) & ","    'LOCAL CUSTOMER CODE 
                    ' WriteChar collects the fields that decide a new A record; any change in them
                    ' also forces a B record.
                    WriteChar = WriteChar & fnc.DB2String(drDelivery.Item("POL_DIRCT_DELV_CD")) & ","     'LOCAL CUSTOMER DELIVERY CODE 
                    WriteChar = WriteChar & fnc.DB2String(drDelivery.Item("POL_DIRCT_DELV_GLN")) & ","     'LOCAL CUSTOMER DELIVERY GLN CODE 
                    WriteChar = WriteChar & fnc.DB2String(Row.Item("PI_SHIP_DATE")) & ","     'SHIP DATE 
                    WriteChar = WriteChar & fnc.DB2String(Row.Item("PI_PACKING_SUM")) & ","     'PACKING SUM 
                    WriteChar = WriteChar & fnc.DB2String(drDelivery.Item("POL_DIRCT_DELV_DATE")) & ","     'DIRECT DELIVERY DATE 
                    WriteChar = WriteChar & fnc.DB2String(drDelivery.Item("POL_DIRCT_DELV_KANA")) & ","     'DIRECT DELIVERY KANA 
                    WriteChar = WriteChar & fnc.DB2String(Row.Item("PI_FAX")) & ","     'FAX 

                    ' WriteChar2 holds the buyer and final delivery fields, which decide a B
                    ' record on their own.
                    WriteChar2 = fnc.DB2String(drDelivery.Item("POL_BUYER_CD")) & ","    'BUYER CODE 
                    WriteChar2 = WriteChar2 & fnc.DB2String(drDelivery.Item("POL_BUYER_GLN")) & ","     'BUYER GLN CODE 
                    WriteChar2 = WriteChar2 & fnc.DB2String(drDelivery.Item("POD_FINL_DELV_CD")) & ","     'FINAL DELIVERY CODE 

                    '前キー相違でデータ出力をセット
                    If WriteChar <> Write_CD_Line Then
                        ' Example: three sorted lines where the second changes only the buyer code
                        ' and the third repeats the second: line one writes A and B, line two
                        ' writes only B, and line three writes neither, though each still gets its
                        ' own C to F records.
                        Write_CD_Flg = True
                        Write_EF_Flg = True

                        Write_CD_Line = WriteChar
                    End If
                    If WriteChar2 <> strBufRecord Then
                        Write_EF_Flg = True
                        strBufRecord = WriteChar2
                    End If

                    '-----------------------------------------------------
                    'Ａレコード
                    '-----------------------------------------------------
                    '-- 相手先毎納品先毎のパッキングマネージメント関数
                    If Write_CD_Flg Then

                        '--パッキング明細レコード作成
                        WriteChar = SetPackingRecord_ALVOFEN("A", drDelivery, Row)

                        outf.WriteLine(removeC(WriteChar))

                        SendRecordCount += 1

                        Write_CD_Flg = False
                    End If

                    If Write_EF_Flg Then
                        '--パッキング明細レコード作成
                        WriteChar = SetPackingRecord_ALVOFEN("B", drDelivery, Row)
                        outf.WriteLine(removeC(WriteChar))

                        SendRecordCount += 1

                        Write_EF_Flg = False
                    End If

                    If Not AryCreateIndex.Contains(OL_INDEX & vbTab & OD_INDEX_CHILD & vbTab & FinlDelvCD) Then


                        ' The index list holds order index and child index pairs, and the same
                        ' list and final delivery code go to all three calls, so the C/D, E and F
                        ' records cover the same set of lines; all E records of the group come
                        ' before any F record.
                        SetIndexList = GetIndexList_ALVOFEN(drDelivery, Row)

                        'Ｃ・Ｄレコード作成
                        CreateCDRecord_ALVOFEN(outf, SetIndexList, FinlDelvCD)

                        'C.D.Rec created.    
                        CreateEFRecord_ALVOFEN("E", outf, SetIndexList, FinlDelvCD)

                        'E.F.Rec created.    
                        CreateEFRecord_ALVOFEN("F", outf, SetIndexList, FinlDelvCD)


                        'List化
                        If SetIndexList.Count > 0 Then

                            ' Each key is stored together with the final delivery code, so a later
                            ' sorted line matching one of them is skipped entirely, with no A or B
                            ' record either.
                            For index = 0 To SetIndexList.Count - 1
                                AryCreateIndex.Add(SetIndexList.getKey(index) & vbTab & FinlDelvCD)
                            Next

                            SetIndexList.Clear()
                        End If

                    End If
                    GC.Collect()

                End If
            Next
            ' Both lists are set to Nothing here, so the helper methods have valid lists only
            ' while this method runs.
            AryCreateIndex = Nothing
            AryPackManageNo = Nothing
            GC.Collect()

            Return True
        Catch ex As Exception
            ' The exception is rethrown with its stack trace; the Finally still closes the file,
            ' which keeps whatever records were written before the failure.
            Throw
        Finally
            If outf IsNot Nothing Then
                outf.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Ｃレコード・Ｄレコード出力関数
    ''' </summary>
    ''' <param name="outf">出力ファイル</param>
    ''' <remarks></remarks>
    Private Sub CreateCDRecord_ALVOFEN(ByRef outf As StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable, ByVal targetDelvCD As String)
        Try
            Dim WriteChar As String
            Dim fnc As New ClsFuncDataSet
            Dim outDeliveryRow As DataRow = Nothing
            Dim tmpPackingMgrNo As String = String.Empty
            ' beforePackingMgrNo holds the previous packing row's package number for the whole
            ' call, so a package number equal to the last one written gets no new C record, even
            ' across management numbers or index entries.
            Dim beforePackingMgrNo As String = String.Empty
            Dim Li_PgMngNoList As New ArrayList
            Dim OL_INDEX As String = String.Empty
            Dim OD_INDEX_CHILD As String = String.Empty
            Dim CdOL_INDEX As String = String.Empty
            Dim CdOD_INDEX_CHILD As String = String.Empty

            For index1 As Integer = 0 To HashIndex.Count - 1

                ' getItem gives the order index and getAddInfo the child index of the index1-th
                ' entry; OutDs and OutPackingDs here are read from the class, not from parameters.
                OL_INDEX = HashIndex.getItem(index1).ToString
                OD_INDEX_CHILD = HashIndex.getAddInfo(index1).ToString

                Li_PgMngNoList = GetPackManageNoList_ALVOFEN(OL_INDEX, OD_INDEX_CHILD, targetDelvCD)

                ' A Nothing list skips this line, and an empty list writes nothing for it.
                If IsNothing(Li_PgMngNoList) Then
                    Continue For
                End If

                For Each Prow As String In Li_PgMngNoList
                    '既によみこんでいたらスキップ
                    If AryPackManageNo.Contains(Prow) Then
                        Continue For
                    End If

                    '該当するパッキング明細をＳＥＬＥＣＴ
                    For Each PackRow In OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & Prow & "' AND PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                        ' Rows come sorted by package number, then order index and child index, so
                        ' all rows of one package are consecutive; rows without a package number
                        ' are left out.
                        tmpPackingMgrNo = fnc.DB2String(PackRow("PI_PACKAGE_NUMBER"))
                        CdOL_INDEX = fnc.DB2String(PackRow("PR_OL_INDEX"))
                        CdOD_INDEX_CHILD = fnc.DB2String(PackRow("PR_OD_INDEX_CHILD"))

                        '一明細→一梱包のケースを考慮して常に取得
                        'Cレコード対象のＤＳをセット
                        outDeliveryRow = OutDs.Tables(0).Select("POL_INDEX = '" & CdOL_INDEX & "' AND POD_INDEX_CHILD = '" & CdOD_INDEX_CHILD & "'")(0)

                        ' Example: packing rows for packages P1, P1 and P2 write C, D, D, C, D,
                        ' one C per package number and one D per packing row.
                        If tmpPackingMgrNo <> beforePackingMgrNo Then
                            'Ｃレコードの作成
                            WriteChar = SetPackingRecord_ALVOFEN("C", outDeliveryRow, PackRow)
                            outf.WriteLine(removeC(WriteChar))

                            SendRecordCount += 1
                        End If

                        'Ｄレコードの作成
                        WriteChar = SetPackingRecord_ALVOFEN("D", outDeliveryRow, PackRow)
                        outf.WriteLine(removeC(WriteChar))

                        SendRecordCount += 1

                        outDeliveryRow = Nothing

                        GC.Collect()

                        beforePackingMgrNo = tmpPackingMgrNo
                    Next

                    ' The number is recorded only after all its rows are written, so any later
                    ' line sharing this packing management number, in this group or a later one,
                    ' skips it in the check above.
                    AryPackManageNo.Add(Prow)
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Ｅ・Ｆレコード出力関数
    ''' </summary>
    ''' <param name="outf">出力ファイル</param>
    ''' <remarks></remarks>
    Private Sub CreateEFRecord_ALVOFEN(ByVal RecIndent As String, ByRef outf As StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable, ByVal targetDelvCD As String)
        Try
            Dim fnc As New ClsFuncDataSet
            Dim OutRow() As DataRow = Nothing
            Dim OL_INDEX As String = String.Empty
            Dim OD_INDEX_CHILD As String = String.Empty

            Dim WriteChar As String = String.Empty
            Dim outDeliveryRow As DataRow = Nothing

            For index1 As Integer = 0 To HashIndex.Count - 1

                ' As in the C/D method, element (0) is the first matching order line and throws if
                ' none exists; it supplies the order-side fields of every record written for this
                ' entry.
                outDeliveryRow = OutDs.Tables(0).Select("POL_INDEX = '" & HashIndex.getItem(index1) & "' AND POD_INDEX_CHILD = '" & HashIndex.getAddInfo(index1) & "'")(0)

                ' E selects this line's packing rows for the target final delivery code that have
                ' an ITF code, F those with a stockout quantity, each sorted by packing sequence;
                ' a row having both values is written in both passes.
                If RecIndent = "E" Then
                    OutRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(index1) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(index1) & "' AND POD_FINL_DELV_CD = '" & targetDelvCD & "' AND PI_ITF_CODE IS NOT NULL", "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then
                    OutRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(index1) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(index1) & "' AND POD_FINL_DELV_CD = '" & targetDelvCD & "' AND PR_STOCKOUT_QUANT IS NOT NULL", "PR_PACKING_SEQ")
                Else
                    ' Any RecIndent other than E or F returns at once without writing or counting
                    ' anything.
                    Exit Sub
                End If

                If OutRow.Length > 0 Then
                    For Each r As DataRow In OutRow

                        ' Each selected packing row gives exactly one record and one count.
                        WriteChar = SetPackingRecord_ALVOFEN(RecIndent, outDeliveryRow, r)
                        outf.WriteLine(removeC(WriteChar))

                        SendRecordCount += 1

                    Next
                End If

                outDeliveryRow = Nothing
                OutRow = Nothing

                GC.Collect()

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
