' Writes a shipment-notification CSV from the order rows in OutDs and the packing rows in
' OutPackingDs. OutputDS2CSV_Packing_YorkMart writes one H header row, then walks the sorted order
' rows, writing A and B rows when their grouping keys change. For each group it asks
' GetIndexList_NorreMex for the related order lines and passes them to CreateCDRecord_YorkMart
' (C/D rows), then to CreateEFRecord_NorreMex (E and F rows). Shared form-level lists
' AryCreateIndex and AryPackManageNo are recreated for each run so an order index or packing
' management number is written only once. SendRecordCount counts the data rows written.
Imports System.Data.OleDb
Imports IT2Communication.clsCommunication
Imports IT2Communication.clsCommunication.LoginInfo
Imports IT2History.HistoryInfo
Imports IT2CommonLib.ClsCommon

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '共有変数定義




    'LOG 2015/01/14 修正 始
    ''' <summary>
    ''' AEONの場合Keyを取得
    ''' </summary>
    ''' <param name="dr">Orderテーブルの行情報(DataRow)</param>
    ''' <returns>取得したKey(HashTable)</returns>
    Private Function GetIndexList_Galrovik(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
        ' Collects the OutDs rows whose claim, seller, direct-delivery, buyer and final-delivery
        ' fields equal those of dr. A row is kept only when its packing row has the same
        ' PI_SHIP_DATE and PI_PACKING_SUM as packDr.
        Try
            Dim sql As String = String.Empty
            Dim db As New IT2CommonLib.ClsFuncDataSet
            Dim strOL_INDEX As String = String.Empty
            Dim strOD_INDEX_CHILD As String = String.Empty
            Dim key As New IT2CommonLib.IT2EXHashTable
            Dim drp As DataRow = Nothing

            '抽出条件
            sql = "OL_CLAIM_CD = '" & db.DB2String(dr.Item("OL_CLAIM_CD")) & "' "
            sql &= "AND OL_CLAIM_GLN = '" & db.DB2String(dr.Item("OL_CLAIM_GLN")) & "' "
            sql &= "AND OL_SELLER_CD = '" & db.DB2String(dr.Item("OL_SELLER_CD")) & "' "
            sql &= "AND OL_SELLER_GLN = '" & db.DB2String(dr.Item("OL_SELLER_GLN")) & "' "


            ' An empty value becomes IS NULL because in a DataTable filter a null column never
            ' equals a literal. Without this branch, rows with null direct-delivery fields would
            ' never match.
            If db.DB2String(dr.Item("OL_DIRCT_DELV_CD")) <> String.Empty Then
                '値が入っている場合
                sql &= "AND OL_DIRCT_DELV_CD = '" & db.DB2String(dr.Item("OL_DIRCT_DELV_CD")) & "' "
            Else
                '値がない(NULL)の場合
                sql &= "AND OL_DIRCT_DELV_CD IS NULL "
            End If

            If db.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) <> String.Empty Then
                '値が入っている場合
                sql &= "AND OL_DIRCT_DELV_GLN = '" & db.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) & "' "
            Else
                '値がない(NULL)の場合
                sql &= "AND OL_DIRCT_DELV_GLN IS NULL "
            End If


            ' The date is compared as a quoted string, so it must match the stored text form
            ' exactly.
            If db.DB2String(dr.Item("OL_DIRCT_DELV_DATE")) <> String.Empty Then
                '値が入っている場合
                sql &= "AND OL_DIRCT_DELV_DATE = '" & db.DB2String(dr.Item("OL_DIRCT_DELV_DATE")) & "' "
            Else
                '値がない(NULL)の場合
                sql &= "AND OL_DIRCT_DELV_DATE IS NULL "
            End If

            If db.DB2String(dr.Item("OL_DELV_SERVICE_CD")) <> String.Empty Then
                '値が入っている場合
                sql &= "AND OL_DELV_SERVICE_CD = '" & db.DB2String(dr.Item("OL_DELV_SERVICE_CD")) & "' "
            Else
                '値がない(NULL)の場合
                sql &= "AND OL_DELV_SERVICE_CD IS NULL "
            End If

            ' These four conditions are always equality tests and have no null branch.
            sql &= "AND OL_BUYER_CD = '" & db.DB2String(dr.Item("OL_BUYER_CD")) & "' "
            sql &= "AND OL_BUYER_GLN = '" & db.DB2String(dr.Item("OL_BUYER_GLN")) & "' "
            sql &= "AND OL_FINL_DELV_CD = '" & db.DB2String(dr.Item("OL_FINL_DELV_CD")) & "' "
            sql &= "AND OL_FINL_DELV_GLN = '" & db.DB2String(dr.Item("OL_FINL_DELV_GLN")) & "' "

            'データセットに格納されているボリュームを条件とする
            For Each ditem As DataRow In OutDs.Tables(0).Select(sql, "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_ORDER_DATE,OL_FINL_DELV_DATE")
                ' Each matching row contributes its order index and child index as one candidate
                ' pair.
                strOL_INDEX = db.DB2String(ditem.Item("OL_INDEX"))
                strOD_INDEX_CHILD = db.DB2String(ditem.Item("OD_INDEX_CHILD"))

                '2014/04/18 修正欄追加 始
                Call GetPackingInfo(drp, OutPackingDs, strOL_INDEX)
                ' drp is checked after GetPackingInfo, so order rows with no packing row are
                ' skipped.
                If drp IsNot Nothing AndAlso db.DB2String(packDr.Item("PI_SHIP_DATE")) = db.DB2String(drp.Item("PI_SHIP_DATE")) Then
                    ' The key is index, tab, child, for example "123<tab>1". ContainsKey drops
                    ' duplicate pairs, and the index and child are stored as the item and extra
                    ' info for later use.
                    If db.DB2String(packDr.Item("PI_PACKING_SUM")) = db.DB2String(drp.Item("PI_PACKING_SUM")) AndAlso Not key.ContainsKey(strOL_INDEX & vbTab & strOD_INDEX_CHILD) Then

                        '値が存在しない場合新規に追加する
                        key.Add(strOL_INDEX & vbTab & strOD_INDEX_CHILD, strOL_INDEX, strOD_INDEX_CHILD)

                    End If
                End If

                ' Clearing drp means a packing row left from the previous order cannot pass the
                ' next check.
                drp = Nothing
                GC.Collect()
                '2014/04/18 修正欄追加 終


            Next

            GC.Collect()

            ' Returns an empty table when no row matches.
            Return key

        Catch ex As Exception
            ' Rethrow keeps the original stack trace for the caller.
            Throw
        End Try

    End Function
    'LOG 2015/01/14 修正 終


    '2013/11/26 ヨークマート追加
    ''' <summary>
    ''' ヨークマートの場合CSVファイル出力処理
    ''' </summary>
    Private Function OutputDS2CSV_Packing_YorkMart(ByRef outDs As DataSet, ByRef outPackingDs As DataSet, ByVal strCSVFilePath As String _
                                       ) As Boolean

        ' Declared outside the Try so the Finally block can close it.
        Dim swCSVWriter As System.IO.StreamWriter = Nothing
        ' Previous-key holders for change detection; these start as Nothing, so the first row
        ' always counts as a change.
        Dim keyOLC As String = Nothing
        Dim keyOLF As String = Nothing
        Dim keyOLI As String = Nothing

        Try

            ' Returns False without creating the file when either dataset is missing.
            If IsNothing(outDs) OrElse IsNothing(outPackingDs) Then
                Return False
            End If

            Dim kyeC As String
            Dim kyeF As String
            Dim kyeI As String
            Dim keyA As Boolean = False
            Dim keyB As Boolean = False
            Dim keyC As Boolean = False
            Dim strRecord As String
            Dim db As New IT2CommonLib.ClsFuncDataSet
            Dim drRows As DataRow() = Nothing
            Dim drp As DataRow = Nothing
            Dim key As String = String.Empty
            Dim strOD_INDEX_CHILD As String = String.Empty
            Dim HashIndex As New IT2CommonLib.IT2EXHashTable
            Dim SBDH As String = String.Empty
            Dim dr As DataRow = Nothing

            ' The file is overwritten, not appended, and encoded as Shift_JIS.
            swCSVWriter = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))


            '自動フラッシュON
            swCSVWriter.AutoFlush = True

            '送信レコード件数初期化
            SendRecordCount = 0L

            ' Sorting on the key fields puts equal claim/seller and buyer/final-delivery values
            ' next to each other, so change detection finds group boundaries.
            drRows = outDs.Tables(0).Select("", "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")

            ' First pass: counts each change of claim/seller, buyer/final-delivery or order index.
            ' For example, rows with indexes 10, 10, 11 under one claim and buyer count 2.
            For Each ditem As DataRow In drRows

                '---
                kyeC = db.DB2String(ditem.Item("OL_CLAIM_CD")) & ","
                ' Each code is followed by a fixed "0" field. For claim C1 and seller S1 the key
                ' becomes "C1,0,S1,0,".
                kyeC += "0" & ","
                kyeC = kyeC & db.DB2String(ditem.Item("OL_SELLER_CD")) & ","
                kyeC += "0" & ","
                kyeF = db.DB2String(ditem.Item("OL_BUYER_CD")) & ","
                kyeF += "0" & ","
                kyeF = kyeF & db.DB2String(ditem.Item("OL_FINL_DELV_CD")) & ","
                kyeF += "0" & ","
                kyeI = db.DB2String(ditem.Item("OL_INDEX")) & ","
                '---


                If kyeC <> keyOLC Then
                    keyA = True
                    keyB = True
                    keyC = True
                    keyOLC = kyeC
                End If

                If kyeF <> keyOLF Then
                    keyB = True
                    keyC = True
                    keyOLF = kyeF
                End If

                If kyeI <> keyOLI Then
                    keyC = True
                    keyOLI = kyeI
                End If

                If keyC = True Then
                    SendRecordCount += 1
                    keyC = False
                End If
            Next


            dr = outDs.Tables(0).Rows(0)
            '外部送信日時

            SBDH = info.CHAIN_SBDH_ID & "-"
            ' The SBDH value is chain ID, user ID and send date joined with hyphens. It is reused
            ' below as a field and, with a MSG- prefix, as the message ID.
            SBDH = SBDH & info.USER_SBDH_ID & "-"
            '送信日付を文字列に書式設定し直す
            SBDH &= Format(strSendDate, "yyyyMMddHHmmssf")

            ' Header row: named values go through makeCSVColumn, while computed values are
            ' appended directly with their own trailing comma.
            strRecord = makeCSVColumn("H", 0)
            strRecord &= makeCSVColumn(info.USER_SBDH_ID, 0)
            strRecord &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            strRecord &= makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            strRecord &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            strRecord &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)

            strRecord = strRecord & SBDH & ","


            strRecord &= makeCSVColumn("Package Shipment Notification", 0)
            ' Send timestamp in date-T-time form, followed by two empty fields.
            strRecord = strRecord & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            strRecord &= ","
            strRecord &= ","

            strRecord = strRecord & "MSG-" & SBDH & ","
            strRecord &= makeCSVColumn(info.USER_SBDH_ID, 0)
            ' Seven empty fields pad the header to its fixed column count.
            strRecord &= ","
            strRecord &= ","
            strRecord &= ","
            strRecord &= ","
            strRecord &= ","
            strRecord &= ","
            strRecord &= ","
            swCSVWriter.WriteLine(removeC(strRecord))

            ' Resetting the flags and previous keys makes the first data row write both an A and a
            ' B row; kyeC and kyeF are never empty, so they always differ from "".
            keyA = False
            keyB = False

            keyOLC = ""
            keyOLF = ""

            ' The counter restarts so it counts only the A to F rows written below.
            SendRecordCount = 0L

            ' AryCreateIndex holds order indexes already written; AryPackManageNo holds packing
            ' management numbers already written by CreateCDRecord_YorkMart.
            AryCreateIndex = New ArrayList
            AryPackManageNo = New ArrayList

            For Each ditem As DataRow In drRows
                key = db.DB2String(ditem.Item("OL_INDEX"))
                strOD_INDEX_CHILD = db.DB2String(ditem.Item("OD_INDEX_CHILD"))

                ' Order indexes already written as part of an earlier group are skipped.
                If Not AryCreateIndex.Contains(key) Then

                    Call GetPackingInfo(drp, outPackingDs, key)
                    ' Orders with no packing row produce no output.
                    If drp Is Nothing Then Continue For


                    'LOG 2015/01/22 修正 始
                    '---
                    kyeC = db.DB2String(ditem.Item("OL_CLAIM_CD")) & ","
                    ' Unlike the first pass, the A key also includes direct delivery, ship date
                    ' and packing sum, and the B key includes the final-delivery kana. An A row is
                    ' written whenever the key differs from the previous row only: ship dates d1,
                    ' d2, d1 in sort order give three A rows.
                    kyeC += "0" & ","
                    kyeC = kyeC & db.DB2String(ditem.Item("OL_SELLER_CD")) & ","
                    kyeC += "0" & ","
                    kyeC = kyeC & db.DB2String(ditem.Item("OL_DIRCT_DELV_CD")) & ","
                    kyeC += "0" & ","
                    kyeC = kyeC & db.DB2String(drp.Item("PI_SHIP_DATE")) & ","
                    kyeC = kyeC & db.DB2String(drp.Item("PI_PACKING_SUM")) & ","
                    kyeF = db.DB2String(ditem.Item("OL_BUYER_CD")) & ","
                    kyeF += "0" & ","
                    kyeF = kyeF & db.DB2String(ditem.Item("OL_FINL_DELV_CD")) & ","
                    kyeF += "0" & ","
                    kyeF = kyeF & db.DB2String(ditem.Item("OL_FINL_DELV_KANA")) & ","
                    'LOG 2015/01/22 修正 終

                    If kyeC <> keyOLC Then
                        keyA = True
                        keyB = True
                        keyOLC = kyeC
                    End If

                    If kyeF <> keyOLF Then
                        keyB = True
                        keyOLF = kyeF
                    End If

                    '内部項目のCiCiを送信
                    If keyA = True Then
                        ' A and B rows are built from both the order row and its packing row.
                        strRecord = SetPackingRecord_YorkMart("A", ditem, drp)
                        swCSVWriter.WriteLine(removeC(strRecord))
                        '送信件数カウントアップ
                        SendRecordCount += 1
                        keyA = False
                    End If

                    If keyB = True Then
                        strRecord = SetPackingRecord_YorkMart("B", ditem, drp)
                        swCSVWriter.WriteLine(removeC(strRecord))
                        SendRecordCount += 1
                        keyB = False
                    End If

                    'Keyの列を全て取得
                    HashIndex = GetIndexList_NorreMex(ditem, drp)          '2014/04/18 修正欄追加

                    ' HashIndex comes from GetIndexList_NorreMex and holds this group's order
                    ' pairs. Their C/D rows are written before the E and F rows.
                    If Not AryCreateIndex.Contains(key) Then

                        'CD行の出力
                        CreateCDRecord_YorkMart(swCSVWriter, HashIndex)

                        'EF行の出力
                        CreateEFRecord_NorreMex("E", swCSVWriter, HashIndex)
                        CreateEFRecord_NorreMex("F", swCSVWriter, HashIndex)

                    End If

                    ' Every collected item goes into AryCreateIndex, so later rows of the same
                    ' group are skipped at the index check. Clear leaves HashIndex empty for the
                    ' next group.
                    If HashIndex.Count > 0 Then
                        For i As Integer = 0 To HashIndex.Count - 1
                            AryCreateIndex.Add(HashIndex.getItem(i))
                        Next
                        HashIndex.Clear()
                    End If

                    GC.Collect()

                End If

            Next

            ' The lists are dropped once the file is complete.
            AryCreateIndex = Nothing
            AryPackManageNo = Nothing


            GC.Collect()

            ' Returns True only after every record has been written.
            Return True

        Catch ex As Exception
            Throw
        Finally
            ' The writer is closed on both success and exception; rows written before a failure
            ' stay in the file because AutoFlush is on.
            If swCSVWriter IsNot Nothing Then
                swCSVWriter.Close()
            End If
        End Try

    End Function

    ''' <summary>
    '''ヨークマートの場合 CD行の出力
    ''' </summary>
    ''' <param name="outf">出力</param>
    ''' <param name="HashIndex">key情報</param>
    Private Sub CreateCDRecord_YorkMart(ByRef outf As System.IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        ' For each order pair, GetPackManageNoList supplies packing management numbers. For each
        ' number not yet written, the packing rows that have a package number are read in
        ' package-number order. One C row is written per package and one D row per packing row,
        ' each paired with its order row from OutDs.
        Try

            Dim db As New IT2CommonLib.ClsFuncDataSet
            Dim dr As DataRow = Nothing

            Dim varOL_INDEX As String = String.Empty
            Dim varOL_INDEX_OLD As String = String.Empty
            Dim cdrc As String = String.Empty
            Dim ckey As New ArrayList

            Dim strOL_INDEX As String = String.Empty
            Dim strOD_INDEX_CHILD As String = String.Empty
            Dim indxNo As String = String.Empty
            Dim indxDi As String = String.Empty

            '同一KEY検索
            For i = 0 To HashIndex.Count - 1
                ' The item and extra info are passed to GetPackManageNoList as the order index and
                ' child index.
                indxNo = HashIndex.getItem(i).ToString
                indxDi = HashIndex.getAddInfo(i).ToString

                ckey = GetPackManageNoList(indxNo, indxDi)

                ' Nothing means the pair has no packing management numbers, so nothing is written
                ' for it.
                If Not IsNothing(ckey) Then

                    '*** Ship 単位で出力
                    For Each strPackageNumber As String In ckey

                        ' A management number shared by several pairs or groups is written only
                        ' once per run.
                        If Not AryPackManageNo.Contains(strPackageNumber) Then
                            ' The reset makes the first packing row of each management number
                            ' write a C row.
                            varOL_INDEX_OLD = String.Empty

                            For Each ditem As DataRow In OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & strPackageNumber & "' AND PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                                varOL_INDEX = db.DB2String(ditem.Item("PI_PACKAGE_NUMBER"))
                                strOL_INDEX = db.DB2String(ditem.Item("PR_OL_INDEX"))
                                strOD_INDEX_CHILD = db.DB2String(ditem.Item("PR_OD_INDEX_CHILD"))



                                'LOG 2015/01/14 修正 始
                                dr = OutDs.Tables(0).Select("OL_INDEX = '" & strOL_INDEX & "' AND OD_INDEX_CHILD = '" & strOD_INDEX_CHILD & "'")(0)
                                'LOG 2015/01/14 修正 終


                                If varOL_INDEX <> varOL_INDEX_OLD Then
                                    ' サブキーの切り替わった時だけCC出力
                                    cdrc = SetPackingRecord_YorkMart("C", dr, ditem)
                                    ' Package numbers P1, P1, P2 give the rows C, D, D, C, D.
                                    outf.WriteLine(removeC(cdrc))
                                    '送信件数カウントアップ
                                    SendRecordCount += 1
                                End If


                                ' Every packing row writes a D row, whether or not a C row came
                                ' before it.
                                cdrc = SetPackingRecord_YorkMart("D", dr, ditem)
                                outf.WriteLine(removeC(cdrc))
                                SendRecordCount += 1

                                dr = Nothing
                                GC.Collect()

                                ' Remembering the package number lets the next row decide whether
                                ' a new C row is needed.
                                varOL_INDEX_OLD = varOL_INDEX
                            Next

                            ' The number is marked only after all its rows are written.
                            AryPackManageNo.Add(strPackageNumber)

                        End If

                    Next

                End If

            Next

        Catch ex As Exception
            ' Rethrow leaves error handling and writer cleanup to the caller.
            Throw
        End Try

    End Sub

    '2013/11/26 ヨークマート追加
End Class
