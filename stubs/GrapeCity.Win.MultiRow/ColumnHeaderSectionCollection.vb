' 代替: 外部製品 GrapeCity MultiRow の見出しの帯の集まり。
Namespace GrapeCity.Win.MultiRow
    Public Class ColumnHeaderSectionCollection
        Inherits List(Of ColumnHeaderSection)
    End Class
End Namespace
