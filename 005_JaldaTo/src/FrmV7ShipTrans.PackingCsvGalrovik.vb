' Writes a packing shipment notification as a Shift_JIS CSV file built from two form-level
' DataSets: order lines in OutDs and packing rows in OutPackingDs. OutputDS2CSV_Packing_Galrovik
' writes one H header, then walks the sorted order lines and writes A and B break records when the
' party keys change. For each group of matching order lines it writes C/D records per packing
' management number, then E records, then F records. The form-level lists AryCreateIndex and
' AryPackManageNo are shared with CreateCDRecord_Galrovik so that an order index or a packing
' management number is written only once per file. GetIndexList_soltezo gathers the order lines
' that share a row's party keys, ship date and packing count into an IT2EXHashTable.
Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 出荷対象インデックス取得処理
    ''' </summary>
    ''' <param name="dr">注文情報</param>
    ''' <param name="packDr">荷姿情報</param>
    ''' <returns>インデックスリスト</returns>
    Private Function GetIndexList_soltezo(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
        Try

            Dim strWhere As String = String.Empty
            Dim clsFDs As New IT2CommonLib.ClsFuncDataSet
            Dim strOlIdx As String = String.Empty
            Dim strOdIdxChild As String = String.Empty
            Dim HashIndex As New IT2CommonLib.IT2EXHashTable
            Dim packingDr As DataRow = Nothing
            Dim selDrs As DataRow()
            Dim j As Integer

            '柔軟キーである　【請求先コード】【請求先GLN】【取引先コード】【取引先GLN】
            '                【納品先コード】【納品先GLN】【配送先コード】【配送先GLN】
            '                は一致する必要あり
            strWhere = "OL_CLAIM_CD = '" & clsFDs.DB2String(dr.Item("OL_CLAIM_CD")) & "' "
            ' The filter always requires equal claim, seller, buyer and final-delivery codes and
            ' GLNs; only the three optional columns below switch to IS NULL when the given row's
            ' value is empty.
            strWhere = strWhere & "AND OL_CLAIM_GLN = '" & clsFDs.DB2String(dr.Item("OL_CLAIM_GLN")) & "' "
            strWhere = strWhere & "AND OL_SELLER_CD = '" & clsFDs.DB2String(dr.Item("OL_SELLER_CD")) & "' "
            strWhere = strWhere & "AND OL_SELLER_GLN = '" & clsFDs.DB2String(dr.Item("OL_SELLER_GLN")) & "' "

            ' An empty direct-delivery code means the filter asks for rows where the column is
            ' NULL, so a row with no direct-delivery code groups only with other rows that also
            ' have none.
            If clsFDs.DB2String(dr.Item("OL_DIRCT_DELV_CD")) <> String.Empty Then
                strWhere = strWhere & "AND OL_DIRCT_DELV_CD = '" & clsFDs.DB2String(dr.Item("OL_DIRCT_DELV_CD")) & "' "
            Else
                strWhere = strWhere & "AND OL_DIRCT_DELV_CD IS NULL "
            End If
            If clsFDs.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) <> String.Empty Then
                strWhere = strWhere & "AND OL_DIRCT_DELV_GLN = '" & clsFDs.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) & "' "
            Else
                strWhere = strWhere & "AND OL_DIRCT_DELV_GLN IS NULL "
            End If

            strWhere = strWhere & "AND OL_BUYER_CD = '" & clsFDs.DB2String(dr.Item("OL_BUYER_CD")) & "' "
            strWhere = strWhere & "AND OL_BUYER_GLN = '" & clsFDs.DB2String(dr.Item("OL_BUYER_GLN")) & "' "
            strWhere = strWhere & "AND OL_FINL_DELV_CD = '" & clsFDs.DB2String(dr.Item("OL_FINL_DELV_CD")) & "' "
            strWhere = strWhere & "AND OL_FINL_DELV_GLN = '" & clsFDs.DB2String(dr.Item("OL_FINL_DELV_GLN")) & "' "

            If clsFDs.DB2String(dr.Item("OL_FINL_DELV_KANA")) <> String.Empty Then
                strWhere = strWhere & "AND OL_FINL_DELV_KANA = '" & clsFDs.DB2String(dr.Item("OL_FINL_DELV_KANA")) & "' "
            Else
                strWhere = strWhere & "AND OL_FINL_DELV_KANA IS NULL "
            End If


            '該当行取得
            selDrs = OutDs.Tables(0).Select(strWhere, "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")


            ' Each candidate row is kept only if its own packing row exists and has the same
            ' PI_SHIP_DATE and PI_PACKING_SUM as packDr, the packing row passed in by the caller.
            For j = 0 To selDrs.Length - 1
                Dim selDr As DataRow = selDrs(j)

                strOlIdx = clsFDs.DB2String(selDr.Item("OL_INDEX"))
                strOdIdxChild = clsFDs.DB2String(selDr.Item("OD_INDEX_CHILD"))


                '出荷日チェックの前に、荷姿データを取得
                GetPackingInfo(packingDr, OutPackingDs, strOlIdx)

                '出荷日付けが異なっていたら出力対象としない
                If packingDr IsNot Nothing AndAlso clsFDs.DB2String(packDr.Item("PI_SHIP_DATE")) = clsFDs.DB2String(packingDr.Item("PI_SHIP_DATE")) Then

                    '梱包数が異なっていたら出力対象としない
                    If clsFDs.DB2String(packDr.Item("PI_PACKING_SUM")) = clsFDs.DB2String(packingDr.Item("PI_PACKING_SUM")) Then

                        ' The key is the OL index, a tab and the child index, so each order line is
                        ' collected only once.
                        If Not HashIndex.ContainsKey(strOlIdx & vbTab & strOdIdxChild) Then


                            ' The OL index goes in as the item and the child index as the extra
                            ' info. CreateEFRecord_Galrovik reads getItem as OL_INDEX and getAddInfo
                            ' as OD_INDEX_CHILD, so these two must not be swapped.
                            HashIndex.Add(strOlIdx & vbTab & strOdIdxChild, strOlIdx, strOdIdxChild)

                        End If
                    End If
                End If

                ' The reset makes sure the next iteration's IsNot Nothing check does not see the
                ' previous index's packing row if GetPackingInfo leaves the variable unset.
                packingDr = Nothing
                GC.Collect()
            Next

            GC.Collect()
            ' The table is empty when no row passes the filters; the caller's loops over Count
            ' then do nothing.
            Return HashIndex

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns False without creating a file if either DataSet is Nothing and True once every order
    ''' line has been handled; any exception is rethrown after the writer is closed.
    ''' </summary>
    Private Function OutputDS2CSV_Packing_Galrovik(ByRef outDataSet As DataSet, ByRef outPackingDataSet As DataSet, _
                                                ByVal strCSVFilePath As String) As Boolean

        Dim sw As System.IO.StreamWriter = Nothing
        Dim HashSeq As IT2CommonLib.IT2EXHashTable
        Dim i As Integer
        Dim strSql As String

        Dim bChg As Boolean = False
        Dim bChg_d1 As Boolean = False


        Try
            If IsNothing(outDataSet) = True Or IsNothing(outPackingDataSet) = True Then
                Return False
            End If


            Dim strClmCd As String
            Dim strOrderGln As String
            Dim strCheckKey_d1 As String
            Dim strCheckKey_d2 As String

            Dim cFDt As New IT2CommonLib.ClsFuncDataSet

            Dim packingDr As DataRow = Nothing

            Dim sendData As String
            Dim strOlIndex As String = String.Empty
            Dim strOdIndex As String = String.Empty
            Dim strHashIndex As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable

            ' The file is overwritten, not appended to, and AutoFlush writes each line at once, so
            ' a failure part way through leaves the lines written up to that point.
            sw = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            sw.AutoFlush = True

            SendRecordCount = 0

            Dim selDr As DataRow()

            '注文データ取得
            selDr = outDataSet.Tables(0).Select("", "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_DIRCT_DELV_DATE,OL_DELV_SERVICE_CD,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_ORDER_DATE,OL_FINL_DELV_DATE")


            ' The H header is written once at the top of the file and is not counted in
            ' SendRecordCount.
            sendData = makeCSVColumn("H", 0)                                'レコード識別子
            sendData = sendData & makeCSVColumn(info.USER_CODE, 0)         'ユーザーコード
            sendData = sendData & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)  'ビジネスパートナーユーザーコード発行者
            sendData = sendData & makeCSVColumn(info.CHAIN_SBDH_ID, 0)      'チェーン基本ヘッダーID値
            sendData = sendData & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)  'チェーン基本ヘッダーID値コード発行者
            sendData = sendData & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)   'チェーン基本ヘッダーTYPE VERSION
            sendData = sendData & Format(strSendDate, "yyyyMMddHHmmssf") & ","  'ヘッダー作成日時
            sendData = sendData & makeCSVColumn("Package Shipment Notification", 0)     'ドキュメントNM
            sendData = sendData & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","  'ドキュメント作成日時

            ' A TEST_FLG_SHIP of 1 writes "1" into the test-flag column; any other value leaves
            ' the column empty.
            If info.TEST_FLG_SHIP = 1 Then
                sendData = sendData & "1,"  'テストフラグ
            Else
                sendData = sendData & ","  'テストフラグ
            End If

            sendData = sendData & ","  'ドキュメント出処内容

            sendData = sendData & "MSG-" & Format(strSendDate, "yyyyMMddHHmmssf") & ","           'メッセージ識別番号
            sendData = sendData & ","     'メッセージ作成権限ID
            sendData = sendData & ","     '連番
            sendData = sendData & ","     '連番枝番
            sendData = sendData & ","     '総連番操作コード
            sendData = sendData & ","     '総連番
            sendData = sendData & ","     '総連番枝番
            sendData = sendData & ","     '総連番操作コード
            sendData = sendData & ","     '総連番

            sw.WriteLine(removeC(sendData))

            bChg = False
            bChg_d1 = False


            strCheckKey_d1 = ""
            strCheckKey_d2 = ""

            ' From here SendRecordCount counts every A to F record written by this method and the
            ' two Create methods.
            SendRecordCount = 0

            AryCreateIndex = New ArrayList
            AryPackManageNo = New ArrayList

            ' The rows are sorted on the break-key columns, so rows that share the same keys are
            ' next to each other and the break checks below only compare against the previous key.
            For Each selDataRow As DataRow In selDr

                strOlIndex = cFDt.DB2String(selDataRow.Item("OL_INDEX"))
                strOdIndex = cFDt.DB2String(selDataRow.Item("OD_INDEX_CHILD"))

                ' Only the OL index is checked, so once one child line of an order index has been
                ' output, the other child lines of that index are skipped here.
                If AryCreateIndex.Contains(strOlIndex) = False Then

                    GetPackingInfo(packingDr, outPackingDataSet, strOlIndex)
                    ' Order lines with no packing row are skipped entirely and write no record.
                    If packingDr Is Nothing Then Continue For


                    ' The A-level key joins the claim, seller and direct-delivery columns with the
                    ' packing row's ship date and packing count and the direct-delivery date and
                    ' service code, each followed by a comma.
                    strClmCd = cFDt.DB2String(selDataRow.Item("OL_CLAIM_CD")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_CLAIM_GLN")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_SELLER_CD")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_SELLER_GLN")) & ","

                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_DIRCT_DELV_CD")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_DIRCT_DELV_GLN")) & ","

                    strClmCd = strClmCd & cFDt.DB2String(packingDr.Item("PI_SHIP_DATE")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(packingDr.Item("PI_PACKING_SUM")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_DIRCT_DELV_DATE")) & ","
                    strClmCd = strClmCd & cFDt.DB2String(selDataRow.Item("OL_DELV_SERVICE_CD")) & ","

                    strOrderGln = cFDt.DB2String(selDataRow.Item("OL_BUYER_CD")) & ","
                    strOrderGln = strOrderGln & cFDt.DB2String(selDataRow.Item("OL_BUYER_GLN")) & ","
                    strOrderGln = strOrderGln & cFDt.DB2String(selDataRow.Item("OL_FINL_DELV_CD")) & ","
                    strOrderGln = strOrderGln & cFDt.DB2String(selDataRow.Item("OL_FINL_DELV_GLN")) & ","


                    ' A change in the A-level key also forces a B record, because a new A group
                    ' must start with its own B record even if the buyer key is unchanged.
                    If strClmCd <> strCheckKey_d1 Then
                        bChg = True
                        bChg_d1 = True
                        strCheckKey_d1 = strClmCd
                    End If


                    ' A change only in the buyer and final-delivery key writes a B record without
                    ' an A record. For example, two rows with the same A key but different
                    ' OL_BUYER_GLN give A, B for the first row and only B for the second.
                    If strOrderGln <> strCheckKey_d2 Then
                        bChg_d1 = True
                        strCheckKey_d2 = strOrderGln
                    End If

                    ' The flags are cleared after writing, so each key change writes at most one A
                    ' and one B record.
                    If bChg Then

                        strSql = SetPackingRecord_Galrovik("A", selDataRow, packingDr)
                        sw.WriteLine(removeC(strSql))
                        SendRecordCount += 1
                        bChg = False

                    End If


                    If bChg_d1 Then

                        'D1レコード
                        strSql = SetPackingRecord_Galrovik("B", selDataRow, packingDr)
                        sw.WriteLine(removeC(strSql))
                        SendRecordCount += 1
                        bChg_d1 = False

                    End If


                    '出力対象 荷姿シーケンス取得
                    HashSeq = GetIndexList_Galrovik(selDataRow, packingDr)

                    ' C/D records come first, then all E records, then all F records for the whole
                    ' group, so records of one type are kept together in the file.
                    If AryCreateIndex.Contains(strOlIndex) = False Then

                        'C,D
                        CreateCDRecord_Galrovik(sw, HashSeq)

                        'E
                        CreateEFRecord_Galrovik("E", sw, HashSeq)

                        'F
                        CreateEFRecord_Galrovik("F", sw, HashSeq)

                    End If


                    ' Every OL index in the group is marked as done, so later rows of the same
                    ' group are skipped at the Contains check above instead of writing the group
                    ' again.
                    If HashSeq.Count > 0 Then
                        For i = 0 To HashSeq.Count - 1
                            AryCreateIndex.Add(HashSeq.getItem(i))
                        Next

                        HashSeq.Clear()
                    End If

                    GC.Collect()

                End If

            Next

            ' Both lists are valid only during this call. CreateCDRecord_Galrovik must not be called
            ' after they are cleared.
            AryCreateIndex = Nothing
            AryPackManageNo = Nothing
            GC.Collect()

            Return True


        Catch ex As Exception
            Throw
        Finally

            ' Closing in Finally releases the file on both success and error paths.
            If sw IsNot Nothing Then
                sw.Close()
            End If

        End Try

    End Function


    ''' <summary>
    ''' CとDレコードデータの作成
    ''' </summary>
    ''' <param name="outf">streamwriter</param>
    Private Sub CreateCDRecord_Galrovik(ByRef outf As IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)

        Try

            Dim cFDt As New IT2CommonLib.ClsFuncDataSet
            Dim dr As DataRow = Nothing
            Dim strPackingNumber As String = String.Empty
            Dim strPrevPackingNumber As String = String.Empty
            Dim sendData As String = String.Empty

            Dim AryPackManageNoList As New ArrayList
            Dim strPrOlIndex As String = String.Empty
            Dim strPrOdIndexChild As String = String.Empty
            Dim strPackManageNoList As String = String.Empty
            Dim strIndexName As String = String.Empty


            Dim i As Integer
            Dim strPackManageNo As String

            ' Each entry's item and extra info go to GetPackManageNoList, which returns the
            ' packing management numbers to write; a Nothing result writes nothing for that entry.
            For i = 0 To HashIndex.Count - 1
                strPackManageNoList = HashIndex.getItem(i).ToString()
                strIndexName = HashIndex.getAddInfo(i).ToString()
                AryPackManageNoList = GetPackManageNoList(strPackManageNoList, strIndexName)
                If IsNothing(AryPackManageNoList) Then
                Else
                    For Each strPackManageNo In AryPackManageNoList
                        ' AryPackManageNo is shared across calls, so a management number used by
                        ' several order lines is written only the first time it appears in the
                        ' file.
                        If AryPackManageNo.Contains(strPackManageNo) = False Then

                            Dim SelPackingDr As DataRow()
                            ' The previous package number is reset for each management number, so
                            ' its first package always starts with a C record.
                            strPrevPackingNumber = String.Empty

                            'C,Dレコード(荷姿管理番号ごと) 出力部分
                            SelPackingDr = OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & strPackManageNo & "'" _
                                                                         & " AND " & "PI_PACKAGE_NUMBER IS NOT NULL" _
                                                                         , "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                            ' Rows are sorted by package number, then by order index and child
                            ' index, so all D records of one package follow their C record.
                            For Each packingDr As DataRow In SelPackingDr

                                strPackingNumber = cFDt.DB2String(packingDr.Item("PI_PACKAGE_NUMBER"))
                                strPrOlIndex = cFDt.DB2String(packingDr.Item("PR_OL_INDEX"))
                                strPrOdIndexChild = cFDt.DB2String(packingDr.Item("PR_OD_INDEX_CHILD"))

                                ' Each packing row is matched back to its order line; if OutDs has
                                ' no matching row, indexing element 0 throws and the exception is
                                ' rethrown to the caller.
                                dr = OutDs.Tables(0).Select("OL_INDEX = '" & strPrOlIndex & "' AND OD_INDEX_CHILD = '" & strPrOdIndexChild & "'")(0)

                                ' A C record is written only when the package number changes. For
                                ' example, package numbers 1, 1, 2 give C, D, D, C, D.
                                If (strPackingNumber <> strPrevPackingNumber) Then
                                    'シェアするための固定データ レコードC
                                    sendData = SetPackingRecord_Galrovik("C", dr, packingDr)
                                    outf.WriteLine(removeC(sendData))
                                    SendRecordCount += 1
                                End If

                                sendData = SetPackingRecord_Galrovik("D", dr, packingDr)
                                outf.WriteLine(removeC(sendData))
                                SendRecordCount += 1

                                dr = Nothing

                                GC.Collect()
                                strPrevPackingNumber = strPackingNumber

                            Next

                            ' The number is recorded only after all its rows are written, which
                            ' marks it as done for the rest of the file.
                            AryPackManageNo.Add(strPackManageNo)

                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' EとFレコードデータの作成
    ''' </summary>
    ''' <param name="outf">streamwriter</param>
    Private Sub CreateEFRecord_Galrovik(ByVal RecIndent As String, ByRef outf As IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)

        Try


            Dim cFDt As New IT2CommonLib.ClsFuncDataSet
            Dim outputList() As DataRow = Nothing

            Dim strOlIndex As String = String.Empty
            Dim strOdIndexChild As String = String.Empty

            Dim sendData As String = String.Empty

            Dim i As Integer

            Dim dr As DataRow = Nothing

            ' For each order line in the table, its packing rows are written in PR_PACKING_SEQ
            ' order, one record per row.
            For i = 0 To HashIndex.Count - 1

                ' The table's item is matched to OL_INDEX and its extra info to OD_INDEX_CHILD; a
                ' missing order row makes the indexing throw.
                dr = OutDs.Tables(0).Select("OL_INDEX = '" & HashIndex.getItem(i) & "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "'")(0)

                Dim selectCommand As String

                ' E records take only packing rows that have an ITF code, and F records take only
                ' rows with a stockout quantity, so a packing row can give an E record, an F
                ' record, both or neither.
                If RecIndent = "E" Then

                    selectCommand = "PR_OL_INDEX = '" & HashIndex.getItem(i) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "' AND PI_ITF_CODE IS NOT NULL"

                ElseIf RecIndent = "F" Then

                    selectCommand = "PR_OL_INDEX = '" & HashIndex.getItem(i) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "' AND PR_STOCKOUT_QUANT IS NOT NULL"

                Else

                    ' Any record type other than E or F leaves the method before any record is
                    ' written.
                    Exit Sub

                End If

                'EとFレコードデータの作成
                outputList = OutPackingDs.Tables(0).Select(selectCommand, "PR_PACKING_SEQ")

                ' An order line with no matching packing rows writes nothing and does not change
                ' SendRecordCount.
                If outputList.Length > 0 Then


                    For Each packingDr As DataRow In outputList

                        sendData = SetPackingRecord_Galrovik(RecIndent, dr, packingDr)
                        outf.WriteLine(removeC(sendData))
                        SendRecordCount += 1


                    Next

                End If

                dr = Nothing
                outputList = Nothing
                GC.Collect()

            Next

        Catch ex As Exception
            Throw
        End Try


    End Sub

End Class
