' Validates imported CSV rows for the pick/packing input form against the settings XML and turns
' the accepted rows into a sorted DataTable. The required, input-limit and attribute checks each
' work on one CSV row array and append row-numbered messages to ErrAryLst. Input limits need
' setItemLimitData first: setGroupDBDataset loads one DataSet per DB group into ItemLimitDBDsHash,
' then getLimitKey turns those, fixed values and code-list files into ItemLimitHash and discards
' the DB DataSets. GetSettingsInfo must run SettingXMLRead first, because every Get* copy method
' reads the shared Xmlds DataSet, which is disposed at its end.
Imports IT2CommonLib
Imports IT2CommonLib.clsLogger
Imports IT2DBEngine
Imports IT2DBCtl
Imports IT2InOutCtl
Imports CyveVex
Imports JaldaTo.clsShareInfo
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Partial Public Class FrmV7PickPackingDataInput
    Inherits FrmV7InputBase

#Region "チェック"
    ''' <summary>
    ''' 必須チェック
    ''' </summary>
    ''' <param name="paraCSVAry"></param>
    ''' <param name="paraDataCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputDataCheck(ByRef paraCSVAry As String(), ByVal paraDataCount As Integer) As Boolean

        ' Starts True and only ever becomes False. The loop keeps going after a miss, so every
        ' empty required column in the row gets its own message.
        Dim bolRet As Boolean = True

        Try
            ' MustCheckAryLst holds 1-based CSV column numbers, so 1 is subtracted for the array
            ' index; an entry of 3 checks paraCSVAry(2).
            For i As Integer = 0 To MustCheckAryLst.Count - 1

                If paraCSVAry(CType(MustCheckAryLst(i), Integer) - 1) = String.Empty Then
                    ' The empty cell is overwritten with c_NO_VALUE in the caller's array, so the
                    ' caller sees the replacement after the check.
                    paraCSVAry(CType(MustCheckAryLst(i), Integer) - 1) = c_NO_VALUE
                    bolRet = False
                    Dim dr As DataRow = Nothing
                    ' dr is filled from the column number only so the configured item name can go
                    ' into the message.
                    ixml.getColumnDataRow(dr, CType(MustCheckAryLst(i), Integer))
                    ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(dr) & "は必須項目です")
                End If
            Next

            ' False means at least one required column was empty; the details are already in
            ' ErrAryLst.
            Return bolRet

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 入力制限チェック
    ''' </summary>
    ''' <param name="paraCSVAry"></param>
    ''' <param name="paraDataCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputLimitCheck(ByRef paraCSVAry As String(), ByVal paraDataCount As Integer) As Boolean

        Try
            Dim Value As String
            Dim LimitKey As String
            Dim tmpDataRow As DataRow = Nothing
            ' Unlike InputDataCheck, this loop stops at the first mismatch, so a row gets at most
            ' one input-limit message.
            For i As Integer = 0 To LimitCheckAryLst.Count - 1
                ' LimitCheckAryLst entries are also 1-based CSV column numbers.
                Value = paraCSVAry(CType(LimitCheckAryLst(i), Integer) - 1)

                ' A column listed for limit checking but absent from the item definitions is a
                ' configuration error, so it throws instead of adding a row message.
                If Not ixml.getColumnDataRow(tmpDataRow, LimitCheckAryLst(i)) Then
                    Throw New Exception("入力制限処理にて該当の定義が見つかりませんでした")
                End If

                'サニタイジング定義の取得
                LimitKey = ixml.getItemLimitKey(tmpDataRow)

                ' checkItemLimit compares the raw value against the allowed list loaded by
                ' setItemLimitData.
                If Not Me.checkItemLimit(LimitKey, Value) Then
                    ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(tmpDataRow) & "の入力値が一致していません")
                    ' Later limit columns of the same row are not checked once one fails.
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception

            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 入力属性チェック
    ''' </summary>
    ''' <param name="paraCSVAry"></param>
    ''' <param name="paraDataCount"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function InputAttributeCheck(ByRef paraCSVAry As String(), ByVal paraDataCount As Integer) As Boolean

        Try


            Dim intCsvNo As Integer
            Dim intAttr As Integer
            Dim intSize As Integer
            Dim editValue As String
            ' Walks the item definitions in ItemInfoDrAry and returns False at the first failing
            ' item, so only one attribute message is added per row.
            For i As Integer = 0 To ItemInfoDrAry.Length - 1

                Dim inputType As Integer = ixml.getInputType(ItemInfoDrAry(i))

                Dim Usercheck As Integer = ixml.getUserUsed(ItemInfoDrAry(i))

                ' CSV number of the item, 1-based like the other column lists.
                intCsvNo = ixml.getCSVno(ItemInfoDrAry(i))

                'Use入力か否か判定
                Select Case inputType

                    ' An item whose input type is 1 (a fixed value) has no CSV column to check; the
                    ' items after it are still checked.
                    Case 1
                        ' Continue For skips to the next item without reading the CSV value at
                        ' all.
                        Continue For
                End Select

                ' A user-used flag of 0 leaves the item unchecked; any other value runs the
                ' attribute checks.
                If Usercheck = 0 Then

                    'チェックしない場合
                Else

                    '属性の判定
                    intAttr = ixml.getItemAttribute(ItemInfoDrAry(i))
                    intSize = ixml.getItemMaxLength(ItemInfoDrAry(i))
                    ' The value is read after the skips above, so skipped items never need a valid
                    ' CSV index.
                    editValue = paraCSVAry(intCsvNo - 1)

                    ' A value of Nothing passes every attribute check.
                    If IsNothing(editValue) Then
                    Else
                        Select Case intAttr
                            ' Attribute 1 is numeric. An empty value passes, including the length
                            ' check.
                            Case 1
                                If editValue <> String.Empty Then
                                    ' A non-numeric value fails before the full-width and length
                                    ' checks run.
                                    If IsNumeric(editValue) = False Then
                                        '数値チェック
                                        ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "に数値以外の値が入力されました")
                                        Return False
                                    Else
                                        '全角入力エラーチェック
                                        For intLen As Integer = 0 To editValue.Length - 1
                                            ' A character that needs more than one Shift-JIS byte
                                            ' is treated as full-width; one such character rejects
                                            ' the value.
                                            If Encoding.GetEncoding("Shift-JIS").GetByteCount(editValue.Substring(intLen, 1)) > 1 Then
                                                '全角文字が混じっている
                                                ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "に全角文字が入力されました")
                                                Return False
                                            End If
                                        Next
                                        '小数点チェック
                                        editValue = Format(CDec(editValue), "##############0.#####").Replace(".", "")
                                    End If
                                    '桁数チェック
                                    If editValue.Length > intSize Then
                                        ' The digit count is taken after the value is reformatted
                                        ' and its decimal point removed. For example, "012.50"
                                        ' becomes 12.5 and then "125", giving 3 digits against
                                        ' intSize. Leading zeros and trailing fraction zeros are
                                        ' not counted, fractions are rounded to five places, and a
                                        ' minus sign counts as a digit: "-12.5" becomes "-125",
                                        ' giving 4.
                                        ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "が最大入力桁数を超えています。" & _
                                                   "最大" & intSize & "桁です。")
                                        Return False
                                    End If
                                End If

                            ' Attribute 2 is accepted only if CDate can convert it. An empty
                            ' string also fails here, unlike attributes 1 and 9.
                            Case 2
                                'Date形式チェック
                                Try
                                    Dim dtCheck As Date = CDate(editValue)
                                Catch ex As Exception
                                    ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "の入力日付が正しくありません")
                                    Return False
                                End Try

                            ' Attribute 9 is an 8-digit yyyymmdd value that is rebuilt with
                            ' slashes and then checked as a real calendar date.
                            Case 9

                                'yyyymmdd⇒date形式に修正後、存在日付のチェック
                                If editValue <> String.Empty Then
                                    ' Non-numeric text is rejected before any reformatting.
                                    If IsNumeric(editValue) = False Then
                                        ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "の入力日付が正しくありません")
                                        Return False
                                    End If

                                    ' Any value that is numerically zero, such as "0" or
                                    ' "00000000", counts as "no date" and is accepted without the
                                    ' length or date checks.
                                    If CDbl(editValue) = 0 Then
                                        Exit Select

                                    End If

                                    Try
                                        ' Only exactly 8 characters are accepted. "12345678"
                                        ' becomes "1234/56/78", which then fails CDate because 56
                                        ' is not a month; a 7-character value gets the format
                                        ' message instead.
                                        If editValue.Length = 8 Then
                                            editValue = editValue.Substring(0, 4) & "/" & editValue.Substring(4, 2) & "/" & editValue.Substring(6, 2)
                                        Else
                                            '20110725 桁数エラーメッセージ
                                            ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "の入力形式が[YYYYMMDD]形式ではありません")
                                            Return False
                                        End If

                                        '全角入力エラーチェック
                                        For intLen As Integer = 0 To editValue.Length - 1
                                            ' This runs on the slash-inserted value; the inserted
                                            ' slashes are single-byte, so only characters from the
                                            ' input can fail.
                                            If Encoding.GetEncoding("Shift-JIS").GetByteCount(editValue.Substring(intLen, 1)) > 1 Then
                                                '全角文字が混じっている
                                                ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "に全角文字が入力されました")
                                                Return False
                                            End If
                                        Next

                                        ' CDate rejects a nonexistent month or day, and the Catch
                                        ' below turns that into the date message.
                                        Dim dtCheck As Date = CDate(editValue)
                                    Catch ex As Exception
                                        ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "の入力日付が正しくありません")
                                        Return False
                                    End Try
                                End If

                                ' Leaves the Select so that Case Else is not reached.
                                Exit Select
                            ' Every other attribute is treated as a string whose length in
                            ' characters, not bytes, must not exceed intSize.
                            Case Else
                                'String属性
                                If editValue.Length > intSize Then
                                    ErrAryLst.Add(paraDataCount.ToString & "行目:" & ixml.getItemName(ItemInfoDrAry(i)) & "が最大文字数を超えています。" & _
                                                       "最大" & intSize & "文字です。")
                                    Return False
                                End If
                        End Select
                    End If

                End If
            Next


        Catch ex As Exception
            ' An unexpected failure, such as a CSV number outside the row array, is rethrown with
            ' the row number, original message and stack trace.
            Throw New Exception(paraDataCount.ToString & "行目で想定外エラー" & vbCrLf & ex.Message & ex.StackTrace)
        End Try
        ' Reached only when every item passed or was skipped.
        Return True
    End Function

    ''' <summary>
    ''' Maps a limit DB group name to the DataSet loaded for it. It is filled by setGroupDBDataset,
    ''' read by getLimitKey, then set to Nothing.
    ''' </summary>
    Private ItemLimitDBDsHash As Hashtable
    ''' <summary>
    ''' グループ単位でのDBデータセット取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setGroupDBDataset() As Boolean

        ' Each configured DB group is queried once. Its engine is started and stopped around the
        ' query only if it was not already running.
        Try
            Dim LimitDBGroupKeyDrAry() As DataRow = Nothing
            Dim engine As clsBaseEngine
            Dim tableName As String
            Dim sql As String
            Dim Where As New IT2EXHashTable
            Dim pValue As New IT2EXHashTable
            Dim tmpDs As New DataSet
            Dim EngStared As Boolean = True
            'チェーンコードの設定
            'WHERE句の値設定
            ItemLimitDBDsHash = New Hashtable

            ' With no DB groups configured there is nothing to load; success is returned with an
            ' empty hash.
            If Not Me.ixml.getLimitDBGroupAry(LimitDBGroupKeyDrAry) Then
                Return True
            End If

            For i As Integer = 0 To LimitDBGroupKeyDrAry.Length - 1
                ' A fresh Where per group keeps one group's chain-code condition out of the next
                ' group's query.
                Where = New IT2EXHashTable

                ' The engine is looked up by the name in the group row; an unknown name throws.
                engine = DBEctl.getEngine(Me.ixml.getLimitDBEngine(LimitDBGroupKeyDrAry(i)))
                If IsNothing(engine) Then
                    Throw New IT2InOutException(Me.ixml.getLimitDBEngine(LimitDBGroupKeyDrAry(i)) & "のDBエンジンがDBエンジンコントロールに設定されていません")
                End If

                ' EngStared records whether this method started the engine, so every exit path
                ' below stops only engines it started and leaves an already running engine
                ' running.
                If engine.engineStatus = False Then

                    'クラスのプロパティを開始する
                    If Not engine.engineStart(True) Then
                        Throw New IT2InOutException(engine.ERR_MSG)
                    End If

                    EngStared = True
                Else
                    EngStared = False
                End If



                Dim tableDr As DataRow = Nothing
                ' Resolves the group's SQL ID into a table definition row. Failure, or a Nothing
                ' row at the next check, stops the engine if needed and throws the engine's
                ' ERR_MSG.
                If Not engine.makeDataRowSelect(tableDr, Me.ixml.getLimitDBSQLID(LimitDBGroupKeyDrAry(i))) Then
                    If EngStared Then
                        engine.engineStop()
                    End If

                    Throw New IT2InOutException(engine.ERR_MSG)
                End If

                If IsNothing(tableDr) Then
                    If EngStared Then
                        engine.engineStop()
                    End If

                    Throw New IT2InOutException(engine.ERR_MSG)
                End If

                Dim xml As New clsSqlXml
                Dim sSql As New clsSQLEdit
                ' The table name is used both for the chain-code column lookup and as the DataSet
                ' table name.
                tableName = xml.getTableName(tableDr)

                'WHERE句の生成
                If Me.ixml.getLimitChainWhere(LimitDBGroupKeyDrAry(i)) Then
                    ' With the chain flag set, the engine's chain-code column for this table is
                    ' matched against strChainCode.
                    Where.Add(engine.getChainCodeDBColumn(tableName), strChainCode)
                End If

                'SQL文の生成
                If Me.ixml.getLimitChainWhere(LimitDBGroupKeyDrAry(i)) Or Me.ixml.getLimitUserWhere(LimitDBGroupKeyDrAry(i)) Then
                    ' When either the chain or the user flag is set, the select is built with the
                    ' Where and pValue tables; otherwise it selects without conditions. With only
                    ' the user flag set, Where holds no chain-code entry.
                    sql = sSql.makeSQLSelect(tableDr, Where, pValue)
                Else

                    sql = sSql.makeSQLSelect(tableDr)
                End If


                tableDr = Nothing

                ' An empty SQL string is treated as a generation failure.
                If sql = String.Empty Then
                    If EngStared Then
                        engine.engineStop()
                    End If

                    Throw New IT2InOutException(engine.ERR_MSG)
                End If


                ' The query result is loaded into tmpDs under the table name.
                If Not engine.getDataDataSet(tmpDs, tableName, sql) Then
                    If EngStared Then
                        engine.engineStop()
                    End If

                    Throw New IT2InOutException(engine.ERR_MSG)
                End If

                If EngStared Then
                    engine.engineStop()
                End If

                ' The DataSet is stored under the group name. Hashtable.Add throws if two groups
                ' share a name.
                Me.ItemLimitDBDsHash.Add(Me.ixml.getLimitGroupName(LimitDBGroupKeyDrAry(i)), tmpDs)
                tmpDs = Nothing

            Next

            tmpDs = Nothing

            Return True

        Catch ex As Exception

            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Maps each limit key to an ArrayList of allowed string values; checkItemLimit reads it.
    ''' </summary>
    Private ItemLimitHash As Hashtable '入力制限ではまとめてセットを行う(理由：グループ化した場合取得するタイミングがないため)
    ''' <summary>
    ''' ItemLimitデータの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getLimitKey() As Boolean
        ' Builds the allowed-value list for each configured limit key from one of three sources,
        ' chosen by the limit type.
        Try

            Dim ItemLimitKeyDrAry() As DataRow = Nothing
            Dim strLimitKey As String
            Dim intType As Integer
            Dim arLst As New ArrayList

            ' A failed lookup of the limit list returns False, which setItemLimitData passes on as
            ' its result.
            If Not Me.ixml.getLimitList(ItemLimitKeyDrAry) Then
                Return False
            End If

            Me.ItemLimitHash = New Hashtable
            For i As Integer = 0 To ItemLimitKeyDrAry.Length - 1
                arLst = New ArrayList
                strLimitKey = Me.ixml.getLimitKey(ItemLimitKeyDrAry(i))
                intType = Me.ixml.getLimitType(ItemLimitKeyDrAry(i))

                ' Each limit key may be defined only once; a repeat is a configuration error.
                If Me.ItemLimitHash.Contains(strLimitKey) Then
                    Throw New IT2InOutException("ItemLimitのキーが重複して設定されています")
                End If

                ' Type 0 allows one fixed value, type 1 allows every value of a DB column, and
                ' type 2 allows a key's entries from a code-list XML. Any other type leaves the
                ' list empty, so every value fails that key's check.
                Select Case intType

                    'ItenmLimitのデータセットの取得
                    Case 0
                        arLst.Add(Me.ixml.getLimitFixedValue(ItemLimitKeyDrAry(i)))

                    Case 1
                        Dim strDBGroupName As String = Me.ixml.getLimitDBGroup(ItemLimitKeyDrAry(i))
                        Dim strDBColmName As String = Me.ixml.getLimitDBColumn(ItemLimitKeyDrAry(i))
                        '名称を使ってデータセットを検索
                        If Me.ItemLimitDBDsHash.Contains(strDBGroupName) Then

                            ' Select("") returns all rows of the group's first table. Each value
                            ' is converted with Convert.ToString, so a DBNull becomes an empty
                            ' allowed value.
                            Dim drAry() As DataRow = CType(Me.ItemLimitDBDsHash(strDBGroupName), DataSet).Tables(0).Select("")

                            For j As Integer = 0 To drAry.Length - 1
                                arLst.Add(Convert.ToString(drAry(j)(strDBColmName)))
                            Next

                        Else
                            ' A type 1 limit naming a group that setGroupDBDataset did not load is
                            ' rejected.
                            Throw New IT2InOutException("ItemLimitに使用していないDBグループ名が使用されています")
                        End If

                    Case 2
                        Dim fileName As String = Me.ixml.getLimitXmlFile(ItemLimitKeyDrAry(i))
                        Dim key As String = Me.ixml.getLimitXmlKey(ItemLimitKeyDrAry(i))
                        ' The code-list file name is resolved against strXmlDir.
                        Dim cdl As New clsCodeListXml(Path.Combine(strXmlDir, fileName))

                        If Not cdl.initCodeList() Then
                            Throw New IT2InOutException(cdl.ERR_MSG)
                        End If

                        arLst.AddRange(cdl.getCodeList(key))

                        cdl = Nothing

                End Select

                Me.ItemLimitHash.Add(strLimitKey, arLst)

            Next

            ' The DB DataSets are dropped once converted, so setGroupDBDataset must run again
            ' before getLimitKey is repeated.
            Me.ItemLimitDBDsHash = Nothing
            Return True
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 入力制限データの取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function setItemLimitData() As Boolean

        Try
            '入力制限の設定値取得
            If Not Me.setGroupDBDataset() Then
                Return False
            End If

            If Not getLimitKey() Then
                Return False
            End If

            Return True

        Catch ex As Exception

            Throw ex
        End Try


    End Function
    ''' <summary>
    ''' 入力制限チェック
    ''' </summary>
    ''' <param name="strLimitKey"></param>
    ''' <param name="strValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function checkItemLimit(ByVal strLimitKey As String, _
                                    ByVal strValue As String) As Boolean

        Try
            ' If ItemLimitHash was never built, every value passes.
            If Not IsNothing(Me.ItemLimitHash) Then

                ' An unknown key throws instead of returning False, because it points to a
                ' configuration mismatch rather than bad input.
                If Me.ItemLimitHash.Contains(strLimitKey) = False Then
                    Throw New IT2InOutException("設定されていない入力制限キーが指定されました")
                End If
                Dim arLst As New ArrayList

                arLst = CType(Me.ItemLimitHash(strLimitKey), ArrayList)

                ' ArrayList.Contains uses String.Equals, so the match is exact and case-sensitive;
                ' with allowed values "A" and "B", "a" or " A" fails.
                Return arLst.Contains(strValue)
            Else
                Return True
            End If

        Catch ex As Exception

            Throw ex
        End Try
    End Function
#End Region

#Region "データセット作成"
    ''' <summary>
    ''' Loads each in-memory CSV line into a work table, derives its record code and loop-key
    ''' copies, then imports the rows into InputFileDt sorted by loop keys, record code and pack
    ''' number.
    ''' </summary>
    Private Function SetCSV2DataSet() As Boolean

        Dim tmpcolmlist As New ArrayList
        Dim tmpDr As DataRow = Nothing
        Dim CSVLine() As String
        Dim InputFileTempDt As New DataTable
        Dim strRecCode As String = c_REC_CODE
        Dim intNum As Integer

        Try

            '①　ユーザID入力の項目を取得する。
            tmpcolmlist = ixml.getUserSetCsvNo


            '②　カラムを追加する
            For i As Integer = 0 To tmpcolmlist.Count - 1

                ' Each user-set CSV column number is resolved to its definition so that the item
                ' name can become the column name; all item columns are strings.
                ixml.getColumnDataRow(tmpDr, CInt(tmpcolmlist(i)))

                '　列タイトルをカラム名にする
                Dim strColmName As String = ixml.getItemName(tmpDr)

                InputFileDt.Columns.Add(New DataColumn(strColmName, GetType(String)))

            Next
            ' Clone copies only the schema, so the work table starts with the same item columns.
            ' Loop-key, record-code and INPUT_ROW columns are then appended only to the work
            ' table; InputFileDt gets only INPUT_ROW.
            InputFileTempDt = InputFileDt.Clone
            'レコードコードWORKの追加
            For Each Dr As DataRow In DtLoopKeyInfo.Select("REC_CODE = '1'")
                InputFileTempDt.Columns.Add(New DataColumn(GetStringItem(Dr(c_DB_COL_NAME)), GetType(String)))
            Next
            ' Column order is item columns, then record-code-1 loop-key DB columns, then the
            ' record code and INPUT_ROW. Because the CSV values fill ItemArray from the first
            ' column, they must line up with the item columns.
            InputFileTempDt.Columns.Add(New DataColumn(strRecCode, GetType(Integer)))
            InputFileTempDt.Columns.Add(New DataColumn(INPUT_ROW, GetType(Integer)))
            InputFileDt.Columns.Add(New DataColumn(INPUT_ROW, GetType(Integer)))

            intNum = 1
            For Cnt As Integer = 0 To MemCsv.Count - 1

                CSVLine = CType(MemCsv.Item(Cnt), String())
                'データ行単位で考える
                'データ構成チェック
                Dim tmpRow As DataRow = InputFileTempDt.NewRow
                Dim intRecCodeTmp As Integer = 0

                ' Setting ItemArray with more values than the table has columns throws; fewer
                ' values leave the remaining columns at their defaults.
                tmpRow.ItemArray = CType(CSVLine, String())

                ' DataOrganizeCheck decides the record code for the line. A failed line stops the
                ' whole load, and any ERR_MSG it set is prefixed with the abort message.
                If Not DataOrganizeCheck(tmpRow, intNum, intRecCodeTmp) Then

                    If ERR_MSG <> String.Empty Then
                        ERR_MSG = "データ構成に不備があるため、入力処理は中止します。" & vbCrLf & ERR_MSG
                    End If
                    Return False
                End If

                ' For the line's record code, each loop-key value is copied from its item-name
                ' column to its DB column name, so keys from different record layouts can be
                ' sorted on common columns.
                For Each dr As DataRow In DtLoopKeyInfo.Select("REC_CODE = '" & intRecCodeTmp & "'")
                    Dim strItemName As String = GetStringItem(dr(c_ITEM_NAME))
                    Dim strDBColName As String = GetStringItem(dr(c_DB_COL_NAME))
                    Dim strValue As String = GetStringItem(tmpRow(strItemName))
                    '項目名キーから列名キーへの変換
                    tmpRow(strDBColName) = strValue
                Next

                'レコードコードの設定
                tmpRow(strRecCode) = intRecCodeTmp
                ' INPUT_ROW is the 1-based position of the line in MemCsv, kept so each sorted row
                ' can still be traced back to its input line.
                tmpRow(INPUT_ROW) = intNum
                InputFileTempDt.Rows.Add(tmpRow)
                intNum += 1
            Next

            'ループキー項目をソート項目に追加する
            Dim strSortString As String = String.Empty

            ' The sort string lists record-code-0 loop keys by item name, then record-code-1 loop
            ' keys by DB column name, then the record code, then the pack-number column. Item "A"
            ' and DB column "B" give "A, B, <rec code>, <pack no>".
            For Each dr As DataRow In DtLoopKeyInfo.Select("REC_CODE = '0'")
                strSortString += GetStringItem(dr(c_ITEM_NAME)) & ", "
            Next

            For Each dr As DataRow In DtLoopKeyInfo.Select("REC_CODE = '1'")
                strSortString += GetStringItem(dr(c_DB_COL_NAME)) & ", "
            Next
            strSortString += strRecCode & ", "
            strSortString += scr.getExtraValue(ex_PACK_NO)

            ' Select with an empty filter returns every row in sort order, and ImportRow keeps
            ' that order in InputFileDt.
            For Each row As DataRow In InputFileTempDt.Select(String.Empty, strSortString)
                InputFileDt.ImportRow(row)
            Next

            tmpcolmlist = Nothing
            InputFileTempDt = Nothing
            Return True


        Catch ex As Exception

            ' The original stack trace is kept in the message, because a new Exception is thrown.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Function

#End Region

#Region "設定ファイル情報取得"
    ''' <summary>
    ''' 設定項目からデータを取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetSettingsInfo() As Boolean

        ' Reads all settings from the settings XML in a fixed order. Xmlds is loaded first, the
        ' sections are copied into member tables, and Xmlds is then disposed; any failure is
        ' rethrown with its stack trace.
        Try
            '処理内容
            'PrimaryKeyの設定
            ' データセット
            ' csv項目からの必須項目の設定
            ' 画面からの必須項目の設定
            ' データベースで必須の項目の保持
            ' データベースへのアップロードリスト
            ' 追加する項目の数

            '①XMLファイルからすべての情報(データセット)を取得
            SettingXMLRead()

            '②DBの設定情報を取得
            GetOrderShipDBInfo()
            ' These DB-information steps run after SettingXMLRead has loaded Xmlds.
            GetPackingDBInfo()

            'ピッキンデータはオーダー出荷とパッキングが連動して行われる（ローカル処理）
            GetOrderShipListWhereKey()
            ' The order-ship and packing key tables are filled together, since picking data
            ' updates order shipping and packing in one local process.
            GetOrderShipDetailsWhereKey()
            GetDelPackingDetailKey()
            GetDelPackingInfoKey()

            '③入力チェック関連の情報を取得
            GetMustInfo()

            ' Loop-key information fills DtLoopKeyInfo, which SetCSV2DataSet uses for key copying
            ' and sorting.
            GetLoopKeyInfo()
            GetHeaderItemInfo()
            GetTradeNoInfo()
            GetShipQuantInfo()
            GetOrderUpdateInfo()
            GetCalcColInfo()


            '各マスタのUseチェック
            csvInfoHash.Clear()
            ' csvInfoHash is cleared first so that a repeated call does not add entries on top of
            ' old ones.
            GetUseCSVRecordInfo(Xmlds, csvInfoHash)


            GetInsertDBColumn()
            GetInsertDBInfo()

            ' Xmlds is released here, so no Get* copy method can run after this without
            ' SettingXMLRead loading it again.
            Xmlds.Dispose()
            Xmlds = Nothing


            Return True


        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Function

    ''' <summary>
    ''' XMLでの設定情報を取得してデータセットに保存する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SettingXMLRead()

        Try
            Dim tmpFilePath As String = String.Empty
            '①XMLファイルから全て取得する。
            If DataID = "PAC" Then
                If intInputType = 1 Then
                    tmpFilePath = Path.Combine(strXmlDir, XmlUserFile)
                ElseIf intInputType = 2 Then
                    tmpFilePath = Path.Combine(strXmlDir, XmlUserFixedFile)
                Else
                    tmpFilePath = Path.Combine(strXmlDir, XmlDefaultFile)
                End If
            Else
                tmpFilePath = Path.Combine(strXmlDir, XmlDefaultFile)
            End If

            Xmlds = New DataSet
            ' ReadXml infers the schema, so each repeated section in the file becomes a table that
            ' the copy methods look up by name.
            Xmlds.ReadXml(tmpFilePath)

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetOrderShipListWhereKey()

        Try

            ' The columns are added to the existing member table, so this runs once per table; a
            ' second call fails when it adds a column name that already exists.
            Dim dt As DataTable = DtOrderShipListWhereKeyInfo
            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

            ' The row copy is positional through ItemArray, so the XML section's columns must come
            ' in key type, key column, DB column order. A missing section makes Tables(name)
            ' Nothing and the Select call fails.
            For Each dr As DataRow In Me.Xmlds.Tables(c_ORDERSHIP_LIST_WHERE_KEY).Select()
                Dim NewRow As DataRow = DtOrderShipListWhereKeyInfo.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtOrderShipListWhereKeyInfo.Rows.Add(NewRow)
            Next

            ' Only this copy marks its rows Unchanged; the other copy methods leave their rows in
            ' the Added state.
            DtOrderShipListWhereKeyInfo.AcceptChanges()
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetOrderShipDetailsWhereKey()

        Try

            Dim dt As DataTable = DtOrderShipDetailsWhereKeyInfo
            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))


            ' Same positional copy as the list keys, for the order-ship details section.
            For Each dr As DataRow In Me.Xmlds.Tables(c_ORDERSHIP_DETAILS_WHERE_KEY).Select()
                Dim NewRow As DataRow = DtOrderShipDetailsWhereKeyInfo.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtOrderShipDetailsWhereKeyInfo.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetDelPackingDetailKey()

        Try

            ' The packing-detail delete keys use only the key type and key column.
            Dim dt As DataTable = DtDelPackingDetailKey
            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))

            ' A missing delete-key section raises an error here, which is rethrown with its stack
            ' trace.
            For Each dr As DataRow In Me.Xmlds.Tables(c_DELETE_PACKING_DETAIL_KEY).Select()
                Dim NewRow As DataRow = DtDelPackingDetailKey.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtDelPackingDetailKey.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetDelPackingInfoKey()

        Try

            ' Same two-column layout as the packing-detail delete keys, for the packing-info
            ' delete section.
            Dim dt As DataTable = DtDelPackingInfoKey
            dt.Columns.Add(New DataColumn(c_KEY_TYPE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_KEY_COL_NAME, GetType(String)))


            For Each dr As DataRow In Me.Xmlds.Tables(c_DELETE_PACKING_INFO_KEY).Select()
                Dim NewRow As DataRow = DtDelPackingInfoKey.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtDelPackingInfoKey.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetMustInfo()

        Try

            ' Each required item row holds a record number and a column name.
            Dim dt As DataTable = DtMustInfo
            dt.Columns.Add(New DataColumn(c_RECORD_NO, GetType(String)))
            dt.Columns.Add(New DataColumn(c_MUST_COL_NAME, GetType(String)))

            For Each dr As DataRow In Me.Xmlds.Tables(c_INPUT_DATA_MUST).Select()
                Dim NewRow As DataRow = DtMustInfo.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtMustInfo.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetLoopKeyInfo()

        Try

            ' Each loop-key row maps a record code and CSV item name to a DB column name;
            ' SetCSV2DataSet filters these rows by record code.
            Dim dt As DataTable = DtLoopKeyInfo
            dt.Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

            For Each dr As DataRow In Me.Xmlds.Tables(c_LOOP_KEY_INFO).Select()
                Dim NewRow As DataRow = DtLoopKeyInfo.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtLoopKeyInfo.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetHeaderItemInfo()

        Try

            Dim dt As DataTable = DtHeaderItemInfo
            dt.Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))

            ' The header item section is optional: without it DtHeaderItemInfo keeps its columns
            ' but has no rows, instead of raising an error.
            If Me.Xmlds.Tables.Contains(c_HEADER_ITEM_INFO) Then

                For Each dr As DataRow In Me.Xmlds.Tables(c_HEADER_ITEM_INFO).Select()
                    Dim NewRow As DataRow = DtHeaderItemInfo.NewRow
                    NewRow.ItemArray = dr.ItemArray
                    DtHeaderItemInfo.Rows.Add(NewRow)
                Next
            End If

        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

    Private Sub GetTradeNoInfo()

        Try

            ' Trade-number rows use the same record code, item name and DB column layout as the
            ' loop keys.
            Dim dt As DataTable = DtTradeNoInfo
            dt.Columns.Add(New DataColumn(c_REC_CODE, GetType(String)))
            dt.Columns.Add(New DataColumn(c_ITEM_NAME, GetType(String)))
            dt.Columns.Add(New DataColumn(c_DB_COL_NAME, GetType(String)))


            For Each dr As DataRow In Me.Xmlds.Tables(c_TRADE_NUMBER_INFO).Select()
                Dim NewRow As DataRow = DtTradeNoInfo.NewRow
                NewRow.ItemArray = dr.ItemArray
                DtTradeNoInfo.Rows.Add(NewRow)
            Next
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Sub

#End Region


End Class
