Imports System.Globalization
Imports System.Text
Imports MySqlConnector
Imports IT2CommonLib

Namespace IT2DBEngine

    ' DBエンジン：名前ごとに1接続（MariaDB）。executeSQL は成功で 0、接続できなければ 1、SQL の失敗で 2（ERR_MSG に理由）
    Public Class clsBaseEngine

        ''' <summary>
        ''' Engine name: prefixed to the connect error in engineStart and used by makeDataRowSelect
        ''' to prefer this engine's own SQL definition file.
        ''' </summary>
        Private ReadOnly m_name As String
        Private ReadOnly m_conn As MySqlConnection
        ''' <summary>
        ''' Current transaction or Nothing; command attaches it to every command it builds, so every
        ''' statement between engineTransStart and commit or rollback runs inside it.
        ''' </summary>
        Private m_tran As MySqlTransaction
        ''' <summary>
        ''' Created on first getDBctl call and then reused, so one engine hands out a single reader
        ''' helper.
        ''' </summary>
        Private m_dbctl As IT2DBctl.clsdbctl
        Private m_err As String = String.Empty
        ''' <summary>
        ''' Shared by all engines and threads: caches code-column names, keyed by upper-case table
        ''' name plus suffix, and guarded by SyncLock in codeColumn.
        ''' </summary>
        Private Shared m_cols As New Dictionary(Of String, String)

        ''' <summary>
        ''' Only builds the connection object; it is opened later by engineStart or on demand by
        ''' execute and command.
        ''' </summary>
        Friend Sub New(ByVal name As String, ByVal connectionString As String)
            m_name = name
            m_conn = New MySqlConnection(connectionString)
        End Sub

        Public ReadOnly Property ERR_MSG() As String
            Get
                Return m_err
            End Get
        End Property

        ''' <summary>
        ''' Opens only when the connection is not already open, so repeated calls are harmless and
        ''' the session sql_mode change runs once per open; returns False with the reason in
        ''' ERR_MSG.
        ''' </summary>
        Public Function engineStart(Optional ByVal blnOpen As Boolean = True) As Boolean
            Try
                If m_conn.State <> ConnectionState.Open Then
                    m_conn.Open()
                    ' Jet と同じく \ を文字として扱う
                    Using cmd As New MySqlCommand("SET SESSION sql_mode = CONCAT(@@sql_mode, ',NO_BACKSLASH_ESCAPES')", m_conn)
                        cmd.ExecuteNonQuery()
                    End Using
                End If
                Return True
            Catch ex As Exception
                ' Only this failure is prefixed with the engine name; the other methods store the
                ' bare message.
                m_err = "[" & m_name & "] " & ex.Message
                Return False
            End Try
        End Function

        Public Function engineStatus() As Boolean
            Return m_conn.State = ConnectionState.Open
        End Function

        ''' <summary>
        ''' Rolls back a pending transaction before closing, so uncommitted work is discarded.
        ''' </summary>
        Public Sub engineStop()
            If m_tran IsNot Nothing Then engineTransRollBack()
            m_conn.Close()
        End Sub

        ''' <summary>
        ''' Opens the connection when needed; a call while a transaction is already open keeps that
        ''' one, so nested starts share one transaction and the first commit or rollback ends it.
        ''' </summary>
        Public Function engineTransStart() As Boolean
            Try
                If Not engineStatus() AndAlso Not engineStart() Then Return False
                If m_tran Is Nothing Then m_tran = m_conn.BeginTransaction()
                Return True
            Catch ex As Exception
                m_err = ex.Message
                Return False
            End Try
        End Function

        Public Function engineTransCommit() As Boolean
            Return endTrans(True)
        End Function

        Public Function engineTransRollBack() As Boolean
            Return endTrans(False)
        End Function

        ''' <summary>
        ''' With no open transaction it does nothing and returns True. The Finally block disposes
        ''' and clears m_tran even when Commit or Rollback throws, so the next engineTransStart
        ''' always begins a fresh transaction.
        ''' </summary>
        Private Function endTrans(ByVal commit As Boolean) As Boolean
            Try
                If m_tran IsNot Nothing Then
                    If commit Then m_tran.Commit() Else m_tran.Rollback()
                End If
                Return True
            Catch ex As Exception
                m_err = ex.Message
                Return False
            Finally
                If m_tran IsNot Nothing Then m_tran.Dispose()
                m_tran = Nothing
            End Try
        End Function

        ''' <summary>
        ''' No parameters: the SQL runs as given after fewValues and the date-literal rewrite; the
        ''' result is 0, 1 or 2 as from execute.
        ''' </summary>
        Public Function executeSQL(ByVal sql As String) As Integer
            Return execute(sql, Nothing)
        End Function

        ' sql に条件（whereHash の値はパラメータ、strWhere は付け足す条件）を付けて実行
        Public Function executeSQL(ByVal sql As String, ByVal whereHash As IT2EXHashTable, Optional ByVal strWhere As String = "") As Integer
            ' Giving clsSQLEdit a Params list makes it emit @p0, @p1 and so on instead of inline
            ' literals; the collected list is then bound by execute.
            Dim ed As New clsSQLEdit With {.Params = New List(Of MySqlParameter)}
            Return execute(sql & ed.whereClause(whereHash, Nothing, strWhere), ed.Params)
        End Function

        ' 表 table の条件（whereHash・strWhere）に合う行を setHash の値に更新（値はパラメータ）
        Public Function executeUpdate(ByVal table As String, ByVal setHash As IT2EXHashTable, ByVal whereHash As IT2EXHashTable, Optional ByVal strWhere As String = "") As Integer
            Dim ed As New clsSQLEdit With {.Params = New List(Of MySqlParameter)}
            ' makeSQLUpdateSet is evaluated before whereClause, so SET values get the lower
            ' numbers. Example: set {A=1}, where {B='x'} gives UPDATE T SET A=@p0 WHERE B = @p1.
            Return execute("UPDATE " & table & ed.makeSQLUpdateSet(setHash) & ed.whereClause(whereHash, Nothing, strWhere), ed.Params)
        End Function

        ''' <summary>
        ''' Central write path: returns 1 when the connection cannot be opened, 0 on success, and 2
        ''' when the statement throws. On 2 ERR_MSG holds the message plus the SQL as passed in,
        ''' before the fewValues rewrite.
        ''' </summary>
        Friend Function execute(ByVal sql As String, ByVal params As List(Of MySqlParameter)) As Integer
            If Not engineStatus() AndAlso Not engineStart() Then Return 1
            Try
                Using cmd As MySqlCommand = command(fewValues(sql), params)
                    cmd.ExecuteNonQuery()
                End Using
                Return 0
            Catch ex As Exception
                m_err = ex.Message & vbCrLf & sql
                Return 2
            End Try
        End Function

        ' 列名なしの INSERT ... VALUES(...) で値が列より少ないとき、先頭の列から順に入れる（同じ表を列の少ない版の画面も使う）
        Private Function fewValues(ByVal sql As String) As String
            ' Matches only INSERT INTO name VALUES( with no column list; every other statement is
            ' returned untouched.
            Dim m As RegularExpressions.Match = RegularExpressions.Regex.Match(sql, "^\s*INSERT\s+INTO\s+(\w+)\s+VALUES\s*\(", RegularExpressions.RegexOptions.IgnoreCase)
            If Not m.Success Then Return sql
            ' Counts the top-level commas after the opening parenthesis. A quote toggles the
            ' in-string flag, nested parentheses raise depth, and the list's closing parenthesis
            ' drives depth negative and stops the scan. Example: VALUES ('a,b', f(1,2), 3) gives n
            ' = 3.
            Dim n As Integer = 1, depth As Integer = 0, inStr As Boolean = False
            For i As Integer = m.Length To sql.Length - 1
                If sql(i) = "'"c Then inStr = Not inStr
                If inStr Then Continue For
                If sql(i) = "("c Then depth += 1
                If sql(i) = ")"c Then depth -= 1
                If depth < 0 Then Exit For
                If sql(i) = ","c AndAlso depth = 0 Then n += 1
            Next
            Dim ds As New DataSet
            ' Reads the table's visible columns in definition order; if this lookup fails, the SQL
            ' is left as written.
            If Not fill(ds, "C", "SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(@t) " & _
                        "AND EXTRA NOT LIKE '%INVISIBLE%' ORDER BY ORDINAL_POSITION", New List(Of MySqlParameter) From {New MySqlParameter("@t", m.Groups(1).Value)}) Then Return sql
            Dim cols As List(Of String) = ds.Tables("C").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
            ' When the statement already supplies as many values as the table has columns, or
            ' more, no column list is added.
            If n >= cols.Count Then Return sql
            ' Inserts the first n column names right after the table name. Example: INSERT INTO T
            ' VALUES (1,2) on a table with columns A, B, C becomes INSERT INTO T (A, B) VALUES
            ' (1,2).
            Dim p As Integer = m.Groups(1).Index + m.Groups(1).Length
            Return sql.Substring(0, p) & " (" & String.Join(", ", cols.Take(n)) & ")" & sql.Substring(p)
        End Function

        ' 行を DataTable 名のテーブルへ登録する（全列、値はパラメータ）
        Public Function executeDataRow(ByVal dr As DataRow) As Integer
            ' One parameter per column, named @p0, @p1 and so on in column order. The DataTable's
            ' TableName is the target table, so the DataTable must be named and shaped like the
            ' database table.
            Dim p As New List(Of MySqlParameter)
            Dim cols As New List(Of String)
            For Each c As DataColumn In dr.Table.Columns
                cols.Add(c.ColumnName)
                p.Add(New MySqlParameter("@p" & p.Count, dr(c)))
            Next
            Return execute("INSERT INTO " & dr.Table.TableName & " (" & String.Join(", ", cols) & ") VALUES (" & _
                           String.Join(", ", p.Select(Function(x) x.ParameterName)) & ")", p)
        End Function

        ' 生の SQL の結果を ds のテーブル tableName へ
        Public Function getDataDataSet(ByRef ds As DataSet, ByVal tableName As String, ByVal sql As String) As Boolean
            Return fill(ds, tableName, sql, Nothing)
        End Function

        ' 生の SQL に条件（whereHash の値はパラメータ）を付けた結果を ds のテーブル tableName へ
        Public Function getDataDataSet(ByRef ds As DataSet, ByVal tableName As String, ByVal sql As String, ByVal whereHash As IT2EXHashTable) As Boolean
            Dim ed As New clsSQLEdit With {.Params = New List(Of MySqlParameter)}
            Return fill(ds, tableName, sql & ed.whereClause(whereHash, Nothing, ""), ed.Params)
        End Function

        ' SQL ID の SQL に条件（whereHash・addWhereHash）を付けて実行。テーブル名は定義の TABLE（無ければ SQL ID）
        Public Function getDataDataSet(ByRef ds As DataSet, ByVal sqlId As String, ByVal whereHash As IT2EXHashTable, _
                                       Optional ByVal addWhereHash As IT2EXHashTable = Nothing) As Boolean
            ' Looks up the definition, preferring this engine's own file; returns False with
            ' ERR_MSG set when the ID is unknown.
            Dim dr As DataRow = Nothing
            If Not makeDataRowSelect(dr, sqlId) Then Return False
            Dim ed As New clsSQLEdit With {.Params = New List(Of MySqlParameter)}
            Dim sql As String = ed.makeSQLSelect(dr, whereHash, addWhereHash, "")
            ' An empty TABLE attribute makes the result table take the SQL ID as its name.
            Dim tbl As String = CStr(dr("TABLE_NAME"))
            Return fill(ds, If(tbl = "", sqlId, tbl), sql, ed.Params)
        End Function

        ''' <summary>
        ''' ds is ByRef, so a Nothing DataSet is created and handed back to the caller; if the named
        ''' table already exists, Fill adds the new rows to it.
        ''' </summary>
        Private Function fill(ByRef ds As DataSet, ByVal tableName As String, ByVal sql As String, ByVal params As List(Of MySqlParameter)) As Boolean
            Try
                If ds Is Nothing Then ds = New DataSet
                Using cmd As MySqlCommand = command(sql, params), da As New MySqlDataAdapter(cmd)
                    da.Fill(ds, tableName)
                End Using
                Return True
            Catch ex As Exception
                m_err = ex.Message & vbCrLf & sql
                Return False
            End Try
        End Function

        ' 列だけの空テーブル（keyColumns：カンマ区切りの主キー）
        Public Function getNullDataset(ByVal ds As DataSet, ByVal tableName As String, ByVal keyColumns As String) As Boolean
            ' keyColumns は一意の制約にしない（集計表マージは同じ伝票索引の明細を幾行も入れる）
            Return fill(ds, tableName, "SELECT * FROM " & tableName & " WHERE 1 = 0", Nothing)
        End Function

        ''' <summary>
        ''' Delegates to makeDataRowSelect and drops its result, so a caller can detect an unknown
        ''' ID only by dr being Nothing.
        ''' </summary>
        Public Sub makeDataRowInsert(ByRef dr As DataRow, ByVal sqlId As String)
            makeDataRowSelect(dr, sqlId)
        End Sub

        Public Function makeDataRowUpdate(ByRef dr As DataRow, ByVal sqlId As String) As Boolean
            Return makeDataRowSelect(dr, sqlId)
        End Function

        ' SQL ID の定義行（SQL_ID, TABLE_NAME, SQL_TEXT）
        Public Function makeDataRowSelect(ByRef dr As DataRow, ByVal sqlId As String) As Boolean
            ' getDefine returns a row copied into its own table, so the caller may change it
            ' without touching the shared definitions.
            dr = clsSqlXml.getDefine(m_name, sqlId)
            If dr Is Nothing Then m_err = "SQL ID が定義されていません：" & sqlId
            Return dr IsNot Nothing
        End Function

        Public Function getChainCodeDBColumn(ByVal tableName As String) As String
            Return codeColumn(tableName, "_CHAIN_CD")
        End Function

        Public Function getUserCodeDBColumn(ByVal tableName As String) As String
            Return codeColumn(tableName, "_USER_CD")
        End Function

        ' テーブルの「接頭辞_CHAIN_CD」「接頭辞_USER_CD」列（スキーマから）
        Private Function codeColumn(ByVal tableName As String, ByVal suffix As String) As String
            ' Example key: table orders with suffix _USER_CD is cached as ORDERS_USER_CD.
            Dim key As String = tableName.ToUpper() & suffix
            SyncLock m_cols
                ' Only found names are cached; a table with no matching column is queried again on
                ' every call.
                If m_cols.ContainsKey(key) Then Return m_cols(key)
            End SyncLock
            Dim ds As New DataSet
            Dim p As New List(Of MySqlParameter) From {New MySqlParameter("@t", tableName), New MySqlParameter("@s", suffix)}
            ' Candidates are columns whose name ends in the suffix, compared case-insensitively;
            ' ordering by length picks the shortest, so a plain prefix_USER_CD wins over a longer
            ' name with the same ending. The query runs outside the lock, so two threads may both
            ' look up the same key.
            If Not fill(ds, "C", "SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND LOWER(TABLE_NAME) = LOWER(@t) " & _
                        "AND UPPER(RIGHT(COLUMN_NAME, LENGTH(@s))) = @s ORDER BY LENGTH(COLUMN_NAME)", p) OrElse ds.Tables("C").Rows.Count = 0 Then Return String.Empty
            Dim col As String = CStr(ds.Tables("C").Rows(0)(0)).ToUpper()
            SyncLock m_cols
                m_cols(key) = col
            End SyncLock
            Return col
        End Function

        Public Function getDBctl() As IT2DBctl.clsdbctl
            If m_dbctl Is Nothing Then m_dbctl = New IT2DBctl.clsdbctl(Me)
            Return m_dbctl
        End Function

        ''' <summary>
        ''' Every command is built here: the connection is opened if needed (throwing with ERR_MSG
        ''' when it cannot), #date# literals are rewritten, and the current transaction, if any, is
        ''' attached.
        ''' </summary>
        Friend Function command(ByVal sql As String, ByVal params As List(Of MySqlParameter)) As MySqlCommand
            If Not engineStatus() AndAlso Not engineStart() Then Throw New Exception(m_err)
            Dim cmd As New MySqlCommand(jetDate(sql), m_conn, m_tran)
            If params IsNot Nothing AndAlso params.Count > 0 Then
                ' \ を含む値はサーバー側で準備して渡す（\ を文字として扱うセッション）。準備した文の再実行は列名の読込みで落ちることがあるので、それ以外は準備しない
                cmd.Parameters.AddRange(params.ToArray())
                If params.Exists(Function(p) TypeOf p.Value Is String AndAlso CStr(p.Value).Contains("\")) Then cmd.Prepare()
            End If
            Return cmd
        End Function

        ' Jet の日付リテラル #...# を MariaDB の 'yyyy-MM-dd HH:mm:ss' にする（文字列リテラルの中は触らない）
        Friend Shared Function jetDate(ByVal sql As String) As String
            ' SQL without any # is returned unchanged.
            If sql.IndexOf("#"c) < 0 Then Return sql
            Dim sb As New StringBuilder
            Dim inStr As Boolean = False
            Dim i As Integer = 0
            While i < sql.Length
                Dim c As Char = sql(i)
                ' A single quote toggles the in-string flag, so a # inside a string literal is
                ' copied as is.
                If c = "'"c Then inStr = Not inStr
                If c = "#"c AndAlso Not inStr Then
                    ' The closing # is the next # after i. If there is none (j = -1), or the text
                    ' between them parses as a date in neither the current nor the invariant
                    ' culture, the # is copied as a plain character. Example: #yyyy/MM/dd# becomes
                    ' 'yyyy-MM-dd 00:00:00'.
                    Dim j As Integer = sql.IndexOf("#"c, i + 1)
                    Dim d As DateTime
                    If j > i AndAlso (DateTime.TryParse(sql.Substring(i + 1, j - i - 1), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse _
                                      DateTime.TryParse(sql.Substring(i + 1, j - i - 1), CultureInfo.InvariantCulture, DateTimeStyles.None, d)) Then
                        sb.Append(clsSQLEdit.literal(d))
                        i = j + 1
                        Continue While
                    End If
                End If
                sb.Append(c)
                i += 1
            End While
            Return sb.ToString()
        End Function

    End Class

End Namespace
