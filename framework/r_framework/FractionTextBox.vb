Namespace r_framework.dll

    ' 入力テキストボックスの FractionType 指定（IT2CommonLib.FRACTION_TYPE と同じ値 : 1=切捨て）
    Public NotInheritable Class FractionTextBox

        Public Enum FRACTION_DIGIT_TYPE
            FRACTION_2DIGIT = 1
        End Enum

    End Class

End Namespace
