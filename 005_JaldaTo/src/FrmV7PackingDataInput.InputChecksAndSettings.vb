' Validates CSV rows held in memory and turns them into the form's input table, driven by
' definitions read from a settings XML. GetSettingsInfo loads the XML chosen by data ID and input
' type into Xmlds, copies its key and rule tables into the form's DataTables, and then disposes
' Xmlds. setItemLimitData loads DB-group datasets and builds ItemLimitHash, a map from each limit
' key to its list of allowed strings, which the limit checks and checkItemLimit consult.
' checkMemCsvInputData runs required, limit and attribute checks on each row, collecting messages
' in ErrAryLst and ERR_MSG. SetCSV2DataSet copies the rows, tagged with record code and line
' number, into InputFileDt in loop-key order.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports IT2EngineCall
Imports IT2CommonLib
Imports IT2InOutCtl
Imports IT2CommCtl
Imports IT2DBEngine

Partial Public Class FrmV7PackingDataInput
    Inherits FrmV7InputBase

#Region "入力チェック処理関係"
    ''' <summary>
    ''' 入力チェック処理（メモリCSV）
    ''' </summary>
    ''' <returns>True:チェック処理成功 False:チェック処理失敗</returns>
    ''' <remarks></remarks>
    Private Function checkMemCsvInputData() As Boolean

        Try

            ' Recreated on every call, it holds the zero-based indexes of failing rows; its count,
            ' not ErrAryLst, decides the result.
            MemCsvErrNoList = New ArrayList
            Dim strCsvLine() As String      'CSVファイルから順次取得し、加工するための配列
            ' The per-row checks are delegated to clsV7InputProc, which receives the row, its
            ' one-based number and ErrAryLst to add its messages to.
            Dim oCheck As New clsV7InputProc(info)

            oCheck.strDataID = Me.strDataID


            ' A missing in-memory CSV is reported as an input-file error rather than treated as
            ' zero rows.
            If IsNothing(MemCsv) Then
                ERR_MSG = "入力されたファイルが正しくありません"
                Return False
            End If

            ' Checks run in the order required, limit, attribute; the first failure records the
            ' row and skips the rest for that row, so a row that fails the required check is never
            ' limit- or attribute-checked, while later rows are still checked.
            For intGyo As Integer = 0 To (MemCsv.Count - 1)

                ' 一行分のCSVデータを取得する
                strCsvLine = MemCsv(intGyo)

                '必須チェック
                If (Not oCheck.MustItemCheck(ixml, MustCheckAryLst, strCsvLine, intGyo + 1, ErrAryLst, intInputType)) Then
                    MemCsvErrNoList.Add(intGyo)
                    Continue For
                End If

                '入力値制限チェック
                If (Not oCheck.LimitItemCheck(ixml, LimitCheckAryLst, ItemLimitHash, strCsvLine, intGyo + 1, ErrAryLst, intInputType)) Then
                    MemCsvErrNoList.Add(intGyo)
                    Continue For
                End If

                '属性チェック
                If (Not oCheck.AttributeCheck(ixml, ItemInfoDrAry, strCsvLine, intGyo + 1, ErrAryLst, intInputType)) Then
                    MemCsvErrNoList.Add(intGyo)
                    Continue For
                End If

            Next

            'エラー情報出力
            If (MemCsvErrNoList.Count > 0) Then
                ' ErrAryLst is not cleared here, so messages already in it are output too; each is
                ' appended to ERR_MSG, which is extended rather than replaced.
                For Each strErrLine As String In ErrAryLst
                    ERR_MSG &= strErrLine & vbCrLf
                Next
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Any exception is rethrown with the method name in front and the original stack trace
            ' in the message text.
            Throw New Exception("checkMemCsvInputData:" & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function

#Region "入力チェック使わないもの"

    ''' <summary>
    ''' 入力データの必須チェック
    ''' </summary>
    ''' <param name="paraCSVAry">入力データ</param>
    ''' <param name="paraDataCount">データカウント</param>
    ''' <returns>チェック結果、True:必須入力OK、False:NG</returns>
    ''' <remarks></remarks>
    Private Function InputDataCheck(ByRef paraCSVAry() As String, ByVal paraDataCount As Integer) As Boolean

        ' Starts as True and turns False at the first empty required column, but the loop keeps
        ' going so every missing item gets its own message.
        Dim bolFunctionRtn As Boolean = True    'リターンコード

        Try

            For intCheckCount As Integer = 0 To MustCheckAryLst.Count - 1

                ' MustCheckAryLst holds one-based column numbers, hence the minus one; for example
                ' number 3 reads paraCSVAry(2). A Nothing element also compares equal to
                ' String.Empty in Visual Basic, so it counts as missing.
                If paraCSVAry(CInt(MustCheckAryLst(intCheckCount)) - 1) = String.Empty Then

                    ' Because the array is passed ByRef and edited in place, the caller's row
                    ' holds c_NO_VALUE in each missing column after the call.
                    paraCSVAry(CInt(MustCheckAryLst(intCheckCount)) - 1) = c_NO_VALUE

                    bolFunctionRtn = False

                    '項目定義情報取得用DataRow
                    Dim drGetDef As DataRow = Nothing

                    '入力用定義XMLの値取得用 
                    ixml.getColumnDataRow(drGetDef, CInt(MustCheckAryLst(intCheckCount)))

                    '項目定義によるエラーメッセージ出力
                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(drGetDef) & "は必須項目です")

                End If

            Next

            Return bolFunctionRtn

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 入力データの入力値制限チェック
    ''' </summary>
    ''' <param name="paraCSVAry">入力データ</param>
    ''' <param name="paraDataCount">データカウント</param>
    ''' <returns>True:入力値制限OK False:入力値制限NG</returns>
    ''' <remarks></remarks>
    Private Function InputLimitCheck(ByRef paraCSVAry() As String, ByVal paraDataCount As Integer) As Boolean

        Try
            Dim strInputVal As String
            Dim strLimitKey As String

            '項目定義情報取得用DataRow
            Dim drGetDef As DataRow = Nothing

            ' Unlike the required check, this stops at the first item whose value is not in its
            ' allowed list, so a row reports at most one limit message.
            For i As Integer = 0 To LimitCheckAryLst.Count - 1

                strInputVal = paraCSVAry(CInt(LimitCheckAryLst(i)) - 1)

                '項目定義用DataRow取得
                If Not ixml.getColumnDataRow(drGetDef, LimitCheckAryLst(i)) Then
                    Throw New Exception("入力制限処理にて該当の定義が見つかりませんでした")
                End If

                strLimitKey = ixml.getItemLimitKey(drGetDef)

                'ItemLimit取得確認
                If checkItemLimit(strLimitKey, strInputVal) = False Then
                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(drGetDef) & "の入力値が一致していません")
                    Return False
                End If

            Next

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 入力データ属性チェック
    ''' </summary>
    ''' <param name="paraCSVAry">入力データ</param>
    ''' <param name="paraDataCount">データカウント</param>
    ''' <returns>解析OK:True, 解析NG:False</returns>
    ''' <remarks>コンソールから入力された属性チェック処理を行う</remarks>
    Private Function InputAttributeCheck(ByRef paraCSVAry() As String, ByVal paraDataCount As Integer) As Boolean

        Try
            Dim intFileColNoOrg As Integer      'レコードの番号
            Dim intItemAttribute As Integer     'レコードの属性
            Dim intLength As Integer            'レコードの有効桁数
            Dim strItemValue As String          '解析対象値
            Dim intUserUsed As Integer
            ' This local holds each item's own input type from the definition and hides the
            ' form-level intInputType inside this method.
            Dim intInputType As Integer = 0

            For intAttributeCheckCount As Integer = 0 To ItemInfoDrAry.Length - 1

                intInputType = ixml.getInputType(ItemInfoDrAry(intAttributeCheckCount))
                intUserUsed = ixml.getUserUsed(ItemInfoDrAry(intAttributeCheckCount))
                ' getCSVno is one-based, like the numbers in MustCheckAryLst.
                intFileColNoOrg = ixml.getCSVno(ItemInfoDrAry(intAttributeCheckCount))

                '固定値設定なら終了
                If intInputType = 1 Then
                    ' A fixed-value item has no CSV column to check; the items after it are still
                    ' checked.
                    Continue For
                End If

                ' Items whose user-used value is 0 are not validated; any other value makes the
                ' item checked.
                If intUserUsed = 0 Then
                    Continue For
                Else
                    intItemAttribute = ixml.getItemAttribute(ItemInfoDrAry(intAttributeCheckCount))
                    intLength = ixml.getItemMaxLength(ItemInfoDrAry(intAttributeCheckCount))
                    'CSVファイル項目名称をキーとしてデータを取得
                    strItemValue = paraCSVAry(intFileColNoOrg - 1)

                    ' A Nothing value is skipped without error for every attribute, while an empty
                    ' string still goes through the attribute rules below.
                    If IsNothing(strItemValue) Then Continue For

                    'レコードの属性の型別にチェック
                    Select Case intItemAttribute
                        ' Attribute 1 is numeric; an empty value is allowed.
                        Case 1
                            '数字および小数点のみ
                            If strItemValue <> String.Empty Then
                                If Not IsNumeric(strItemValue) Then
                                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "に数値以外の値が入力されました")
                                    Return False
                                End If
                                '全角が入っていた場合はエラー
                                For i As Integer = 0 To strItemValue.Length - 1
                                    ' Each character is measured in Shift-JIS; full-width
                                    ' characters take two bytes there and are rejected, while
                                    ' single-byte characters such as half-width katakana pass.
                                    If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(strItemValue.Substring(i, 1)) > 1 Then
                                        ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "に全角文字が入力されました")
                                        Return False
                                    End If
                                Next

                                '入力文字列を正規化
                                strItemValue = Format(CDec(strItemValue), "##############0.#####")
                                ' Format with up to five optional decimals drops trailing zeros
                                ' and rounds further decimals; removing the point leaves the digit
                                ' count. For example 12.50 becomes 12.5 and then 125, three
                                ' digits, and -1.5 becomes -15, where the sign also counts toward
                                ' intLength.
                                strItemValue = strItemValue.Replace(".", "")

                                '有効桁数チェックのためここでチェック
                                If strItemValue.Length > intLength Then
                                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "が最大入力桁数を超えています。最大" & intLength & "桁です。")
                                    Return False
                                End If
                            End If
                        ' Attribute 2 accepts any text CDate can parse; an empty string cannot be
                        ' parsed, so unlike attributes 1 and 9 an empty value fails here.
                        Case 2
                            '日付
                            Try
                                Dim dtCheck As Date = CDate(strItemValue)
                            Catch ex As Exception
                                ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "の入力日付が正しくありません")
                                Return False
                            End Try

                        ' Attribute 9 is a numeric date written as YYYYMMDD; an empty value is
                        ' allowed.
                        Case 9
                            If strItemValue <> String.Empty Then
                                If Not IsNumeric(strItemValue) Then
                                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "の入力日付が正しくありません")
                                    Return False
                                Else
                                    ' With Option Strict Off this compares the string with 0
                                    ' numerically, so a zero such as 0 or 00000000 is accepted as
                                    ' no date and not parsed.
                                    If strItemValue <> 0 Then
                                        Try
                                            ' Only an eight-character value is reshaped into
                                            ' YYYY/MM/DD for CDate; any other length is reported
                                            ' as a format error.
                                            If strItemValue.Length = 8 Then
                                                strItemValue = strItemValue.Substring(0, 4) & "/" & strItemValue.Substring(4, 2) & "/" & strItemValue.Substring(6, 2)
                                            Else
                                                ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "の入力形式が[YYYYMMDD]形式ではありません")
                                                Return False
                                            End If
                                            '全角が入っていた場合はエラー
                                            For i As Integer = 0 To strItemValue.Length - 1
                                                ' This full-width check runs after the slashes are
                                                ' inserted; they are single-byte and do not affect
                                                ' it.
                                                If System.Text.Encoding.GetEncoding("Shift-JIS").GetByteCount(strItemValue.Substring(i, 1)) > 1 Then
                                                    ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "に全角文字が入力されました")
                                                    Return False
                                                End If
                                            Next

                                            ' CDate rejects impossible dates such as a thirteenth
                                            ' month, which the catch below reports as an invalid
                                            ' date.
                                            Dim dtCheck As Date = CDate(strItemValue)
                                        Catch ex As Exception
                                            ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "の入力日付が正しくありません")
                                            Return False
                                        End Try
                                    End If
                                End If
                            End If

                        ' Other attributes are treated as text and limited by character count, not
                        ' bytes, so a full-width character counts as one.
                        Case Else

                            '文字列最大文字チェック
                            If strItemValue.Length > intLength Then
                                ErrAryLst.Add(paraDataCount.ToString() & "行目:" & ixml.getItemName(ItemInfoDrAry(intAttributeCheckCount)) & "が最大文字数を超えています。最大" & intLength & "文字です。")
                                Return False
                            End If

                    End Select

                End If

            Next

        Catch ex As Exception
            ' Unexpected exceptions are rethrown with the one-based row number so the failing line
            ' can be found.
            Throw New Exception(paraDataCount.ToString() & "行目で想定外エラー" & vbCrLf & ex.Message & ex.StackTrace)
        End Try

        ' Reached only when every defined item passed or was skipped.
        Return True

    End Function
#End Region

#End Region

#Region "入力制限取得方法変更"
#Region "入力制限取得処理"
    ''' <summary>
    ''' 入力制限DBグループから取得する列をすべて設定する
    ''' </summary>
    ''' <returns>処理結果、True:設定成功、False:設定失敗</returns>
    ''' <remarks></remarks>
    Private Function setGroupDBDataset() As Boolean

        Dim aryDr() As DataRow = Nothing


        Try

            Dim MyEngine As clsBaseEngine
            Dim drSql As DataRow
            Dim colDB As New IT2EXHashTable
            Dim colSql As New IT2EXHashTable
            Dim strSQL As String
            Dim ds As New DataSet
            Dim bolBeginFlg As Boolean = True

            ' Recreated on every call; it stays an empty table rather than Nothing when no DB
            ' group is defined, so getLimitKey can still look groups up in it.
            ItemLimitDBDsHash = New Hashtable

            'DBグループ情報が存在しなければ処理完了
            If ixml.getLimitDBGroupAry(aryDr) = False Then Return True

            For i As Integer = 0 To aryDr.Length - 1

                colDB = New IT2EXHashTable

                ' The engine is looked up by the name in the group definition; an unregistered
                ' name yields Nothing and is thrown as a configuration error.
                MyEngine = DBEctl.getEngine(ixml.getLimitDBEngine(aryDr(i)))

                ' *** NULLのときは、コントロール設定がされていないためエラー ***
                If IsNothing(MyEngine) Then
                    Throw New IT2InOutCtl.IT2InOutException(ixml.getLimitDBEngine(aryDr(i)) & "のDBエンジンがDBエンジンコントロールに設定されていません")
                End If


                ' *** エンジン開始 もしくは 既に開始状態(trueが返ってくる) ***
                If MyEngine.engineStatus() = False Then

                    ' An engine that is not running is started here and marked with bolBeginFlg,
                    ' so that only engines this method started are stopped again, on success and
                    ' on every error path below; an engine already running is left running.
                    If MyEngine.engineStart(True) = False Then
                        Throw New IT2InOutCtl.IT2InOutException(MyEngine.ERR_MSG)
                    End If

                    bolBeginFlg = True

                Else

                    bolBeginFlg = False

                End If

                ' *** SQL文生成 ***
                drSql = Nothing

                ' makeDataRowSelect looks up the SQL definition by its ID; both a False return and
                ' a Nothing row end the load with the engine's message.
                If MyEngine.makeDataRowSelect(drSql, ixml.getLimitDBSQLID(aryDr(i))) = False Then
                    If bolBeginFlg = True Then
                        MyEngine.engineStop()
                    End If
                    Throw New IT2InOutCtl.IT2InOutException(MyEngine.ERR_MSG)
                End If

                If IsNothing(drSql) Then
                    If bolBeginFlg = True Then
                        MyEngine.engineStop()
                    End If
                    Throw New IT2InOutCtl.IT2InOutException(MyEngine.ERR_MSG)
                End If

                Dim drSqlXml As New clsSqlXml
                Dim sqlEdit As New clsSQLEdit
                Dim strTable As String = drSqlXml.getTableName(drSql)

                ' With the chain flag set, the chain-code column of the target table is bound to
                ' the form's strChainCode as a condition.
                If ixml.getLimitChainWhere(aryDr(i)) = True Then
                    colDB.Add(MyEngine.getChainCodeDBColumn(strTable), Me.strChainCode)
                End If

                ' When only the user flag is set, the conditional overload is still used, but
                ' colDB holds no chain entry from this method.
                If ixml.getLimitChainWhere(aryDr(i)) = True Or ixml.getLimitUserWhere(aryDr(i)) = True Then
                    strSQL = sqlEdit.makeSQLSelect(drSql, colDB, colSql)
                Else
                    strSQL = sqlEdit.makeSQLSelect(drSql)
                End If

                drSql = Nothing

                ' An empty SQL string is treated as a build failure.
                If strSQL = String.Empty Then

                    If bolBeginFlg = True Then
                        MyEngine.engineStop()
                    End If
                    Throw New IT2InOutCtl.IT2InOutException(MyEngine.ERR_MSG)
                End If

                If MyEngine.getDataDataSet(ds, strTable, strSQL) = False Then
                    If bolBeginFlg = True Then
                        MyEngine.engineStop()
                    End If
                    Throw New IT2InOutCtl.IT2InOutException(MyEngine.ERR_MSG)
                End If

                ' Results are keyed by group name; Hashtable.Add throws if two groups share a
                ' name.
                ItemLimitDBDsHash.Add(ixml.getLimitGroupName(aryDr(i)), ds)

                ' The hashtable keeps its own reference to the dataset, so clearing the local
                ' leaves the stored one intact.
                ds = Nothing

                If bolBeginFlg = True Then
                    MyEngine.engineStop()
                End If

            Next

            ds = Nothing

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' 入力制限キーリストを作成する
    ''' </summary>
    ''' <returns>処理終了コード True:成功</returns>
    ''' <remarks>各入力制限キー名をキーとし、値リスト(ArrayList）にてHashTableを作成する</remarks>
    Private Function getLimitKey() As Boolean

        Dim aryDr() As DataRow = Nothing

        Try
            Dim strItemLimitKey As String
            Dim intItemLimitType As Integer
            Dim aryItemLimit As New ArrayList

            'Item_limit取得失敗。終了
            If ixml.getLimitList(aryDr) = False Then Return False

            ' Rebuilt from scratch on each call that finds a limit list; when none is found the
            ' method returns False before this line and the previous ItemLimitHash stays.
            ItemLimitHash = New Hashtable()

            '複数で取得されてきた場合を考慮しループにて処理
            For i As Integer = 0 To aryDr.Length - 1

                'Item_limit毎にArrayList作成
                aryItemLimit = New ArrayList

                'ItemLimitキー名取得
                strItemLimitKey = ixml.getLimitKey(aryDr(i))
                intItemLimitType = ixml.getLimitType(aryDr(i))

                'ItemLimitキー名重複チェック
                If ItemLimitHash.Contains(strItemLimitKey) Then
                    ' Duplicate keys are rejected before any list is built for them.
                    Throw New IT2InOutException("ItemLimitのキーが重複して設定されています")
                End If

                ' Types 0, 1 and 2 fill the list; any other type leaves it empty, so
                ' checkItemLimit then rejects every value for that key.
                Select Case intItemLimitType

                    '固定値
                    Case 0

                        ' Type 0 gives a one-element list holding the fixed value.
                        aryItemLimit.Add(ixml.getLimitFixedValue(aryDr(i)))

                    'DBグループ取得
                    Case 1

                        Dim strDBGroupName As String = ixml.getLimitDBGroup(aryDr(i))
                        Dim strDBGroupColumn As String = ixml.getLimitDBColumn(aryDr(i))

                        '設定されてるグループDB以外が指定されてたらエラー
                        If ItemLimitDBDsHash.Contains(strDBGroupName) Then
                            ' Select with an empty filter returns every row of the group's first
                            ' table; each value of the chosen column is stored through
                            ' Convert.ToString, so DBNull becomes an empty string and numbers
                            ' become their default text.
                            Dim DatRow() As DataRow = CType(ItemLimitDBDsHash(strDBGroupName), DataSet).Tables(0).Select("")
                            For iCount As Integer = 0 To DatRow.Length - 1
                                aryItemLimit.Add(Convert.ToString(DatRow(iCount).Item(strDBGroupColumn)))
                            Next
                        Else
                            ' A group name with no loaded dataset is a configuration error.
                            Throw New IT2InOutCtl.IT2InOutException("ItemLimitに使用していないDBグループ名が使用されています")
                        End If


                    'XML取得
                    Case 2
                        'XMLよりコードリストを取得する。
                        Dim strXMLFileName As String = ixml.getLimitXmlFile(aryDr(i))
                        Dim strXMLCodeListKeyName As String = ixml.getLimitXmlKey(aryDr(i))

                        ' The code-list file name is resolved against the form's XML directory.
                        Dim uCodeList As New IT2CommonLib.clsCodeListXml(System.IO.Path.Combine(Me.strXmlDir, strXMLFileName))

                        If (Not uCodeList.initCodeList()) Then
                            Throw New IT2InOutCtl.IT2InOutException(uCodeList.ERR_MSG)
                        End If
                        aryItemLimit.AddRange(uCodeList.getCodeList(strXMLCodeListKeyName, False))

                        uCodeList = Nothing

                End Select

                ItemLimitHash.Add(strItemLimitKey, aryItemLimit)

            Next

            ' The DB datasets are released once their values are copied, so setGroupDBDataset must
            ' run again before another call to this method that meets a type-1 limit.
            ItemLimitDBDsHash = Nothing

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' DB・XML各種データから入力値制限取得
    ''' </summary>
    ''' <returns>True：正常 False処理失敗</returns>
    ''' <remarks></remarks>
    Private Function setItemLimitData() As Boolean

        ' The DB groups must be loaded first, because type-1 limits read their values from
        ' ItemLimitDBDsHash. With no DB group defined, the limit keys are still built from the
        ' other limit types.
        Try
            'DBグループデータセット作成
            If setGroupDBDataset() = False Then Return False

            'DB・XML各種データから入力値制限取得
            If getLimitKey() = False Then Return False

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#End Region


#Region "その他ユーザメソッド"
    ''' <summary>
    ''' 入力制限キーに入力値に一致する値が含まれているか否かをチェックする
    ''' </summary>
    ''' <param name="strLimitKey">入力制限キー</param>
    ''' <param name="strValue">入力値</param>
    ''' <returns>True:一致する値が存在する False:一致する値が存在しない</returns>
    ''' <remarks></remarks>
    Private Function checkItemLimit(ByVal strLimitKey As String, ByVal strValue As String) As Boolean


        Try

            'ItemLimitのキー値チェック
            If Not IsNothing(ItemLimitHash) Then
                ' An unknown key throws instead of returning False, so a definition that names an
                ' absent limit key stops processing.
                If Not ItemLimitHash.Contains(strLimitKey) Then
                    Throw New IT2InOutException("設定されていない入力制限キーが指定されました")
                Else
                    '入力値制限チェック
                    Dim aryLimitkey As New ArrayList
                    aryLimitkey = DirectCast(ItemLimitHash(strLimitKey), ArrayList)
                    ' ArrayList.Contains compares with Equals, so a value matches only an entry of
                    ' type String with exactly the same text. Case and surrounding spaces count;
                    ' DB values are stored as their string form.
                    If aryLimitkey.Contains(strValue) = True Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End If

            ' When ItemLimitHash was never built, every value passes.
            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "入力CSV項目DataSetへの設定処理"
    ''' <summary>
    ''' 入力CSV項目DataSetへの設定処理（メモリCSV）
    ''' </summary>
    ''' <returns>True:データセット化処理(メモリCSV)成功 False:データセット化処理(メモリ)失敗</returns>
    ''' <remarks></remarks>
    Private Function SetCSV2DataSet() As Boolean

        Try
            Dim strCsvLine() As String      'CSVファイルから順次取得し、加工するための配列
            Dim _alyWorkCol As New ArrayList    '各種処理時に使用する列順格納用配列
            Dim _drWorkColRow As DataRow = Nothing

            Dim dt As DataTable
            dt = New DataTable()

            'xmlからループごとのレコードコードの情報を取得する
            Dim strRecCd As String = c_REC_CODE


            'レコード出力順のレコード定義データロウを取得する
            _alyWorkCol = ixml.getUserSetCsvNo()

            ' _alyWorkCol lists one-based CSV column numbers in the user's file order, so
            ' InputFileDt gets one String column per used item, named by item name, in that order.
            For intGyo As Integer = 0 To _alyWorkCol.Count - 1
                ' 項目列定義取得（_alyWorkCol(3)ならばファイル構成の3番目の列）
                ixml.getColumnDataRow(_drWorkColRow, CInt(_alyWorkCol(intGyo)))

                '入力データテーブルのカラム名を項目名に設定する
                Dim strColName As String = ixml.getItemName(_drWorkColRow)
                ' Columns are added to the existing InputFileDt, so it must not already hold these
                ' names; a second call on the same table fails on duplicate names.
                InputFileDt.Columns.Add(New DataColumn(strColName, GetType(String)))
            Next

            ' dt starts as a copy of that schema so CSV values land in the same positions, then
            ' gains work columns that InputFileDt does not have.
            dt = InputFileDt.Clone()

            'DBに登録する項目の列をdtに追加する（XMLで定義されているCSVへの列追加、ダミーを含む）
            Dim drLoopCol() As DataRow
            ' Loop keys of record code 1 get a DB-named column in dt to hold their copied values
            ' and to sort on.
            drLoopCol = DtLoopKeyInfo.Select("REC_CODE = '1'")
            For i As Integer = 0 To drLoopCol.Length - 1
                Dim drCol As DataRow = drLoopCol(i)
                dt.Columns.Add(New DataColumn(GetStringItem(drCol(c_DB_COL_NAME)), GetType(String)))
            Next

            'レコードコード列の生成
            dt.Columns.Add(New DataColumn(strRecCd, GetType(Integer)))

            '行データ格納用
            dt.Columns.Add(New DataColumn(INPUT_ROW, GetType(Integer)))
            ' INPUT_ROW is added to both tables after the clone, so it is the only work column
            ' that survives the import at the end.
            InputFileDt.Columns.Add(New DataColumn(INPUT_ROW, GetType(Integer)))

            ' One-based line counter matching the numbering used in error messages.
            Dim intRow As Integer = 1

            For intGyo As Integer = 0 To MemCsv.Count - 1
                ' 一行分のCSVデータを取得する
                strCsvLine = MemCsv(intGyo)

                ' 新しい列を生成
                Dim drNew As DataRow = dt.NewRow()
                Dim intRecCode As Integer = 0

                ' ItemArray fills columns from the first one in order; a line with more fields
                ' than dt has columns throws, and a shorter one leaves the remaining columns at
                ' their defaults.
                drNew.ItemArray = strCsvLine

                '入力ファイルの構成チェック
                If DataOrganizeCheck(drNew, intRow, intRecCode) = False Then
                    If ERR_MSG <> String.Empty Then
                        ERR_MSG = "データ構成に不備があるため、入力処理は中止します。" & vbCrLf & ERR_MSG
                    End If
                    Return False
                End If

                'LoopKeyのチェック
                Dim drLoopKey() As DataRow
                ' Each loop key for this row's record code copies the value of its item column
                ' into its DB column, so rows of different record codes can be sorted on shared
                ' columns.
                drLoopKey = DtLoopKeyInfo.Select("REC_CODE = '" & intRecCode & "'")
                For i As Integer = 0 To drLoopKey.Length - 1
                    Dim drCol As DataRow = drLoopKey(i)
                    Dim strItemName As String = GetStringItem(drCol(c_ITEM_NAME))
                    Dim strDBColName As String = GetStringItem(drCol(c_DB_COL_NAME))
                    Dim strVal As String = GetStringItem(drNew(strItemName))
                    drNew(strDBColName) = strVal
                Next

                drNew(strRecCd) = intRecCode
                drNew(INPUT_ROW) = intRow

                dt.Rows.Add(drNew)

                intRow = intRow + 1
            Next

            '------------------------------------------------
            'レコードコード毎にソート
            '------------------------------------------------
            Dim searchKey As String = String.Empty

            Dim drMustCod() As DataRow
            ' The sort key is built in order: record-code-0 item names, record-code-1 DB column
            ' names, the record-code column, then the column named by
            ' scr.getExtraValue(ex_PACK_NO). For example items A and B, DB column C and pack
            ' column P give A, B, C, the record-code column, P, all ascending.
            drMustCod = DtLoopKeyInfo.Select("REC_CODE = '0'")
            For i As Integer = 0 To drMustCod.Length - 1
                Dim drCol As DataRow = drMustCod(i)
                searchKey &= GetStringItem(drCol(c_ITEM_NAME)) & ", "
            Next

            '個口NO
            drLoopCol = DtLoopKeyInfo.Select("REC_CODE = '1'")
            For i As Integer = 0 To drLoopCol.Length - 1
                Dim drCol As DataRow = drLoopCol(i)
                searchKey &= GetStringItem(drCol(c_DB_COL_NAME)) & ", "
            Next
            searchKey &= strRecCd & ", "
            searchKey &= scr.getExtraValue(ex_PACK_NO)

            ' Select with an empty filter and this sort string returns all rows in that order.
            Dim drWork() As DataRow = dt.Select(String.Empty, searchKey)
            For i As Integer = 0 To drWork.Length - 1
                Dim drNew As DataRow = drWork(i)
                ' ImportRow copies values into same-named columns, so InputFileDt receives the
                ' rows sorted, with their INPUT_ROW line numbers, while dt's DB and record-code
                ' columns are left behind.
                InputFileDt.ImportRow(drNew)
            Next
            '------------------------------------------------

            _alyWorkCol = Nothing
            dt = Nothing

            Return True

        Catch ex As Exception
            'ExceptionをそのままThrowすると、項目定義追加などに対応できない。
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
#End Region

#Region "基本情報取得処理"
    ''' <summary>
    ''' XMLの情報取得とメモリへのセット
    ''' </summary>
    ''' <returns>True:情報取得成功 False:情報取得失敗</returns>
    ''' <remarks></remarks>
    Private Function GetSettingsInfo() As Boolean
        ' Order matters: SettingXMLRead creates Xmlds, every step after it reads from Xmlds, and
        ' Xmlds is disposed at the end, so none of these readers can run again without rereading
        ' the XML.
        Try
            'xmlファイル読み込み
            SettingXMLRead()

            '七年式受注DB情報
            GetOrderShipDBInfo()

            '梱包データDB情報
            GetPackingDBInfo()

            '七年式受注取込DB検索条件キー情報
            GetOrderShipListWhereKey()

            '七年式受注詳細取込DB検索条件キー情報
            GetOrderShipDetailsWhereKey()

            '梱包データ詳細テーブル削除時キー情報
            GetDelPackingDetailKey()

            '梱包データテーブル削除時キー情報
            GetDelPackingInfoKey()

            '入力データ必須項目定義
            GetMustInfo()

            'ループ検索キー項目情報取得
            GetLoopKeyInfo()

            'ヘッダー項目取得
            GetHeaderItemInfo()

            '荷送人取得
            GetTradeNoInfo()

            '出荷数取得
            GetShipQuantInfo()

            '受注テーブル更新情報
            GetOrderUpdateInfo()

            '追加データ定義取得
            GetCalcColInfo()

            '全ユーザが使用する記録を取得する（ユーザ記録項目取得）
            '処理名、レコード番号をキーとしたCSV情報を取得
            csvInfoHash.Clear()
            ' Both hashtables are cleared before refilling so entries from an earlier read do not
            ' remain.
            GetUseCSVRecordInfo(Xmlds, csvInfoHash)

            'レコードコードをキーとした入力ファイル項目を取得する
            recKeyInfoHash.Clear()
            GetRecordKeyInfo(Xmlds, recKeyInfoHash)

            'DB登録項目取得
            GetInsertDBColumn()

            'DB登録情報取得
            GetInsertDBInfo()

            '定義xml構文クラスオブジェクト開放
            Xmlds.Dispose()
            Xmlds = Nothing

            Return True

        Catch ex As Exception
            ' Exceptions are rethrown with the original stack trace kept in the message text.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' 初期設定ファイル読み込み
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SettingXMLRead()

        Try
            Dim strReadXmlFile As String
            strReadXmlFile = String.Empty

            ' Only data ID PAC chooses a layout by intInputType: 1 reads XmlUserFile, 2 reads
            ' XmlUserFixedFile, anything else reads XmlDefaultFile; every other data ID reads
            ' XmlDefaultFile.
            If Me.DataID = "PAC" Then
                If intInputType = 1 Then
                    'ユーザー定義レイアウトあり
                    strReadXmlFile = System.IO.Path.Combine(strXmlDir, XmlUserFile)
                ElseIf intInputType = 2 Then
                    'ユーザー固定ユーザ定義
                    strReadXmlFile = System.IO.Path.Combine(strXmlDir, XmlUserFixedFile)

                Else
                    strReadXmlFile = System.IO.Path.Combine(strXmlDir, XmlDefaultFile)
                End If
            Else
                strReadXmlFile = System.IO.Path.Combine(strXmlDir, XmlDefaultFile)
            End If
            'xmlファイル読み込み（デフォルト）
            Xmlds = New DataSet
            ' ReadXml throws for a missing or malformed file, which surfaces through the catch
            ' below.
            Xmlds.ReadXml(strReadXmlFile)

            '成功時は何も返さない

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' 七年式受注取込DB検索条件キー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetOrderShipListWhereKey()

        Try
            Dim dt As DataTable
            dt = DtOrderShipListWhereKeyInfo

            ' The columns are added to the form's table, so this runs once per table instance;
            ' adding the same names again would throw.
            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

            Dim aryDr() As DataRow = Xmlds.Tables(c_ORDERSHIP_LIST_WHERE_KEY).Select()
            For i As Integer = 0 To aryDr.Length - 1
                Dim drCopy As DataRow = aryDr(i)
                Dim drNew As DataRow = DtOrderShipListWhereKeyInfo.NewRow()
                ' Values are copied by position, so the XML table's columns must come in the same
                ' order as the three columns above, and a source row with more than three values
                ' throws.
                drNew.ItemArray = drCopy.ItemArray
                DtOrderShipListWhereKeyInfo.Rows.Add(drNew)
            Next
            ' AcceptChanges marks the copied rows as unchanged.
            DtOrderShipListWhereKeyInfo.AcceptChanges()
            '成功時は何も返さない

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' 七年式受注詳細取込DB検索条件キー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetOrderShipDetailsWhereKey()

        Try

            Dim dt As DataTable
            dt = DtOrderShipDetailsWhereKeyInfo

            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

            Dim aryDr() As DataRow = Xmlds.Tables(c_ORDERSHIP_DETAILS_WHERE_KEY).Select()
            For i As Integer = 0 To aryDr.Length - 1
                Dim drCopy As DataRow = aryDr(i)
                Dim drNew As DataRow = DtOrderShipDetailsWhereKeyInfo.NewRow()
                ' Same positional copy as the list key table: key type, key column name, DB column
                ' name.
                drNew.ItemArray = drCopy.ItemArray
                DtOrderShipDetailsWhereKeyInfo.Rows.Add(drNew)
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' 梱包データ詳細テーブル削除時キー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDelPackingDetailKey()

        Try

            Dim dt As DataTable
            dt = DtDelPackingDetailKey

            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            Dim aryDr() As DataRow = Xmlds.Tables(c_DELETE_PACKING_DETAIL_KEY).Select()
            For i As Integer = 0 To aryDr.Length - 1
                Dim drCopy As DataRow = aryDr(i)
                Dim drNew As DataRow = DtDelPackingDetailKey.NewRow()
                ' Two-column positional copy: key type, then key column name.
                drNew.ItemArray = drCopy.ItemArray
                DtDelPackingDetailKey.Rows.Add(drNew)
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' 梱包データテーブル削除時キー情報
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetDelPackingInfoKey()

        Try

            Dim dt As DataTable
            dt = DtDelPackingInfoKey

            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            Dim aryDr() As DataRow = Xmlds.Tables(c_DELETE_PACKING_INFO_KEY).Select()
            For i As Integer = 0 To aryDr.Length - 1
                Dim drCopy As DataRow = aryDr(i)
                Dim drNew As DataRow = DtDelPackingInfoKey.NewRow()
                ' Two-column positional copy, in the same order as the detail delete keys.
                drNew.ItemArray = drCopy.ItemArray
                DtDelPackingInfoKey.Rows.Add(drNew)
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' 入力データ必須項目定義
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetMustInfo()

        Try

            Dim dt As DataTable
            dt = DtMustInfo

            dt.Columns.Add(New DataColumn(c_RECORD_NO, GetType(String)))
            dt.Columns.Add(New DataColumn(c_MUST_COL_NAME, GetType(String)))

            Dim aryDr() As DataRow = Xmlds.Tables(c_INPUT_DATA_MUST).Select()
            For i As Integer = 0 To aryDr.Length - 1
                Dim drCopy As DataRow = aryDr(i)

                Dim drNew As DataRow = DtMustInfo.NewRow()
                ' Positional copy into record number, then required column name.
                drNew.ItemArray = drCopy.ItemArray
                DtMustInfo.Rows.Add(drNew)
            Next

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

#End Region

End Class
