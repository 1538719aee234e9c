' 代替: 外部製品 GrapeCity MultiRow (GrapeCity.Win.MultiRow) の列挙。呼び出し側が使う値だけ。
Namespace GrapeCity.Win.MultiRow
    Public Enum CellScope
        Row
    End Enum

    ' 呼び出し側は CType(6, LineStyle) を Double と同じ青線に、CType(12, LineStyle) を MediumDashDotDot と同じ赤枠に使う
    Public Enum LineStyle
        Thin = 1
        Thick = 3
        Dotted = 4
        DotDash = 5
        [Double] = 6
        MediumDashDotDot = 12
    End Enum

    Public Enum MultiRowComboBoxStyle
        DropDown
        DropDownList
    End Enum

    Public Enum MultiRowContentAlignment
        NotSet = 0
        MiddleCenter = 32
    End Enum

    Public Enum MultiRowTriState
        NotSet
        [True]
    End Enum

    Public Enum ScrollBarMode
        Visible
        Multirow
    End Enum

    Public Enum TextAdjustment
        NotSet
        NoClip
        Stretch
    End Enum
End Namespace
