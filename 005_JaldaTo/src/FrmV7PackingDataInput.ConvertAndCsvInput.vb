' Turns an input file into output rows along two paths. The fixed-length path (CreateConvertDt)
' cuts each line of FixDataAryLst into fields using the record definitions in dtRecInfo and
' dtRecDetail. It keeps the latest record of each level in dsConvertFix, merges each record
' numbered 4, 5 or 6 with its upper-level records into one dtCompCSV row, and writes those rows as
' comma-joined lines to swFix. The CSV path (InputFile2MemCsv) must call initInputDefineInfo, then
' initData, then InputFlat2MemCsv, because each step reads the ixml definition, DB engines and
' datasets the step before it set. Data problems return False with the reason in ERR_MSG;
' unexpected failures are raised as exceptions.
Option Strict Off
Option Explicit On

Imports IT2InOutCtl.clsInOutCommon
Imports IT2InOutCtl.clsCompDB
Imports IT2InputCheck
Imports IT2DBctl
Imports CyveVex.MasterUtilities
Imports CyveVex
Imports GrapeCity.Win.MultiRow


Partial Public Class FrmV7PackingDataInput
    Inherits IT2InOutCtl.FrmV7InputBase


#Region "荷受データ生成"
    ''' <summary>
    ''' Returns True once every non-blank line is parsed and every output row is written to swFix.
    ''' It returns False, with ERR_MSG set to a message naming the line, on the first unknown or
    ''' unused identifier, broken record order, missing required field or missing upper-level
    ''' record. Rows written before a False return stay written, because output only starts after
    ''' the loop ends.
    ''' </summary>
    Private Function CreateConvertDt(ByVal FixDataAry() As String) As Boolean

        Dim strLine As String
        Dim strVal As String
        Dim strIdent As String
        Dim drConvertDtDs() As DataRow = Nothing

        '200306修正
        '再コンバートの場合は、最後のレコード識別子がなくてもコンバートを止めない
        Dim blnReSet As Boolean = False

        Try
            ' Both set-up calls run before any line is read, because the loop indexes dsConvertFix
            ' tables by record identifier and adds rows to dtCompCSV.
            SetConvertDs()
            SetCompCSVDt()

            ' The loop reads the lines from the FixDataAryLst field. The number shown in each
            ' error message is intRW + 1, so blank lines still count towards it.
            For intRW As Integer = 0 To FixDataAryLst.Count - 1

                strLine = FixDataAryLst(intRW).Trim
                If Not strLine = String.Empty Then
                    'レコード識別子取得
                    strIdent = cmf.MidB(strLine, Me.recIdentStart, Me.recIdentByte)

                    '該当レコードNo取得
                    Dim intRecNo As Integer = Me.GetRecordNo(strIdent)
                    ' GetRecordNo also returns 0 when the lookup throws, so an identifier that
                    ' breaks the filter expression is reported as undefined too.
                    If intRecNo = 0 Then
                        '定義にないレコードが存在する
                        ERR_MSG = _
                         "入力されたファイルの識別子が正しくありません。" & cRNL _
                        & "定義に設定されていない識別子のレコードがあります。" & cRNL _
                        & "行：" & CStr(intRW + 1) & cRNL _
                        & "入力した識別子[" & strIdent & "]"
                        Return False
                    End If

                    'レコードの使用可否をチェックする
                    If Me.GetRecordUsed(intRecNo) = 0 Then
                        '未使用レコードが値を持ちます
                        ERR_MSG = _
                         "利用していないレコードが存在します。" & Me.cRNL _
                         & "行：" & CStr(intRW + 1) & Me.cRNL _
                         & "レコード識別子[" & strIdent & "]"
                        Return False
                    End If

                    Dim strParentIdent As String
                    Dim strChildIdent As String
                    '----------
                    'レコード識別子から、自身のレコードNO、自身の履歴ID、親の履歴ID、
                    '子の履歴IDが存在しない場合、構成エラー
                    Select Case intRecNo
                        ' The identifier looked up here is the record's own. A second record of
                        ' level 1, 2 or 3 while its table still holds a row is an error, but only
                        ' until the first output row has been produced.
                        Case 1, 2, 3  'ヘッダー・ボディー・フッター
                            strParentIdent = GetIdent(intRecNo)
                            If strParentIdent <> String.Empty Then
                                If dsConvertFix.Tables(strParentIdent).Rows.Count <> 0 Then
                                    ' blnReSet turns True after the first output row and never
                                    ' goes back to False. A re-converted file may therefore start
                                    ' a new group with a header again without breaking the
                                    ' conversion.
                                    If blnReSet <> True Then  '200306修正
                                        ERR_MSG = _
                                            "レコード構成エラー。" & cRNL _
                                            & "レコード識別子[" & strIdent & "]" & cRNL _
                                            & "行：" & CStr(intRW + 1)
                                        Return False
                                    End If
                                End If
                            End If


                        ' A level 5 or 6 record that follows a level 3 record with no level 4
                        ' record in between fails here, but again only before the first output row
                        ' exists.
                        Case 5, 6  'ボディー・フッター
                            '　ID
                            '　ソースID	5	出荷情報TBLの親ID
                            '　ソースID	6	ヘッダーTBLの親ID
                            strParentIdent = GetIdent(3)
                            strChildIdent = GetIdent(4)

                            If strParentIdent <> String.Empty Then
                                If dsConvertFix.Tables(strParentIdent).Rows.Count <> 0 Then
                                    If blnReSet <> True Then  '200306修正
                                        ERR_MSG = _
                                        "レコード構成エラー。" & cRNL _
                                        & "レコード識別子[" & strParentIdent & "]以下にレコード識別子[" & strChildIdent & "]が存在しません" & cRNL _
                                        & "行：" & CStr(intRW + 1)
                                        Return False
                                    End If
                                End If
                            End If
                    End Select
                    '----------
                    '入力したレコード識別子から、以下のレコードの親子の整合性をチェックする
                    Select Case intRecNo
                        ' Clearing the record's own level and every lower level before adding the
                        ' new row keeps at most one row in each table. Rows(0) is then always the
                        ' latest record of that level. For example, with the sequence 1,2,3,4,4,
                        ' the second 4 clears levels 4 to 6 and reuses the rows of levels 1 to 3.
                        Case 1, 2, 3, 4
                            For intNo As Integer = intRecNo To 6
                                Dim strStartRecNo As String = GetIdent(intNo)
                                If strStartRecNo <> String.Empty Then
                                    dsConvertFix.Tables(strStartRecNo).Rows.Clear()
                                End If
                            Next
                        ' Levels 5 and 6 also clear level 3. A later level 4 record with no new
                        ' level 3 record before it is therefore rejected at the level 3 check
                        ' further down.
                        Case 5, 6
                            For intNo As Integer = 3 To 6
                                Dim strStartRecNo As String = GetIdent(intNo)
                                If strStartRecNo <> String.Empty Then
                                    dsConvertFix.Tables(strStartRecNo).Rows.Clear()
                                End If
                            Next
                    End Select
                    '----------


                    Dim cdtDr As DataRow

                    '定義内容をチェックし、出力DBレイアウトにセットする
                    drConvertDtDs = dtRecDetail.Select("REC_NO=" & intRecNo)
                    ' The new row takes its columns from the record's own table in dsConvertFix.
                    ' Its fields are filled in the order of the definition rows found for this
                    ' record number.
                    cdtDr = dsConvertFix.Tables(strIdent).NewRow

                    For recCnt As Integer = 0 To drConvertDtDs.Length - 1

                        Dim drConvertDtDr As DataRow = drConvertDtDs(recCnt)

                        Dim strItemName As String = CStr(drConvertDtDr(c_NAME))
                        Dim intStart As Integer = CInt(drConvertDtDr(c_START))
                        Dim intLength As Integer = CInt(drConvertDtDr(c_LENGTH))
                        Dim intAttribute As Integer = CInt(drConvertDtDr(c_ATTRIBUTE))
                        Dim intMust As Integer = CInt(drConvertDtDr(c_MUST))
                        Dim intCsvNo As Integer = CInt(drConvertDtDr(c_CSVNO))
                        Dim intLowLength As Integer = CInt(drConvertDtDr(c_FEW_LENGTH))

                        ' Start and length come from the field definition. The value is trimmed
                        ' before every check, so a field made only of spaces counts as empty.
                        strVal = cmf.MidB(strLine, intStart, intLength)

                        strVal = strVal.Trim
                        If intMust = 1 Then
                            '必須項目がブランク時 or 未設定時
                            If strVal = String.Empty Then
                                ERR_MSG = _
                                "必須項目が入力されていません。" & cRNL _
                                & "行：" & CStr(intRW + 1) & cRNL _
                                & "項目名：[" & strItemName & "]"
                                Return False
                            End If
                        End If

                        '属性チェック
                        If intAttribute = 1 Then
                            ' An empty numeric field is never assigned, so that column keeps the
                            ' new row's default.
                            If Len(strVal) > 0 Then
                                ' Text that IsNumeric rejects is stored as it stands, without
                                ' quotes and without decimal handling.
                                If Not IsNumeric(strVal) Then
                                    cdtDr(strItemName) = strVal
                                Else
                                    If intLowLength <> 0 Then
                                        '小数点が設定されている場合
                                        If intLength = Len(strVal) Then
                                            strVal = Mid$(strVal, 1, intLength - intLowLength).Trim & "." & _
                                                     Mid$(strVal, intLength - intLowLength + 1, intLowLength)
                                        Else
                                            ' A shorter trimmed value means padding, so the split
                                            ' is taken from the untrimmed field. For example,
                                            ' length 7 with 2 decimals and "  12345" gives
                                            ' "123.45". With "123    ", the decimal part is blank
                                            ' and only the integer part "123" is kept.
                                            Dim data As String = cmf.MidB(strLine, intStart, intLength)
                                            Dim strLow As String = Mid$(data, intLength - intLowLength + 1, intLowLength).Trim
                                            If strLow = String.Empty Then
                                                strVal = Mid$(data, 1, intLength - intLowLength).Trim
                                            Else
                                                strVal = Mid$(data, 1, intLength - intLowLength).Trim & "." & _
                                                         strLow
                                            End If
                                        End If
                                    End If

                                    ' If the decimal conversion fails, the string built above is
                                    ' stored instead.
                                    cdtDr(strItemName) = GetDecimalItemForFix(strVal)
                                End If
                            End If
                        Else
                            ' Every non-numeric attribute is written wrapped in double quotes, so
                            ' "ABC" becomes "\"ABC\"" in the output line. The quotes inside the
                            ' value are left as they are.
                            cdtDr(strItemName) = """" & strVal & """"
                        End If
                    Next

                    '----------

                    'DataSetに「cdtDr」を追加する
                    dsConvertFix.Tables(strIdent).Rows.Add(cdtDr)

                    ' Levels 1 to 3 only update dsConvertFix. Only levels 4, 5 and 6 produce an
                    ' output row.
                    Select Case intRecNo
                        Case 4, 5, 6  'ボディー・フッター
                    Case Else
                        Continue For
                    End Select

                    '　現在コンバート中のレコード識別子数
                    'メモリーテーブルに追加する
                    cdtDr = dtCompCSV.NewRow

                    ' Levels 1 and 2 must each hold a row whenever an output row is built, as long
                    ' as their identifier is defined. Their columns are copied only where
                    ' dtCompCSV has a column of the same name.
                    For dtRecCt As Integer = 1 To 2
                        Dim strParaIdent As String = GetIdent(dtRecCt)
                        If strParaIdent <> String.Empty Then
                            If dsConvertFix.Tables(strParaIdent).Rows.Count = 0 Then
                                ERR_MSG = _
                                "レコード構成エラー。必須レコードが存在しません。" & cRNL _
                                              & "行：" & CStr(intRW + 1) & cRNL _
                                & "不足しているレコードの識別子：[" & strParaIdent & "]"
                                Return False
                            End If
                            Dim cdtparDr As DataRow = dsConvertFix.Tables(strParaIdent).Rows(0)
                            Dim dcCol As DataColumn
                            For Each dcCol In dsConvertFix.Tables(strParaIdent).Columns
                                If dtCompCSV.Columns.Contains(dcCol.ColumnName) Then
                                    cdtDr(dcCol.ColumnName) = cdtparDr(dcCol.ColumnName)
                                End If
                            Next
                        End If
                    Next    'コンバートテーブルレコード識別子数

                    ' Only level 4 also needs level 3. Levels 5 and 6 skip it, which matters
                    ' because they cleared level 3 earlier.
                    If intRecNo = 4 Then  'ボディー
                        Dim strParaIdent As String = GetIdent(3)
                        If strParaIdent <> String.Empty Then
                            If dsConvertFix.Tables(strParaIdent).Rows.Count = 0 Then
                                ERR_MSG = "レコード構成エラー。レコードが不足しています。" & cRNL _
                                & "行：" & CStr(intRW + 1) & cRNL _
                                & "不足しているレコードの識別子：[" & strParaIdent & "]"
                                Return False
                            End If
                            Dim cdtParDr As DataRow = dsConvertFix.Tables(strParaIdent).Rows(0)
                            Dim dcCol As DataColumn
                            For Each dcCol In dsConvertFix.Tables(strParaIdent).Columns
                                If dtCompCSV.Columns.Contains(dcCol.ColumnName) Then
                                    cdtDr(dcCol.ColumnName) = cdtParDr(dcCol.ColumnName)
                                End If
                            Next
                        End If
                    End If

                    ' The record's own columns are copied last. When names clash, its values
                    ' overwrite those taken from levels 1 to 3.
                    Dim dtDr As DataRow = dsConvertFix.Tables(strIdent).Rows(0)
                    For Each dcCol As DataColumn In dsConvertFix.Tables(strIdent).Columns
                        If dtCompCSV.Columns.Contains(dcCol.ColumnName) Then
                            cdtDr(dcCol.ColumnName) = dtDr(dcCol.ColumnName)
                        End If
                    Next

                    '最後に追加
                    dtCompCSV.Rows.Add(cdtDr)

                    blnReSet = True
                End If

            Next
            dtCompCSV.AcceptChanges()


            Dim dr As DataRow
            Dim stb As String
            Dim dc As DataColumn

            ' Each row is joined in dtCompCSV column order. Cutting the last character removes the
            ' trailing comma, so a row with values A and B becomes "A,B".
            For Each dr In dtCompCSV.Rows

                stb = String.Empty

                For Each dc In dtCompCSV.Columns
                    stb &= dr(dc.ColumnName) & ","
                Next
                stb = Mid$(stb, 1, Len(stb) - 1)

                '固定長出力
                swFix.WriteLine(stb)

            Next


            Return True

        Catch ex As Exception
            ' Every unexpected failure becomes a plain Exception whose message carries the
            ' original message and stack trace.
            Throw New Exception(ex.Message & vbNewLine & ex.StackTrace)

        End Try

    End Function

    ''' <summary>
    ''' DBNull is returned unchanged. Any other value becomes a Decimal when Decimal.TryParse
    ''' accepts its string form under the current culture. Otherwise, or when the conversion throws,
    ''' the original object comes back, so the caller may receive either a number or text.
    ''' </summary>
    Private Function GetDecimalItemForFix(ByVal obj As Object) As Object
        Try
            Dim dec As Decimal = Decimal.Zero

            If IsDBNull(obj) Then
                Return obj
            End If

            If Decimal.TryParse(obj, dec) Then
                Return dec
            Else
                Return obj
            End If

        Catch ex As Exception
            Return obj
        End Try
    End Function


    Private Function GetRecordNo(ByVal paraIdent As String) As Integer

        Dim drCnv() As DataRow = Nothing

        Try

            ' When several definition rows share an identifier, the first match wins. A result of
            ' 0 means not found and is treated by the caller as an undefined identifier.
            drCnv = dtRecInfo.Select("IDENT='" & paraIdent & "'")

            If drCnv.Length = 0 Then
                Return 0
            End If

            Dim drValue As DataRow = drCnv(0)

            Return Me.GetIntegerItem(drValue.Item("REC_NO"))

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' The record number arrives as a string, so integer arguments are converted implicitly. An
    ''' empty result means the level is not defined, and every caller then skips that level's checks
    ''' and copies.
    ''' </summary>
    Private Function GetIdent(ByVal paraRecNo As String) As String

        Dim strCnv() As DataRow = Nothing


        Try

            strCnv = dtRecInfo.Select("REC_NO='" & paraRecNo & "'")

            If strCnv.Length = 0 Then
                Return String.Empty
            End If

            ' Returns the identifier of the first matching row. Any failure in the lookup also
            ' yields an empty string.
            Return CStr(strCnv(0).Item(c_IDENT).ToString)


        Catch ex As Exception
            Return String.Empty
        End Try


    End Function

    ''' <summary>
    ''' Returns the USED column of the first matching row. A missing row or a failure both give 0,
    ''' which the caller rejects as an unused record.
    ''' </summary>
    Private Function GetRecordUsed(ByVal paraRecNo As Integer) As Integer

        Dim drCnv() As DataRow = Nothing

        Try

            drCnv = dtRecInfo.Select("REC_NO='" & paraRecNo & "'")

            If drCnv.Length = 0 Then
                Return 0
            End If

            Dim drValue As DataRow = drCnv(0)

            Return Me.GetIntegerItem(drValue.Item(c_USED))

        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region

#Region "PARコンバートファイル出力"

    ''' <summary>入力データ　をメモリCSVへ格納</summary>
    ''' <remarks></remarks>
    Private Function InputFile2MemCsv() As Boolean
        Try
            ' The definition must load before initData, because initData reads ixml, the DB
            ' engines and RelationUsedFlg. Type 1 marks this as conversion processing, and
            ' intInputType chooses normal or error-correction input.
            If Not initInputDefineInfo(1, intInputType) Then
                Return False
            End If
            If Not initData() Then
                Return False
            End If

            If Not InputFlat2MemCsv(0) Then
                '入力ファイルをデータセットにセット。
                '入力後データ妥当性チェック
                Return False
            End If
            'Memory dataset dispose
            ParentDs.Dispose()
            ' The child datasets exist only when a parent/child relation is defined, hence the
            ' Nothing checks. On a False return they are not released here.
            If Not ChildDs Is Nothing Then ChildDs.Dispose()
            ParentErrDs.Dispose()
            If Not ChildErrDs Is Nothing Then ChildErrDs.Dispose()
            ParentDs = Nothing
            ParentErrDs = Nothing
            ChildDs = Nothing
            ChildErrDs = Nothing

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>入力データ解析用の情報取得</summary>
    ''' <param name="ProcType">処理タイプ：1・・・コンバート処理、2・・・本処理</param>
    ''' <param name="FileType">入力ファイルタイプ：1・・・通常、2・・・エラー訂正</param>
    ''' <remarks></remarks>
    Private Function initInputDefineInfo(ByVal ProcType As Integer, ByVal FileType As Integer) As Boolean


        Try

            Dim InOutFileDr As DataRow = Nothing

            '入出力定義データセット情報取得クラス（ＸＭＬ入出力クラス）
            IOxml = Nothing
            IOxml = New IT2InOutCtl.clsInOutXml
            ' The XML directory is read first. The definition row for strDataID is then looked up,
            ' and it gives the default, user and fixed-user definition file names.
            IOxml.initReadXml(strXmlDir)

            'データIDをキーに入出力定義ファイル行を取得
            IOxml.getInOutDefineDr(InOutFileDr, strDataID, ProcType, 1)

            '取得した行に設定されたＸＭＬ入出力定義ファイルパスを取得
            '処理区分、入力タイプにより、あるいは各ユーザー別の設定を取得する
            'Default Xml file
            XmlDefaultFile = IOxml.getDataDefFile(InOutFileDr)
            'User Xml file
            XmlUserFile = IOxml.getDataUsrFile(InOutFileDr)
            'User Fixed Xml file
            XmlUserFixedFile = IOxml.getDataUsrFixFile(InOutFileDr)

            ' The default file is always given the directory path. The user files are joined to it
            ' only when a name is set, so an empty name stays empty.
            XmlDefaultFile = IO.Path.Combine(strXmlDir, XmlDefaultFile)
            If XmlUserFile <> String.Empty Then XmlUserFile = IO.Path.Combine(strXmlDir, XmlUserFile)
            If XmlUserFixedFile <> String.Empty Then XmlUserFixedFile = IO.Path.Combine(strXmlDir, XmlUserFixedFile)

            '入力定義情報のセット      

            If DataID = "PAC" Then
                ' For PAC, with ProcType above zero, a user file that is named but absent is
                ' created as a copy of the default file. The definition chosen below then exists
                ' on disk.
                If ProcType > 0 Then
                    If XmlUserFile <> String.Empty AndAlso Not IO.File.Exists(XmlUserFile) Then
                        IO.File.Copy(XmlDefaultFile, XmlUserFile)
                    End If
                    If XmlUserFixedFile <> String.Empty AndAlso Not IO.File.Exists(XmlUserFixedFile) Then
                        IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                    End If
                End If

                ' FileType 1 reads the user definition and 2 the fixed-user one. Any other value,
                ' and every DataID except PAC, falls back to the default file.
                Select Case FileType
                    Case 1
                        ixml = New IT2InOutCtl.clsInputXml(XmlUserFile)
                    Case 2
                        ixml = New IT2InOutCtl.clsInputXml(XmlUserFixedFile)
                    Case Else
                        ixml = New IT2InOutCtl.clsInputXml(XmlDefaultFile)
                End Select
            Else
                ixml = New IT2InOutCtl.clsInputXml(XmlDefaultFile)
            End If

            If Not ixml.initInputXml() Then
                ERR_MSG = _
                  "入力定義情報がありませんでした" & Me.cRNL _
                    & XmlDefaultFile
                Return False
            End If

            '親子関係の使用されるか chk 
            If ixml.getChildTable() = String.Empty Then
                ' A relation is assumed exactly when the definition names a child table. Every
                ' child step below depends on this flag.
                RelationUsedFlg = False
            Else
                RelationUsedFlg = True
            End If

            '親DBエンジンのセット
            strParentDBEName = ixml.getParentDBEngine()
            If strParentDBEName = String.Empty Then
                ERR_MSG = "入力定義情報が正しくないため、処理が行えません[ParentDBEngine]"
                Return False
            End If
            ParentDBE = DBEctl.getEngine(strParentDBEName)

            ' The parent engine is started only if it is not already running. A start failure
            ' returns False, with the engine's own message added to ERR_MSG.
            If Not ParentDBE.engineStatus Then
                If Not ParentDBE.engineStart(True) Then
                    ERR_MSG = _
                      "入力定義情報が正しくないため、処理が行えません[ParentDBEngine]" & Me.cRNL _
                        & ParentDBE.ERR_MSG
                    Return False
                End If
            End If

            '子がある場合、情報のセット
            If RelationUsedFlg Then
                '子DBエンジンのセット
                strChildDBEName = ixml.getChildDBEngine()
                'Child SEQ for input procedure
                strChildSEQ = ixml.getChildSEQcol()
                ChildDBE = DBEctl.getEngine(strChildDBEName)

                ' When the child uses the same engine as the parent, it was already started above,
                ' so the start check is skipped.
                If strChildDBEName <> strParentDBEName Then
                    If Not ChildDBE.engineStatus Then
                        If Not ChildDBE.engineStart(True) Then
                            ERR_MSG = _
                              "入力定義情報が正しくないため、処理が行えません[ChildDBE]" & Me.cRNL _
                                & ChildDBE.ERR_MSG
                            Return False
                        End If
                    End If
                End If
            End If
            'コラム有効性チェックタイプをキーに検査リスト項目を取得する（取得データ：csvNo）今フォームに設定されている必須項目のチェックリストcsvNo
            MustCheckAryLst = ixml.getMustCsvNo
            '文字の制限付きのcsvNo
            LimitCheckAryLst = ixml.getLimitCsvNo
            '文字の制限データの保存
            setItemLimitData()

            ' Without a relation, only lngSeqNo is reset to 0, and the relation list and sequence
            ' columns are left untouched.
            If RelationUsedFlg Then
                '_inputDefineFileのRelation情報の取得（入力データの親子関係性の整合をチェックするため）
                'Get relation from input define file
                ixml.getRelation(RelationAryLst, RelationChildHash)
                'Parent SEQ for input procedure
                strParentSEQ = ixml.getParentSEQCol()

                'Child SEQ for input procedure
                strChildSEQ = ixml.getChildSEQcol()
            Else
                lngSeqNo = 0
            End If


            '_inputDefineFileのITEM情報の取得（CKOT_DETAIL名、データ型、存在有無　）
            If Not ixml.getColumnDataRowArray(ItemInfoDrAry, 99) Then
                ERR_MSG = "ITEMの設定情報の取得に失敗しました"
                Return False
            End If
            ' Both date-column lists are rebuilt on every call, so columns from an earlier
            ' definition do not carry over.
            ParentDateColAry = New ArrayList
            ixml.getParentTableAddDate(ParentDateColAry)
            '親テーブル以外のテーブルに追加する項目をセットする
            ChildDateColAry = New ArrayList
            ixml.getChildTableAddDate(ChildDateColAry)

            '_inputDefineFileのDB_COL_COPY情報の取得（Copy積込元、Copy積込元）
            ixml.getDBColumnCopyList(DBColumnCopyDrAry, 0)
            ' The second argument picks the target of the copy lists: 0 for the parent table and 1
            ' for the child table.
            ixml.getDBColumnCopyList(DBColumnCopyChildDrAry, 1)

            Return True

        Catch ex As IT2InOutCtl.IT2InOutSystemException
            ' System errors from the input/output library are reported with the inner exception's
            ' message and stack trace. Every other exception is wrapped with this method's name.
            Throw New Exception( _
                                 "システムエラー" & Me.cRNL _
                               & ex.Message & Me.cRNL & Me.cRNL _
                               & ex.InnerException.Message & Me.cRNL _
                               & ex.InnerException.StackTrace)

        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & Me.cRNL _
                               & ex.Message & Me.cRNL _
                               & ex.StackTrace)
        End Try
    End Function


    ''' <summary>入力データ解析用の情報取得</summary>
    ''' <remarks></remarks>
    Private Function initData() As Boolean

        Try
            '親エラー用データセット
            ParentDs = New DataSet
            ' The parent dataset is built from the table and key named in the definition.
            ' ParentErrDs gets the same structure through Clone, which copies the schema but no
            ' rows.
            If Not ParentDBE.getNullDataset(ParentDs, ixml.getParentTable, ixml.getParentKey) Then
                ERR_MSG = "DBエンジンエラー:" & ParentDBE.ERR_MSG
                Return False
            End If
            ParentErrDs = New DataSet
            ParentErrDs = ParentDs.Clone

            '親テーブル情報取得（列名・列クラス名・列サイズ）
            ParentDBE.getDBctl.GetMDBTableInfo(ixml.getParentTable, parentDBInfo)


            '_inputDefineFileのRelation情報を使う場合データセットを作成する
            If RelationUsedFlg Then
                ' Child datasets are created only when a relation is defined. InputFile2MemCsv
                ' relies on this when it checks them for Nothing.
                ChildDs = New DataSet
                If Not ChildDBE.getNullDataset(ChildDs, ixml.getChildTable, ixml.getChildKey) Then
                    ERR_MSG = "DBエンジンエラー:" & ChildDBE.ERR_MSG
                    Return False
                End If
                ChildErrDs = New DataSet
                ChildErrDs = ChildDs.Clone

                ChildDBE.getDBctl.GetMDBTableInfo(ixml.getChildTable, ChildDBInfo)
            End If

            'ERRデータ用　SEQNO
            ErrSeqNoLst = New ArrayList
            'エラー行データ　奥にまとめて取得
            ErrAryLst = New ArrayList

            '20090627 入力行数
            InsertCSVCount = 0
            ' SetInsertCSVCount adds to InsertCSVCount instead of replacing it, so the reset just
            ' above keeps a repeated run from counting the same file twice.
            SetInsertCSVCount()

            Return True

        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & Me.cRNL _
                              & ex.Message & Me.cRNL _
                              & ex.StackTrace)
        End Try

    End Function

    ''' <summary></summary>
    ''' <remarks></remarks>
    Private Function InputFlat2MemCsv(Optional ByVal DataInFileType As Integer = 0) As Boolean
        Dim sf As System.IO.StreamReader = Nothing
        Try


            '入力タイプ（通常(1)・エラー訂正(2)）により取得する入力定義のXMLを以下のように設定する
            '通常(1)Default
            'エラー訂正(2)Default
            Dim strLine As String
            Dim strCsv() As String
            '20110331
            If DataID = "PAC" Then
                ' For PAC, this replaces the ixml set by initInputDefineInfo. The item-count
                ' checks below therefore use the user definition, or the fixed-user one when
                ' intInputType is 2, and a missing user file is first copied from the default.
                If Not System.IO.File.Exists(XmlUserFile) Then
                    System.IO.File.Copy(XmlDefaultFile, XmlUserFile)
                End If

                Dim xml As New IT2InOutCtl.clsInputXml(XmlUserFile)
                If intInputType = 2 Then
                    xml = Nothing
                    xml = New IT2InOutCtl.clsInputXml(XmlUserFixedFile)
                End If

                If xml.initInputXml() Then
                    ixml = xml
                Else
                    ERR_MSG = _
                        "ユーザ定義の入力定義情報がありませんでした" & Me.cRNL _
                        & XmlDefaultFile
                    Return False
                End If
            End If
            '入力定義ＣＳＶクラス
            MemCsv = New ArrayList

            ' The file is read with the ENCODE encoding. In the normal path it is closed
            ' explicitly, and the Finally block closes it again on any exit.
            sf = New IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))


            Do '取込ファイルより指定行(CNAME)数分読込
                strLine = ""
                ReDim strCsv(0)
                ' The loop body runs at least once. On an empty file, ReadLine returns Nothing,
                ' Trim turns that into an empty string, and MemCsv stays empty.
                strLine = sf.ReadLine

                ' Lines that are blank or only whitespace are skipped and not counted. The line
                ' number in messages therefore counts data lines, not physical lines.
                If Trim(strLine) <> String.Empty Then
                    '伝送データ行数をインクリメント
                    inputDataCount += 1
                    If Not CSV2StrAry(strLine, strCsv) Then
                        ERR_MSG = inputDataCount.ToString & "行目処理にて、想定外エラーが発生しました。[CSV分割エラー]"
                        Return False
                    End If
                    '項目数チェックif ( number of data items of definition) >( number of data items of input file line) then set error row
                    If strCsv.Length < ixml.getCsvInfoLength Then
                        ' The number of items must match the definition's CSV item count exactly.
                        ' Lines with fewer or more items stop the whole input with False.
                        ERR_MSG = _
                             inputDataCount.ToString & "行目のデータは項目数が足りません。" _
                             & "データ項目数=" & ixml.getCsvInfoLength & "個　" _
                             & "入力ファイルデータ項目数=" & strCsv.Length & "個"
                        Return False
                    End If
                    If strCsv.Length > ixml.getCsvInfoLength Then
                        ERR_MSG = _
                             inputDataCount.ToString & "行目のデータは項目数が多すぎます。" _
                             & "データ項目数=" & ixml.getCsvInfoLength & "個　" _
                             & "入力ファイルデータ項目数=" & strCsv.Length & "個"
                        Return False
                    End If


                    'BMS日付変換　--------------
                    Dim bmsDateTypeAryLst As New ArrayList
                    ' CSV numbers from the definition are 1-based, hence cno - 1. Hyphens are
                    ' removed from those items, so a value in the form YYYY-MM-DD becomes
                    ' YYYYMMDD.
                    bmsDateTypeAryLst = ixml.getBMSDateTypeCsvNo
                    If Not bmsDateTypeAryLst Is Nothing Then
                        For Each cno As Integer In bmsDateTypeAryLst
                            strCsv(cno - 1) = Replace(strCsv(cno - 1), "-", "")
                        Next
                    End If


                    ' Each checked line is stored as its own string array, in file order.
                    MemCsv.Add(strCsv)
                End If
            Loop Until sf.Peek() < 0
            sf.Close()

            Return True

        Catch ex As IT2InOutCtl.IT2InOutSystemException
            Throw New Exception( _
                                 "システムエラー" & Me.cRNL _
                               & ex.Message & Me.cRNL & Me.cRNL _
                               & ex.InnerException.Message & Me.cRNL _
                               & ex.InnerException.StackTrace)

        Catch ex As IT2InOutCtl.IT2InOutException
            Throw ex

        Catch ex As Exception
            Throw New Exception("想定外エラー：InputFlat2MemCsv:" & ex.Message & Me.cRNL & ex.StackTrace)

        Finally
            If Not sf Is Nothing Then
                Try
                    sf.Close()
                Catch ex As Exception

                End Try
            End If
        End Try


    End Function

    ''' <summary>
    ''' Counts the non-blank lines of the input file into the InsertCSVCount field, adding to its
    ''' current value. Callers read that field.
    ''' </summary>
    Private Function SetInsertCSVCount() As Integer
        Dim sf As System.IO.StreamReader = Nothing

        Try
            sf = New System.IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            Do '取込ファイルより指定行(CNAME)数分読込
                If Trim(sf.ReadLine) <> String.Empty Then
                    InsertCSVCount += 1
                End If
            Loop Until sf.Peek() < 0
        Catch ex As Exception
            Throw ex
        Finally
            If Not sf Is Nothing Then sf.Close()
        End Try
    End Function

    ''' <summary>
    ''' Splits one line on commas. When a quoted item is found, the pieces inside the quotes are
    ''' joined back together and the outer quotes are removed. It returns False only when a quote is
    ''' still open at the end of the line.
    ''' </summary>
    Friend Function CSV2StrAry(ByVal strLine As String, _
                                ByRef rtnStr() As String) As Boolean

        Dim lst As New ArrayList
        Dim strSrc As String
        Dim str As String = String.Empty
        Dim Flg As Boolean = False
        Dim cList As New ArrayList

        ' A one-element array is set first, so the ByRef result is never left unassigned, even
        ' when False is returned.
        ReDim rtnStr(0)
        ' The quote-aware path runs only when `",` or `,"` appears after the first character. A
        ' line made of one quoted item, such as "\"x\"", has neither, so it goes to the plain
        ' split and keeps its quotes.
        If strLine.IndexOf(""",") > 0 Or strLine.IndexOf(",""") > 0 Then
            lst.AddRange(strLine.Split(","))
            '分割ができていない場合
            If lst.Count = 0 Then
                Return False
            End If

            For ix As Integer = 0 To lst.Count - 1
                strSrc = lst(ix)
                ' While inside a quoted item, each piece is appended with the comma that Split
                ' removed. The item closes on the first piece that ends with a quote. For example,
                ' a,"b,c",d gives a | b,c | d.
                If Flg Then
                    If Strings.Right(strSrc, 1) = """" Then
                        str &= "," & Mid$(strSrc, 1, strSrc.Length - 1)
                        Flg = False
                        cList.Add(str)
                    Else
                        str &= "," & strSrc
                    End If
                Else
                    '最初の "の場合
                    If Strings.Left(strSrc, 1) = """" Then
                        ' A piece that opens and closes its own quote loses both. Two quotes alone
                        ' give an empty item, since only one quote is left after the first is
                        ' removed.
                        str = Mid(strSrc, 2)
                        If Strings.Right(str, 1) = """" Then
                            If str.Length = 1 Then
                                str = ""
                            Else
                                str = Strings.Left(str, str.Length - 1)
                            End If
                            cList.Add(str)
                        Else
                            Flg = True
                        End If
                    Else
                        cList.Add(strSrc)
                    End If
                End If
            Next

            ' An item still open at the end of the line means its quote never closed.
            If Flg = True Then
                Return False
            End If
            ' The type of str, a String, makes ToArray return a String array that fits rtnStr.
            rtnStr = cList.ToArray(str.GetType)
        Else
            ' Without quoted items, the line is split plainly, so an input of "a,b," gives three
            ' items, the last one empty.
            rtnStr = strLine.Split(",")
        End If

        Return True

    End Function
#End Region
End Class
