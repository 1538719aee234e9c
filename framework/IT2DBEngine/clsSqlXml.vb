Imports System.IO

Namespace IT2DBEngine

    ' SQL定義（R\sql\<エンジン名>.xml）：<SQL_DEFINE><SQL ID="..." TABLE="...">SQL文</SQL></SQL_DEFINE>
    ' 1行 = 列 SQL_ID, TABLE_NAME, SQL_TEXT, ENGINE。SQL文の {WHERE} / {AND} に条件が入る（無ければ末尾に WHERE）。
    ' SQL ID はエンジン自身のファイルから探し、無ければ他のファイルから探す。
    Public Class clsSqlXml

        ''' <summary>
        ''' Every definition from every file, loaded once on first use and never reloaded.
        ''' </summary>
        Private Shared m_defs As DataTable
        Friend Shared SQL_DIR As String

        Public Function getTableName(ByVal dr As DataRow) As String
            If dr Is Nothing Then Return String.Empty
            If dr.Table.Columns.Contains("TABLE_NAME") Then Return CStr(dr("TABLE_NAME"))
            Return dr.Table.TableName
        End Function

        ' SQL IDの定義行（写し）。無ければ Nothing
        Friend Shared Function getDefine(ByVal engineName As String, ByVal sqlId As String) As DataRow
            If m_defs Is Nothing Then load()
            ' Quotes in the ID are doubled for the Select filter. Sorting descending on the
            ' Boolean match puts rows from the engine's own file first, so rows(0) prefers it.
            Dim rows() As DataRow = m_defs.Select("SQL_ID = '" & sqlId.Replace("'", "''") & "'") _
                .OrderByDescending(Function(r) String.Equals(CStr(r("ENGINE")), engineName, StringComparison.OrdinalIgnoreCase)).ToArray()
            If rows.Length = 0 Then Return Nothing
            ' The row is copied into a cloned table, so callers can edit it without changing the
            ' cache.
            Dim dt As DataTable = m_defs.Clone()
            dt.ImportRow(rows(0))
            Return dt.Rows(0)
        End Function

        Private Shared Sub load()
            Dim dt As New DataTable("SQL")
            dt.Columns.Add("SQL_ID") : dt.Columns.Add("TABLE_NAME") : dt.Columns.Add("SQL_TEXT") : dt.Columns.Add("ENGINE")
            ' A missing or unset folder leaves the cache empty, and every lookup then returns
            ' Nothing.
            If SQL_DIR <> "" AndAlso Directory.Exists(SQL_DIR) Then
                For Each f As String In Directory.GetFiles(SQL_DIR, "*.xml")
                    For Each e As XElement In XDocument.Load(f).Root.Elements("SQL")
                        ' ENGINE is the file name without extension; a missing TABLE attribute
                        ' becomes an empty string.
                        dt.Rows.Add(CStr(e.Attribute("ID")), If(CStr(e.Attribute("TABLE")), ""), e.Value.Trim(), Path.GetFileNameWithoutExtension(f))
                    Next
                Next
            End If
            m_defs = dt
        End Sub

    End Class

End Namespace
