Namespace IT2CommonLib

    ''' <summary>文字列編集</summary>
    Public Class ClsFuncStringEdit

        ''' <summary>区切り文字より前の部分("001:名称" → "001")。区切り文字が無ければ全体</summary>
        Public Function getSplitCharBf(ByVal text As String, ByVal splitChar As String) As String
            If text Is Nothing Then Return String.Empty
            ' IndexOf with a String argument uses the current culture's comparison. An empty
            ' splitChar is found at position 0, so the result is then an empty string.
            Dim i As Integer = text.IndexOf(splitChar)
            If i < 0 Then Return text
            Return text.Substring(0, i)
        End Function

    End Class

End Namespace
