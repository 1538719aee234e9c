' 代替: 外部製品 GrapeCity MultiRow の ColumnHeaderSection (グリッド上端の見出しの帯)。
Namespace GrapeCity.Win.MultiRow
    Public Class ColumnHeaderSection
        Inherits Section
    End Class
End Namespace
