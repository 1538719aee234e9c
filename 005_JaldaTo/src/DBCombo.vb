''' <summary>
''' コンボの TextMode / SplitMode の値（IT2CommonLib.IT2EXCcmbBox と同じ値）
''' </summary>
Public Class DBCombo

    Public Enum TextMode
        ValueDotText = 0    'コード＋名称
    End Enum

    Public Enum SplitMode
        Cod = 0             '分離なし（値のみ）
    End Enum

End Class
