Imports System.IO
Imports System.Text

Namespace IT2InOutCtl
    ''' <summary>
    ''' 取込処理本体：定義を読み、ファイル（CSV または固定長、Shift_JIS）を検査し、誤りのない行を
    ''' 親表（伝票）・子表（明細）へエンジン経由で登録・更新し、入出力履歴を書く。
    ''' 照合列（SEARCH_KEY）の値で既存行を探し、あれば PARENT_UPDATE_SQL_ID / CHILD_UPDATE_SQL_ID で更新する。
    ''' </summary>
    Public Class clsInputProcMain
        ''' <summary>
        ''' Online files use &lt;data ID&gt; plus this suffix in dirXml, e.g. ord_0012.csv is read
        ''' with ORD_ONLINE_DEF.xml.
        ''' </summary>
        Public Const ONLINE_DEF_SUFFIX As String = "_ONLINE_DEF.xml"
        Protected ReadOnly DBECTL As IT2DBEngine.clsDBEngineCtl
        Protected ReadOnly chainCode, userCode, dirXml As String
        Protected ReadOnly history As IT2History.clsRegistHistory
        ''' <summary>チェーンの計算区分と最大値（定義が伝票の出荷合計の列 HEADER_QUANT_TOTAL 等を持つ取込で使う）</summary>
        Public Info As IT2ShareInfo.clsShareInfo

        ''' <summary>
        ''' ErrMsg gathers line errors and failure text joined by CRLF; level ends 0 when all lines
        ''' were stored, 1 when some were rejected, 9 when nothing was stored or the import failed.
        ''' </summary>
        Public ErrMsg As String = String.Empty
        ''' <summary>
        ''' Both start from the count of lines rejected by checking, and Store adds one to each per
        ''' CHILD_UPDATE_ONLY line with no matching detail.
        ''' </summary>
        Public errParentCount, errChildCount As Integer
        ''' <summary>
        ''' These are only added to during Store and are not reset when DataInput starts; the catch
        ''' block zeroes them.
        ''' </summary>
        Public insertParentCount, insertChildCount, updateParentCount, updateChildCount As Integer
        Public insertCSVCount, insertDenCount As Integer
        ''' <summary>
        ''' When the caller sets insertDate, it replaces the current time as the stamp for every add
        ''' and update date column.
        ''' </summary>
        Public insertDate As String = String.Empty
        Public level As Integer = 0
        ''' <summary>
        ''' Set by Store to whether the definition has any RELATION copies from parent to child.
        ''' </summary>
        Public relationUsedFlg As Boolean = False
        ''' <summary>
        ''' 1 for CSV and 2 for fixed width, passed to the history record as the input kind.
        ''' </summary>
        Private inputType As Integer = 1

        Public Sub New(ByVal paraDBECTL As IT2DBEngine.clsDBEngineCtl, ByVal paraChainCode As String, ByVal paraUserCode As Object, ByVal paraDirXml As Object, ByVal paraHistory As IT2History.clsRegistHistory)
            DBECTL = paraDBECTL
            chainCode = paraChainCode
            userCode = CStr(paraUserCode)
            dirXml = CStr(paraDirXml)
            history = paraHistory
        End Sub

#Region "受信ファイルの取込"
        ''' <summary>受信ファイル（名前の先頭がデータID）を &lt;データID&gt;_ONLINE_DEF.xml で取り込む</summary>
        Public Function DataInputOnline(ByVal file As String) As Boolean
            ' The data ID taken from the file name also names the definition; the CSV reader is
            ' used unless the definition says FIX.
            Return DataInput(OnlineDataID(file), Path.Combine(dirXml, OnlineDataID(file) & ONLINE_DEF_SUFFIX), file, False)
        End Function

        Public Function DataInputOnlineForFixedFile(ByVal file As String, ByVal chainMode As Integer) As Boolean
            ' Same lookup as DataInputOnline, but the file is always read as fixed-width records.
            Return DataInput(OnlineDataID(file), Path.Combine(dirXml, OnlineDataID(file) & ONLINE_DEF_SUFFIX), file, True)
        End Function

        Public Function DataInputOnlinePriceTag(ByVal file As String) As Boolean
            ' Price tag files always use the PTB ID and definition, whatever their name.
            Return DataInput("PTB", Path.Combine(dirXml, "PTB" & ONLINE_DEF_SUFFIX), file, False)
        End Function

        Public Shared Function OnlineDataID(ByVal file As String) As String
            Dim n As String = Path.GetFileNameWithoutExtension(file)
            Dim p As Integer = n.IndexOf("_"c)
            ' The ID is the part before the first underscore, or the first three characters when
            ' there is none or the name starts with one, upper-cased; e.g. INV123.txt gives INV.
            Return If(p > 0, n.Substring(0, p), n.Substring(0, Math.Min(3, n.Length))).ToUpper
        End Function
#End Region

#Region "取込本体"
        ''' <summary>定義ファイル defFile でファイルを取り込む。誤った行は退け（ErrMsg に理由）、残りを登録する</summary>
        Public Function DataInput(ByVal dataID As String, ByVal defFile As String, ByVal file As String, ByVal fixedWidth As Boolean) As Boolean
            ' Flow: load the definition, read and check all lines, store the good ones in one
            ' transaction, write history; any exception rolls back and returns False.
            Dim ixml As New clsInputXml(defFile)
            Dim eng As IT2DBEngine.clsBaseEngine = Nothing
            Dim started As Boolean = False
            Try
                ' A missing or unreadable definition returns False with level 9 and writes no
                ' history record.
                If Not ixml.initInputXml() Then
                    ErrMsg = "入力定義情報がありませんでした" & vbCrLf & defFile
                    level = 9
                    Return False
                End If
                ' FILE_TYPE FIX can turn a False argument into fixed width, but a True argument is
                ' never turned back to CSV.
                If ixml.Basic("FILE_TYPE").ToUpper = "FIX" Then fixedWidth = True
                inputType = If(fixedWidth, 2, 1)
                Dim enc As String = ixml.Basic("ENCODE")
                If enc = String.Empty Then enc = "Shift_JIS"
                Dim chk As New clsInOutFileCheck(ixml, Nothing)
                ' Allowed values are loaded before the file is read; a failure there lands in the
                ' catch block like any storage error.
                chk.LimitHash = LimitHash(ixml)
                Dim lines As List(Of String()) = If(fixedWidth, ReadFixed(ixml, file, enc), chk.ReadCsv(file, enc))
                ' Counts the non-blank lines read, before any checking.
                insertCSVCount = lines.Count
                Dim good As List(Of String()) = chk.CheckLines(lines)
                errParentCount = chk.ErrLineNo.Count
                errChildCount = chk.ErrLineNo.Count
                If chk.ErrAryLst.Count > 0 Then ErrMsg = String.Join(vbCrLf, chk.ErrAryLst.Cast(Of Object).Select(Function(o) CStr(o)).ToArray)
                If good.Count = 0 Then
                    ' ErrMsg keeps the line errors here; only a file with no lines at all gets the
                    ' no-data message.
                    If ErrMsg = String.Empty Then ErrMsg = "取込むデータがありません"
                    level = 9
                    WriteHistory(dataID, file, ErrMsg, 9)
                    '誤りの行は一部が誤りのときと同じく退けたもの（False は格納の失敗）
                    Return True
                End If
                ' The parent engine also writes the child table, so every insert and update shares
                ' one transaction.
                eng = DBECTL.getEngine(ixml.getParentDBEngine)
                If eng Is Nothing Then Throw New IT2InOutException(ixml.getParentDBEngine & "のDBエンジンが設定されていません")
                ' started records that this call opened the engine, so Finally stops only an
                ' engine opened here and leaves a caller's engine running.
                If Not eng.engineStatus Then
                    If Not eng.engineStart(True) Then Throw New IT2InOutException(eng.ERR_MSG)
                    started = True
                End If
                eng.engineTransStart()
                ' Store gets both the checked lines and all lines, so its messages number a line
                ' by its place in the whole file.
                Store(ixml, eng, good, lines)
                eng.engineTransCommit()
                ' errParentCount by now includes lines Store rejected, so any rejection yields
                ' level 1.
                level = If(errParentCount > 0, 1, 0)
                WriteHistory(dataID, file, If(ErrMsg = String.Empty, "正常終了", "一部エラー"), level)
                Return True
            Catch ex As Exception
                ' A rollback error is swallowed so the original exception message is the one
                ' reported.
                If eng IsNot Nothing Then
                    Try
                        eng.engineTransRollBack()
                    Catch
                    End Try
                End If
                ' Rolled-back rows are no longer counted; insertCSVCount and the error counts stay
                ' as they were.
                insertParentCount = 0 : insertChildCount = 0 : updateParentCount = 0 : updateChildCount = 0 : insertDenCount = 0
                ErrMsg = If(ErrMsg = String.Empty, "", ErrMsg & vbCrLf) & ex.Message
                level = 9
                WriteHistory(dataID, file, ex.Message, 9)
                Return False
            Finally
                If started Then eng.engineStop()
            End Try
        End Function

        ''' <summary>制限キーごとの使える値（LIMIT_TYPE 0:LIMIT_VALUE 1:DB グループの DB_COLUMN 2:コード表 XML）</summary>
        Private Function LimitHash(ByVal ixml As clsInputXml) As Hashtable
            ' First loads each DB group's rows once, keyed by group name, then builds each limit
            ' key's list from fixed values, those rows or a code list XML.
            Dim groups As New Dictionary(Of String, DataTable)
            Dim g() As DataRow = Nothing
            ixml.getLimitDBGroupAry(g)
            For Each r As DataRow In g
                Dim eng As IT2DBEngine.clsBaseEngine = DBECTL.getEngine(ixml.getLimitDBEngine(r))
                If Not eng.engineStatus Then eng.engineStart(True)
                Dim dr As DataRow = Nothing
                ' The select row for the SQL ID gives the table name, which decides the chain and
                ' user columns used as filters.
                If Not eng.makeDataRowSelect(dr, ixml.getLimitDBSQLID(r)) Then Throw New IT2InOutException(eng.ERR_MSG)
                Dim where As New IT2CommonLib.IT2EXHashTable
                Dim table As String = New IT2DBEngine.clsSqlXml().getTableName(dr)
                If ixml.getLimitChainWhere(r) Then where.Add(eng.getChainCodeDBColumn(table), chainCode)
                If ixml.getLimitUserWhere(r) Then where.Add(eng.getUserCodeDBColumn(table), userCode)
                Dim ds As New DataSet
                If Not eng.getDataDataSet(ds, ixml.getLimitDBSQLID(r), where) Then Throw New IT2InOutException(eng.ERR_MSG)
                ' A later group with the same name replaces the earlier table.
                groups(ixml.getLimitDBGroup(r)) = ds.Tables(0)
            Next
            Dim h As New Hashtable
            Dim l() As DataRow = Nothing
            ixml.getLimitList(l)
            For Each r As DataRow In l
                Dim a As New ArrayList
                Select Case ixml.getLimitType(r)
                    Case 0
                        a.Add(ixml.getLimitFixedValue(r))
                    Case 1
                        ' Type 1 needs a group loaded above; a missing group stops the whole
                        ' import.
                        If Not groups.ContainsKey(ixml.getLimitDBGroup(r)) Then Throw New IT2InOutException("制限情報のDBグループがありません[" & ixml.getLimitDBGroup(r) & "]")
                        For Each v As DataRow In groups(ixml.getLimitDBGroup(r)).Rows
                            ' Each row's DB_COLUMN value is stored as a string, DBNull as empty.
                            a.Add(v(ixml.getLimitDBColumn(r)) & "")
                        Next
                    Case 2
                        ' Type 2 reads the code list file from dirXml.
                        Dim code As New IT2CommonLib.clsCodeListXml(Path.Combine(dirXml, ixml.getLimitXmlFile(r)))
                        If Not code.initCodeList() Then Throw New IT2InOutException(code.ERR_MSG)
                        a.AddRange(code.getCodeList(ixml.getLimitXmlKey(r), False))
                End Select
                ' A type other than 0 to 2 leaves an empty list for its key, and a repeated key
                ' keeps the last list.
                h(ixml.getLimitKey(r)) = a
            Next
            Return h
        End Function

        Private Sub WriteHistory(ByVal dataID As String, ByVal file As String, ByVal msg As String, ByVal lv As Integer)
            ' Without a history object nothing is written; errors while writing are ignored so
            ' they cannot turn a finished import into a failure.
            If history Is Nothing Then Return
            Try
                ' The message is cut to its first 255 characters.
                history.registInOutHistoryNotDBE(inputType, 0, dataID, insertCSVCount, insertParentCount, insertChildCount, updateParentCount, updateChildCount, 0, 0, file, Left(msg, 255), lv)
            Catch
            End Try
        End Sub

        ''' <summary>固定長ファイルを ITEM_INFO の START/LENGTH（バイト）で項目配列にする</summary>
        Friend Shared Function ReadFixed(ByVal ixml As clsInputXml, ByVal file As String, ByVal enc As String) As List(Of String())
            Dim e As Encoding = Encoding.GetEncoding(enc)
            Dim items() As DataRow = Nothing
            ixml.getColumnDataRowArray(items, 99)
            Dim len As Integer = ixml.getCsvInfoLength
            Dim l As New List(Of String())
            ' Each line is decoded and then re-encoded to bytes, so START and LENGTH count bytes
            ' in the given encoding, two for a full-width Shift_JIS character.
            For Each line As String In System.IO.File.ReadAllLines(file, e)
                If line.Trim = String.Empty Then Continue For
                Dim b() As Byte = e.GetBytes(line)
                ' Every record gets exactly CSV_LENGTH fields, pre-filled with empty strings so
                ' unplaced items stay empty.
                Dim v(len - 1) As String
                For i As Integer = 0 To len - 1
                    v(i) = String.Empty
                Next
                For Each r As DataRow In items
                    Dim n As Integer = ixml.getCSVno(r)
                    Dim s As Integer = clsInputXml.Col2Int(r, "START") - 1
                    Dim w As Integer = clsInputXml.Col2Int(r, "LENGTH")
                    ' Items with CSV_NO outside 1 to CSV_LENGTH, START below 1 or a non-positive
                    ' LENGTH are skipped.
                    If n < 1 OrElse n > len OrElse s < 0 OrElse w <= 0 Then Continue For
                    ' A field past the end of a short line stays empty and one running past it is
                    ' cut, e.g. START 5 and LENGTH 10 on an 8-byte line take bytes 5 to 8,
                    ' trimmed.
                    If s < b.Length Then v(n - 1) = e.GetString(b, s, Math.Min(w, b.Length - s)).Trim
                Next
                l.Add(v)
            Next
            Return l
        End Function

        ''' <summary>
        ''' Splits a comma list and drops blank entries, e.g. " A , ,B" gives A and B.
        ''' </summary>
        Private Function KeyCols(ByVal keys As String) As String()
            Return keys.Split(","c).Select(Function(k) k.Trim).Where(Function(k) k <> String.Empty).ToArray
        End Function

        ''' <summary>
        ''' 行を親子へ振り分けて登録する。親は照合列（SEARCH_KEY=1, DB_RELATION 0）の値が同じ行を1伝票とし、
        ''' 既存の伝票があればその索引（PARENT_SEQ_COL、無ければ PARENT_KEY）で更新、無ければ新しい索引で登録する。
        ''' 子は親の索引を CHILD_SEQ_COL に、伝票内の連番を CHILD_SEQ_CHILD_COL に持つ。照合列の合う既存の子はすべて更新する（集計表の明細は店舗ごとの行に同じ値を持つ）。
        ''' 子表の無い定義（1行1伝票、例 支払）では伝票の行がその明細でもあり、明細の件数にも数える（受信結果の誤り件数 = 行数 − 格納明細件数）。
        ''' その定義ではこのファイルで先に登録した伝票と照合列の同じ行も、既存の伝票と同じく後の行の値で更新して数える。
        ''' CHILD_UPDATE_ONLY=1 の定義（出荷確定ファイル入力）は既存の明細を更新するだけ：照合列の合う伝票・明細の無い行は誤りの行（allLines での行番号）とし、何も格納しない。
        ''' </summary>
        Private Sub Store(ByVal ixml As clsInputXml, ByVal eng As IT2DBEngine.clsBaseEngine, ByVal lines As List(Of String()), ByVal allLines As List(Of String()))
            Dim items() As DataRow = Nothing
            ixml.getColumnDataRowArray(items, 99)
            Dim relations As New Hashtable
            ixml.getRelation(Nothing, relations)
            relationUsedFlg = relations.Count > 0
            Dim pSearch As New ArrayList, cSearch As New ArrayList
            ixml.getSearchDBColumn(pSearch) : ixml.getChildSearchDBColumn(cSearch)
            Dim pTable As String = ixml.getParentTable, cTable As String = ixml.getChildTable
            ' The index column is PARENT_SEQ_COL, else the first PARENT_KEY column, else empty, in
            ' which case parents are matched and updated by their search columns.
            Dim pIndexCol As String = If(ixml.getParentSEQCol <> String.Empty, ixml.getParentSEQCol, KeyCols(ixml.getParentKey).FirstOrDefault)
            If pIndexCol Is Nothing Then pIndexCol = String.Empty
            Dim cParentCol As String = ixml.getChildSEQcol, cLineCol As String = ixml.getChildSEQChildCol
            ' One stamp is used for every row written by this import.
            Dim stamp As String = If(insertDate = String.Empty, Now.ToString("yyyy/MM/dd HH:mm:ss"), insertDate)
            Dim pAdd As New ArrayList, pUp As New ArrayList, cAdd As New ArrayList, cUp As New ArrayList
            ixml.getParentTableAddDate(pAdd) : ixml.getParentTableUpDate(pUp)
            ixml.getChildTableAddDate(cAdd) : ixml.getChildTableUpDate(cUp)
            ' parents maps a group key to its parent index so lines of one slip share a parent;
            ' lineNo holds the last line number used per parent index.
            Dim parents As New Dictionary(Of String, Object)
            Dim lineNo As New Dictionary(Of String, Integer)
            Dim seq As Integer = 0
            ' A new index is this start time plus seq in five digits; seq counts every group met,
            ' found or new, so e.g. the third group gets base + 00003.
            Dim idxBase As String = Now.ToString("yyyyMMddHHmmssfff")
            For Each csv As String() In lines
                Dim p As New Dictionary(Of String, Object), c As New Dictionary(Of String, Object)
                For Each r As DataRow In items
                    ' Items with USER_USED 0 or no DB column are not stored.
                    If ixml.getUserUsed(r) = 0 Then Continue For
                    Dim col As String = ixml.getInputDBColumn(r)
                    If col = String.Empty Then Continue For
                    Dim v As Object
                    If ixml.getInputType(r) = 1 Then
                        v = ixml.getFixedValue(r)
                    Else
                        Dim n As Integer = ixml.getCSVno(r)
                        Dim s As String = If(n >= 1 AndAlso n <= csv.Length, csv(n - 1).Trim, String.Empty)
                        ' A blank or missing field is stored as DBNull; a value that fails to
                        ' parse throws and rolls back the whole import.
                        v = If(s = String.Empty, CObj(DBNull.Value), ToDBValue(s, ixml.getItemAttribute(r)))
                        v = ixml.ZeroFill(r, v)
                    End If
                    ' DB_RELATION 1 goes to the child row and every other value to the parent row.
                    If ixml.getInputDBRelation(r) = 1 Then c(col) = v Else p(col) = v
                Next
                For Each k As DictionaryEntry In relations
                    ' RELATION copies a parent value into the named child column, overwriting any
                    ' value read from the file for it.
                    If p.ContainsKey(CStr(k.Key)) AndAlso CStr(k.Value) <> String.Empty Then c(CStr(k.Value)) = p(CStr(k.Key))
                Next
                ' Such a line is counted as an error, listed in ErrMsg with its search values and
                ' skipped; the transaction still commits the other lines.
                If ixml.Basic("CHILD_UPDATE_ONLY") = "1" AndAlso Not DetailExists(eng, pTable, pSearch, pIndexCol, p, cTable, cSearch, cParentCol, c) Then
                    errParentCount += 1 : errChildCount += 1
                    ' lines holds the same array objects as allLines, so IndexOf finds the row by
                    ' reference.
                    ErrMsg = If(ErrMsg = String.Empty, "", ErrMsg & vbCrLf) & (allLines.IndexOf(csv) + 1) & "行目:既存データに明細が存在しません（" &
                        String.Join(" ", pSearch.Cast(Of String).Concat(cSearch.Cast(Of String)).Select(Function(k) ixml.getItemNameFromDBColumn(k) & "[" & If(p.ContainsKey(k), p(k), If(c.ContainsKey(k), c(k), "")) & "]").ToArray) & "）"
                    Continue For
                End If
                Dim parentIndex As Object = Nothing
                If pTable <> String.Empty Then
                    ' The group key joins the parent search values with tabs, e.g. A1 and 20 give
                    ' "A1<tab>20"; with no search columns each line gets its own key #seq.
                    Dim gk As String = If(pSearch.Count = 0, "#" & seq, String.Join(vbTab, pSearch.Cast(Of String).Select(Function(k) If(p.ContainsKey(k), p(k) & "", "")).ToArray))
                    ' An earlier key is reused only when there is a child table; otherwise the
                    ' line goes through Find again.
                    If parents.ContainsKey(gk) AndAlso cTable <> String.Empty Then
                        parentIndex = parents(gk)
                    Else
                        seq += 1
                        Dim found As DataRow = Find(eng, pTable, pSearch, p)
                        If found IsNot Nothing Then
                            If pIndexCol <> String.Empty Then
                                ' The found index is written back into p so the update targets
                                ' that row and children link to it.
                                parentIndex = found(pIndexCol)
                                p(pIndexCol) = parentIndex
                            End If
                            ' With no index column the update matches on the search columns
                            ' instead.
                            Update(ixml, eng, pTable, If(pIndexCol = String.Empty, pSearch.Cast(Of String).ToArray, New String() {pIndexCol}), p, pAdd, pUp, stamp, "PARENT_UPDATE_SQL_ID")
                            updateParentCount += 1
                            ' With no child table the slip row is also its detail, so the child
                            ' counters follow the parent ones.
                            If cTable = String.Empty Then updateChildCount += 1
                        Else
                            ' A new parent gets a generated index only when the file left the
                            ' index column blank or absent.
                            If pIndexCol <> String.Empty AndAlso (Not p.ContainsKey(pIndexCol) OrElse IsDBNull(p(pIndexCol))) Then p(pIndexCol) = idxBase & seq.ToString("D5")
                            If pIndexCol <> String.Empty Then parentIndex = p(pIndexCol)
                            Insert(eng, pTable, p, pAdd, pUp, stamp)
                            insertParentCount += 1
                            If cTable = String.Empty Then insertChildCount += 1
                        End If
                        parents(gk) = parentIndex
                        ' Counts slips handled, inserted or updated, once per group.
                        insertDenCount += 1
                    End If
                End If
                ' Child rows are skipped when no item fed the child table.
                If cTable <> String.Empty AndAlso c.Count > 0 Then
                    If cParentCol <> String.Empty AndAlso parentIndex IsNot Nothing Then c(cParentCol) = parentIndex
                    Dim keys As New List(Of String)(cSearch.Cast(Of String))
                    If cParentCol <> String.Empty AndAlso Not keys.Contains(cParentCol) Then keys.Add(cParentCol)
                    ' With no child search columns every child line is inserted as new; otherwise
                    ' matching uses the search columns plus the parent link.
                    Dim found As DataRow = If(cSearch.Count = 0, Nothing, Find(eng, cTable, New ArrayList(keys), c))
                    If found IsNot Nothing Then
                        Update(ixml, eng, cTable, keys.ToArray, c, cAdd, cUp, stamp, "CHILD_UPDATE_SQL_ID")
                        updateChildCount += 1
                    Else
                        If cLineCol <> String.Empty AndAlso (Not c.ContainsKey(cLineCol) OrElse IsDBNull(c(cLineCol))) Then
                            Dim pk As String = parentIndex & ""
                            ' Numbering continues from the highest stored for this parent, read
                            ' once and then counted in memory; e.g. a stored maximum of 00004
                            ' gives 00005 and 00006 to the next two lines.
                            If Not lineNo.ContainsKey(pk) Then lineNo(pk) = MaxLine(eng, cTable, cParentCol, parentIndex, cLineCol)
                            lineNo(pk) += 1
                            c(cLineCol) = lineNo(pk).ToString("D5")   ' 手入力の伝票と同じ 5 桁（文字で並べても行の順）
                        End If
                        Insert(eng, cTable, c, cAdd, cUp, stamp)
                        insertChildCount += 1
                    End If
                End If
            Next
            ' Totals are recomputed once per distinct parent index, after every line is stored.
            ShipTotals(ixml, eng, parents.Values.Distinct)
        End Sub

        ''' <summary>索引 indexes の伝票の出荷金額と合計を定義 defFile の列名で計算する（集計表マージが出荷数量を写した伝票に）</summary>
        Public Sub ShipTotals(ByVal defFile As String, ByVal eng As IT2DBEngine.clsBaseEngine, ByVal indexes As IEnumerable(Of Object))
            ' Lets a caller recompute totals for given slips inside its own engine and
            ' transaction, loading the definition first.
            Dim ixml As New clsInputXml(defFile)
            If Not ixml.initInputXml() Then Throw New IT2InOutException("入力定義情報がありませんでした" & vbCrLf & defFile)
            ShipTotals(ixml, eng, indexes)
        End Sub

        ''' <summary>
        ''' 取り込んだ伝票の出荷金額と合計（列名は定義の BASIC_INFO、梱包取込 FrmV7PackingDataInput の HEADER_*・DETAIL_* と同じ名）：
        ''' 伝票の明細ごとに出荷原価・売価金額 = 出荷数量 × 単価（DETAIL_ORIGNL_PRICE / DETAIL_SELL_PRICE）、税額は原価金額から、
        ''' DETAIL_SHIP_ORDER_UNIT（入数）があれば出荷単位数 = 出荷数量 ÷ 入数の切り上げ（入数が無ければ 0）。
        ''' 伝票の出荷数量・単位数・原価・売価・税の合計は明細の合計（訂正画面の AutoCalcTotalProc と同じ）。照合列（取引明細番号）の同じ行は 1 明細として 1 度だけ数える（集計表の店舗ごとの行）
        ''' </summary>
        Private Sub ShipTotals(ByVal ixml As clsInputXml, ByVal eng As IT2DBEngine.clsBaseEngine, ByVal indexes As IEnumerable(Of Object))
            ' Definitions without HEADER_QUANT_TOTAL skip the calculation entirely.
            If ixml.Basic("HEADER_QUANT_TOTAL") = String.Empty Then Return
            Dim pTable As String = ixml.getParentTable, cTable As String = ixml.getChildTable, cParentCol As String = ixml.getChildSEQcol, cLineCol As String = ixml.getChildSEQChildCol
            Dim pIndexCol As String = If(ixml.getParentSEQCol <> String.Empty, ixml.getParentSEQCol, KeyCols(ixml.getParentKey).First)
            Dim calc As New IT2CommonLib.ClsFuncCalculation, cSearch As New ArrayList
            ixml.getChildSearchDBColumn(cSearch)
            ' n reads the column named by a BASIC_INFO entry, giving 0 when the entry is blank or
            ' the cell is DBNull.
            Dim n As Func(Of DataRow, String, Decimal) = Function(r, k) If(ixml.Basic(k) = String.Empty OrElse IsDBNull(r(ixml.Basic(k))), 0D, CDec(r(ixml.Basic(k))))
            ' 明細は照合列（取引明細番号）でも絞る：電話受注入力と伝票分かれ伝票の明細は OD_INDEX_CHILD を持たない
            Dim lineKeys() As String = {cParentCol, cLineCol}.Union(cSearch.Cast(Of String)).ToArray
            For Each idx As Object In indexes
                ' The head row supplies the tax type and rate that apply to every detail of the
                ' slip.
                Dim head As DataRow = Find(eng, pTable, New ArrayList From {pIndexCol}, New Dictionary(Of String, Object) From {{pIndexCol, idx}})
                Dim taxType As String = head(ixml.Basic("HEADER_TAXTYPE")) & "", taxRate As Decimal = n(head, "HEADER_TAX_RATE")
                ' Details are all child rows carrying this parent index, under the chain and user
                ' filter.
                Dim where As IT2CommonLib.IT2EXHashTable = CodeWhere(eng, cTable, Nothing)
                where.Add(cParentCol, idx)
                Dim ds As New DataSet
                If Not eng.getDataDataSet(ds, cTable, "SELECT * FROM " & cTable, where) Then Throw New IT2InOutException(eng.ERR_MSG)
                ' t holds the quantity, unit quantity, cost, sell and tax totals in that order;
                ' lines keeps the search keys already counted.
                Dim t(4) As Decimal, lines As New HashSet(Of String)
                For Each r As DataRow In ds.Tables(0).Rows
                    Dim q As Decimal = n(r, "DETAIL_SHIP_QUANT"), unit As Decimal = n(r, "DETAIL_SHIP_UNIT_QUANT")
                    Dim cost As Decimal = calc.GetMoneyOfCost(q, n(r, "DETAIL_ORIGNL_PRICE"), Info.CHAIN_CAL_ORIGNL_PRICE, Info.MAX_AMOUNT_ORIGNL_PRICE)
                    Dim sell As Decimal = calc.GetMoneyOfSalePrice(q, n(r, "DETAIL_SELL_PRICE"), Info.CHAIN_CAL_SELL_PRICE, Info.MAX_AMOUNT_SELL_PRICE)
                    Dim tax As Decimal = calc.GetShipmentAmountOfTax(cost, taxType, taxRate, CDec(Info.CHAIN_TAX_RATE), Info.CHAIN_DECIMAL_TAX_CALC, Info.MAX_ITEM_TAX)
                    ' E.g. ship 25 at 12 per unit gives Ceiling(2.08) = 3 and 0 per unit gives 0;
                    ' without the column the stored unit quantity is kept.
                    If ixml.Basic("DETAIL_SHIP_ORDER_UNIT") <> String.Empty Then unit = If(n(r, "DETAIL_SHIP_ORDER_UNIT") = 0D, 0D, calc.VerificationMaxValue(Math.Ceiling(q / n(r, "DETAIL_SHIP_ORDER_UNIT")), Info.MAX_UNIT_QUANT))
                    Dim lineSet As New Dictionary(Of String, Object) From {{ixml.Basic("DETAIL_SA_ORG_PRICE"), cost}, {ixml.Basic("DETAIL_SA_SELL_PRICE"), sell}, {ixml.Basic("DETAIL_SHIP_TAX"), tax}, {ixml.Basic("DETAIL_SHIP_UNIT_QUANT"), unit}}
                    ' Key columns come from the row itself so the update hits exactly this detail.
                    For Each k As String In lineKeys : lineSet(k) = r(k) : Next
                    Update(ixml, eng, cTable, lineKeys, lineSet, New ArrayList, New ArrayList, Nothing, "CHILD_UPDATE_SQL_ID")
                    ' Every detail row is updated, but one whose search key was already counted
                    ' adds nothing to the totals, since HashSet.Add returns False on a repeat.
                    If cSearch.Count > 0 AndAlso Not lines.Add(String.Join(vbTab, cSearch.Cast(Of String).Select(Function(k) r(k) & "").ToArray)) Then Continue For
                    t(0) += q : t(1) += unit : t(2) += cost : t(3) += sell : t(4) += tax
                Next
                ' The chain setting picks the rounding: 1 floors, 2 ceils, anything else rounds
                ' half away from zero; e.g. 10.5 gives 10, 11 and 11.
                Select Case Info.CHAIN_CAL_QUANT_TOTAL
                    Case 1 : t(0) = Math.Floor(t(0))
                    Case 2 : t(0) = Math.Ceiling(t(0))
                    Case Else : t(0) = Math.Round(t(0), MidpointRounding.AwayFromZero)
                End Select
                ' The tax total is computed from the cost total together with the summed line
                ' taxes rather than taken as a plain sum.
                Dim headSet As New Dictionary(Of String, Object) From {{pIndexCol, idx}, {ixml.Basic("HEADER_QUANT_TOTAL"), calc.VerificationMaxValue(t(0), Info.MAX_QUANT_TOTAL)},
                    {ixml.Basic("HEADER_UNITQUANT_TOTAL"), calc.VerificationMaxValue(t(1), Info.MAX_ORDERUNIT_QUANT_TOTAL)}, {ixml.Basic("HEADER_ORIGNL_PRICE_TOTAL"), calc.VerificationMaxValue(t(2), Info.MAX_AMOUNT_ORIGNL_PRICE_TOTAL)},
                    {ixml.Basic("HEADER_SELL_PRICE_TOTAL"), calc.VerificationMaxValue(t(3), Info.MAX_AMOUNT_SELL_PRICE_TOTAL)},
                    {ixml.Basic("HEADER_SHIP_TAX_TOTAL"), calc.GetShipmentAmountOfTaxTotal(t(2), t(4), taxType, taxRate, CDec(Info.CHAIN_TAX_RATE), Info.CHAIN_DECIMAL_TAXSUM_CALC, Info.MAX_TAX_TOTAL)}}
                Update(ixml, eng, pTable, {pIndexCol}, headSet, New ArrayList, New ArrayList, Nothing, "PARENT_UPDATE_SQL_ID")
            Next
        End Sub

        ''' <summary>
        ''' Attribute 1 parses an invariant decimal and 2 a date in any of the three listed forms;
        ''' other attributes keep the string, and a parse failure throws.
        ''' </summary>
        Private Shared Function ToDBValue(ByVal s As String, ByVal attr As Integer) As Object
            Select Case attr
                Case 1
                    Return Decimal.Parse(s, Globalization.CultureInfo.InvariantCulture)
                Case 2
                    Return Date.ParseExact(s, New String() {"yyyyMMdd", "yyyy/MM/dd", "yyyy-MM-dd"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)
            End Select
            Return s
        End Function

        ''' <summary>表のチェーン・利用者の列の条件（vals があればその値も入れる）</summary>
        Private Function CodeWhere(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal vals As Dictionary(Of String, Object)) As IT2CommonLib.IT2EXHashTable
            ' A column name the engine reports empty for the table is skipped, so tables without
            ' chain or user columns get no such filter; given vals, the codes are also written
            ' into it so writes store them.
            Dim h As New IT2CommonLib.IT2EXHashTable
            For Each cv As String() In {New String() {eng.getChainCodeDBColumn(table), chainCode}, New String() {eng.getUserCodeDBColumn(table), userCode}}
                If cv(0) = String.Empty Then Continue For
                h.Add(cv(0), cv(1))
                If vals IsNot Nothing Then vals(cv(0)) = cv(1)
            Next
            Return h
        End Function

        ''' <summary>チェーン・利用者と keys 列の値が同じ既存行（無ければ Nothing）</summary>
        Private Function Find(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal keys As ArrayList, ByVal vals As Dictionary(Of String, Object)) As DataRow
            ' No keys means no match, and a missing or DBNull key value also gives no match
            ' instead of a query on NULL.
            If keys.Count = 0 Then Return Nothing
            Dim where As IT2CommonLib.IT2EXHashTable = CodeWhere(eng, table, vals)
            For Each k As String In keys
                If Not vals.ContainsKey(k) OrElse IsDBNull(vals(k)) Then Return Nothing
                where.Add(k, vals(k))
            Next
            Dim ds As New DataSet
            If Not eng.getDataDataSet(ds, table, "SELECT * FROM " & table & New IT2DBEngine.clsSQLEdit().makeSQLWhere(where, "")) Then Throw New IT2InOutException(eng.ERR_MSG)
            ' Only the first matching row is returned.
            If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
            Return ds.Tables(0).Rows(0)
        End Function

        ''' <summary>照合列の合う伝票があり、その伝票に照合列の合う明細があるか（vals には触れない）</summary>
        Private Function DetailExists(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal pTable As String, ByVal pSearch As ArrayList, ByVal pIndexCol As String, ByVal p As Dictionary(Of String, Object),
                                      ByVal cTable As String, ByVal cSearch As ArrayList, ByVal cParentCol As String, ByVal c As Dictionary(Of String, Object)) As Boolean
            ' Copies are passed because Find writes the chain and user codes into the dictionary
            ' it gets.
            Dim head As DataRow = Find(eng, pTable, pSearch, New Dictionary(Of String, Object)(p))
            If head Is Nothing Then Return False
            Dim key As New Dictionary(Of String, Object)(c)
            Dim keys As New ArrayList(cSearch)
            If cParentCol <> String.Empty Then
                ' The detail must belong to the found slip, so the parent link comes from the
                ' slip, not from the file.
                key(cParentCol) = head(pIndexCol)
                If Not keys.Contains(cParentCol) Then keys.Add(cParentCol)
            End If
            Return Find(eng, cTable, keys, key) IsNot Nothing
        End Function

        ''' <summary>
        ''' Returns the highest line value stored for the parent, 0 when there is none; Val reads
        ''' non-numeric values as 0.
        ''' </summary>
        Private Function MaxLine(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal parentCol As String, ByVal parentIndex As Object, ByVal lineCol As String) As Integer
            Dim where As IT2CommonLib.IT2EXHashTable = CodeWhere(eng, table, Nothing)
            If parentCol <> String.Empty AndAlso parentIndex IsNot Nothing Then where.Add(parentCol, parentIndex)
            Dim ds As New DataSet
            If Not eng.getDataDataSet(ds, table, "SELECT " & lineCol & " FROM " & table & New IT2DBEngine.clsSQLEdit().makeSQLWhere(where, "")) Then Throw New IT2InOutException(eng.ERR_MSG)
            Dim m As Integer = 0
            For Each r As DataRow In ds.Tables(0).Rows
                m = Math.Max(m, CInt(Val(r(0) & "")))
            Next
            Return m
        End Function

        ''' <summary>既存行の更新（SQL ID は定義の PARENT_UPDATE_SQL_ID / CHILD_UPDATE_SQL_ID。無ければ登録済みの誤り）</summary>
        Private Sub Update(ByVal ixml As clsInputXml, ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal keys() As String,
                           ByVal vals As Dictionary(Of String, Object), ByVal addCols As ArrayList, ByVal upCols As ArrayList, ByVal stamp As String, ByVal updSqlKey As String)
            ' A blank update SQL ID turns an existing row into an error naming each key item and
            ' its value.
            Dim sqlId As String = ixml.Basic(updSqlKey)
            If sqlId = String.Empty Then Throw New IT2InOutException(table & "：登録済みのデータです（" & String.Join(",", keys.Select(Function(k) ixml.getItemNameFromDBColumn(k) & "=" & If(vals.ContainsKey(k), vals(k) & "", "")).ToArray) & "）")
            ' CodeWhere also writes the chain and user codes into vals, and those columns join the
            ' WHERE.
            Dim where As IT2CommonLib.IT2EXHashTable = CodeWhere(eng, table, vals)
            For Each k As String In keys
                where.Add(k, vals(k))
            Next
            ' ShipTotals passes empty column lists and a Nothing stamp, so no date column is
            ' written there.
            For Each col As String In upCols
                vals(col) = stamp
            Next
            Dim dr As DataRow = Nothing
            If Not eng.makeDataRowUpdate(dr, sqlId) Then Throw New IT2InOutException(eng.ERR_MSG)
            Dim setHash As New IT2CommonLib.IT2EXHashTable
            For Each kv As KeyValuePair(Of String, Object) In vals
                ' Key and add-date columns are left out of SET, so the match keys and creation
                ' date never change.
                If Not where.ContainsKey(kv.Key) AndAlso Not addCols.Contains(kv.Key) Then setHash.Add(kv.Key, kv.Value)
            Next
            Dim except As New IT2CommonLib.IT2EXHashTable
            ' Any nonzero result from executeSQL counts as failure.
            If eng.executeSQL(New IT2DBEngine.clsSQLEdit().makeSQLUpdate(dr, setHash, where, except, "")) <> 0 Then Throw New IT2InOutException(table & "の更新に失敗しました" & vbCrLf & eng.ERR_MSG)
        End Sub

        Private Sub Insert(ByVal eng As IT2DBEngine.clsBaseEngine, ByVal table As String, ByVal vals As Dictionary(Of String, Object), ByVal addCols As ArrayList, ByVal upCols As ArrayList, ByVal stamp As String)
            ' Called for its side effect of adding the chain and user codes to vals.
            CodeWhere(eng, table, vals)
            ' A new row gets the stamp in both its add-date and update-date columns.
            For Each col As String In addCols.Cast(Of String).Concat(upCols.Cast(Of String))
                vals(col) = stamp
            Next
            Dim ds As New DataSet
            ' The empty DataSet supplies the table's columns; values whose names are not columns
            ' are dropped.
            If Not eng.getNullDataset(ds, table, "") Then Throw New IT2InOutException(eng.ERR_MSG)
            Dim t As DataTable = ds.Tables(0)
            t.TableName = table
            Dim nr As DataRow = t.NewRow
            For Each kv As KeyValuePair(Of String, Object) In vals
                If t.Columns.Contains(kv.Key) Then nr(kv.Key) = If(kv.Value, DBNull.Value)
            Next
            t.Rows.Add(nr)
            ' The single new row is turned into an INSERT statement.
            If eng.executeSQL(New IT2DBEngine.clsSQLEdit().makeSelectDs2InsertSQL(ds, 0)) <> 0 Then Throw New IT2InOutException(table & "の登録に失敗しました" & vbCrLf & eng.ERR_MSG)
        End Sub
#End Region
    End Class
End Namespace
