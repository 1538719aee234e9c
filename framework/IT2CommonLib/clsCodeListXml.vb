' Loads a code-list XML file into a DataSet and answers lookups from it. Call initCodeList after
' construction; until it succeeds, mDs is Nothing and every lookup returns an empty array or an
' empty string. Each code list becomes a DataTable named after its element, with CODE and NAME
' columns, and rows keep file order. Values are read through GetStringItem, and matching is by its
' string result.
Imports System.IO

Namespace IT2CommonLib

    ' コード集XML (CODE_*.xml) の読込。
    ' 書式: コード集ごとに、その名前の要素を 1 コード 1 つ並べる。CODE = コード、NAME = 名称(ファイル内の順が一覧の順)。
    '   <?xml version="1.0" encoding="utf-8"?>
    '   <CODE_LIST>
    '     <UNIT_CODE><CODE>01</CODE><NAME>個</NAME></UNIT_CODE>
    '     <UNIT_CODE><CODE>02</CODE><NAME>ケース</NAME></UNIT_CODE>
    '     <WEEKDAY><CODE>1</CODE><NAME>月</NAME></WEEKDAY>
    '   </CODE_LIST>
    ' DataSet.ReadXml で読む形そのまま(テーブル = コード集名、列 CODE/NAME)。
    ''' <summary>コード集XML</summary>
    Public Class clsCodeListXml

        Private Const CODE As String = "CODE"
        Private Const NAME As String = "NAME"

        ''' <summary>
        ''' Path fixed at construction; initCodeList reads from it on each call.
        ''' </summary>
        Private ReadOnly mFile As String
        Private mDs As DataSet
        ''' <summary>
        ''' Holds the last failure message; a later success does not clear it.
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

        Public Function initCodeList() As Boolean
            Try
                ' A missing file returns False and leaves any previously loaded mDs as it was.
                If Not File.Exists(mFile) Then
                    mErrMsg = "コード集ファイルが見つかりません：" & mFile
                    Return False
                End If
                mDs = New DataSet
                ' ReadXml infers the schema, so a list name absent from the file produces no table
                ' rather than an error.
                mDs.ReadXml(mFile)
                Return True
            Catch ex As Exception
                ' Any read or parse failure is reported through ERR_MSG, with the exception
                ' message on a new line.
                mErrMsg = "コード集ファイルの読込に失敗しました：" & mFile & vbCrLf & ex.Message
                Return False
            End Try
        End Function

        ''' <summary>コード集のコード一覧。blnWithName = True なら "コード:名称"</summary>
        Public Function getCodeList(ByVal listName As String, Optional ByVal blnWithName As Boolean = False) As Object()
            Dim list As New ArrayList
            ' An unknown list name, or no successful load, gives an empty array.
            If mDs IsNot Nothing AndAlso mDs.Tables.Contains(listName) Then
                For Each row As DataRow In mDs.Tables(listName).Rows
                    If blnWithName Then
                        ' For example, UNIT_CODE with blnWithName gives {"01:個", "02:ケース"}. A
                        ' missing NAME column gives "01:".
                        list.Add(GetStringItem(row(CODE)) & ":" & getName(row))
                    Else
                        list.Add(GetStringItem(row(CODE)))
                    End If
                Next
            End If
            Return list.ToArray
        End Function

        ''' <summary>
        ''' コードから表示文字列を得る。mode の十の位 = コードを付ける、一の位 = 名称を付ける(11 = "コード{sep}名称"、1 = 名称)。
        ''' 見つからないコードの名称は空文字。
        ''' </summary>
        Public Function getFindCodeToNoCode(ByVal listName As String, ByVal codeValue As Object, ByVal mode As Integer, ByVal sep As String) As String
            Dim strCode As String = GetStringItem(codeValue)
            Dim strName As String = String.Empty
            ' The CODE column is also required here; without it no name is found.
            If mDs IsNot Nothing AndAlso mDs.Tables.Contains(listName) AndAlso mDs.Tables(listName).Columns.Contains(CODE) Then
                For Each row As DataRow In mDs.Tables(listName).Rows
                    ' The first matching row wins, so later rows with the same code are ignored.
                    If GetStringItem(row(CODE)) = strCode Then
                        strName = getName(row)
                        Exit For
                    End If
                Next
            End If
            ' Tens digit selects the code, units digit selects the name. For example, 11 gives
            ' both, 10 gives the code only, 1 gives the name only, and 0 gives an empty string.
            ' Only those two digits count, so 111 acts like 11.
            Dim withCode As Boolean = (mode \ 10) Mod 10 <> 0
            Dim withName As Boolean = mode Mod 10 <> 0
            ' If the name is empty, as for a code not found, mode 11 falls through to the code
            ' alone.
            If withCode AndAlso withName AndAlso strName <> String.Empty Then Return strCode & sep & strName
            If withCode Then Return strCode
            If withName Then Return strName
            Return String.Empty
        End Function

        Private Shared Function getName(ByVal row As DataRow) As String
            ' Returns an empty name when the table has no NAME column.
            If Not row.Table.Columns.Contains(NAME) Then Return String.Empty
            Return GetStringItem(row(NAME))
        End Function

    End Class

End Namespace
