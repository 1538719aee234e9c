Namespace IT2InOutCtl
    ''' <summary>Shift_JIS のバイト単位で文字列を扱う</summary>
    Public Class clsCommonFunc
        Private ReadOnly enc As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift_JIS")

        ''' <summary>
        ''' Counts bytes, not characters: a full-width character counts 2, so LenB("aあ") is 3, and
        ''' Nothing gives 0.
        ''' </summary>
        Public Function LenB(ByVal str As String) As Integer
            If str Is Nothing Then Return 0
            Return enc.GetByteCount(str)
        End Function

        ''' <summary>start は 1 から数えるバイト位置</summary>
        Public Function MidB(ByVal str As String, ByVal start As Integer, ByVal length As Integer) As String
            If str Is Nothing Then Return String.Empty
            Dim b() As Byte = enc.GetBytes(str)
            ' A start below 1 is clamped to the first byte and the length is cut to the bytes
            ' left, e.g. MidB("abcde", 4, 10) returns "de".
            Dim s As Integer = Math.Max(start - 1, 0)
            If s >= b.Length Then Return String.Empty
            Dim l As Integer = Math.Min(length, b.Length - s)
            If l <= 0 Then Return String.Empty
            Return enc.GetString(b, s, l)
        End Function
    End Class
End Namespace
