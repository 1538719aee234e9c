' 代替: 外部製品 GrapeCity InputMan (GrapeCity.Win.Editors) の列挙 TextMode。呼び出し側が使う DropDown だけ。
Namespace GrapeCity.Win.Editors
    Public Enum TextMode
        DropDown = 1
    End Enum
End Namespace
