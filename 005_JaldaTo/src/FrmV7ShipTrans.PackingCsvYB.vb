' Writes a shipment notification CSV from the form's order detail and packing datasets: one header
' row, then for each packing group an A record and a B record, C and D records per package and
' packing row, and E and F records. OutputDS2CSV_Packing_YB drives the run and calls
' CreateCDRecord_YB and the other record writers. AryCreateIndex and AryPackManageNo are created
' at the start of that run and released at its end, and they stop detail indexes and packing
' management numbers from being written twice, so CreateCDRecord_YB only works inside that run.
' SendRecordCount is zeroed after the header, and each A, B, C and D record written here adds one
' to it. GetIndexList_Torleren collects, for a detail row and its packing, the matching detail
' indexes into an IT2EXHashTable.
Option Strict Off
Option Explicit On

Imports IT2CommonLib

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "private変数"
    '共通データクラス(出荷)
    '送信レコードカウンター
    '出荷:パッキング管理番号重複チェック用
    '送信日時
#End Region

#Region "出荷ファイルアウトプット(大栄)"
    ''' <summary>
    ''' Collects the details in dr's shipping group whose packing has the same ship date and
    ''' packing count as packDr. The key is OL_INDEX, a tab and OD_INDEX_CHILD, the item is
    ''' OL_INDEX and the added info is OD_INDEX_CHILD.
    ''' </summary>
    Private Function GetIndexList_Torleren(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
        Try
            Dim sWhere As String = String.Empty
            Dim cf As New ClsFuncDataSet
            Dim strOL_INDEX As String = String.Empty
            Dim strOD_INDEX_CHILD As String = String.Empty
            Dim hashIndex As New IT2CommonLib.IT2EXHashTable
            Dim packingselectDr As DataRow = Nothing
            ' Claim, seller, buyer and final delivery codes are always matched by plain equality,
            ' even when empty; only the optional codes below get the NULL-or-empty treatment.
            sWhere &= "OL_CLAIM_CD = '" & cf.DB2String(dr("OL_CLAIM_CD")) & "' "
            sWhere &= "AND OL_SELLER_CD = '" & cf.DB2String(dr("OL_SELLER_CD")) & "' "
            ' An empty code takes the rows that hold it as NULL or as '' alike (the phone saves
            ' store an empty box as ''), as the A and B keys group them as one.
            If cf.DB2String(dr("OL_SELLER_BRANCH")) <> String.Empty Then
                sWhere &= "AND OL_SELLER_BRANCH = '" & cf.DB2String(dr("OL_SELLER_BRANCH")) & "' "
            Else
                sWhere &= "AND ISNULL(OL_SELLER_BRANCH, '') = '' "
            End If
            If cf.DB2String(dr("OL_SHIP_CD")) <> String.Empty Then
                sWhere &= "AND OL_SHIP_CD = '" & cf.DB2String(dr("OL_SHIP_CD")) & "' "
            Else
                sWhere &= "AND ISNULL(OL_SHIP_CD, '') = '' "
            End If
            If cf.DB2String(dr("OL_DIRCT_DELV_CD")) <> String.Empty Then
                sWhere &= "AND OL_DIRCT_DELV_CD = '" & cf.DB2String(dr("OL_DIRCT_DELV_CD")) & "' "
            Else
                sWhere &= "AND ISNULL(OL_DIRCT_DELV_CD, '') = '' "
            End If
            ' Unlike the other optional columns, an empty direct delivery date matches only rows
            ' where the column is NULL, not rows holding an empty string.
            If cf.DB2String(dr("OL_DIRCT_DELV_DATE")) <> String.Empty Then
                sWhere &= "AND OL_DIRCT_DELV_DATE = '" & cf.DB2String(dr("OL_DIRCT_DELV_DATE")) & "' "
            Else
                sWhere &= "AND OL_DIRCT_DELV_DATE IS NULL "
            End If

            If cf.DB2String(dr("OL_DELV_SHIP_NUMBER")) <> String.Empty Then
                sWhere &= "AND OL_DELV_SHIP_NUMBER = '" & cf.DB2String(dr("OL_DELV_SHIP_NUMBER")) & "' "
            Else
                sWhere &= "AND ISNULL(OL_DELV_SHIP_NUMBER, '') = '' "
            End If
            If cf.DB2String(dr("OL_DELV_SERVICE_CD")) <> String.Empty Then
                sWhere &= "AND OL_DELV_SERVICE_CD = '" & cf.DB2String(dr("OL_DELV_SERVICE_CD")) & "' "
            Else
                sWhere &= "AND ISNULL(OL_DELV_SERVICE_CD, '') = '' "
            End If
            sWhere &= "AND OL_BUYER_CD = '" & cf.DB2String(dr("OL_BUYER_CD")) & "' "
            sWhere &= "AND OL_FINL_DELV_CD = '" & cf.DB2String(dr("OL_FINL_DELV_CD")) & "' "



            ' The sort fixes the order in which indexes enter hashIndex, and so the order later
            ' index-based reads through getItem and getAddInfo see them.
            For Each itemDr As DataRow In OutDs.Tables(0).Select(sWhere, "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")
                strOL_INDEX = cf.DB2String(itemDr("OL_INDEX"))
                strOD_INDEX_CHILD = cf.DB2String(itemDr("OD_INDEX_CHILD"))
                '子明細の内でパッキングの数と親明細の数が一致している
                '明細かを判定するために一件Select

                GetPackingInfo(packingselectDr, OutPackingDs, strOL_INDEX)

                '一致している場合はMassageに親明細データを表示するため条件をクリアしたINDEXを
                'ArrayListに格納・
                If packingselectDr IsNot Nothing AndAlso cf.DB2String(packDr("PI_SHIP_DATE")) = cf.DB2String(packingselectDr("PI_SHIP_DATE")) Then
                    ' Ship date and packing count are compared as DB2String text, so both sides
                    ' must format the same way; for example, the same ship date with sums 3 and 2
                    ' leaves the detail out.
                    If cf.DB2String(packDr("PI_PACKING_SUM")) = cf.DB2String(packingselectDr("PI_PACKING_SUM")) Then
                        ' A detail that appears twice with the same OL_INDEX and OD_INDEX_CHILD is
                        ' kept only once.
                        If Not hashIndex.ContainsKey(strOL_INDEX & vbTab & strOD_INDEX_CHILD) Then
                            hashIndex.Add(strOL_INDEX & vbTab & strOD_INDEX_CHILD, strOL_INDEX, strOD_INDEX_CHILD)
                        End If
                    End If
                End If
                ' Resetting before the next row means a row whose lookup leaves it unset is not
                ' compared against the previous row's packing.
                packingselectDr = Nothing
                GC.Collect()
            Next
            GC.Collect()
            Return hashIndex
        Catch ex As Exception
            ' The exception is rethrown unchanged, so the caller sees the original error.
            Throw
        End Try
    End Function
#End Region

#Region "ヤマトグループ出荷ファイルアウトプット"
    '****************************************************
    '機能:dsのデータをCSVファイルに出力する（ヤマトグループ出荷用）
    '引数:データセット, パッキングデータセット,  CSVファイル名
    '戻値:True  - 成功
    '    :False - 失敗
    '備考:
    '****************************************************
    Private Function OutputDS2CSV_Packing_YB(ByRef dsOut As DataSet, ByRef dsOutPacking As DataSet, ByVal strCSVFilePath As String) As Boolean
        Dim outf As System.IO.StreamWriter = Nothing
        'データレコード
        Dim strSaveAHI As String
        Dim strSaveBHI As String
        'パッキングIDX
        Dim strSaveIDX As String
        Try
            ' Returns False only for a missing dataset, before any file is opened; every other
            ' failure is rethrown, and Finally closes the file in either case.
            If IsNothing(dsOut) OrElse IsNothing(dsOutPacking) Then Return False
            '列データ
            Dim strCol As String
            Dim strCol_AHI As String
            Dim strCol_BHI As String
            Dim strCol_IDX As String
            '最大行の判定
            Dim bNextAHI As Boolean = False
            Dim bNextBHI As Boolean = False
            Dim bNextIDX As Boolean = False
            Dim record As String
            '新クラス
            Dim cf As New ClsFuncDataSet

            Dim myRows() As DataRow = Nothing
            Dim packDr As DataRow = Nothing
            Dim strKey As String = String.Empty
            Dim hashIndex As New IT2CommonLib.IT2EXHashTable
            Dim strSBDH_ID As String = String.Empty

            ' CSVファイル書込オープン
            outf = New System.IO.StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            outf.AutoFlush = True
            ''REc件数クリア***********************************
            SendRecordCount = 0

            'ブレイクキー設定
            myRows = dsOut.Tables(0).Select("", "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_DIRCT_DELV_CD,OL_DELV_SERVICE_CD,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_FINL_DELV_KANA,OL_ORDER_DATE,OL_FINL_DELV_DATE")
            For Each itemDr As DataRow In myRows
                strCol_AHI = cf.DB2String(itemDr("OL_CLAIM_CD")) & ","
                strCol_AHI &= "0,"
                strCol_AHI = strCol_AHI & cf.DB2String(itemDr("OL_SELLER_CD")) & ","
                strCol_AHI &= "0,"
                strCol_BHI = cf.DB2String(itemDr("OL_BUYER_CD")) & ","
                strCol_BHI &= "0,"
                strCol_BHI = strCol_BHI & cf.DB2String(itemDr("OL_FINL_DELV_CD")) & ","
                strCol_BHI &= "0,"
                strCol_IDX = cf.DB2String(itemDr("OL_INDEX")) & ","
                ' A change in the A key also forces the B and index breaks, so a new claim or
                ' seller group always starts a new index count.
                If strCol_AHI <> strSaveAHI Then
                    bNextAHI = True
                    bNextBHI = True
                    bNextIDX = True
                    strSaveAHI = strCol_AHI
                End If

                If strCol_BHI <> strSaveBHI Then
                    bNextBHI = True
                    bNextIDX = True
                    strSaveBHI = strCol_BHI
                End If
                If strCol_IDX <> strSaveIDX Then
                    bNextIDX = True
                    strSaveIDX = strCol_IDX
                End If
                'レコード出力
                If bNextIDX Then
                    '送信件数カウント
                    SendRecordCount += 1
                    bNextIDX = False
                End If
            Next

            'データ残す
            Dim topDr As DataRow = dsOut.Tables(0).Rows(0)

            ' ヘッダレコード出力
            strSBDH_ID = info.CHAIN_SBDH_ID & "-"
            ' The message ID joins the chain SBDH ID, the user SBDH ID and the formatted send time
            ' with hyphens; HED12 reuses it with a MSG- prefix.
            strSBDH_ID = strSBDH_ID & info.USER_SBDH_ID & "-"
            strSBDH_ID &= Format(strSendDate, "yyyyMMddHHmmssf")

            'HED1 レコード区分
            strCol = makeCSVColumn("H", 0)
            'HED2 発信者GLN
            strCol &= makeCSVColumn(info.USER_SBDH_ID, 0)
            '  HED3 発信者ID修飾子
            strCol &= makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            '  HED4 受信者(着先)GLN
            strCol &= makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            '  HED5 受信者(着先)ID修飾子
            strCol &= makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            '  HED6 バージョン番号
            strCol &= makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            'HED7 メッセージID
            strCol &= makeCSVColumn(strSBDH_ID, 0)
            '  HED8 メッセージ種類
            strCol &= makeCSVColumn("Package Shipment Notification", 0)
            'HED9 送信日時
            strCol = strCol & Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            'HED10 受信日時
            strCol &= ","
            'HED11 注文日時
            strCol &= ","
            'HED12 伝票番号
            strCol &= makeCSVColumn("MSG-" & strSBDH_ID, 0)
            'HED13 システムファンクション
            strCol &= makeCSVColumn(info.USER_SBDH_ID, 0)
            '  HED14-20 予備
            strCol &= ","
            strCol &= ","
            strCol &= ","
            strCol &= ","
            strCol &= ","
            strCol &= ","
            strCol &= ","
            ' The seven bare commas leave HED14 to HED20 empty. Every line written by these
            ' methods passes through removeC first.
            outf.WriteLine(removeC(strCol))
            bNextAHI = False
            bNextBHI = False
            strSaveAHI = ""
            strSaveBHI = ""
            ' Zeroing here makes SendRecordCount count only the records after the header. Clearing
            ' the saved keys makes the first data row always start a new A and B record.
            SendRecordCount = 0

            '「パッキング管理番号重複リストクリア」
            AryCreateIndex = New ArrayList
            ' Both lists must exist before CreateCDRecord_YB runs, since it reads AryPackManageNo
            ' and adds to it.
            AryPackManageNo = New ArrayList
            For Each itemDr As DataRow In myRows
                strKey = cf.DB2String(itemDr("OL_INDEX"))
                strCol_IDX = cf.DB2String(itemDr("OD_INDEX_CHILD"))
                '「作成済みパッキングIDX判定」
                If Not AryCreateIndex.Contains(strKey) Then
                    GetPackingInfo(packDr, dsOutPacking, strKey)
                    ' A detail with no packing data produces no records at all.
                    If packDr Is Nothing Then Continue For
                    'A/B レコード作成ための変数初期化
                    '  レコードイデンティファイア 
                    strCol_AHI = cf.DB2String(itemDr("OL_CLAIM_CD")) & ","
                    strCol_AHI &= "0,"
                    strCol_AHI = strCol_AHI & cf.DB2String(itemDr("OL_SELLER_CD")) & ","
                    strCol_AHI &= "0,"
                    strCol_AHI = strCol_AHI & cf.DB2String(itemDr("OL_DIRCT_DELV_CD")) & ","
                    strCol_AHI &= "0,"
                    strCol_AHI = strCol_AHI & cf.DB2String(packDr("PI_SHIP_DATE")) & ","
                    strCol_AHI = strCol_AHI & cf.DB2String(packDr("PI_PACKING_SUM")) & ","

                    strCol_AHI = strCol_AHI & cf.DB2String(itemDr("OL_DELV_SERVICE_CD")) & ","
                    ' The B key is buyer, final delivery and its kana name. It can change on its
                    ' own and start a new B record under the current A.
                    strCol_BHI = cf.DB2String(itemDr("OL_BUYER_CD")) & ","
                    strCol_BHI &= "0,"
                    strCol_BHI = strCol_BHI & cf.DB2String(itemDr("OL_FINL_DELV_CD")) & ","
                    strCol_BHI &= "0,"
                    strCol_BHI = strCol_BHI & cf.DB2String(itemDr("OL_FINL_DELV_KANA")) & ","


                    'A/B レコード判定
                    'ブレーク判断
                    If strCol_AHI <> strSaveAHI Then
                        bNextAHI = True
                        bNextBHI = True
                        strSaveAHI = strCol_AHI
                    End If
                    If strCol_BHI <> strSaveBHI Then
                        bNextBHI = True
                        strSaveBHI = strCol_BHI
                    End If

                    ' For example, two packings from the same seller with different ship dates
                    ' write A, B and then A, B again; the same A key with a different final
                    ' delivery writes only a new B.
                    If bNextAHI Then
                        record = SetPackingRecord_YB("A", itemDr, packDr)
                        outf.WriteLine(removeC(record))
                        '送信件数カウント
                        SendRecordCount += 1
                        bNextAHI = False
                    End If

                    If bNextBHI Then
                        record = SetPackingRecord_YB("B", itemDr, packDr)
                        outf.WriteLine(removeC(record))
                        '送信件数カウント
                        SendRecordCount += 1
                        bNextBHI = False
                    End If

                    'インデックスハッシュテーブルからC/D/E/Fレコード作成用のデータを取得する
                    hashIndex = GetIndexList_YB(itemDr, packDr)

                    'C/D/E/Fレコード判定
                    If Not AryCreateIndex.Contains(strKey) Then
                        ''Ｃ/D/E/Fレコード作成
                        CreateCDRecord_YB(outf, hashIndex)

                        ' The E and F records use the same index set and come after all the C and
                        ' D records of the group.
                        CreateEFRecord_YB("E", outf, hashIndex)
                        CreateEFRecord_YB("F", outf, hashIndex)
                    End If

                    ''「作成済みパッキングIDX格納」
                    If hashIndex.Count > 0 Then
                        Dim ii As Integer
                        Dim I As Integer

                        I = hashIndex.Count - 1

                        For ii = 0 To I
                            AryCreateIndex.Add(hashIndex.getItem(ii))
                        Next
                        hashIndex.Clear()
                    End If
                    GC.Collect()
                End If
            Next

            ' After the lists are released, CreateCDRecord_YB cannot run again until a new run
            ' creates them.
            AryCreateIndex = Nothing
            AryPackManageNo = Nothing
            GC.Collect()
            Return True
        Catch ex As Exception
            Throw
        Finally
            'ファイルクローズ
            If outf IsNot Nothing Then
                ' The writer is closed on success and on failure alike.
                outf.Close()
            End If
        End Try
    End Function

    '****************************************************
    '機能:C/Dレコードを出力する（ヤマトグループ出荷用）
    '引数:出力ファイル,  インデックスハッシュテーブル
    '備考:
    '****************************************************
    Private Sub CreateCDRecord_YB(ByRef outf As System.IO.StreamWriter, ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        Try
            Dim cf As New ClsFuncDataSet
            Dim osenddr As DataRow = Nothing
            Dim strKey As String = String.Empty
            Dim strSavePackingNo As String = String.Empty
            Dim record As String = String.Empty
            Dim alistPackManageNo As New ArrayList
            Dim strOL_INDEX As String = String.Empty
            Dim strOD_INDEX_CHILD As String = String.Empty
            Dim I As Integer
            Dim strOL_IDX As String = String.Empty
            Dim strOD_IDX_CHILD As String = String.Empty
            ' Each entry gives an OL_INDEX as its item and an OD_INDEX_CHILD as its added info,
            ' read in the order they were added.
            For I = 0 To HashIndex.Count - 1
                strOL_IDX = ((HashIndex.getItem(I)).ToString)
                strOD_IDX_CHILD = ((HashIndex.getAddInfo(I)).ToString)
                ' A Nothing list is skipped. Each management number found is written at most once
                ' per file, through AryPackManageNo.
                alistPackManageNo = GetPackManageNoList(strOL_IDX, strOD_IDX_CHILD)
                If Not IsNothing(alistPackManageNo) Then
                    For Each itemPackManageNo As String In alistPackManageNo
                        If Not AryPackManageNo.Contains(itemPackManageNo) Then
                            ' The saved package number is reset for each management number, so its
                            ' first package always gets a C record.
                            strSavePackingNo = String.Empty

                            '***Staffの商品コードをキーにしないパッキング管理番号のデータ件数分レコード作成
                            For Each packDr As DataRow In OutPackingDs.Tables(0).Select("PI_PACKING_MGR_NO = '" & itemPackManageNo & "' AND PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                                ' The rows come sorted by package number, so the rows of one
                                ' package sit together and a change of strKey marks a new package.
                                ' Rows with a NULL package number are left out by the filter.
                                strKey = cf.DB2String(packDr("PI_PACKAGE_NUMBER"))
                                strOL_INDEX = cf.DB2String(packDr("PR_OL_INDEX"))
                                strOD_INDEX_CHILD = cf.DB2String(packDr("PR_OD_INDEX_CHILD"))
                                ' This looks up the form's OutDs and OutPackingDs, not the
                                ' datasets passed to OutputDS2CSV_Packing_YB. If no detail row
                                ' matches, indexing (0) throws and the exception is rethrown.
                                osenddr = OutDs.Tables(0).Select("OL_INDEX = '" & strOL_INDEX & "' AND OD_INDEX_CHILD = '" & strOD_INDEX_CHILD & "'")(0)
                                'パッキング管理単位ごとにレコード作成
                                If strKey <> strSavePackingNo Then
                                    '  C レコード出力
                                    record = SetPackingRecord_YB("C", osenddr, packDr)
                                    outf.WriteLine(removeC(record))
                                    '送信件数カウント
                                    SendRecordCount += 1
                                End If
                                ' D レコード出力
                                record = SetPackingRecord_YB("D", osenddr, packDr)
                                outf.WriteLine(removeC(record))

                                '送信件数カウント
                                SendRecordCount += 1
                                osenddr = Nothing
                                GC.Collect()
                                ' For example, package numbers 1, 1, 2 under one management number
                                ' write C, D, D, C, D and add 5 to SendRecordCount.
                                strSavePackingNo = strKey
                            Next
                            ' The number is marked only after all its rows are written, so an
                            ' exception partway leaves it unmarked.
                            AryPackManageNo.Add(itemPackManageNo)
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' Rethrows to OutputDS2CSV_Packing_YB, whose Finally closes the file.
            Throw
        End Try
    End Sub
#End Region

End Class
