Namespace IT2InOutCtl
    ''' <summary>取込データ1行の検査（必須・制限・属性）。誤りは errList に「n行目:…」で積む</summary>
    Public Class clsV7InputProc
        Private ReadOnly info As IT2ShareInfo.clsShareInfo
        Private ReadOnly cmf As New clsCommonFunc
        Public strDataID As String = String.Empty

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            info = paraInfo
        End Sub

        ''' <summary>
        ''' csvNo is 1-based. A number outside the array, or a Nothing field, yields an empty
        ''' string. Values are trimmed, so fields holding only blanks count as empty in every check.
        ''' </summary>
        Private Shared Function Value(ByVal csv() As String, ByVal csvNo As Integer) As String
            If csvNo < 1 OrElse csv Is Nothing OrElse csvNo > csv.Length Then Return String.Empty
            Return If(csv(csvNo - 1), String.Empty).Trim
        End Function

        Public Function MustItemCheck(ByVal ixml As clsInputXml, ByVal mustList As Object, ByVal csv() As String, ByVal lineNo As Integer, ByVal errList As Object, ByVal inputType As Object) As Boolean
            Dim ok As Boolean = True
            If mustList Is Nothing Then Return True
            ' Each entry of mustList is a CSV number. Every empty one is reported, so all missing
            ' items of the line land in errList, not just the first.
            For Each n As Object In CType(mustList, IEnumerable)
                If Value(csv, CInt(n)) = String.Empty Then
                    Dim dr As DataRow = Nothing
                    ixml.getColumnDataRow(dr, CInt(n))
                    ' errList must implement IList. The item name comes from the definition row
                    ' for that CSV number.
                    CType(errList, IList).Add(lineNo.ToString & "行目:" & ixml.getItemName(dr) & "が入力されていません")
                    ok = False
                End If
            Next
            Return ok
        End Function

        Public Function LimitItemCheck(ByVal ixml As clsInputXml, ByVal limitList As Object, ByVal limitHash As Hashtable, ByVal csv() As String, ByVal lineNo As Integer, ByVal errList As Object, ByVal inputType As Object) As Boolean
            Dim ok As Boolean = True
            If limitList Is Nothing OrElse limitHash Is Nothing Then Return True
            For Each n As Object In CType(limitList, IEnumerable)
                Dim v As String = Value(csv, CInt(n))
                ' Empty values are skipped here; whether they are allowed is left to
                ' MustItemCheck.
                If v = String.Empty Then Continue For
                Dim dr As DataRow = Nothing
                ixml.getColumnDataRow(dr, CInt(n))
                Dim key As String = ixml.getItemLimitKey(dr)
                ' Items whose limit key has no entry in limitHash are not restricted.
                If Not limitHash.Contains(key) Then Continue For
                Dim allowed As New List(Of String)
                For Each a As Object In CType(limitHash(key), IEnumerable)
                    ' Each entry may hold a comma-separated list, which is split and trimmed.
                    ' Entries 1,2 and 3 allow 1, 2 and 3, so a value of 4 is reported.
                    allowed.AddRange(CStr(If(a, "")).Split(","c).Select(Function(x) x.Trim))
                Next
                ' The comparison is exact and case-sensitive.
                If Not allowed.Contains(v) Then
                    CType(errList, IList).Add(lineNo.ToString & "行目:" & ixml.getItemName(dr) & "の値[" & v & "]は使用できません")
                    ok = False
                End If
            Next
            Return ok
        End Function

        Public Function AttributeCheck(ByVal ixml As clsInputXml, ByVal items As Object, ByVal csv() As String, ByVal lineNo As Integer, ByVal errList As Object, ByVal inputType As Object) As Boolean
            Dim ok As Boolean = True
            If items Is Nothing Then Return True
            For Each dr As DataRow In CType(items, IEnumerable)
                ' Only items with input type 0 and USER_USED not 0 are checked. Each takes its
                ' value from the CSV number in its own row.
                If ixml.getInputType(dr) <> 0 OrElse ixml.getUserUsed(dr) = 0 Then Continue For
                Dim v As String = Value(csv, ixml.getCSVno(dr))
                If v = String.Empty Then Continue For
                Dim msg As String = CheckValue(v, ixml.getItemAttribute(dr), ixml.getItemMaxLength(dr), ixml.getRecordDetailFewLength(dr))
                If msg <> String.Empty Then
                    CType(errList, IList).Add(lineNo.ToString & "行目:" & ixml.getItemName(dr) & msg)
                    ok = False
                End If
            Next
            Return ok
        End Function

        ''' <summary>属性 0文字 1数値 2日付(yyyyMMdd) 3半角。誤りなら理由を返す</summary>
        Friend Function CheckValue(ByVal v As String, ByVal attr As Integer, ByVal maxLen As Integer, ByVal few As Integer) As String
            ' The byte-length limit is checked first, for every attribute; a maxLen of 0 or less
            ' means no limit.
            If maxLen > 0 AndAlso cmf.LenB(v) > maxLen Then Return "の桁数が" & maxLen & "バイトを超えています"
            Select Case attr
                Case 1
                    Dim d As Decimal
                    ' Number style with invariant culture accepts a sign, thousands separators and
                    ' a point, such as -1,234.5, but not exponents such as 1e3.
                    If Not Decimal.TryParse(v, Globalization.NumberStyles.Number, Globalization.CultureInfo.InvariantCulture, d) Then Return "に数値以外が入力されました"
                Case 2
                    Dim dt As Date
                    ' Only these three layouts pass, and a day that doesn't exist in its month is
                    ' rejected.
                    If Not Date.TryParseExact(v, New String() {"yyyyMMdd", "yyyy/MM/dd", "yyyy-MM-dd"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then Return "の入力日付が正しくありません"
                Case 3
                    ' Passes only when the byte count from cmf.LenB equals the character count,
                    ' that is, every character counts as one byte.
                    If cmf.LenB(v) <> v.Length Then Return "に全角文字が入力されました"
            End Select
            ' Any other attribute code is checked for length only.
            Return String.Empty
        End Function
    End Class
End Namespace
