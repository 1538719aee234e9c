Namespace IT2CommonLib

    ''' <summary>IT2CommonLib の共通関数</summary>
    Public Module IT2CommonModule

        ''' <summary>DBNull・Nothing は空文字、それ以外は文字列にする</summary>
        Public Function GetStringItem(ByVal obj As Object) As String
            ' Nothing and DBNull both collapse to an empty string, so callers cannot tell a
            ' missing value from a stored empty string. Other values use their own ToString, which
            ' depends on culture for numbers and dates.
            If obj Is Nothing OrElse IsDBNull(obj) Then Return String.Empty
            Return obj.ToString()
        End Function

    End Module

End Namespace
