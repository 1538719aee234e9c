Imports System.IO

Namespace IT2InOutCtl
    ''' <summary>取込ファイルを定義で検査する：行ごとに分割し、項目数・必須・制限・属性を確かめ、誤った行を退ける</summary>
    Public Class clsInOutFileCheck
        Private ReadOnly ixml As clsInputXml
        ''' <summary>
        ''' chk runs the per-line must, attribute and limit checks, built from the share info passed
        ''' in, which DataInput gives as Nothing.
        ''' </summary>
        Private ReadOnly chk As clsV7InputProc
        ''' <summary>
        ''' ErrAryLst takes one message per problem and ErrLineNo one 1-based number per rejected
        ''' line; both grow across CheckLines calls and nothing here clears them.
        ''' </summary>
        Public ErrAryLst As New ArrayList
        Public ErrLineNo As New List(Of Integer)
        ''' <summary>
        ''' Maps a limit key to an ArrayList of allowed values; left Nothing, the limit check is
        ''' skipped entirely.
        ''' </summary>
        Public LimitHash As Hashtable

        Public Sub New(ByVal paraXml As clsInputXml, ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            ixml = paraXml
            chk = New clsV7InputProc(paraInfo)
        End Sub

        ''' <summary>Shift_JIS の CSV を読み、空行を除いた各行の項目配列を返す</summary>
        Public Function ReadCsv(ByVal file As String, ByVal encode As String) As List(Of String())
            Dim l As New List(Of String())
            ' Blank and whitespace-only lines are dropped before splitting, so later line numbers
            ' count only non-empty lines.
            For Each line As String In System.IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding(encode))
                If line.Trim <> String.Empty Then l.Add(SplitCsv(line))
            Next
            Return l
        End Function

        Public Shared Function SplitCsv(ByVal line As String) As String()
            Dim r As New List(Of String)
            Dim sb As New System.Text.StringBuilder
            ' q is True inside a quoted field, where commas are kept as data and a doubled quote
            ' becomes one quote, e.g. a,"b,""c""",d gives a | b,"c" | d.
            Dim q As Boolean = False
            Dim i As Integer = 0
            While i < line.Length
                Dim c As Char = line(i)
                If q Then
                    If c = """"c Then
                        If i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                            sb.Append(c) : i += 1
                        Else
                            q = False
                        End If
                    Else
                        sb.Append(c)
                    End If
                ElseIf c = """"c Then
                    q = True
                ElseIf c = ","c Then
                    r.Add(sb.ToString) : sb.Length = 0
                Else
                    sb.Append(c)
                End If
                i += 1
            End While
            ' The last field is always added, so a trailing comma gives a final empty field.
            r.Add(sb.ToString)
            Return r.ToArray
        End Function

        ''' <summary>全行を検査し、誤りのない行だけを返す（誤りは ErrAryLst / ErrLineNo）</summary>
        Public Function CheckLines(ByVal lines As List(Of String())) As List(Of String())
            Dim ok As New List(Of String())
            Dim items() As DataRow = Nothing
            ixml.getColumnDataRowArray(items, 99)
            Dim len As Integer = ixml.getCsvInfoLength
            ' A non-numeric or absent CSV_MIN_LENGTH makes the count match exactly; e.g. length 10
            ' with minimum 8 accepts 8 to 10 fields.
            Dim least As Integer = If(IsNumeric(ixml.Basic("CSV_MIN_LENGTH")), CInt(ixml.Basic("CSV_MIN_LENGTH")), len)
            For i As Integer = 0 To lines.Count - 1
                Dim csv() As String = lines(i)
                Dim good As Boolean
                If csv.Length > len OrElse csv.Length < least Then
                    ErrAryLst.Add((i + 1).ToString & "行目:項目数が正しくありません。データ項目数=" & len & "個　入力ファイルデータ項目数=" & csv.Length & "個")
                    good = False
                Else
                    ' Every check runs even after one fails, since And is used rather than
                    ' AndAlso, so all errors of a line are reported at once.
                    good = chk.MustItemCheck(ixml, ixml.getMustCsvNo, csv, i + 1, ErrAryLst, 1)
                    good = chk.AttributeCheck(ixml, items, csv, i + 1, ErrAryLst, 1) And good
                    If LimitHash IsNot Nothing Then good = chk.LimitItemCheck(ixml, ixml.getLimitCsvNo, LimitHash, csv, i + 1, ErrAryLst, 1) And good
                End If
                ' Line numbers are 1-based positions in the list passed in, which for CSV input
                ' already lacks blank lines.
                If good Then ok.Add(csv) Else ErrLineNo.Add(i + 1)
            Next
            Return ok
        End Function
    End Class
End Namespace
