Imports System.IO
Imports System.Text

Namespace IT2InOutCtl
    ''' <summary>出力処理：出力定義を読み、DataSet の先頭表を定義の並び（CSV または固定長、Shift_JIS）でファイルに書く</summary>
    Public Class clsOutputProc
        ''' <summary>
        ''' Set once by the constructor. dirXml is the folder that holds the in/out definition list
        ''' and every definition file it names; Path.Combine joins those names onto it.
        ''' </summary>
        Private ReadOnly chainCode, userCode, dirXml As String
        Private ReadOnly history As IT2History.clsRegistHistory
        Private dataID As String = String.Empty
        ''' <summary>
        ''' Stays 1 unless initOutputProc sets it. The value 2 forces fixed-width output in
        ''' OutputDS2CSV and selects the user fixed-width definition. The value is also passed to
        ''' the history record.
        ''' </summary>
        Private inputType As Integer = 1
        ''' <summary>
        ''' Created by initOutputProc, so initOutputProc must run before OutputDS2CSV, which reads
        ''' the columns, encoding and FILE_TYPE from it.
        ''' </summary>
        Friend OutXml As clsOutputXml
        Public ERR_MSG As String = String.Empty
        ''' <summary>
        ''' Set only after the file has been written and closed, so an error while writing leaves
        ''' the previous count.
        ''' </summary>
        Public OutputCount As Integer

        Public Sub New(ByVal paraChainCode As String, ByVal paraUserCode As Object, ByVal paraDirXml As Object, ByVal paraHistory As IT2History.clsRegistHistory)
            chainCode = paraChainCode
            userCode = CStr(paraUserCode)
            dirXml = CStr(paraDirXml)
            history = paraHistory
        End Sub

        ''' <summary>type 1=CSV(利用者定義) 2=固定長(利用者固定長定義)。定義が無ければ False</summary>
        Public Function initOutputProc(ByVal paraDataID As Object, ByVal no As Integer, ByVal type As Object) As Boolean
            dataID = CStr(paraDataID)
            ' Val of the text turns Nothing or non-numeric input into 0, which picks the CSV user
            ' definition just as 1 does.
            inputType = CInt(Val(type & ""))
            Dim io As New clsInOutXml
            If Not io.initReadXml(dirXml) Then Return False
            Dim dr As DataRow = Nothing
            ' Looks up this data ID's definition row with 2 and the caller's number, where the
            ' input screen's DefineFile passes 1 and 1. If no row is found, there is no output
            ' definition and the method returns False.
            io.getInOutDefineDr(dr, dataID, 2, no)
            If dr Is Nothing Then Return False
            Dim def As String = Path.Combine(dirXml, io.getDataDefFile(dr))
            Dim usr As String = If(inputType = 2, io.getDataUsrFixFile(dr), io.getDataUsrFile(dr))
            Dim file As String = def
            ' An empty user file name means the default definition is read directly. Otherwise the
            ' user copy is used, seeded from the default the first time so later edits stay in the
            ' user file.
            If usr <> String.Empty Then
                file = Path.Combine(dirXml, usr)
                If Not System.IO.File.Exists(file) AndAlso System.IO.File.Exists(def) Then System.IO.File.Copy(def, file)
            End If
            OutXml = New clsOutputXml(file)
            ' The result of reading the definition is the method's result; OutXml is kept even
            ' when that read fails.
            Return OutXml.initInputXml()
        End Function

        ''' <summary>ds.Tables(0) を outFile に書く。header=True で見出し行（項目名）を付ける</summary>
        Public Function OutputDS2CSV(ByVal ds As Object, ByVal outFile As String, ByVal header As Boolean) As Boolean
            Try
                Dim dt As DataTable = CType(ds, DataSet).Tables(0)
                Dim cols As List(Of clsFileColumns) = OutXml.getOutColumns
                Dim enc As Encoding = Encoding.GetEncoding(OutXml.getEncode)
                ' Fixed width wins if either the caller asked for type 2 or the definition's
                ' FILE_TYPE is FIX in any letter case.
                Dim fixedWidth As Boolean = (inputType = 2 OrElse OutXml.Basic("FILE_TYPE").ToUpper = "FIX")
                Using sw As New StreamWriter(outFile, False, enc)
                    sw.NewLine = vbCrLf   ' 行末は Windows の CRLF（Mono の既定は LF）：取込側の固定長定義 FIX_CRLF もこれに合わせる
                    ' A fixed-width file never gets a heading line, even when header is True.
                    If header AndAlso Not fixedWidth Then sw.WriteLine(String.Join(",", cols.Select(Function(c) Quote(c.ITEM_NAME)).ToArray))
                    For Each r As DataRow In dt.Rows
                        Dim vals As New List(Of String)
                        For Each c As clsFileColumns In cols
                            Dim v As String = String.Empty
                            ' A column whose DB_COLUMN is blank or missing from the table still
                            ' gets an empty field, so every line keeps the definition's field
                            ' count or total width.
                            If c.DB_COLUMN <> String.Empty AndAlso dt.Columns.Contains(c.DB_COLUMN) Then v = FormatValue(r(c.DB_COLUMN))
                            ' Fixed-width fields are joined with no separator, so each must fill
                            ' exactly its byte length. ATTRIBUTE 1 selects numeric padding.
                            vals.Add(If(fixedWidth, PadB(v, c.LENGTH, c.ATTRIBUTE = 1, enc), Quote(v)))
                        Next
                        sw.WriteLine(String.Join(If(fixedWidth, "", ","), vals.ToArray))
                    Next
                End Using
                OutputCount = dt.Rows.Count
                ' History is written only after the file is closed.
                If history IsNot Nothing Then history.registInOutHistoryNotDBE(inputType, 1, dataID, OutputCount, outFile, "正常終了", 0)
                Return True
            Catch ex As Exception
                ERR_MSG = ex.Message
                If history IsNot Nothing Then
                    ' A failure while recording the error is swallowed, so the first message stays
                    ' in ERR_MSG and the caller still gets False. A file already opened keeps the
                    ' lines written before the error.
                    Try
                        history.registInOutHistoryNotDBE(inputType, 1, dataID, 0, outFile, ex.Message, 9)
                    Catch
                    End Try
                End If
                Return False
            End Try
        End Function

        Private Shared Function FormatValue(ByVal o As Object) As String
            If o Is Nothing OrElse IsDBNull(o) Then Return String.Empty
            If TypeOf o Is Date Then Return CDate(o).ToString("yyyyMMdd")
            ' Floating values become Decimal and are written in invariant culture with trailing
            ' zeros dropped: 12.50 gives 12.5 and 3.0 gives 3. A Double outside the Decimal range
            ' throws, which OutputDS2CSV reports as a failure.
            If TypeOf o Is Decimal OrElse TypeOf o Is Double OrElse TypeOf o Is Single Then Return CDec(o).ToString("0.##########", Globalization.CultureInfo.InvariantCulture)
            Return o.ToString
        End Function

        Private Shared Function Quote(ByVal v As String) As String
            ' Only values containing a comma, quote, CR or LF are quoted, with inner quotes
            ' doubled: x"y becomes "x""y".
            If v.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return v
            Return """" & v.Replace("""", """""") & """"
        End Function

        ''' <summary>バイト長 len に切り詰め・埋める（数値は右寄せ0埋め、負の数は符号を先頭に "-000001000"、文字と空の数値は左寄せ空白埋め：空の数値は CSV の空欄と同じく空で読み戻される）</summary>
        Friend Shared Function PadB(ByVal v As String, ByVal len As Integer, ByVal numeric As Boolean, ByVal enc As Encoding) As String
            ' A zero or negative length leaves the value untouched.
            If len <= 0 Then Return v
            Dim b() As Byte = enc.GetBytes(v)
            ' Truncation drops whole characters from the end until the byte count fits, so a
            ' double-byte character is never split. In Shift_JIS, あいう (6 bytes) with len 5 becomes
            ' あい (4 bytes) plus one space.
            If b.Length > len Then
                Dim n As Integer = v.Length
                While enc.GetByteCount(v.Substring(0, n)) > len
                    n -= 1
                End While
                v = v.Substring(0, n)
            End If
            ' pad counts bytes, so the result always totals len bytes: 123 with len 6 and numeric
            ' gives 000123.
            Dim pad As Integer = len - enc.GetByteCount(v)
            If numeric AndAlso v.StartsWith("-") Then Return "-" & New String("0"c, pad) & v.Substring(1)
            Return If(numeric AndAlso v <> String.Empty, New String("0"c, pad) & v, v & New String(" "c, pad))
        End Function
    End Class
End Namespace
