Imports System.Globalization
Imports MySqlConnector
Imports IT2CommonLib

Namespace IT2DBEngine

    ' SQL文の作成。ハッシュ：キー = 列名、値 = 値、付加情報 = 比較演算子（""/"=" 等号、"NOT" 否定、">=" など）
    ' 値はリテラルで埋め込む（' は二重、NULL、日付は 'yyyy-MM-dd HH:mm:ss'）。Params を渡すとパラメータにする。
    Public Class clsSQLEdit

        Friend Params As List(Of MySqlParameter)

        Public Function makeSQLWhere(ByVal hash As IT2EXHashTable, Optional ByVal strWhere As String = "") As String
            Return whereClause(hash, Nothing, strWhere)
        End Function

        ' 列=値 は空白なしで並べる（納品経路の自動更新は 列='01' を 列='02' に置き換えて二つ目の文を作る）
        Public Function makeSQLUpdateSet(ByVal hash As IT2EXHashTable, Optional ByVal strSet As String = "") As String
            ' Example with Params Nothing: {A=1, B='x'} gives " SET A=1, B='x'"; strSet is
            ' appended as written.
            Dim l As New List(Of String)
            For i As Integer = 0 To count(hash) - 1
                l.Add(hash.getKey(i) & "=" & value(hash.getItem(i)))
            Next
            If strSet <> "" Then l.Add(strSet)
            Return " SET " & String.Join(", ", l)
        End Function

        Public Function makeSQLInsert(ByVal dr As DataRow, ByVal hash As IT2EXHashTable) As String
            Dim cols As New List(Of String), vals As New List(Of String)
            For i As Integer = 0 To count(hash) - 1
                cols.Add(hash.getKey(i)) : vals.Add(value(hash.getItem(i)))
            Next
            ' Columns and values come from the hash in the same index order. The table is the
            ' definition row's TABLE_NAME column, or else its DataTable name.
            Return "INSERT INTO " & (New clsSqlXml).getTableName(dr) & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
        End Function

        Public Function makeSQLUpdate(ByVal dr As DataRow, ByVal setHash As IT2EXHashTable, ByVal whereHash As IT2EXHashTable, _
                                      Optional ByRef addWhereHash As IT2EXHashTable = Nothing, Optional ByVal strWhere As String = "") As String
            Return "UPDATE " & (New clsSqlXml).getTableName(dr) & makeSQLUpdateSet(setHash) & whereClause(whereHash, addWhereHash, strWhere)
        End Function

        Public Function makeSQLSelect(ByVal dr As DataRow, ByVal strWhere As String) As String
            Return makeSQLSelect(dr, Nothing, Nothing, strWhere)
        End Function

        ' 定義行の SQL文（無ければ SELECT * FROM テーブル）に条件を入れる
        Public Function makeSQLSelect(ByVal dr As DataRow, Optional ByVal whereHash As IT2EXHashTable = Nothing, _
                                      Optional ByRef addWhereHash As IT2EXHashTable = Nothing, Optional ByVal strWhere As String = "") As String
            Dim sql As String = String.Empty
            ' SQL_TEXT is read only when the row's table has that column; otherwise a plain SELECT
            ' * on the table is used.
            If dr IsNot Nothing AndAlso dr.Table.Columns.Contains("SQL_TEXT") Then sql = CStr(dr("SQL_TEXT"))
            If sql = "" Then sql = "SELECT * FROM " & (New clsSqlXml).getTableName(dr)
            Dim w As String = whereClause(whereHash, addWhereHash, strWhere)
            ' {WHERE} receives the whole clause, including the leading WHERE.
            If sql.Contains("{WHERE}") Then Return sql.Replace("{WHERE}", w)
            ' Substring(7) drops the seven characters " WHERE ". Example: " WHERE A = 1" turns
            ' {AND} into " AND A = 1"; with no conditions, either placeholder becomes empty.
            If sql.Contains("{AND}") Then Return sql.Replace("{AND}", If(w = "", "", " AND " & w.Substring(7)))
            Return sql & w
        End Function

        Public Function makeSelectDs2DeleteSQL(ByVal ds As DataSet, ByVal hash As IT2EXHashTable, Optional ByVal strWhere As String = "") As String
            ' The target is the TableName of the first table in ds.
            Return "DELETE FROM " & ds.Tables(0).TableName & whereClause(hash, Nothing, strWhere)
        End Function

        Public Function makeSelectDs2InsertSQL(ByVal ds As DataSet, ByVal rowIndex As Integer) As String
            Dim dt As DataTable = ds.Tables(0)
            Dim cols As New List(Of String), vals As New List(Of String)
            For Each c As DataColumn In dt.Columns
                ' Goes through this instance's value, so the row's values become parameters when
                ' Params is set.
                cols.Add(c.ColumnName) : vals.Add(value(dt.Rows(rowIndex)(c)))
            Next
            Return "INSERT INTO " & dt.TableName & " (" & String.Join(", ", cols) & ") VALUES (" & String.Join(", ", vals) & ")"
        End Function

        ' " WHERE 条件 AND 条件 AND (strWhere)"（条件が無ければ空）。strWhere は頭に WHERE が付いていても良い
        Friend Function whereClause(ByVal hash As IT2EXHashTable, ByVal addHash As IT2EXHashTable, ByVal strWhere As String) As String
            Dim l As New List(Of String)
            ' A leading WHERE keyword is stripped, so strWhere may be given with or without it;
            ' Nothing counts as empty.
            strWhere = Text.RegularExpressions.Regex.Replace(If(strWhere, ""), "^\s*WHERE\b", "", Text.RegularExpressions.RegexOptions.IgnoreCase)
            ' Conditions from hash come before those from addHash, and either may be Nothing.
            For Each h As IT2EXHashTable In {hash, addHash}
                For i As Integer = 0 To count(h) - 1
                    l.Add(condition(h.getKey(i), h.getItem(i), h.getAddInfo(i)))
                Next
            Next
            ' Free text is wrapped in parentheses, so an OR inside it stays within the AND chain.
            If Not String.IsNullOrEmpty(strWhere) AndAlso strWhere.Trim() <> "" Then l.Add("(" & strWhere & ")")
            Return If(l.Count = 0, "", " WHERE " & String.Join(" AND ", l))
        End Function

        Private Function condition(ByVal key As String, ByVal v As Object, ByVal op As String) As String
            ' The operator is trimmed and upper-cased, and Nothing counts as empty.
            Dim o As String = If(op, "").Trim().ToUpper()
            ' A null value gives IS NULL for an empty, = or IS operator, and IS NOT NULL for any
            ' other.
            If v Is Nothing OrElse IsDBNull(v) Then
                Return key & If(o = "" OrElse o = "=" OrElse o = "IS", " IS NULL", " IS NOT NULL")
            End If
            ' Example: key A, value 5, operator NOT gives A <> 5; operator >= gives A >= 5.
            If o = "" Then o = "=" Else If o = "NOT" Then o = "<>"
            Return key & " " & o & " " & value(v)
        End Function

        Private Shared Function count(ByVal h As IT2EXHashTable) As Integer
            Return If(h Is Nothing, 0, CInt(h.Count()))
        End Function

        Private Function value(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
            If Params Is Nothing Then Return literal(v)
            ' Example: 10:20:30.750 is cut to 10:20:30 before it is bound.
            If TypeOf v Is DateTime Then v = New DateTime(CDate(v).Ticks - CDate(v).Ticks Mod TimeSpan.TicksPerSecond) ' DATETIME 列は秒まで
            Dim p As New MySqlParameter("@p" & Params.Count, v)
            Params.Add(p)
            Return p.ParameterName
        End Function

        ''' <summary>
        ''' Dates use a fixed format and booleans become 1 or 0. Strings, chars and other objects
        ''' are quoted with single quotes doubled (it's becomes 'it''s'), and numbers use the
        ''' invariant culture, so decimals keep a dot.
        ''' </summary>
        Friend Shared Function literal(ByVal v As Object) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return "NULL"
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.DateTime
                    Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
                Case TypeCode.Boolean
                    Return If(CBool(v), "1", "0")
                Case TypeCode.String, TypeCode.Char, TypeCode.Object
                    Return "'" & v.ToString().Replace("'", "''") & "'"
                Case Else
                    Return Convert.ToString(v, CultureInfo.InvariantCulture)
            End Select
        End Function

    End Class

End Namespace
