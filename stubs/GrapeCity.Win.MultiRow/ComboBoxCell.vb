' 代替: 外部製品 GrapeCity MultiRow の ComboBoxCell (一覧から選ぶセル)。値は選んだ項目の文字列。
Namespace GrapeCity.Win.MultiRow
    Public Class ComboBoxCell
        Inherits Cell
        Public Property Items As New List(Of Object)
        Public Property DropDownStyle As MultiRowComboBoxStyle
        Public Property Sorted As Boolean

        Friend Function ItemsToShow() As Object()
            Dim a = Items.ToArray()
            If Sorted Then Array.Sort(a, Function(x, y) String.CompareOrdinal(x.ToString(), y.ToString()))
            Return a
        End Function

        Friend Overrides Function Clone() As Cell
            Dim c = DirectCast(MyBase.Clone(), ComboBoxCell)
            c.Items = New List(Of Object)(Items)
            Return c
        End Function

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, s As CellStyle, back As Color)
            MyBase.Paint(g, r, s, back)
            Dim br As New Rectangle(r.Right - 17, r.Y + 1, 16, r.Height - 2)
            ControlPaint.DrawComboButton(g, br, If(Enabled AndAlso Not [ReadOnly], ButtonState.Normal, ButtonState.Inactive))
        End Sub
    End Class
End Namespace
