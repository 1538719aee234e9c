Namespace r_framework.dll

    ' 入力テキストボックスの TextMode 指定（IT2EXCtextBox と同じ値 : 1=数値）
    Public NotInheritable Class TextBoxEx

        Public Enum InputMode
            NumberOnly = 1
        End Enum

    End Class

End Namespace
