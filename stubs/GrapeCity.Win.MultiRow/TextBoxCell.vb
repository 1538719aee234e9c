' 代替: 外部製品 GrapeCity MultiRow の TextBoxCell (テキストボックスで編集するセル)。
Namespace GrapeCity.Win.MultiRow
    Public Class TextBoxCell
        Inherits Cell
        Public Property MaxLength As Integer
    End Class
End Namespace
