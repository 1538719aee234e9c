Namespace IT2CommonLib

    ' IT2EXCcmbBox の別名で指定される列挙（TextMode 2=コードのみ）
    Public NotInheritable Class IT2EXCcombobox

        ''' <summary>
        ''' Its value 2 matches the code-only setting described for TextMode.
        ''' </summary>
        Public Enum TMode
            Number = 2
        End Enum

    End Class

End Namespace
