' Holds an input-mode enum whose only member, AllMode, is zero.
Namespace IT2CommonLib

    ' IT2EXCtextBox の別名で指定される列挙
    Public NotInheritable Class IT2EXTextBox

        Public Enum InputMode
            AllMode = 0
        End Enum

    End Class

End Namespace
