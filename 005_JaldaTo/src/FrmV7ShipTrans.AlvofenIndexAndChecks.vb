' Supports shipment sending on this form in two ways: it looks up packing rows and groups order
' lines that share delivery and packing attributes, and it checks the shipment rows in OutDs
' before they are sent. The lookup helpers filter the form's DataSets with DataTable.Select
' expressions built from row values, and GetIndexList_ALVOFEN compares each candidate's packing
' row against a reference packing row. GalrovikShipDataCheck walks OutDs row by row. It runs
' header checks each time OL_INDEX changes and item checks on every row, using LengthCheck and
' AllZeroCheck for the digit rules. Collected messages go to a text file on the desktop, and the
' Boolean result tells the caller whether any error was found.
Imports System.IO

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

#Region "変数定義"

#End Region

#Region "伝票包括ごとのインデックスリストを取得する"
    ''' <summary>
    ''' 特定の伝票包括、伝票枝番のPackingデータ取得
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <param name="outPackingDs"></param>
    ''' <param name="ListIndex"></param>
    ''' <param name="DetailIndex"></param>
    ''' <remarks></remarks>
    Private Sub GetPackingInfo_ALVOFEN(ByRef dr As DataRow, ByVal outPackingDs As DataSet, ByVal ListIndex As String, ByVal DetailIndex As String)
        Try
            Dim foundRow() As DataRow = Nothing
            ' Filters the passed packing table on the slip index pair; both values are embedded in
            ' single quotes, so they are compared as text.
            foundRow = outPackingDs.Tables(0).Select("PR_OL_INDEX = '" & ListIndex & "' AND PR_OD_INDEX_CHILD = '" & DetailIndex & "'")
            ' Because dr is passed ByRef, the caller's row variable becomes Nothing on no match,
            ' so callers must test it before reading columns.
            If foundRow.Length = 0 Then
                dr = Nothing
                Exit Sub
            End If
            ' When several packing rows share the same index pair, only the first row returned by
            ' Select is handed back.
            dr = foundRow(0)
        Catch ex As Exception
            ' Rethrows unchanged so the caller sees the original exception type and stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' 特定の行番号に紐づく異なるPackingデータを取得
    ''' </summary>
    ''' <param name="ListIndex"></param>
    ''' <param name="DetailIndex"></param>
    ''' <param name="targetDelvCD"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetPackManageNoList_ALVOFEN(ByVal ListIndex As String,
                                        ByVal DetailIndex As String,
                                        ByVal targetDelvCD As String) As ArrayList
        Try
            Dim foundRow() As DataRow = Nothing
            Dim list As New ArrayList
            Dim packNo As String = String.Empty
            Dim shipDate As String = String.Empty
            Dim cnvDs As New IT2CommonLib.ClsFuncDataSet
            ' Reads the form-level OutPackingDs rather than a parameter, keeps only rows for the
            ' given index pair and final delivery code that have a package number, and sorts them
            ' by PI_PACKING_MGR_NO so the list comes out in ascending order of that column.
            foundRow = OutPackingDs.Tables(0).Select("PR_OL_INDEX = '" & ListIndex & "' AND PR_OD_INDEX_CHILD = '" & DetailIndex & "' AND POD_FINL_DELV_CD = '" & targetDelvCD & "' AND PI_PACKAGE_NUMBER IS NOT NULL", "PI_PACKING_MGR_NO")
            If foundRow.Length = 0 Then
                ' Returns Nothing, not an empty list, when nothing matches, so callers must test
                ' for Nothing before iterating.
                Return Nothing
            End If
            For Each dr As DataRow In foundRow
                packNo = cnvDs.DB2String(dr.Item("PI_PACKING_MGR_NO"))
                ' Rows with the same management number are collapsed; for example sorted numbers
                ' A, A, B yield the list A, B.
                If Not list.Contains(packNo) Then
                    list.Add(packNo)
                End If
            Next
            Return list
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' 特定の伝票包括、伝票枝番の１行毎の一覧情報（Hashtable）を取得する。
    ''' </summary>
    ''' <param name="dr">参照行</param>
    ''' <param name="packDr">参照するパッキング行</param>
    ''' <returns></returns>
    ''' <remarks>パッキング情報を合わせた一覧を取得する</remarks>
    Private Function GetIndexList_ALVOFEN(ByVal dr As DataRow, ByVal packDr As DataRow) As IT2CommonLib.IT2EXHashTable
        Try
            Dim selWhere As String = String.Empty
            Dim cnvDs As New IT2CommonLib.ClsFuncDataSet
            Dim ListIndex As String = String.Empty
            Dim DetailIndex As String = String.Empty
            Dim retList As New IT2CommonLib.IT2EXHashTable

            Dim packRow As DataRow = Nothing

            'センター発注単位で、出荷日単位、出荷梱数単位、納品先単位で見る。
            selWhere = "POL_USER_CD = '" & cnvDs.DB2String(dr.Item("POL_USER_CD")) & "' "
            ' For each direct-delivery field an empty converted value switches the clause to IS
            ' NULL, so rows whose column is NULL are matched instead of being compared with an
            ' empty string.
            If cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_CD")) <> String.Empty Then
                selWhere = selWhere & "AND POL_DIRCT_DELV_CD = '" & cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_CD")) & "' "
            Else
                selWhere = selWhere & "AND POL_DIRCT_DELV_CD IS NULL "
            End If
            If cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_GLN")) <> String.Empty Then
                selWhere = selWhere & "AND POL_DIRCT_DELV_GLN = '" & cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_GLN")) & "' "
            Else
                selWhere = selWhere & "AND POL_DIRCT_DELV_GLN IS NULL "
            End If
            If cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_DATE")) <> String.Empty Then
                selWhere = selWhere & "AND POL_DIRCT_DELV_DATE = '" & cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_DATE")) & "' "
            Else
                selWhere = selWhere & "AND POL_DIRCT_DELV_DATE IS NULL "
            End If
            If cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_KANA")) <> String.Empty Then
                selWhere = selWhere & "AND POL_DIRCT_DELV_KANA = '" & cnvDs.DB2String(dr.Item("POL_DIRCT_DELV_KANA")) & "' "
            Else
                selWhere = selWhere & "AND POL_DIRCT_DELV_KANA IS NULL "
            End If
            ' These three fields wrap the column in ISNULL(...,''), so a NULL column and an empty
            ' string both match an empty reference value.
            selWhere = selWhere & "AND ISNULL(POL_BUYER_CD, '') = '" & cnvDs.DB2String(dr.Item("POL_BUYER_CD")) & "' "
            selWhere = selWhere & "AND ISNULL(POL_BUYER_GLN, '') = '" & cnvDs.DB2String(dr.Item("POL_BUYER_GLN")) & "' "
            selWhere = selWhere & "AND ISNULL(POD_FINL_DELV_CD, '') = '" & cnvDs.DB2String(dr.Item("POD_FINL_DELV_CD")) & "' "

            ' The sort order fixes the order in which rows are examined and therefore the order of
            ' Add calls on retList.
            Dim sels() As DataRow = OutDs.Tables(0).Select(selWhere, "POL_USER_CD,POL_DIRCT_DELV_CD,POL_DIRCT_DELV_GLN,PI_SHIP_DATE,PI_PACKING_SUM,POL_BUYER_CD,POL_BUYER_GLN,POD_FINL_DELV_CD,POL_ORDER_DATE,POL_FINL_DELV_DATE,POD_LABEL_FREE_NAME,POD_DELV_LINE_NO")

            For Each row As DataRow In sels
                ' Both index values are read from every matched row and serve as the key parts and
                ' as the stored values.
                ListIndex = cnvDs.DB2String(row.Item("POL_INDEX"))
                DetailIndex = cnvDs.DB2String(row.Item("POD_INDEX_CHILD"))

                'パックに紐づく各データを取得
                GetPackingInfo(packRow, OutPackingDs, ListIndex)

                ' A row is kept only when its packing row has the same ship date, packing sum and
                ' FAX value as packDr; all three are compared as converted strings.
                If cnvDs.DB2String(packDr.Item("PI_SHIP_DATE")) = cnvDs.DB2String(packRow.Item("PI_SHIP_DATE")) Then
                    If cnvDs.DB2String(packDr.Item("PI_PACKING_SUM")) = cnvDs.DB2String(packRow.Item("PI_PACKING_SUM")) Then
                        If cnvDs.DB2String(packDr.Item("PI_FAX")) = cnvDs.DB2String(packRow.Item("PI_FAX")) Then
                            '既に登録済みのキーは登録しない
                            If Not retList.ContainsKey(ListIndex & vbTab & DetailIndex) Then
                                ' The key joins the two indexes with a tab, e.g. ListIndex 12 and
                                ' DetailIndex 3 give 12, tab, 3, and the two indexes are also
                                ' passed separately.
                                retList.Add(ListIndex & vbTab & DetailIndex, ListIndex, DetailIndex)
                            End If
                        End If
                    End If
                End If
                ' Cleared after each row so the next iteration does not start with the previous
                ' row's packing data.
                packRow = Nothing
                GC.Collect()
            Next
            GC.Collect()

            ' Holds every matched row whose packing attributes equal those of packDr, with
            ' duplicate index pairs stored once.
            Return retList
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "出荷送信データチェック"
    ''' <summary>
    ''' Returns True when at least one field error was found, after writing the error file and
    ''' showing a message; False means every row passed.
    ''' </summary>
    Private Function GalrovikShipDataCheck() As Boolean
        Try
            Dim writer As StreamWriter
            Dim ErrList As New ArrayList

            Dim cnvDs As New IT2CommonLib.ClsFuncDataSet
            Dim traderCD As String = String.Empty
            Dim ErrFlg As Boolean = False
            Dim StrCheckVal As String = String.Empty
            Dim curListIndex As String = String.Empty
            Dim oldListIndex As String = String.Empty
            Dim orderCateg As String = String.Empty
            Dim errPreLineInfo As String = String.Empty

            ' The file name carries the current time to the second, so runs in different seconds
            ' get different names.
            Dim Temp As String = "GALROVIK_DATA_ERROR_"
            Dim FileName As String = String.Empty
            FileName = Temp & Now.ToString("yyyyMMddHHmmss") & ".txt"
            Dim FileOut As String = Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            FileOut = Path.Combine(FileOut, FileName)
            ' For this chain code the file prefix changes; the same code also switches the seller
            ' code length to 6 digits and enables the trade-type check below.
            If info.CHAIN_CODE = "4540438500063" Then
                Temp = "TORLEREN_DATA_ERROR_"
                FileName = Temp & Now.ToString("yyyyMMddHHmmss") & ".txt"
                FileOut = Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop), FileName)
            End If

            ' Rows are checked in table order; header fields are checked only when OL_INDEX
            ' differs from the previous row, so one slip's header errors are reported once only if
            ' its rows are contiguous.
            For Each row As DataRow In OutDs.Tables(0).Rows()
                'チェックは伝票包括ごと
                curListIndex = cnvDs.DB2String(row.Item("OL_INDEX"))
                traderCD = cnvDs.DB2String(row.Item("OL_TRADE_NUMBER"))
                orderCateg = cnvDs.DB2String(row.Item("OL_MAKING_ORIGIN"))
                ' The prefix is rebuilt for every row; OL_MAKING_ORIGIN values 0, 1 and 2 select a
                ' source label, and any other value leaves only the trade number part.
                errPreLineInfo = String.Empty
                If orderCateg = "0" Then
                    errPreLineInfo = "[オンライン受注データ] "
                ElseIf orderCateg = "1" Then
                    errPreLineInfo = "[電話受注入力データ]　 "
                ElseIf orderCateg = "2" Then
                    errPreLineInfo = "[ファイル入力データ]　 "
                End If
                errPreLineInfo = errPreLineInfo & "取引番号[" & traderCD & "] "
                ' oldListIndex starts empty, so a first row whose OL_INDEX is also empty skips the
                ' header checks.
                If oldListIndex <> curListIndex Then
                    '必須チェック
                    'デフォルト値よって、カットすることもあるため'2011/09/13
                    StrCheckVal = cnvDs.DB2String(row.Item("OL_DIRCT_DELV_CD"))
                    If StrCheckVal = "" Then
                        ErrList.Add(errPreLineInfo & "[直接納品先コード]は必須項目です。値を設定してください。" &
                                    "◆現在設定されている値：空")
                        ErrFlg = True
                    Else
                        '桁数チェック
                        If LengthCheck(StrCheckVal, 4) = False AndAlso LengthCheck(StrCheckVal, 5) = False Then
                            ErrList.Add(errPreLineInfo & "[直接納品先コード]には4桁または5桁で値を設定してください。" &
                                        "◆現在設定されている値：[" & StrCheckVal & "]")
                            ErrFlg = True
                        End If
                        '値チェック
                        If Not AllZeroCheck(StrCheckVal, StrCheckVal.Length) Then
                            ErrList.Add(errPreLineInfo & "[直接納品先コード]には[" & StrCheckVal & "]以外の値を設定してください。" &
                                        "◆現在設定されている値：[" & StrCheckVal & "]")
                            ErrFlg = True
                        End If
                    End If
                    '通常の納品注文書
                    If orderCateg <> "0" Then
                        '陳列場所コード(店番)
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_DISP_SPACE_CD"))
                        If StrCheckVal = "" Then
                            ErrList.Add(errPreLineInfo & "[陳列場所コード]は必須項目です。値を設定してください。" &
                                        "◆現在設定されている値：空")
                            ErrFlg = True
                        Else
                            '桁数チェック
                            If LengthCheck(StrCheckVal, 4, "<") = False Then
                                ErrList.Add(errPreLineInfo & "[陳列場所コード]には4桁以上で値を設定してください。" &
                                            "◆現在設定されている値：[" & StrCheckVal & "]")
                                ErrFlg = True
                            End If
                            '値チェック
                            If Not AllZeroCheck(StrCheckVal, 4) Then
                                ErrList.Add(errPreLineInfo & "[陳列場所コード]には先頭4桁に[0000]以外の値を設定してください。" &
                                            "◆現在設定されている値：[" & StrCheckVal & "]")
                                ErrFlg = True
                            End If
                        End If

                        '発注区分(部課コード)
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_ORDER_CATEG_CD"))
                        If StrCheckVal = "" Then
                            ErrList.Add(errPreLineInfo & "[発注区分]は必須項目です。値を設定してください。" &
                                        "◆現在設定されている値：空")
                            ErrFlg = True
                        Else
                            '桁数チェック
                            If LengthCheck(StrCheckVal, 2) = False Then
                                ErrList.Add(errPreLineInfo & "[発注区分]には2桁で値を設定してください。" &
                                            "◆現在設定されている値：[" & StrCheckVal & "]")
                                ErrFlg = True
                            End If
                        End If
                        '取引先コード(発注主コード) '空文字は見逃す
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_SELLER_CD"))
                        ' An empty seller code is not reported; only a non-empty value is checked
                        ' for its exact length.
                        If StrCheckVal <> "" Then
                            '桁数チェック
                            If info.CHAIN_CODE = "4540438500063" Then
                                If LengthCheck(StrCheckVal, 6) = False Then
                                    ErrList.Add(errPreLineInfo & "[取引先コード]には6桁で値を設定してください。" &
                                                "◆現在設定されている値：[" & StrCheckVal & "]")
                                    ErrFlg = True
                                End If
                            Else
                                If LengthCheck(StrCheckVal, 5) = False Then
                                    ErrList.Add(errPreLineInfo & "[取引先コード]には5桁で値を設定してください。" &
                                                "◆現在設定されている値：[" & StrCheckVal & "]")
                                    ErrFlg = True
                                End If
                            End If
                        End If
                        '納品先コード(最終納品先コード)'空文字は見逃す
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_FINL_DELV_CD"))
                        If StrCheckVal <> "" Then
                            '桁数チェック
                            If LengthCheck(StrCheckVal, 4) = False AndAlso LengthCheck(StrCheckVal, 5) = False Then
                                ErrList.Add(errPreLineInfo & "[最終納品先コード]には4桁または5桁で値を設定してください。" &
                                            "◆現在設定されている値：[" & StrCheckVal & "]")
                                ErrFlg = True
                            End If
                        End If
                        '大分類コード(商品分類（中）)'空文字は見逃す
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_SUB_MAJOR_CATEG"))
                        If StrCheckVal <> "" Then
                            '桁数チェック
                            If LengthCheck(StrCheckVal, 3) = False Then
                                ErrList.Add(errPreLineInfo & "[商品分類（中）]には3桁で値を設定してください。" &
                                            "◆現在設定されている値：[" & StrCheckVal & "]")
                                ErrFlg = True
                            End If
                        End If

                        '取引番号
                        If traderCD <> "" Then
                            ' The '>' option means at most 7 characters, so an 8-character trade
                            ' number is reported.
                            If LengthCheck(traderCD, 7, ">") = False Then
                                ErrList.Add(errPreLineInfo & "[取引番号]には最大7桁で値を設定してください。" &
                                            "◆現在設定されている値：[" & traderCD & "]")
                                ErrFlg = True
                            End If
                        End If
                    End If
                    ' Runs for every source, including source 0 rows, but still only once per
                    ' OL_INDEX change.
                    If info.CHAIN_CODE = "4540438500063" Then
                        'これらの処理種別の場合、センター納品書番号は必ず設定されていること。
                        '処理種別-通常出荷(00）-通常出荷(01)、修正出荷(71)、取消出荷(73)
                        '出荷データを伴うもの
                        StrCheckVal = cnvDs.DB2String(row.Item("OL_TRADETYPE_CD"))
                        ' Only trade types 00, 01, 71 and 73 require OL_DELV_SHIP_NUMBER; every
                        ' other value, including empty, skips this check.
                        Select Case StrCheckVal
                            Case "00",
                                 "01",
                                 "71",
                                 "73"
                                StrCheckVal = cnvDs.DB2String(row.Item("OL_DELV_SHIP_NUMBER"))
                                If StrCheckVal.Equals(String.Empty) Then
                                    ErrList.Add(errPreLineInfo & "[チェックNO]（センター納品書番号）は処理種別" &
                                                "[00][01][71][73]の場合は必須項目です。値を設定してください。" &
                                                "◆現在設定されている値：空")
                                    ErrFlg = True
                                End If
                        End Select
                    End If

                End If
                ' This item check runs on every row of a non-source-0 order, not only on the first
                ' row of each slip.
                If orderCateg <> "0" Then
                    '商品コード（発注用）
                    StrCheckVal = cnvDs.DB2String(row.Item("OD_ORDER_ITEM_CD"))
                    If StrCheckVal <> "" Then
                        '桁数チェック
                        If LengthCheck(StrCheckVal, 13, ">") = False Then
                            ErrList.Add(errPreLineInfo & "[商品コード（発注用）]には最大13桁で値を設定してください。" &
                                        "◆現在設定されている値：[" & StrCheckVal & "]")
                            ErrFlg = True
                        End If
                    End If
                End If
                ' Recording the index after all checks lets the next row detect the start of a new
                ' slip.
                oldListIndex = curListIndex
            Next
            If ErrFlg Then
                ' The file is written only when at least one error was found. It uses
                ' Shift_JIS, and messages appear in the row order of OutDs.
                'フォルダがなければ作成する必要あり
                If Not Directory.Exists(Path.GetDirectoryName(FileOut)) Then Directory.CreateDirectory(Path.GetDirectoryName(FileOut))
                ' False as the second argument overwrites an existing file of the same name rather
                ' than appending to it.
                writer = New StreamWriter(FileOut, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
                writer.AutoFlush = True
                writer.WriteLine("--------------------------------------------------------------------------------------------------------------------------------------")
                writer.WriteLine("★以下に従い全データを修正後、再度、出荷送信処理を行ってください。")
                writer.WriteLine("　オンラインデータ　：取引番号別数量訂正画面で修正を行ってください。")
                writer.WriteLine("　電話受注入力データ：電話受注入力画面で修正を行ってください。")
                writer.WriteLine("　ファイル入力データ：[直接納品先コード]の修正は、受注一覧画面から対象データの詳細画面を開き行ってください。")
                writer.WriteLine("　　　　　　　　　　　上記以外の修正は行うことができませんので、対象データを電話受注入力画面にて削除後、データを作成し直してください。")
                writer.WriteLine("--------------------------------------------------------------------------------------------------------------------------------------")
                writer.WriteLine("")
                writer.WriteLine("【エラー内容】")

                ' Messages are written one per line in the order they were added.
                For i As Integer = 0 To ErrList.Count - 1
                    writer.WriteLine(ErrList.Item(i))
                Next
                ' The writer is closed before the message box appears, so the file is complete
                ' when the user opens it.
                writer.Close()
                MsgBox("出荷データに項目エラーが存在します。" & vbCrLf & "デスクトップに出力されたファイル[" _
                       & FileName & "]を参照し、データを修正してください。",
                       MsgBoxStyle.Exclamation, "出荷送信データチェックエラー")
            End If

            Return ErrFlg
        Catch ex As Exception
            ' Any failure is rewrapped as a plain Exception whose message carries the method name,
            ' original message and stack trace, so the original exception type is not kept.
            Throw New Exception("出荷データチェック時エラー[GalrovikShipDataCheck]" & vbCrLf _
                                & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 桁数チェック
    ''' </summary>
    ''' <param name="strValue">チェック対象値</param>
    ''' <param name="Leng">チェックする桁数</param>
    ''' <param name="opt">比較方法（"="：一致、">"：以下、"<"：以上）</param>
    ''' <remarks></remarks>
    Private Function LengthCheck(ByVal strValue As String, ByVal Leng As Integer, Optional ByVal opt As String = "=") As Boolean
        Dim slength As Integer
        Try
            ' Returns True when the length meets the rule chosen by opt: '=' exact, '>' at most
            ' Leng, '<' at least Leng; any other opt value passes. A Nothing value throws here and
            ' is rewrapped with the method name.
            slength = strValue.Length()
            Select Case opt
                Case "="
                    If slength <> Leng Then
                        Return False
                    End If
                Case ">"
                    ' Example with Leng 7: length 7 passes, length 8 fails.
                    If slength > Leng Then
                        '通常は範囲内で値を入れる
                        Return False
                    End If
                Case "<"
                    ' Example with Leng 4: length 3 fails, length 4 or more passes.
                    If slength < Leng Then
                        '通常は範囲内で値を入れる
                        Return False
                    End If
            End Select
            Return True
        Catch ex As Exception
            Throw New Exception("出荷データチェック時エラー[LengthCheck]" & vbCrLf _
                                & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 先頭から指定文字数が全て'0'の場合Falseを、'0'以外が一文字でもある場合Trueを戻す
    ''' </summary>
    ''' <param name="strValue">チェック対象値</param>
    ''' <param name="checkLen">チェックする文字数</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AllZeroCheck(ByVal strValue As String, ByVal checkLen As Integer) As Boolean
        Dim strChar As String
        Dim flg As Boolean = False
        Try
            ' Scans from the start and returns True at the first non-'0' character; reaching
            ' position checkLen-1 with only '0' seen returns False. Example with checkLen 4: 00012
            ' gives True at index 3, while 00001 gives False at index 3.
            For i As Integer = 0 To strValue.Length - 1
                strChar = strValue.Substring(i, 1)
                If strChar <> "0" Then
                    flg = True
                    Exit For
                Else
                    If i = checkLen - 1 Then
                        Return flg
                    End If
                End If
            Next
            ' Reached after a non-'0' character with True, or with False when the string is empty
            ' or shorter than checkLen and holds only '0' characters.
            Return flg
        Catch ex As Exception
            Throw New Exception("出荷データチェック時エラー[AllZeroCheck]" & vbCrLf _
                                & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the value is non-empty and contains at least one half-width space;
    ''' full-width spaces are not searched for.
    ''' </summary>
    Private Function HalfSpaceCheck(ByVal strTraget As String) As Boolean
        Try
            If strTraget.Equals(String.Empty) Then
                Return False
            End If

            If strTraget.IndexOf(" ") < 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Unlike the other checks, the rethrown message carries only the original message,
            ' without the stack trace.
            Throw New Exception("半角スペースチェック処理にて例外エラー発生：" & _
                                vbCrLf & ex.Message)
        End Try
    End Function
#End Region

End Class
