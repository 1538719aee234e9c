' Writes the Torleren packing shipment notification CSV. The file has one header record, then an A
' record whenever the shipment and packing key changes and a B record whenever that key or the
' buyer and final delivery key changes. Each group is followed by C and D records per package and
' E and F records per shipment line. OutputDS2CSV_Packing_Torleren drives the run and resets the
' form fields SendRecordCount, AryCreateIndex and AryPackManageNo. CreateCDRecord_Torleren needs
' AryPackManageNo to exist, and both helpers add to SendRecordCount, so they belong inside its
' loop. GetIndexList_NorreMex collects the shipment lines on the same delivery route as a row
' whose packing ship date and packing sum match a given packing row.
Option Explicit On 

Imports Microsoft.VisualBasic
Imports IT2CommonLib.ClsCommon
Imports IT2CommonLib.IT2EXHashTable
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2DBctl.ClsShareInfo
Imports IT2InOutCtl.FrmCommon
Imports IT2ScreenCtl.FrmScreen
Imports IT2PrintOut.ClsPaintInfo
Imports IT2Communication.ClsCommunication
Imports IT2logger
Imports IT2History
Imports ComCls = IT2CommonLib.ClsCommon
Imports IT2CommonLib

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region " フィールド "

#End Region

#Region "商品単位で必要な移動コード取得"
    ''' <summary>
    ''' 商品単位で必要な移動コード取得
    ''' </summary>
    Private Function GetIndexList_NorreMex(ByVal dr As DataRow _
                           , ByVal packDr As DataRow) As IT2EXHashTable
        Try

            ' Builds a DataTable.Select filter over the form-level OutDs from the row's claim,
            ' seller, direct delivery, buyer and final delivery codes and GLNs, so only shipment
            ' lines of the same route are considered; each value is placed inside single quotes as
            ' it stands.
            Dim wkWhere As String = String.Empty
            Dim Ds As New ClsFuncDataSet

            Dim strOl_Index As String = String.Empty
            Dim strOd_Index_Child As String = String.Empty

            ' Entries are keyed by OL_INDEX, a tab and OD_INDEX_CHILD, with the OL_INDEX as item
            ' and the child index as extra info, which is how the CD and EF helpers read entries
            ' back.
            Dim HashIndex As New IT2EXHashTable
            Dim RtnDr As DataRow = Nothing

            wkWhere = "OL_CLAIM_CD = '" & Ds.DB2String(dr.Item("OL_CLAIM_CD")) & "' "
            wkWhere = wkWhere & "AND OL_CLAIM_GLN = '" & Ds.DB2String(dr.Item("OL_CLAIM_GLN")) & "' "
            wkWhere = wkWhere & "AND OL_SELLER_CD = '" & Ds.DB2String(dr.Item("OL_SELLER_CD")) & "' "

            wkWhere = wkWhere & "AND OL_SELLER_GLN = '" & Ds.DB2String(dr.Item("OL_SELLER_GLN")) & "' "

            Dim dirctDelvCd As String = Ds.DB2String(dr.Item("OL_DIRCT_DELV_CD"))
            ' An empty direct delivery code is matched with IS NULL, because in a Select filter a
            ' null column never equals a quoted value.
            If dirctDelvCd <> String.Empty Then
                wkWhere = wkWhere & "AND OL_DIRCT_DELV_CD = '" & Ds.DB2String(dr.Item("OL_DIRCT_DELV_CD")) & "' "
            Else
                wkWhere = wkWhere & "AND OL_DIRCT_DELV_CD IS NULL "
            End If

            Dim dirctDelvGln As String = Ds.DB2String(dr.Item("OL_DIRCT_DELV_GLN"))
            ' The direct delivery GLN follows the same empty-to-IS NULL rule as the code above.
            If dirctDelvGln <> String.Empty Then
                wkWhere = wkWhere & "AND OL_DIRCT_DELV_GLN = '" & Ds.DB2String(dr.Item("OL_DIRCT_DELV_GLN")) & "' "
            Else
                wkWhere = wkWhere & "AND OL_DIRCT_DELV_GLN IS NULL "
            End If

            wkWhere = wkWhere & "AND OL_BUYER_CD = '" & Ds.DB2String(dr.Item("OL_BUYER_CD")) & "' "

            wkWhere = wkWhere & "AND OL_BUYER_GLN = '" & Ds.DB2String(dr.Item("OL_BUYER_GLN")) & "' "

            wkWhere = wkWhere & "AND OL_FINL_DELV_CD = '" & Ds.DB2String(dr.Item("OL_FINL_DELV_CD")) & "' "
            wkWhere = wkWhere & "AND OL_FINL_DELV_GLN = '" & Ds.DB2String(dr.Item("OL_FINL_DELV_GLN")) & "' "
            Dim strOl_Finl_Delv_Kana As String = Ds.DB2String(dr.Item("OL_FINL_DELV_KANA"))
            ' The kana name also uses IS NULL when empty, but the final delivery code and GLN
            ' above do not, so an empty value there matches only rows holding that same empty
            ' value.
            If strOl_Finl_Delv_Kana <> String.Empty Then
                wkWhere = wkWhere & "AND OL_FINL_DELV_KANA = '" & Ds.DB2String(dr.Item("OL_FINL_DELV_KANA")) & "' "
            Else
                wkWhere = wkWhere & "AND OL_FINL_DELV_KANA IS NULL "
            End If

            ' Sorting by the route columns and then order date and final delivery date fixes the
            ' order in which matching lines are added to the returned table.
            Dim dr2() As DataRow = OutDs.Tables(0).Select(wkWhere, "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")

            For Each dr2Tmp As DataRow In dr2
                strOl_Index = Ds.DB2String(dr2Tmp.Item("OL_INDEX"))
                strOd_Index_Child = Ds.DB2String(dr2Tmp.Item("OD_INDEX_CHILD"))

                ' RtnDr is read after this call, so GetPackingInfo is expected to set it to the
                ' packing row for this OL_INDEX from OutPackingDs; a line where it stays Nothing
                ' is skipped.
                GetPackingInfo(RtnDr, OutPackingDs, strOl_Index)

                ''とりあえず一致するコードを使用
                ''同じ出荷日の梱包上代数が同じならばコード取得
                If RtnDr IsNot Nothing AndAlso Ds.DB2String(packDr.Item("PI_SHIP_DATE")) = Ds.DB2String(RtnDr.Item("PI_SHIP_DATE")) _
                AndAlso Ds.DB2String(packDr.Item("PI_PACKING_SUM")) = Ds.DB2String(RtnDr.Item("PI_PACKING_SUM")) Then

                    ' The key is OL_INDEX, a tab and OD_INDEX_CHILD. A key that is
                    ' already present is skipped, so each shipment line is listed once.
                    If HashIndex.ContainsKey(strOl_Index & vbTab & strOd_Index_Child) = False Then
                        HashIndex.Add(strOl_Index & vbTab & strOd_Index_Child, strOl_Index, strOd_Index_Child)
                    End If
                End If

                ' Reset so a line without packing info cannot reuse the previous line's packing
                ' row in the comparison.
                RtnDr = Nothing
                GC.Collect()
            Next

            GC.Collect()
            ' The table is empty when no route line has a packing row whose ship date and packing
            ' sum, compared as strings, equal those of packDr.
            Return HashIndex
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "出荷情報、出荷梱包情報からＤＢ２用の送り状フォーマットに変換する"
    ''' <summary>
    ''' 出荷情報、出荷梱包情報からＤＢ２用の送り状フォーマットに変換する
    ''' </summary>
    ''' <param name="targetDs">出荷データ</param>
    ''' <param name="targetPackingDs">出荷梱包データ</param>
    ''' <param name="strCSVFilePath">CSV出力パス</param>
    ''' <returns>True:終了　False:異常終了</returns>
    Private Function OutputDS2CSV_Packing_Torleren(ByRef targetDs As DataSet _
                                                , ByRef targetPackingDs As DataSet _
                                                , ByVal strCSVFilePath As String) As Boolean
        ' Declared outside Try so the Finally block can close the file whether writing completes
        ' or throws.
        Dim outf As System.IO.StreamWriter = Nothing
        Try
            'パラメーターチェック
            If IsNothing(targetDs) OrElse IsNothing(targetPackingDs) Then
                ' Either dataset missing returns False before the file is opened, so no CSV is
                ' written.
                Return False
            End If

            Dim wkOlIndex As String
            Dim wkUpperOlIndex As String = String.Empty
            Dim wkKey As String
            Dim wkUpperKey As String
            Dim wkKeyFinal As String
            Dim wkUpperKeyFinal As String

            Dim IsSend As Boolean = False
            Dim IsSendChild As Boolean = False
            Dim EditDs As New ClsFuncDataSet
            Dim outPackingDr As DataRow = Nothing

            Dim Olindex As String = String.Empty            '### 20111007 ADD START
            Dim OdIndexChild As String = String.Empty       '### 20111007 ADD START
            Dim recString As String

            Dim HashIndex As New IT2EXHashTable

            ' Opened in overwrite mode (append False) with Shift_JIS encoding; AutoFlush pushes
            ' each line out as written, so a failure part way leaves the lines written so far.
            outf = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            outf.AutoFlush = True

            ' 送信レコード数の初期化
            SendRecordCount = 0

            '*********************************************
            '●ヘッダ(Sbdh)レコードの出力☆送信レコード数のカウント必要

            '送信レコード数はインデックス等関係なく全レコード数
            '２重ループ避けるため
            '出荷Ｄｓを回し、商品数をカウントする（レコードの条件を超えている数以外）
            For Each dr As DataRow In targetDs.Tables(0).Select("", "OL_INDEX")
                ' Rows are sorted by OL_INDEX, so counting changes from the previous value counts
                ' distinct indexes: OL_INDEX values A, A, B give 2. Because the previous value
                ' starts empty, an empty OL_INDEX adds nothing.
                wkOlIndex = EditDs.DB2String(dr.Item("OL_INDEX"))
                If wkOlIndex <> wkUpperOlIndex Then
                    SendRecordCount += 1
                    wkUpperOlIndex = wkOlIndex
                End If
            Next

            ' This order keeps lines of one shipment route next to each other, so comparing each
            ' line's key with the previous one below finds group boundaries.
            Dim dsOrderByOL As DataRow() = targetDs.Tables(0).Select("", "OL_CLAIM_CD,OL_SELLER_CD,OL_SELLER_BRANCH,OL_SHIP_CD,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_DATE,OL_DELV_SHIP_NUMBER," & _
                                                                       "OL_DELV_SERVICE_CD,OL_BUYER_CD,OL_FINL_DELV_CD,OL_FINL_DELV_DATE")

            ' Not read below. It starts as Nothing, so a shipment table with no rows still
            ' gets the header record.
            Dim outDr As DataRow = Nothing

            ' **** 電文開始レコード ****
            ' &006
            recString = makeCSVColumn("H", 0)
            ' 262
            recString = recString & makeCSVColumn(info.USER_SBDH_ID, 0)
            ' EAN001
            recString = recString & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            ' 264
            recString = recString & makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            ' EAN002
            recString = recString & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            ' VR1.0
            recString = recString & makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            ' SBDH作成日時
            recString = recString & Format(strSendDate, "yyyyMMddHHmmss") & ","
            ' DOCTYP
            recString = recString & makeCSVColumn("Package Shipment Notification", 0)
            ' SBDH作成日時(ISO)
            recString = recString & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            ' テスト送りのとき、の制御変数（DBを持つように仕様変更）
            If info.TEST_FLG_SHIP = 1 Then
                ' TEST_FLG_SHIP equal to 1 puts 1 in the test column; any other value leaves that
                ' column empty.
                recString = recString & "1,"
            Else
                recString = recString & ","
            End If
            ' PARAM VALUE
            recString = recString & ","
            ' SMSGID
            recString = recString & "MSG-" & Format(strSendDate, "yyyyMMddHHmmss") & ","
            ' RORGAPP
            recString = recString & ","
            ' RCMTINFO
            recString = recString & ","
            ' ROBJTYP
            recString = recString & ","
            ' 送信レコード数カウント部品へ変更
            recString = recString & SendRecordCount & ","
            ' RQUAL
            recString = recString & ","
            ' RSHIPIDCD1
            recString = recString & ","
            ' RSHIPIDCD2
            recString = recString & ","
            ' RSHIPIDCD3
            recString = recString & ","

            ' The header goes out before any body record, so its count column holds the distinct
            ' OL_INDEX count from above rather than the number of lines that follow.
            outf.WriteLine(removeC(recString))

            IsSend = False
            IsSendChild = False
            wkUpperKey = ""
            wkUpperKeyFinal = ""
            ' From here SendRecordCount counts each body record written (A, B, C, D, E, F),
            ' including those written by the CD and EF helpers; its value on return is that body
            ' count.
            SendRecordCount = 0

            'CDを生成した移動コードを保存
            AryCreateIndex = New ArrayList

            'CDを生成した梱包管理番号を全て保存
            AryPackManageNo = New ArrayList

            ' AryCreateIndex and AryPackManageNo, created just above, hold the OL_INDEX values and
            ' packing management numbers already written; both are set to Nothing after this loop,
            ' and CreateCDRecord_Torleren reads AryPackManageNo, so it has to run inside the loop.
            For Each drOl As DataRow In dsOrderByOL
                ''key生成
                Olindex = EditDs.DB2String(drOl.Item("OL_INDEX"))
                OdIndexChild = EditDs.DB2String(drOl.Item("OD_INDEX_CHILD"))

                ' A line whose OL_INDEX was already written as part of an earlier group is skipped
                ' entirely, so each index gets its records once.
                If AryCreateIndex.Contains(Olindex) = False Then
                    GetPackingInfo(outPackingDr, targetPackingDs, Olindex)
                    ' A line with no packing row produces no record at all and does not move the
                    ' previous keys.
                    If outPackingDr Is Nothing Then Continue For

                    ' The A-level key joins route fields with the packing ship date and packing
                    ' sum; a change to it raises both the A and the B flag.
                    wkKey = EditDs.DB2String(drOl.Item("OL_CLAIM_CD")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_SELLER_CD")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_SELLER_BRANCH")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_SHIP_CD")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_DIRCT_DELV_CD")) & ","
                    wkKey = wkKey & EditDs.DB2String(outPackingDr.Item("PI_SHIP_DATE")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_DIRCT_DELV_DATE")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_DELV_SHIP_NUMBER")) & ","
                    wkKey = wkKey & EditDs.DB2String(outPackingDr.Item("PI_PACKING_SUM")) & ","
                    wkKey = wkKey & EditDs.DB2String(drOl.Item("OL_DELV_SERVICE_CD")) & ","

                    ' The B-level key is buyer and final delivery, and a change here writes only a
                    ' B record. Example with no line skipped: three lines sharing one A key with
                    ' buyers X, X, Y give A and B for the first, nothing for the second and B for
                    ' the third.
                    wkKeyFinal = EditDs.DB2String(drOl.Item("OL_BUYER_CD")) & ","
                    wkKeyFinal = wkKeyFinal & EditDs.DB2String(drOl.Item("OL_FINL_DELV_CD")) & ","

                    ''********CD
                    If wkKey <> wkUpperKey Then

                        'レコードコード「CD」の前レコードを作成した関係で
                        '梱包単位のレコードを出力するかどうかを判定
                        IsSend = True
                        IsSendChild = True

                        ' The previous key is stored only on a change and only for lines that
                        ' reach this point, so skipped lines never take part in the comparison.
                        wkUpperKey = wkKey
                    End If

                    ''********FINAL
                    If wkKeyFinal <> wkUpperKeyFinal Then
                        IsSendChild = True
                        wkUpperKeyFinal = wkKeyFinal
                    End If


                    ''**************** 出力 ********************************************
                    '梱包単位の移動コードを作成
                    'A（出荷単位梱包上代情報）

                    If IsSend = True Then
                        ' A is built from the shipment line and its packing row; the flag is reset
                        ' at once so only the next key change raises it again.
                        recString = SetPackingRecord_Torleren("A", drOl, outPackingDr)
                        outf.WriteLine(removeC(recString))
                        SendRecordCount += 1
                        IsSend = False
                    End If
                    '梱包単位の移動コードを作成
                    'B（梱包単位情報）
                    If IsSendChild = True Then
                        recString = SetPackingRecord_Torleren("B", drOl, outPackingDr)
                        outf.WriteLine(removeC(recString))
                        SendRecordCount += 1
                        IsSendChild = False
                    End If

                    ''必要な移動コード取得
                    HashIndex = GetIndexList_Torleren(drOl, outPackingDr)

                    '明細単位の移動コードを作成
                    'CD
                    If AryCreateIndex.Contains(Olindex) = False Then
                        ' This check repeats the one at the top of the loop and gives the same
                        ' answer, since AryCreateIndex has not changed since then. The returned
                        ' table drives the records in a fixed order: all C and D records, then all
                        ' E records, then all F records.
                        CreateCDRecord_Torleren(outf, HashIndex)
                        '梱包単位の移動コードを作成
                        'E
                        CreateEFRecord_Torleren("E", outf, HashIndex)
                        '梱包単位の移動コードを作成
                        'F
                        CreateEFRecord_Torleren("F", outf, HashIndex)
                    End If

                    'CD件数分を保存
                    If HashIndex.Count > 0 Then
                        ' Every OL_INDEX in the returned table is marked as written, so later
                        ' lines of the same group are skipped by the check at the top of the loop.
                        For i As Integer = 0 To HashIndex.Count - 1
                            AryCreateIndex.Add(HashIndex.getItem(i))
                        Next
                        HashIndex.Clear()
                    End If

                    GC.Collect()
                End If
            Next

            AryCreateIndex = Nothing
            AryPackManageNo = Nothing

            GC.Collect()
            ' True means every line was processed; failures never return False but are rethrown
            ' after the Finally block closes the file.
            Return True
        Catch ex As Exception
            Throw
        Finally
            If outf IsNot Nothing Then
                outf.Close()
            End If
        End Try
    End Function
#End Region

#Region "移動コード作成フォーマットに変換する（CD）"
    ''' <summary>
    ''' 移動コード作成フォーマットに変換する（CD）
    ''' </summary>
    ''' <param name="outf">作成するcsvのストリーム</param>
    ''' <param name="HashIndex">対象の移動コード一覧</param>
    Private Sub CreateCDRecord_Torleren(ByRef outf As System.IO.StreamWriter _
                                    , ByVal HashIndex As IT2EXHashTable)
        Try
            Dim wkDs As New ClsFuncDataSet
            Dim outDr As DataRow = Nothing
            Dim wkKey As String = String.Empty
            Dim lastKey As String = String.Empty
            Dim CDRecord As String = String.Empty
            ' For each HashIndex entry, GetPackManageNoList gives the packing management numbers
            ' of that OL_INDEX and child index, and every package under a number not yet written
            ' in this run gets C and D records.
            Dim wkPackingMngNoSet As ArrayList = New ArrayList

            Dim getStrOl_Index As String = String.Empty
            Dim getStrOd_Index_Child As String = String.Empty
            Dim strOl_Index As String = String.Empty
            Dim wkAddInfo As String = String.Empty

            For i As Integer = 0 To HashIndex.Count - 1
                strOl_Index = HashIndex.getItem(i).ToString()
                wkAddInfo = HashIndex.getAddInfo(i).ToString()

                ' A Nothing result means the entry has no management numbers and writes nothing.
                wkPackingMngNoSet = GetPackManageNoList(strOl_Index, wkAddInfo)

                If Not IsNothing(wkPackingMngNoSet) Then
                    For Each strPackingMngNoSub As String In wkPackingMngNoSet
                        '重複出力を避ける
                        If Not AryPackManageNo.Contains(strPackingMngNoSub) Then
                            ' AryPackManageNo must already exist here; a number shared by several
                            ' lines is written once, under whichever entry reaches it first.
                            lastKey = String.Empty
                            '但し梱包管理番号が対象の出荷行にだけ含まれているとは限らないが
                            '補完するためにはこのやり方しかない
                            For Each PackDr As DataRow In OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & strPackingMngNoSub & "'" & _
                                                                                        " AND PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                                '梱包単位ごとのCD追加（キーが異なれば）
                                wkKey = wkDs.DB2String(PackDr.Item("PI_PACKAGE_NUMBER"))
                                ' Packing rows come from the form-level OutPackingDs sorted by
                                ' package number, line index and child index, so rows of one
                                ' package are adjacent, which the lastKey comparison relies on.
                                getStrOl_Index = wkDs.DB2String(PackDr.Item("PR_OL_INDEX"))
                                getStrOd_Index_Child = wkDs.DB2String(PackDr.Item("PR_OD_INDEX_CHILD"))
                                ' Each packing row needs a shipment row in OutDs with the same
                                ' OL_INDEX and child index; with none, taking element (0) throws
                                ' and the exception is rethrown.
                                outDr = OutDs.Tables(0).Select("OL_INDEX = '" & getStrOl_Index & "'" & _
                                                                " AND OD_INDEX_CHILD = '" & getStrOd_Index_Child & "'")(0)


                                '梱包単位
                                If wkKey <> lastKey Then
                                    ' lastKey starts empty for each management number, so a C
                                    ' record is written for its first package and then only when
                                    ' the package number differs from the row just written. For
                                    ' example, package numbers 1, 1, 2 give C, D, D, C, D.
                                    CDRecord = SetPackingRecord_Torleren("C", outDr, PackDr)
                                    outf.WriteLine(removeC(CDRecord))
                                    SendRecordCount += 1
                                End If

                                '出荷行ごとのCD追加
                                CDRecord = SetPackingRecord_Torleren("D", outDr, PackDr)
                                outf.WriteLine(removeC(CDRecord))
                                SendRecordCount += 1

                                outDr = Nothing
                                GC.Collect()

                                lastKey = wkKey
                            Next
                            ' The number is recorded only after all its packages are written, and
                            ' lastKey restarts empty for the next number.
                            AryPackManageNo.Add(strPackingMngNoSub)
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "移動コード作成フォーマットに変換する（E,F）"
    ''' <summary>
    '''  出荷梱包情報からＤＢ２用の梱包単位移動コード作成フォーマットに変換する（EF）
    ''' </summary>
    ''' <param name="RecIndent">識別コード</param>
    ''' <param name="outf">作成するCSVのストリーム</param>
    ''' <param name="HashIndex">対象の移動コード一覧</param>
    Private Sub CreateEFRecord_Torleren(ByVal RecIndent As String _
                                    , ByRef outf As System.IO.StreamWriter _
                                    , ByVal HashIndex As IT2EXHashTable)

        ' For each HashIndex entry, writes one record of the requested kind per matching packing
        ' row: E uses rows with an ITF code, F uses rows with a stockout quantity, each in
        ' PR_PACKING_SEQ order.
        Try
            Dim wkDs As New ClsFuncDataSet
            Dim Dr() As DataRow = Nothing
            Dim lastKey As String = String.Empty
            Dim wkKey As String = String.Empty
            Dim EFRecord As String = String.Empty

            Dim outDr As DataRow = Nothing

            For i As Integer = 0 To HashIndex.Count - 1
                ' The shipment row is looked up by OL_INDEX and child index in the form-level
                ' OutDs; it must exist, since element (0) of an empty result throws.
                outDr = OutDs.Tables(0).Select("OL_INDEX = '" & HashIndex.getItem(i) & "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "'")(0)

                ''梱包単位情報
                If RecIndent = "E" Then
                    Dr = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(i) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "' AND PI_ITF_CODE IS NOT NULL", "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then '一括納品 20111019 ADD START

                    ''一括納品情報
                    Dr = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & HashIndex.getItem(i) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(i) & "' AND PR_STOCKOUT_QUANT IS NOT NULL", "PR_PACKING_SEQ")
                Else
                    ' Any kind other than E or F leaves on the first entry without writing
                    ' anything; with an empty table the loop does not run at all.
                    Exit Sub
                End If


                '梱包単位ごとのEF追加
                '現状としてはキー単位にする必要がない
                '移動コードから直接B,Cを探し出すために廃止してもいいかもしれない

                If Dr.Length > 0 Then 'E,F用の情報が存在している場合
                    '梱包単位・一括納品（梱包上代がない）分のEF追加
                    For Each drSub As DataRow In Dr
                        '区分け -> E は梱包単位として出力
                        EFRecord = SetPackingRecord_Torleren(RecIndent, outDr, drSub)
                        ' An entry with no qualifying rows writes nothing; otherwise each row
                        ' gives one record and adds one to SendRecordCount.
                        outf.WriteLine(removeC(EFRecord))
                        SendRecordCount += 1
                    Next
                End If
                outDr = Nothing
                Dr = Nothing
                GC.Collect()
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

End Class
