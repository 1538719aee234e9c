' Writes a Shift_JIS CSV shipping notice from the shipment DataSet and its packing DataSet: one H
' header line, then A/B lines at key breaks and C/D/E/F detail lines per shipment index.
' OutputDS2CSV_Packing makes a counting pass over the sorted shipment rows for the header's record
' count, then a writing pass that hands each group of index pairs to CreateCDRecord and
' CreateEFRecord. Those helpers read the form's OutDs and OutPackingDs, and they add to
' SendRecordCount. The AryCreateIndex and AryPackManageNo lists are created and cleared by the
' outer function and shared with the helpers, so the helpers must only be called inside its
' writing pass.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.OleDb
Imports System.Math

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "                    PRIVATE変数宣言 "

    '出荷作成処理結果格納先
    '出荷データDataSet
    '包装データDataSet
    '処理済み包装管理NoList
    '送信日時

#End Region

#Region "　　　　　アルコール出荷データＣＳＶ作成 "
    ''' <summary>
    ''' Returns False without creating a file when either DataSet is Nothing, and True once every
    ''' line is written. Any exception is rethrown after the writer is closed, which leaves a partly
    ''' written file behind.
    ''' </summary>
    Private Function OutputDS2CSV_Packing(ByRef outDs As DataSet, _
                                          ByRef outPackingDs As DataSet, _
                                          ByVal strCSVFilePath As String) As Boolean
        '概要：DataSetのデータをCSVファイルに出力する
        'CSVファイル出力処理
        Dim outf As StreamWriter = Nothing
        Dim strWork As String
        Dim strKEY As String, strSVR_KEY As String
        Dim strCHILDKEY As String, strSVR_CSKEY As String

        Try
            'DataSetがNothingの場合は終了
            If IsNothing(outDs) OrElse IsNothing(outPackingDs) Then

                Return False
            End If

            Dim strOUT_KEY As String, strVD_OUT_KEY As String, strITF_OUT_KEY As String
            Dim strSendFlg_Order As Boolean = False
            Dim strSendFlg_Delv As Boolean = False
            Dim strSendFlg_OrderDetails As Boolean = False

            Dim strRecData As String

            ''包装データ用クラス生成
            Dim clsFDS As New IT2CommonLib.ClsFuncDataSet

            ''検索抽出用行オブジェクト
            Dim drTarget() As DataRow = Nothing
            Dim rowPackingInfo As DataRow = Nothing

            Dim strPackSumie As String = String.Empty
            Dim strPackSumie_KEY As String = String.Empty

            Dim drOutDs As DataRow = Nothing
            Dim hsList As New IT2CommonLib.IT2EXHashTable

            ' The False argument overwrites any existing file rather than appending to it.
            ' AutoFlush sends each WriteLine to disk at once.
            outf = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            outf.AutoFlush = True

            ''変数初期化
            Me.SendRecordCount = 0

            ''伝票毎に抽出(削除データ除外)
            drTarget = outDs.Tables(0).Select("", _
                                              "OL_CLAIM_CD,OL_CLAIM_GLN,OL_SELLER_CD,OL_SELLER_GLN,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN,OL_ORDER_DATE,OL_FINL_DELV_DATE")

            ''混在可能性のあるKEY情報部
            For Each drRowTarget As DataRow In drTarget
                ' In the counting pass, a break in the claim/seller key, in the
                ' buyer/final-delivery key or in OL_INDEX adds one to SendRecordCount. For
                ' example, sorted rows (K1,C1,10), (K1,C1,10), (K1,C2,11), (K2,C3,12) give 1, 1,
                ' 2, 3, so the count is 3.
                strKEY = clsFDS.DB2String(drRowTarget("OL_CLAIM_CD")) & ","
                strKEY += clsFDS.DB2String(drRowTarget("OL_CLAIM_GLN")) & ","
                strKEY += clsFDS.DB2String(drRowTarget("OL_SELLER_CD")) & ","
                strKEY += clsFDS.DB2String(drRowTarget("OL_SELLER_GLN")) & ","
                strCHILDKEY = clsFDS.DB2String(drRowTarget("OL_BUYER_CD")) & ","
                strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_BUYER_GLN")) & ","
                strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_FINL_DELV_CD")) & ","
                strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_FINL_DELV_GLN")) & ","
                strITF_OUT_KEY = clsFDS.DB2String(drRowTarget("OL_INDEX")) & ","
                'ヘッダー変更単位ブレんく時の判断。'伝票キーブレイク（大）
                If strKEY <> strSVR_KEY Then
                    strSendFlg_Order = True
                    strSendFlg_Delv = True
                    strSendFlg_OrderDetails = True
                    strSVR_KEY = strKEY
                End If
                'デリバリ変更単位ブレんく時の判断。'伝票キーブレイク（小）
                If strCHILDKEY <> strSVR_CSKEY Then
                    strSendFlg_Delv = True
                    strSendFlg_OrderDetails = True
                    strSVR_CSKEY = strCHILDKEY
                End If
                If strITF_OUT_KEY <> strVD_OUT_KEY Then
                    strSendFlg_OrderDetails = True
                    strVD_OUT_KEY = strITF_OUT_KEY
                End If

                'カウント
                If strSendFlg_OrderDetails = True Then
                    Me.SendRecordCount += 1
                    strSendFlg_OrderDetails = False
                End If
            Next

            ' Header values come from the first row in the table's stored order, not from the
            ' first row of the sorted array.
            drOutDs = outDs.Tables(0).Rows(0)

            'レコード区分
            strWork = makeCSVColumn("H", 0)

            '送り手システムID
            strWork += makeCSVColumn(info.USER_CODE, 0)

            '送り手SBDH-ID_Publisher
            strWork += makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)

            '送り先コード
            strWork += makeCSVColumn(info.CHAIN_SBDH_ID, 0)

            '送り先コードソース
            strWork += makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)

            '送り先コード型バージョン
            strWork += makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)

            '作成日時
            strWork += Format(strSendDate, "yyyyMMddHHmmssf") & ","

            '標準プロトコルID
            strWork += makeCSVColumn("Package Shipment Notification", 0)

            '作成日時表示
            strWork += Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","

            '試験フラグ
            If info.TEST_FLG_SHIP = 1 Then
                ' The test flag column holds 1 only when TEST_FLG_SHIP is 1. Otherwise it is left
                ' empty.
                strWork += "1,"
            Else
                strWork += ","
            End If

            'トランザクションID
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_FINL_TRANS_ID_SHIP")), 0)

            '伝票番号
            strWork += "MSG-" & Format(strSendDate, "yyyyMMddHHmmssf") & ","

            '情報作成者
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_FINAL_RECEIVER_STATION_AD")), 0)

            '送信者（出荷元取引先）
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_SENDER_STATION_AD")), 0)

            '出荷先取引先コード
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_DIRECT_RECEIVER_STATION_AD")), 0)

            '有効レコード数
            strWork += makeCSVColumn(Me.SendRecordCount, 0)

            '共通ヘッダー版番号
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_COMMON_VERSION_ID")), 0)

            '版番号
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_MESSAGE_VERSION_ID")), 0)

            '名前空間
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_NAME_SPACE")), 0)

            '拡張システムバージョンID
            strWork += makeCSVColumn(clsFDS.DB2String(drOutDs("OL_EXTRA_VERSION_ID")), 0)

            'EDIレコードを書き込む
            outf.WriteLine(removeC(strWork))
            drOutDs = Nothing

            'フラグをクリアする
            strSendFlg_Order = False
            ' The counting pass left the Order and Delv flags set and the saved keys holding the
            ' last row's values. Clearing them makes the first group written in the next loop
            ' start with an A line and a B line.
            strSendFlg_Delv = False
            strSVR_KEY = ""
            strSVR_CSKEY = ""
            ' From here on, SendRecordCount counts the A to F lines actually written.
            Me.SendRecordCount = 0

            ' AryCreateIndex collects the OL_INDEX values already written. AryPackManageNo
            ' collects the packing management numbers whose C/D lines are out, and CreateCDRecord
            ' reads and extends it.
            Me.AryCreateIndex = New ArrayList
            Me.AryPackManageNo = New ArrayList

            '抽出した行回し
            For Each drRowTarget As DataRow In drTarget

                'ＴＧＩＦコード
                strOUT_KEY = clsFDS.DB2String(drRowTarget("OL_INDEX"))
                ' A row is skipped when its OL_INDEX was already added by an earlier group's index
                ' list, so each group is written once.
                strITF_OUT_KEY = clsFDS.DB2String(drRowTarget("OD_INDEX_CHILD"))

                If Me.AryCreateIndex.Contains(strOUT_KEY) = False Then

                    '納品書発行単位で包装データを取得
                    Call GetPackingInfo(rowPackingInfo, outPackingDs, strOUT_KEY)
                    ' A shipment index with no packing information writes nothing and is not
                    ' marked as processed.
                    If rowPackingInfo Is Nothing Then Continue For

                    '混在可能性のあるKEY情報部
                    strKEY = clsFDS.DB2String(drRowTarget("OL_CLAIM_CD")) & ","
                    strKEY += clsFDS.DB2String(drRowTarget("OL_CLAIM_GLN")) & ","
                    strKEY += clsFDS.DB2String(drRowTarget("OL_SELLER_CD")) & ","
                    strKEY += clsFDS.DB2String(drRowTarget("OL_SELLER_GLN")) & ","
                    strKEY += clsFDS.DB2String(drRowTarget("OL_DIRCT_DELV_CD")) & ","
                    strKEY += clsFDS.DB2String(drRowTarget("OL_DIRCT_DELV_GLN")) & ","
                    strKEY += clsFDS.DB2String(rowPackingInfo("PI_SHIP_DATE")) & ","
                    strKEY += clsFDS.DB2String(rowPackingInfo("PI_PACKING_SUM")) & ","
                    strCHILDKEY = clsFDS.DB2String(drRowTarget("OL_BUYER_CD")) & ","
                    strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_BUYER_GLN")) & ","
                    strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_FINL_DELV_CD")) & ","
                    strCHILDKEY += clsFDS.DB2String(drRowTarget("OL_FINL_DELV_GLN")) & ","

                    'ヘッダー変更単位ブレんく時の判断。'伝票キーブレイク（大）
                    If strKEY <> strSVR_KEY Then
                        strSendFlg_Order = True
                        strSendFlg_Delv = True
                        strSVR_KEY = strKEY
                    End If
                    'デリバリ変更単位ブレんく時の判断。'伝票キーブレイク（小）
                    If strCHILDKEY <> strSVR_CSKEY Then
                        strSendFlg_Delv = True
                        strSVR_CSKEY = strCHILDKEY
                    End If

                    'ヘッダー出力（初回時）、以降はブレイク時
                    If strSendFlg_Order = True Then

                        ' A header break also sets the delivery flag, so every A line is
                        ' immediately followed by a B line.
                        strRecData = SetPackingRecord("A", drRowTarget, rowPackingInfo)
                        outf.WriteLine(removeC(strRecData))
                        Me.SendRecordCount += 1
                        strSendFlg_Order = False

                    End If

                    '出荷先取引先ブレイク時（管理用）
                    If strSendFlg_Delv = True Then

                        strRecData = SetPackingRecord("B", drRowTarget, rowPackingInfo)
                        outf.WriteLine(removeC(strRecData))
                        Me.SendRecordCount += 1
                        strSendFlg_Delv = False

                    End If

                    '包装単位計上QTY取得ロジック
                    strPackSumie_KEY = ""
                    '情報管理Index取得
                    hsList = GetIndexList(drRowTarget, rowPackingInfo)

                    ' The check still holds at this point because nothing has been added since the
                    ' test above. For the pairs in hsList, all C and D lines are written first,
                    ' then all E lines, then all F lines.
                    If Me.AryCreateIndex.Contains(strOUT_KEY) = False Then

                        'DETAILレコード('C','D')出力処理
                        Call CreateCDRecord(outf, hsList)

                        'DETAILレコード('E')出力処理
                        Call CreateEFRecord("E", outf, hsList)

                        'DETAILレコード('F')出力処理
                        Call CreateEFRecord("F", outf, hsList)

                    End If

                    'OK_INDEXの処理済み管理
                    If hsList.Count > 0 Then

                        ' Every OL_INDEX in the group is marked, so later sorted rows carrying any
                        ' of these indexes are skipped. The table is cleared so the next group
                        ' starts empty.
                        For cntF3 As Integer = 0 To hsList.Count - 1
                            Me.AryCreateIndex.Add(hsList.getItem(cntF3))
                        Next
                        hsList.Clear()

                    End If
                    '不要になったら解放
                    System.GC.Collect()

                End If

            Next

            ' The lists are discarded once the file is complete. The helpers must not be called
            ' again until new lists are created.
            Me.AryCreateIndex = Nothing
            Me.AryPackManageNo = Nothing

            '不要になったら解放
            System.GC.Collect()

            Return True

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller.
            Throw

        Finally
            ' outf is set only after the StreamWriter constructor succeeds, so a failure before or
            ' during opening leaves nothing to close.
            If outf IsNot Nothing Then
                outf.Close()
            End If

        End Try

    End Function


#Region "　　　　　ＣＤレコードの出力処理 "
    ''' <summary>
    ''' For each OL_INDEX/OD_INDEX_CHILD pair in the table, the pair's packing management numbers
    ''' are looked up, and each number not yet written gets its packing rows output as C and D
    ''' lines.
    ''' </summary>
    Private Sub CreateCDRecord(ByRef outf As StreamWriter, _
                               ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        Try
            Dim clsFDS As New IT2CommonLib.ClsFuncDataSet           '包装データ用クラス生成
            Dim drOutDs As DataRow = Nothing
            Dim strPackSeq As String = ""
            Dim strPackSeq_KEY As String = ""
            Dim strOutBuff As String = ""

            ' This initial list is replaced on every iteration by the result of
            ' GetPackManageNoList.
            Dim ArrayPackManageNo As ArrayList = New ArrayList
            Dim strPackNo As String = ""

            Dim strIndOutIndex As String = ""
            Dim strChildIndOutIndex As String = ""

            Dim strOutDS_KEY As String = ""
            Dim strOutDS_CHD_KEY As String = ""
            '情報管理Index取得
            For cntF3 As Integer = 0 To HashIndex.Count - 1
                'Index情報取得

                strOutDS_KEY = HashIndex.getItem(cntF3).ToString
                ' getAddInfo returns the child index paired with the OL_INDEX from getItem at the
                ' same position.
                strOutDS_CHD_KEY = HashIndex.getAddInfo(cntF3).ToString


                '出荷Indexからパッキング情報を抽出
                ArrayPackManageNo = GetPackManageNoList(strOutDS_KEY, strOutDS_CHD_KEY)
                ' A Nothing result means the pair has no packing management numbers, and nothing
                ' is written for it.
                If IsNothing(ArrayPackManageNo) = False Then

                    For Each strPackNo In ArrayPackManageNo

                        ' AryPackManageNo persists across calls and groups, so a package
                        ' management number shared by several shipment lines produces its C/D
                        ' lines only once per file.
                        If Me.AryPackManageNo.Contains(strPackNo) = False Then
                            strPackSeq_KEY = String.Empty

                            ' Rows without a package number are excluded. Sorting by package
                            ' number puts rows of the same package next to each other, which the
                            ' C-line break below depends on.
                            Dim wp2() As DataRow = Me.OutPackingDs.Tables(0). _
                            Select("PI_PACKING_MGR_NO = '" & strPackNo & "' " & _
                                    "AND PI_PACKAGE_NUMBER IS NOT NULL", _
                                    "PI_PACKAGE_NUMBER,PR_OL_INDEX,PR_OD_INDEX_CHILD")

                            For Each rowP2 As DataRow In wp2

                                strPackSeq = clsFDS.DB2String(rowP2("PI_PACKAGE_NUMBER"))
                                strIndOutIndex = clsFDS.DB2String(rowP2("PR_OL_INDEX"))
                                strChildIndOutIndex = clsFDS.DB2String(rowP2("PR_OD_INDEX_CHILD"))

                                ' The shipment row is matched by the packing row's own index pair,
                                ' which can differ from the pair being looped over. The first
                                ' match is taken, so a matching row is expected to exist.
                                drOutDs = Me.OutDs.Tables(0). _
                                Select("OL_INDEX = '" & strIndOutIndex & "' AND OD_INDEX_CHILD = '" & strChildIndOutIndex & "'")(0)

                                ' strPackSeq_KEY starts empty for each package management number.
                                ' A C line is written only when the package number differs from
                                ' the last one written, while each packing row still gets a D line.
                                If strPackSeq <> strPackSeq_KEY Then
                                    ' For example, packing rows with package numbers P1, P1, P2
                                    ' write C, D, D, C, D and add 5 to SendRecordCount.
                                    strOutBuff = SetPackingRecord("C", drOutDs, rowP2)
                                    outf.WriteLine(removeC(strOutBuff))
                                    Me.SendRecordCount += 1
                                End If

                                strOutBuff = SetPackingRecord("D", drOutDs, rowP2)
                                outf.WriteLine(removeC(strOutBuff))
                                Me.SendRecordCount += 1

                                drOutDs = Nothing
                                '不要になったら解放
                                System.GC.Collect()

                                strPackSeq_KEY = strPackSeq

                            Next

                            ' The number is recorded only after all its rows are written.
                            Me.AryPackManageNo.Add(strPackNo)

                        End If

                    Next
                End If
            Next


        Catch ex As Exception
            Throw

        End Try

    End Sub

#End Region

#Region "　　　　　ＥＦレコードの出力処理 "
    ''' <summary>
    ''' Writes E lines (packing rows with an ITF code) or F lines (rows with a stockout quantity)
    ''' for each index pair, in packing sequence order, each line paired with the pair's shipment
    ''' row.
    ''' </summary>
    Private Sub CreateEFRecord(ByVal RecIndent As String, _
                               ByRef outf As StreamWriter, _
                               ByVal HashIndex As IT2CommonLib.IT2EXHashTable)
        Try
            Dim clsFDS As New IT2CommonLib.ClsFuncDataSet           '包装データ用クラス生成
            Dim drWork() As DataRow = Nothing
            Dim strCompare1 As String = ""
            Dim strCompare2 As String = ""
            Dim strOutBuff As String = ""
            Dim drOutDs As DataRow = Nothing
            Dim drRowTarget As DataRow = Nothing

            For cntF3 As Integer = 0 To HashIndex.Count - 1

                ' The first shipment row matching the pair is passed to SetPackingRecord with
                ' every packing row selected for it.
                drOutDs = Me.OutDs.Tables(0). _
                    Select("OL_INDEX = '" & HashIndex.getItem(cntF3) & "' AND OD_INDEX_CHILD = '" & HashIndex.getAddInfo(cntF3) & "'")(0)
                '行区分の判定

                If RecIndent = "E" Then
                    ' A packing row that has both an ITF code and a stockout quantity appears in
                    ' both the E output and the F output.
                    drWork = Me.OutPackingDs.Tables(0). _
                    Select("PR_OL_INDEX = '" & HashIndex.getItem(cntF3) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(cntF3) & "' AND PI_ITF_CODE IS NOT NULL", _
                    "PR_PACKING_SEQ")
                ElseIf RecIndent = "F" Then
                    drWork = Me.OutPackingDs.Tables(0). _
                    Select("PR_OL_INDEX = '" & HashIndex.getItem(cntF3) & "' AND PR_OD_INDEX_CHILD = '" & HashIndex.getAddInfo(cntF3) & "' AND PR_STOCKOUT_QUANT IS NOT NULL", _
                    "PR_PACKING_SEQ")
                Else
                    ' Any indent other than E or F returns on the first pair without writing
                    ' anything.
                    Return
                End If

                ' A pair with no qualifying packing rows writes nothing and leaves the count
                ' unchanged.
                If drWork.Length > 0 Then
                    'レコード行の作成と出力
                    For Each drRowTarget In drWork

                        strOutBuff = SetPackingRecord(RecIndent, drOutDs, drRowTarget)
                        outf.WriteLine(removeC(strOutBuff))
                        ' Each E or F line adds one to the same SendRecordCount used by the A to D
                        ' lines.
                        Me.SendRecordCount += 1

                    Next

                End If

                '解放
                drOutDs = Nothing
                drWork = Nothing

                '不要になったら解放
                System.GC.Collect()

            Next

        Catch ex As Exception
            Throw

        End Try

    End Sub

#End Region

#End Region

End Class
