' Keeps a key/value list from a DataSet XML file as an in-memory table. One of the two init
' methods must run first to load or create that table. Reads, edits and deletes then work only in
' memory until xmlFileMake writes the whole DataSet back over the file. Every lookup goes through
' findRows, which scans all rows and treats a Nothing key as matching anything. Loading and saving
' report failure by returning False, with the reason left in ERR_MSG.
Imports System.IO

Namespace IT2CommonLib

    ' 汎用XML (GN_*.xml 等) の読み書き。
    ' 書式: 1 エントリ = 1 つの DATA 要素。KEY1 = 項目、KEY2/KEY3 = キー(省略可)、VALUE = 値。
    '   <?xml version="1.0" encoding="utf-8"?>
    '   <GENERAL_XML>
    '     <DATA><KEY1>chkRpt1</KEY1><KEY2>CHECKED</KEY2><VALUE>TRUE</VALUE></DATA>
    '     <DATA><KEY1>PAYER_NAME</KEY1><KEY2>0001</KEY2><KEY3>4900000000001</KEY3><VALUE>支払法人</VALUE></DATA>
    '   </GENERAL_XML>
    ' DataSet.ReadXml/WriteXml の形そのまま(テーブル DATA、列 KEY1/KEY2/KEY3/VALUE)。空のファイルは <GENERAL_XML />。
    ''' <summary>汎用XML。読込時はキーを省略(Nothing)すると条件にしない。</summary>
    Public Class clsGeneralXml

        Private Const TABLE_NAME As String = "DATA"
        Private Const COL_KEY1 As String = "KEY1"
        Private Const COL_KEY2 As String = "KEY2"
        Private Const COL_KEY3 As String = "KEY3"
        Private Const COL_VALUE As String = "VALUE"

        Private ReadOnly mFile As String
        ''' <summary>
        ''' Nothing until initReadXml or initWriteXml succeeds; until then findRows returns no rows,
        ''' setNewData throws and xmlFileMake returns False.
        ''' </summary>
        Private mTable As DataTable
        ''' <summary>
        ''' Not cleared when a later call succeeds, so read it only right after a False result.
        ''' </summary>
        Private mErrMsg As String = String.Empty

        Public Sub New(ByVal fileName As String)
            mFile = fileName
        End Sub

        Public ReadOnly Property ERR_MSG() As String
            Get
                Return mErrMsg
            End Get
        End Property

        ''' <summary>読込専用で開く。ファイルが無ければ False</summary>
        Public Function initReadXml() As Boolean
            Return load(True)
        End Function

        ''' <summary>更新用に開く。ファイルが無ければ空で始める</summary>
        Public Function initWriteXml() As Boolean
            Return load(False)
        End Function

        ''' <summary>
        ''' mustExist only matters when the file is missing: reading fails with a message, while
        ''' updating starts from an empty DataSet. Columns the file lacks are added as strings, for
        ''' example all four for an empty &lt;GENERAL_XML /&gt;, so later access by column name
        ''' finds them.
        ''' </summary>
        Private Function load(ByVal mustExist As Boolean) As Boolean
            Try
                Dim ds As New DataSet("GENERAL_XML")
                If File.Exists(mFile) Then
                    ds.ReadXml(mFile)
                ElseIf mustExist Then
                    mErrMsg = "汎用XMLファイルが見つかりません：" & mFile
                    Return False
                End If
                If ds.Tables.Contains(TABLE_NAME) Then
                    mTable = ds.Tables(TABLE_NAME)
                Else
                    mTable = ds.Tables.Add(TABLE_NAME)
                End If
                For Each col As String In New String() {COL_KEY1, COL_KEY2, COL_KEY3, COL_VALUE}
                    If Not mTable.Columns.Contains(col) Then mTable.Columns.Add(col, GetType(String))
                Next
                Return True
            Catch ex As Exception
                mErrMsg = "汎用XMLファイルの読込に失敗しました：" & mFile & vbCrLf & ex.Message
                Return False
            End Try
        End Function

        ''' <summary>ファイルへ書き戻す</summary>
        Public Function xmlFileMake() As Boolean
            Try
                ' Writes the whole DataSet that owns mTable, so every edit made since loading is
                ' saved at once; with no table loaded the exception lands in the Catch.
                mTable.DataSet.WriteXml(mFile)
                Return True
            Catch ex As Exception
                mErrMsg = "汎用XMLファイルの書込に失敗しました：" & mFile & vbCrLf & ex.Message
                Return False
            End Try
        End Function

        Public Sub getDataRowAry(ByRef rows As DataRow(), ByVal key1 As String, Optional ByVal key2 As String = Nothing, Optional ByVal key3 As String = Nothing)
            rows = findRows(key1, key2, key3)
        End Sub

        ''' <summary>値(最初の 1 件)。無ければ空文字。第 2 引数が Boolean なら KEY1 だけで探し、True のとき無ければ例外</summary>
        Public Function getValue(ByVal key1 As String, ByVal key2 As Object, Optional ByVal key3 As String = Nothing) As String
            Dim rows As DataRow()
            ' A Boolean second argument searches KEY1 alone: getValue("X", True) throws when no
            ' row has KEY1 X, and getValue("X", False) returns an empty string. Any other value is
            ' turned into the KEY2 string, and only the first matching row is read.
            If TypeOf key2 Is Boolean Then
                rows = findRows(key1, Nothing, Nothing)
                If rows.Length = 0 AndAlso CBool(key2) Then Throw New Exception("汎用XMLに項目がありません：" & key1)
            Else
                rows = findRows(key1, GetStringItem(key2), key3)
            End If
            If rows.Length = 0 Then Return String.Empty
            Return GetStringItem(rows(0)(COL_VALUE))
        End Function

        ''' <summary>値を書き換える。無ければ追加する</summary>
        Public Sub setEditValue(ByVal key1 As String, ByVal key2 As String, ByVal value As Object)
            setEditValue(key1, key2, String.Empty, value)
        End Sub

        Public Sub setEditValue(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String, ByVal value As Object)
            ' Here key3 is never a wildcard: Nothing is compared as an empty string, while a
            ' Nothing key2 still matches any KEY2. Every matching row gets the value; when none
            ' matches, a new row is added with the original key3.
            Dim rows As DataRow() = findRows(key1, key2, If(key3, String.Empty))
            If rows.Length = 0 Then
                setNewData(key1, key2, key3, value)
            Else
                For Each row As DataRow In rows
                    row(COL_VALUE) = GetStringItem(value)
                Next
            End If
        End Sub

        ''' <summary>エントリを追加する</summary>
        Public Sub setNewData(ByVal key1 As String, ByVal key2 As String, ByVal value As Object)
            setNewData(key1, key2, String.Empty, value)
        End Sub

        Public Sub setNewData(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String, ByVal value As Object)
            Dim row As DataRow = mTable.NewRow
            row(COL_KEY1) = key1
            row(COL_KEY2) = key2
            ' An empty or Nothing key3 leaves the cell DBNull, and WriteXml leaves null columns
            ' out, so such entries are written with no KEY3 element.
            If Not String.IsNullOrEmpty(key3) Then row(COL_KEY3) = key3
            row(COL_VALUE) = GetStringItem(value)
            ' No duplicate check: calling this twice with the same keys gives two rows, and
            ' getValue then reads the first.
            mTable.Rows.Add(row)
        End Sub

        ''' <summary>該当エントリを削除する(省略したキーは問わない)</summary>
        Public Sub delValue(ByVal key1 As String, Optional ByVal key2 As String = Nothing, Optional ByVal key3 As String = Nothing)
            ' findRows returns an array, so removing rows from mTable.Rows inside this loop does
            ' not disturb the iteration.
            For Each row As DataRow In findRows(key1, key2, key3)
                mTable.Rows.Remove(row)
            Next
        End Sub

        ''' <summary>該当エントリを削除する(空文字のキーは問わない)</summary>
        Public Sub delValue2(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String)
            ' Empty strings become Nothing, so delValue2("X", "", "") deletes every row with KEY1
            ' X whatever its other keys.
            delValue(emptyToAny(key1), emptyToAny(key2), emptyToAny(key3))
        End Sub

        Private Shared Function emptyToAny(ByVal key As String) As String
            If String.IsNullOrEmpty(key) Then Return Nothing
            Return key
        End Function

        Private Function findRows(ByVal key1 As String, ByVal key2 As String, ByVal key3 As String) As DataRow()
            Dim list As New List(Of DataRow)
            If mTable Is Nothing Then Return list.ToArray
            For Each row As DataRow In mTable.Rows
                If isMatch(row(COL_KEY1), key1) AndAlso isMatch(row(COL_KEY2), key2) AndAlso isMatch(row(COL_KEY3), key3) Then list.Add(row)
            Next
            Return list.ToArray
        End Function

        Private Shared Function isMatch(ByVal value As Object, ByVal key As String) As Boolean
            Return key Is Nothing OrElse GetStringItem(value) = key
        End Function

    End Class

End Namespace
