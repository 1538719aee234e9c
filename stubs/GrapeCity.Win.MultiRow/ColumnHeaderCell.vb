' 代替: 外部製品 GrapeCity MultiRow の ColumnHeaderCell (列見出しのセル)。
Namespace GrapeCity.Win.MultiRow
    Public Class ColumnHeaderCell
        Inherits HeaderCell
    End Class
End Namespace
