' Reads an input file into memory and converts fixed-length records into flat CSV rows.
' InputFile2MemCsv runs three steps in order. initInputDefineInfo loads the input definition and
' starts the database engines. initData builds empty datasets and counts the input lines.
' InputFlat2MemCsv splits each non-blank line with CSV2StrAry into the MemCsv list, which
' checkMemCsvInputData then validates row by row. CreateConvertDt walks fixed-length lines and
' keeps the latest row of each record level in dsConvertFix; for each level 4, 5 or 6 record it
' writes one merged row to dtCompCSV and, at the end, to swFix.
#Region "Importsステートメント"
Imports IT2DBEngine.dbEngine
Imports IT2DBEngine.dbEngineCtl
Imports IT2InOutCtl
#End Region

Partial Public Class FrmV7PickPackingDataInput
    Inherits FrmV7InputBase

#Region "変換テーブル用に加工後のデータを作成"
    ''' <summary>
    ''' Checks the order of record levels and builds one output row per detail record (level 4, 5 or
    ''' 6) by merging its ancestors' current rows with its own fields. The lines come from the
    ''' FixDataAryLst field, not from the parameter. Returns False with ERR_MSG set at the first bad
    ''' line. Example: records in order 1,2,3,4,4,5 give three output rows: 1+2+3+4, 1+2+3+4 (the
    ''' second 4), then 1+2+5.
    ''' </summary>
    Private Function CreateConvertDt(ByVal FixDataAry() As String) As Boolean
        Try
            Dim strLine As String = ""
            Dim strData As String = ""
            Dim strIdent As String = ""
            Dim rc As Integer = 0
            Dim strItem As String = ""
            Dim ArrItem() As DataRow = Nothing
            ' Becomes True once the first output row exists. Until then, a repeated level 1-3
            ' record, or a level 5/6 record while a level 3 row is pending, is a structure error.
            Dim blnCopy As Boolean = False

            ' Called before the loop, which indexes dsConvertFix tables by identifier text and
            ' adds rows to dtCompCSV.
            SetConvertDs()
            SetCompCSVDt()

            For index As Integer = 0 To FixDataAryLst.Count - 1 Step 1
                ' Lines are trimmed and blank ones skipped, but index + 1 in messages still counts
                ' the blank lines.
                strLine = FixDataAryLst(index).Trim
                If strLine <> String.Empty Then
                    ' The record identifier is cut from the fixed position given by recIdentStart
                    ' and recIdentByte.
                    strIdent = cmf.MidB(strLine, recIdentStart, recIdentByte)
                    '2014/04/16 Add Start
                    Dim intNO As Integer = GetRecordNo(strIdent)

                    'CASEでレコードの使用状況を判断
                    If intNO = 0 Then
                        ' GetRecordNo returns 0 both for an identifier missing from dtRecInfo and
                        ' for a lookup that throws, so both are reported as an undefined
                        ' identifier.
                        ERR_MSG = "入力されたファイルの識別子が正しくありません。" & vbCrLf &
                                  "定義に設定されていない識別子のレコードがあります。" & vbCrLf &
                                  "行：" & index + 1 & vbCrLf &
                                  "入力した識別子[" & strIdent & "]"

                        Return False
                    End If

                    ' A record that is defined but has a USED value of 0 is rejected, not skipped.
                    If GetRecordUsed(intNO) = 0 Then
                        ERR_MSG = "利用していないレコードが存在します。" & vbCrLf &
                                  "行：" & index + 1 & vbCrLf &
                                  "レコード識別子[" & strIdent & "]"
                        Return False
                    End If

                    ' These checks run before the tables are cleared below, so they see the rows
                    ' left by earlier lines.
                    Select Case intNO
                        Case 1, 2, 3
                            ' For levels 1-3 the same level's table is checked. A second record of
                            ' that level before any output row exists means the earlier one had no
                            ' detail under it.
                            Dim strParentIdent As String = GetIdent(intNO)  '2014/06/16 社何処チェックする識別子名を書き換え

                            If strParentIdent <> String.Empty Then
                                If dsConvertFix.Tables(strParentIdent).Rows.Count <> 0 Then
                                    If blnCopy Then
                                    Else
                                        ERR_MSG = "レコード構成エラー。" & vbCrLf &
                                                  "レコード識別子[" & strIdent & "]" & vbCrLf &
                                                  "行：" & index + 1
                                        Return False
                                    End If
                                End If
                            End If

                        Case 5, 6
                            ' For levels 5 and 6 the check looks at level 3. A level 3 row still
                            ' pending before any output row means the level 4 record that should
                            ' follow it never came.
                            Dim strParentIdent As String = GetIdent(3)
                            Dim strChildIdent As String = GetIdent(4)

                            If strParentIdent <> String.Empty Then
                                If dsConvertFix.Tables(strParentIdent).Rows.Count <> 0 Then
                                    If blnCopy Then
                                    Else
                                        ERR_MSG = "レコード構成エラー。" & vbCrLf &
                                                  "レコード識別子[" & strParentIdent & "]" & "以下にレコード識別子[" & strChildIdent & "]" & "が存在しません" & vbCrLf &
                                                  "行：" & index
                                        Return False
                                    End If
                                End If
                            End If
                    End Select

                    ' Clearing leaves at most one row per level, so Rows(0) below is always that
                    ' level's current record. A level 1-4 record resets its own level and all
                    ' below. Levels 5 and 6 reset from level 3 down, so a level 4 record after
                    ' them needs a new level 3 record first.
                    Select Case intNO
                        Case 1, 2, 3, 4
                            For lowindex As Integer = intNO To 6 Step 1
                                Dim strLowIdent As String = GetIdent(lowindex)
                                If strLowIdent <> String.Empty Then
                                    dsConvertFix.Tables(strLowIdent).Rows.Clear()
                                End If
                            Next
                        Case 5, 6
                            For lowindex As Integer = 3 To 6 Step 1
                                Dim strLowIdent As String = GetIdent(lowindex)
                                If strLowIdent <> String.Empty Then
                                    dsConvertFix.Tables(strLowIdent).Rows.Clear()
                                End If
                            Next
                    End Select

                    '変換テーブルにレコードをセット
                    ArrItem = dtRecDetail.Select("REC_NO=" & intNO)

                    ' The table is found by the identifier text, so every identifier that is used
                    ' needs a table of that name in dsConvertFix.
                    Dim dr As DataRow = dsConvertFix.Tables(strIdent).NewRow()

                    For indexItem As Integer = 0 To ArrItem.Length - 1 Step 1
                        With ArrItem(indexItem)
                            Dim strName As String = .Item(c_NAME)
                            Dim allen As Integer = .Item(c_START)
                            Dim lenB As Integer = .Item(c_LENGTH)
                            Dim attr As Integer = .Item(c_ATTRIBUTE)
                            Dim must As Integer = .Item(c_MUST)
                            Dim cns As Integer = .Item(c_CSVNO)

                            ' Each field is cut at its defined start and length, then trimmed.
                            ' Padding never reaches the output, and an all-space mandatory field
                            ' counts as empty.
                            strData = cmf.MidB(strLine, allen, lenB)
                            strData = strData.Trim

                            If must = 1 AndAlso strData = String.Empty Then
                                ERR_MSG = "必須項目が入力されていません。" & vbCrLf &
                                          "行：" & index + 1 & vbCrLf &
                                          "項目名：[" & strName & "]"
                                Return False
                            End If

                            ' Values are assigned by field name, so the layout's names must match
                            ' the record table's columns.
                            dr.Item(strName) = strData
                        End With
                    Next

                    dsConvertFix.Tables(strIdent).Rows.Add(dr)
                    ' Only levels 4, 5 and 6 produce output. Levels 1-3 are only stored so later
                    ' detail rows can merge them.
                    Select Case intNO
                        Case 4
                        Case 5
                        Case 6
                        Case Else
                            Continue For
                    End Select
                    ' The merged row is filled ancestors first. Where columns share a name, the
                    ' detail record's own value, copied last, wins.
                    dr = dtCompCSV.NewRow()

                    ' Levels 1 and 2 must both be present for every output row. A level with no
                    ' identifier defined is skipped.
                    For count As Integer = 1 To 2 Step 1
                        Dim strLowIdent As String = GetIdent(count)
                        If strLowIdent <> String.Empty Then
                            If dsConvertFix.Tables(strLowIdent).Rows.Count = 0 Then
                                ERR_MSG = "レコード構成エラー。必須レコードが存在しません。" & vbCrLf &
                                          "行：" & index + 1 & vbCrLf &
                                          "不足しているレコードの識別子：[" & strLowIdent & "]"
                                Return False
                            End If
                            ' Rows(0) is the only row the clearing above leaves in this level's
                            ' table.
                            Dim othdr As DataRow = dsConvertFix.Tables(strLowIdent).Rows(0)

                            ' Only columns that also exist in dtCompCSV are copied. Other columns
                            ' stay in the level table alone.
                            For Each dc As DataColumn In dsConvertFix.Tables(strLowIdent).Columns
                                If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                    dr(dc.ColumnName) = (othdr(dc.ColumnName))
                                End If
                            Next
                        End If
                    Next

                    ' Level 3 is merged only into level 4 rows. Level 5 and 6 records clear level
                    ' 3 before they are stored.
                    If intNO = 4 Then
                        Dim strLowIdent As String = GetIdent(3)
                        If strLowIdent <> String.Empty Then
                            If dsConvertFix.Tables(strLowIdent).Rows.Count = 0 Then
                                ERR_MSG = "レコード構成エラー。レコードが不足しています。" & vbCrLf &
                                          "行：" & index + 1 & vbCrLf &
                                          "不足しているレコードの識別子：[" & strLowIdent & "]"
                                Return False
                            End If

                            Dim othdr As DataRow = dsConvertFix.Tables(strLowIdent).Rows(0)

                            For Each dc As DataColumn In dsConvertFix.Tables(strLowIdent).Columns
                                If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                                    dr(dc.ColumnName) = (othdr(dc.ColumnName))
                                End If
                            Next
                        End If
                    End If

                    ' Rows(0) is the row just added, because this record's table was cleared
                    ' before it.
                    Dim orghdr As DataRow = dsConvertFix.Tables(strIdent).Rows(0)
                    For Each dc As DataColumn In dsConvertFix.Tables(strIdent).Columns
                        If dtCompCSV.Columns.Contains(dc.ColumnName) Then
                            dr(dc.ColumnName) = (orghdr(dc.ColumnName))
                        End If
                    Next

                    dtCompCSV.Rows.Add(dr)
                    ' Set after the first output row, which relaxes the repeated-record checks
                    ' above for the rest of the lines.
                    blnCopy = True
                End If
            Next
            dtCompCSV.AcceptChanges()

            ' Each merged row becomes one line in dtCompCSV column order, with the values joined
            ' by commas and not quoted. Mid drops the trailing comma, so a,b,c, becomes a,b,c.
            For Each dr As DataRow In dtCompCSV.Rows
                Dim strWriteCsv As String = String.Empty
                For Each dc As DataColumn In dtCompCSV.Columns
                    strWriteCsv = strWriteCsv & dr(dc.ColumnName) & ","
                Next
                strWriteCsv = Mid(strWriteCsv, 1, Len(strWriteCsv) - 1)
                ' Writing happens only after every line has passed, so a failing line leaves swFix
                ' with no rows from this call.
                swFix.WriteLine(strWriteCsv)
            Next
            '2014/04/16 Add End

        Catch ex As Exception
            ' Any exception is rethrown as a plain Exception carrying the original message and
            ' stack trace text.
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

        Return True
    End Function
#End Region

#Region "被参照関数"
    ''' <summary>
    ''' Maps an identifier to its record number through the first matching dtRecInfo row. No match
    ''' or any exception returns 0, which CreateConvertDt treats as undefined. The identifier is
    ''' placed inside quotes in the filter text as it stands.
    ''' </summary>
    Private Function GetRecordNo(ByVal paraIdent As String) As Integer
        Try
            Dim arrDrs() As DataRow = Nothing

            arrDrs = dtRecInfo.Select("IDENT='" & paraIdent & "'")

            If arrDrs.Length = 0 Then
                Return 0
            End If

            With arrDrs(0)
                Return GetIntegerItem(.Item("REC_NO"))
            End With

        Catch ex As Exception
            Return 0

        End Try
    End Function

    ''' <summary>
    ''' Reverse lookup from record number to identifier, using the first match. The number arrives
    ''' as a String (Integer arguments convert implicitly) and is compared as a quoted value.
    ''' Returns empty when that level is not defined, and callers then skip the level.
    ''' </summary>
    Private Function GetIdent(ByVal paraRecNo As String) As String
        Try
            Dim arrDrs() As DataRow = Nothing

            arrDrs = dtRecInfo.Select("REC_NO='" & paraRecNo & "'")

            If arrDrs.Length = 0 Then
                Return String.Empty
            End If

            Return arrDrs(0).Item(c_IDENT).ToString

        Catch ex As Exception
            Return String.Empty

        End Try
    End Function

    ''' <summary>
    ''' Returns the USED value of the first definition row for the record number. Returns 0 when no
    ''' row exists or on any exception, and CreateConvertDt rejects records that yield 0.
    ''' </summary>
    Private Function GetRecordUsed(ByVal paraRecNo As Integer) As Integer
        Try
            Dim arrDrs() As DataRow = Nothing

            arrDrs = dtRecInfo.Select("REC_NO='" & paraRecNo & "'")

            If arrDrs.Length = 0 Then
                Return 0
            End If

            With arrDrs(0)
                Return GetIntegerItem(.Item(c_USED))
            End With

        Catch ex As Exception
            Return 0

        End Try
    End Function

    ''' <summary>
    ''' Runs the loading steps in dependency order. The definition selects ixml and the engines,
    ''' initData needs those to build empty datasets, and InputFlat2MemCsv then fills MemCsv. Any
    ''' False stops the chain with ERR_MSG set by the failing step.
    ''' </summary>
    Private Function InputFile2MemCsv() As Boolean
        Try
            If initInputDefineInfo(1, intInputType) = False Then
                Return False
            End If

            If initData() = False Then
                Return False
            End If

            If InputFlat2MemCsv() = False Then
                Return False
            End If

            ' The datasets built by initData are disposed and cleared once MemCsv is filled, so
            ' later code must run initData again before using them.
            ParentDs.Dispose()
            ChildDs.Dispose()
            ParentErrDs.Dispose()
            ChildErrDs.Dispose()
            ParentDs = Nothing
            ParentErrDs = Nothing
            ChildDs = Nothing
            ChildErrDs = Nothing

            Return True

        Catch ex As Exception
            ' Rethrows as is, keeping the message text the inner steps already added.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resolves which definition XML to load, then prepares the engines and check lists from it.
    ''' ProcType selects the define row. For DataID PAC, FileType picks the user file (1), the fixed
    ''' user file (2) or the default file (any other value). All other data IDs always use the
    ''' default definition.
    ''' </summary>
    Private Function initInputDefineInfo(ByVal ProcType As Integer, ByVal FileType As Integer) As Boolean

        Try
            Dim ixmlDr As DataRow = Nothing
            IOxml = Nothing

            IOxml = New clsInOutXml()
            IOxml.initReadXml(strXmlDir)
            IOxml.getInOutDefineDr(ixmlDr, strDataID, ProcType, 1)
            XmlDefaultFile = IOxml.getDataDefFile(ixmlDr)
            XmlUserFile = IOxml.getDataUsrFile(ixmlDr)
            XmlUserFixedFile = IOxml.getDataUsrFixFile(ixmlDr) '2014/02/26 追加

            ' Names become paths under strXmlDir. An empty user file name stays empty, so the
            ' existence checks below skip it.
            XmlDefaultFile = IO.Path.Combine(strXmlDir, XmlDefaultFile)
            XmlUserFile = If(XmlUserFile = String.Empty, String.Empty, IO.Path.Combine(strXmlDir, XmlUserFile))
            XmlUserFixedFile = If(XmlUserFixedFile = String.Empty, String.Empty, IO.Path.Combine(strXmlDir, XmlUserFixedFile)) '2014/02/26 追加

            If DataID = "PAC" Then
                ' For PAC with ProcType above 0, a missing user or fixed user file is created by
                ' copying the default definition, so the chosen file exists before it is loaded.
                If ProcType > 0 Then
                    If XmlUserFile <> String.Empty Then
                        If IO.File.Exists(XmlUserFile) = False Then
                            IO.File.Copy(XmlDefaultFile, XmlUserFile)
                        End If
                    End If

                    '2014/02/26 追加 Start
                    If XmlUserFixedFile <> String.Empty Then
                        If IO.File.Exists(XmlUserFixedFile) = False Then
                            IO.File.Copy(XmlDefaultFile, XmlUserFixedFile)
                        End If
                    End If
                    '2014/02/26 追加 End
                End If

                Select Case FileType
                    Case 1
                        ixml = New clsInputXml(XmlUserFile)
                    Case 2 '2014/02/26 追加
                        ixml = New clsInputXml(XmlUserFixedFile)
                    Case Else
                        ixml = New clsInputXml(XmlDefaultFile)
                End Select

            Else
                ixml = New clsInputXml(XmlDefaultFile)

            End If

            ' initInputXml returning False means the chosen definition could not be read, so
            ' processing stops.
            If ixml.initInputXml = False Then
                ERR_MSG = "入力定義情報がありませんでした" & vbCrLf &
                          XmlDefaultFile
                Return False
            End If

            ' A child table in the definition turns on parent/child handling, which later steps
            ' check through RelationUsedFlg.
            If ixml.getChildTable = String.Empty Then
                RelationUsedFlg = False
            Else
                RelationUsedFlg = True
            End If

            strParentDBEName = ixml.getParentDBEngine
            If strParentDBEName = String.Empty Then
                ERR_MSG = "入力定義情報が正しくないため、処理が行えません[ParentDBEngine]"
                Return False
            End If

            ' The engine is looked up by name and started only if it is not already running.
            ParentDBE = DBEctl.getEngine(strParentDBEName)
            If ParentDBE.engineStatus = False Then
                If ParentDBE.engineStart(True) = False Then
                    ERR_MSG = "入力定義情報が正しくないため、処理が行えません[ParentDBEngine]" & vbCrLf &
                              ParentDBE.ERR_MSG
                    Return False
                End If
            End If

            If RelationUsedFlg Then
                strChildDBEName = ixml.getChildDBEngine
                strChildSEQ = ixml.getChildSEQcol
                ChildDBE = DBEctl.getEngine(strChildDBEName)
                ' When child and parent name the same engine, the child reuses the engine already
                ' started for the parent.
                If strChildDBEName <> strParentDBEName Then
                    If ChildDBE.engineStatus = False Then
                        If ChildDBE.engineStart(True) = False Then
                            ERR_MSG = "入力定義情報が正しくないため、処理が行えません[ChildDBE]" & vbCrLf &
                                      ChildDBE.ERR_MSG
                            Return False
                        End If
                    End If
                End If
            End If

            '必須項目CSV番号情報の取得
            MustCheckAryLst = ixml.getMustCsvNo
            '項目相関チェックの定義情報を取得
            LimitCheckAryLst = ixml.getLimitCsvNo
            '項目相関チェックの定義から重複している内容は外す
            setItemLimitData()

            If RelationUsedFlg Then
                ixml.getRelation(RelationAryLst, RelationChildHash)
                strParentSEQ = ixml.getParentSEQCol
                strChildSEQ = ixml.getChildSEQcol
            Else
                lngSeqNo = 0 '20110222
            End If

            ' Item definitions are required. ItemInfoDrAry is what the attribute check in
            ' checkMemCsvInputData validates against.
            If ixml.getColumnDataRowArray(ItemInfoDrAry, 99) = False Then
                ERR_MSG = "ITEMの設定情報の取得に失敗しました"
                Return False
            End If

            'add 20100302 追加日対応 Start-----------------------------------------------------------
            ParentDateColAry = New ArrayList
            ixml.getParentTableAddDate(ParentDateColAry)
            ChildDateColAry = New ArrayList
            ixml.getChildTableAddDate(ChildDateColAry)
            'add 20100302 追加日対応 End-------------------------------------------------------------

            ixml.getDBColumnCopyList(DBColumnCopyDrAry, 0)
            ' The same call fills the parent list with 0 and the child list with 1.
            ixml.getDBColumnCopyList(DBColumnCopyChildDrAry, 1)

            Return True

        Catch ex As IT2InOutSystemException
            ' Library system errors are reported with the inner exception's message and trace
            ' added to the text.
            Throw New Exception("システムエラー" & vbCrLf &
                                      ex.Message & vbCrLf & vbCrLf &
                                      ex.InnerException.Message & vbCrLf &
                                      ex.InnerException.StackTrace)

        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & vbCrLf &
                                      ex.Message & vbCrLf &
                                      ex.StackTrace)

        End Try

    End Function

    ''' <summary>
    ''' Builds empty datasets shaped like the parent table and, when relations are used, the child
    ''' table, plus structure-only error copies. It then resets the error lists and counts the input
    ''' lines. Requires initInputDefineInfo first, since it uses ParentDBE, ChildDBE, ixml and
    ''' RelationUsedFlg.
    ''' </summary>
    Private Function initData() As Boolean

        Try
            ParentDs = New DataSet
            If ParentDBE.getNullDataset(ParentDs, ixml.getParentTable, ixml.getParentKey) = False Then
                ERR_MSG = "DBエンジンエラー:" &
                          ParentDBE.ERR_MSG
                Return False
            End If

            ParentErrDs = New DataSet
            ' Clone copies only the structure, so the error dataset starts empty with the same
            ' tables and columns. The dataset created on the line above is replaced.
            ParentErrDs = ParentDs.Clone

            '２００８．０８．２２
            ParentDBE.getDBctl.GetMDBTableInfo(ixml.getParentTable, parentDBInfo)

            If RelationUsedFlg Then
                ChildDs = New DataSet
                If ChildDBE.getNullDataset(ChildDs, ixml.getChildTable, ixml.getChildKey) = False Then
                    ERR_MSG = "DBエンジンエラー:" & ChildDBE.ERR_MSG
                    Return False
                End If

                ChildErrDs = New DataSet
                ChildErrDs = ChildDs.Clone

                '２００８．０８．２２
                ChildDBE.getDBctl.GetMDBTableInfo(ixml.getChildTable, ChildDBInfo)
            End If

            ErrSeqNoLst = New ArrayList
            ErrAryLst = New ArrayList
            ' The counter is reset first because SetInsertCSVCount adds to it rather than
            ' assigning it.
            InsertCSVCount = 0

            SetInsertCSVCount()

            Return True

        Catch ex As Exception
            Throw New Exception("想定外エラー：[initInputProc]:" & vbCrLf &
                                      ex.Message & vbCrLf &
                                      ex.StackTrace)

        End Try

    End Function

    ''' <summary>
    ''' Reads every non-blank input line and splits it with CSV2StrAry. Each line must have exactly
    ''' the defined number of fields; date-flagged fields lose their hyphens. The field arrays are
    ''' stored in MemCsv in file order. For PAC, the user definition (or the fixed one when
    ''' intInputType is 2) replaces ixml first, so field counts and date flags come from that
    ''' definition.
    ''' </summary>
    Private Function InputFlat2MemCsv(Optional ByVal DataInFileType As Integer = 0) As Boolean
        Dim strInputline As String
        Dim inputCsvAry() As String
        Dim sr As System.IO.StreamReader = Nothing

        Try
            If DataID = "PAC" Then
                If System.IO.File.Exists(XmlUserFile) = False Then
                    IO.File.Copy(XmlDefaultFile, XmlUserFile)
                End If
                Dim ixmlPAC As New clsInputXml(XmlUserFile)

                '2014/02/26 追加 Start
                If intInputType = 2 Then
                    ixmlPAC = Nothing
                    ixmlPAC = New clsInputXml(XmlUserFixedFile)
                End If
                '2014/02/26 追加 End

                If ixmlPAC.initInputXml = True Then
                    ixml = ixmlPAC
                Else
                    ERR_MSG = "ユーザ定義の入力定義情報がありませんでした" & vbCrLf &
                              XmlDefaultFile
                    Return False
                End If
            End If

            MemCsv = New ArrayList
            ' The whole file is decoded with the ENCODE encoding.
            sr = New System.IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            Do
                strInputline = ""
                ReDim inputCsvAry(0)

                ' ReadLine runs before the Peek test. An empty file gives Nothing here, which Trim
                ' turns into an empty string, so the line is skipped.
                strInputline = sr.ReadLine()
                If Trim(strInputline) = "" Then

                Else
                    ' inputDataCount counts only non-blank lines, so line numbers in messages skip
                    ' blank lines. This method does not reset it.
                    inputDataCount += 1

                    If CSV2StrAry(strInputline, inputCsvAry) = False Then
                        ERR_MSG = inputDataCount.ToString & "行目処理にて、想定外エラーが発生しました。[CSV分割エラー]"
                        Return False
                    End If

                    ' The field count must equal the definition's count exactly. Against a
                    ' definition of 6, a 5-field line fails this test and a 7-field line fails the
                    ' next one.
                    If inputCsvAry.Length < ixml.getCsvInfoLength Then
                        ERR_MSG = inputDataCount.ToString & "行目のデータは項目数が足りません。データ項目数=" & ixml.getCsvInfoLength & "個　入力ファイルデータ項目数=" & inputCsvAry.Length & "個"
                        Return False
                    End If

                    If inputCsvAry.Length > ixml.getCsvInfoLength Then
                        ERR_MSG = inputDataCount.ToString & "行目のデータは項目数が多すぎます。データ項目数=" & ixml.getCsvInfoLength & "個　入力ファイルデータ項目数=" & inputCsvAry.Length & "個"
                        Return False
                    End If

                    'CSVデータ変換↓

                    Dim crList As New ArrayList             '2014/04/17 ADD

                    '設定情報にて日付タイプflg='2'の項目を取得
                    crList = ixml.getBMSDateTypeCsvNo       '2014/04/17 ADD

                    If crList IsNot Nothing Then            '2014/04/17 ADD START
                        '該当項目のハイフン削除
                        For Each i As Integer In crList
                            ' CSV numbers are 1-based, hence i - 1. For example, 12-34-56 in such
                            ' a field becomes 123456.
                            inputCsvAry(i - 1) = Replace(inputCsvAry(i - 1), "-", "")
                        Next
                    End If                                  '2014/06/16 ADD END

                    MemCsv.Add(inputCsvAry)
                End If


            Loop While sr.Peek() >= 0

            ' The reader is closed here on success and again in Finally, where any error from the
            ' second close is ignored.
            sr.Close()

            Return True


            '4．入力ファイルクローズ
        Catch ex As IT2InOutSystemException
            Throw New Exception("システムエラー" & vbCrLf &
                                      ex.Message & vbCrLf & vbCrLf &
                                      ex.InnerException.Message & vbCrLf &
                                      ex.InnerException.StackTrace)
        Catch ex As IT2InOutException
            ' IT2InOutException passes through unchanged; only system errors and other exceptions
            ' are wrapped.
            Throw ex
        Catch ex As Exception
            Throw New Exception("想定外エラー：InputFlat2MemCsv:" &
                                    ex.Message & vbCrLf &
                                    ex.StackTrace)

        Finally
            Try
                sr.Close()
            Catch ex As Exception

            End Try
        End Try

    End Function

    '総件数にて確認（RECが複数件でも総件数表示）
    Private Function SetInsertCSVCount() As Integer
        ' Reads the input file again and adds one to InsertCSVCount for each non-blank line, so
        ' the total counts every line whatever its record type. The result lives in the field;
        ' nothing is returned explicitly.
        Dim sr2 As System.IO.StreamReader = Nothing

        Try
            sr2 = New System.IO.StreamReader(strInputFile, System.Text.Encoding.GetEncoding(ENCODE))
            Do

                If Trim(sr2.ReadLine()) = "" Then

                Else
                    InsertCSVCount += 1
                End If

            Loop While sr2.Peek() >= 0

        Catch ex As Exception
            Throw ex
        Finally
            sr2.Close()
        End Try

    End Function

    ''' <summary>
    ''' Splits one line on commas into rtnStr. When a quote sits next to a comma beyond the first
    ''' character, pieces are rejoined from one that starts with a quote to one that ends with a
    ''' quote, and the outer quotes are removed. Otherwise the line is split plainly and any quotes
    ''' stay in the values. Returns False when a quoted field is never closed.
    ''' </summary>
    Friend Function CSV2StrAry(ByVal strLine As String, ByRef rtnStr() As String) As Boolean
        '戻り値用動的配列
        Dim clms As New ArrayList

        Dim cnma As String      'csv項目
        Dim data As String = String.Empty   'データ (dat = data)
        Dim seikei As Boolean = False       '文字整形中フラグ
        Dim retData As New ArrayList        '整形後の配列

        ReDim rtnStr(0)
        '１．入力データが属性変換区切り符号（","と"""）でになっていればここで処理終了
        If strLine.IndexOf("""" & ",") > 0 Or strLine.IndexOf("," & """") > 0 Then
            'Stringデータを分解
            clms.AddRange(strLine.Split(CChar(",")))
            '戻り値が0の場合、戻り値編集に失敗 
            If clms.Count = 0 Then
                Return False
            End If

            '項目数分ループ
            '整形処理
            For index As Integer = 0 To clms.Count - 1
                ' Example: a,"b,c",d splits into a, "b, c" and d. The piece "b opens a field and
                ' c" closes it, giving the fields a, b,c and d.
                cnma = clms(index)  'データセット
                If seikei Then
                    '文字整形中の時
                    If Microsoft.VisualBasic.Right(cnma, 1) = """" Then
                        '[のデータ]" の場合 -> 終端文字の"を削る
                        data = data & "," & Mid(cnma, 1, cnma.Length - 1)
                        seikei = False
                        '整形データを配列に移し変える
                        retData.Add(data)
                    Else
                        '文字整形中の場合、[cnma]がセットされているので
                        '改めて[data]へセットすることは出来ない（データが飛ぶ！）
                        '[cnma]を[data]に加算していく
                        data = data & "," & cnma
                    End If
                Else
                    '文字整形中でない時
                    If Microsoft.VisualBasic.Left(cnma, 1) = """" Then
                        ' """のデータで始まる場合 -> 終端文字の"を削る
                        data = Mid(cnma, 2)

                        '終端が"の場合
                        If Microsoft.VisualBasic.Right(data, 1) = """" Then

                            ' A field of just two quotes leaves one quote after the leading one is
                            ' cut, so it becomes an empty string.
                            If data.Length = 1 Then
                                data = ""
                            Else
                                data = Microsoft.VisualBasic.Left(data, data.Length - 1)
                            End If

                            retData.Add(data)
                        Else        '終端が"でない場合
                            ' A piece that opens with a quote but does not close starts rejoining.
                            ' The following pieces are appended with their commas put back.
                            seikei = True
                        End If
                    Else
                        '文字整形では無い場合は配列にそのまま追加
                        retData.Add(cnma)
                    End If
                End If
            Next index
            '最後まで整形中の場合はエラー
            If seikei Then
                ' A quoted field still open at the end of the line has no closing quote, so the
                ' line is rejected.
                Return False
            End If
            ' data is a String, so its type makes the result a String array.
            rtnStr = retData.ToArray(data.GetType)
        Else

            ' With no quote beside a comma the line is split plainly. For example, a,b,c gives
            ' three fields, and a line without commas gives one field.
            rtnStr = strLine.Split(CChar(","))
        End If

        Return True
    End Function

    ''' <summary>
    ''' Runs the mandatory, correlation and attribute checks on each MemCsv row in that order,
    ''' stopping at a row's first failure. Failing row indexes (0-based) go to MemCsvErrNoList,
    ''' while row + 1 is passed as the line number for messages. After all rows, any failure appends
    ''' every collected message to ERR_MSG and returns False.
    ''' </summary>
    Private Function checkMemCsvInputData() As Boolean
        Dim CsvData() As String
        Try
            '//ここから//

            MemCsvErrNoList = New ArrayList
            Dim cls As New IT2InOutCtl.clsV7InputProc(info)             '相関チェック

            cls.strDataID = strDataID

            ' MemCsv is filled by InputFlat2MemCsv; without it there is nothing to check.
            If IsNothing(MemCsv) = True Then
                '入力ファイルは存在するが、internalファイルの作成に失敗している場合
                '通常は考えられないが、不正データもあり
                ERR_MSG = "入力されたファイルが正しくありません"
                Return False
            End If

            '変換後のCsvデータで必須項目チェックを行う
            For row As Integer = 0 To MemCsv.Count - 1
                CsvData = MemCsv(row)

                If cls.MustItemCheck(ixml, MustCheckAryLst, CsvData, row + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(row)
                    Continue For
                End If

                '変換後のCsvデータで項目相関チェックを行う
                If cls.LimitItemCheck(ixml, LimitCheckAryLst, ItemLimitHash, CsvData, row + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(row)
                    Continue For
                End If

                '項目の属性チェック処理(int,char等）を行う
                If cls.AttributeCheck(ixml, ItemInfoDrAry, CsvData, row + 1, ErrAryLst, intInputType) = False Then
                    MemCsvErrNoList.Add(row)
                    Continue For
                End If

            Next

            ' ErrAryLst, created in initData and passed to each check, holds the messages that are
            ' reported together.
            If MemCsvErrNoList.Count > 0 Then

                ' Messages are appended to the existing ERR_MSG, which is not cleared here.
                For Each str As String In ErrAryLst
                    ERR_MSG = ERR_MSG & str & vbCrLf
                Next
                Return False
            End If

            Return True
            '//ここまで//

        Catch ex As Exception
            Throw New Exception("checkMemCsvInputData:" & ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
#End Region

End Class
