' 代替: 外部製品 GrapeCity MultiRow の Border (行やセルの上下左右の罫線)。
Namespace GrapeCity.Win.MultiRow
    Public Class Border
        Public Property Top As Line
        Public Property Bottom As Line
        Friend Left As Line
        Friend Right As Line
        Public Sub New()
        End Sub
        Public Sub New(style As LineStyle, color As Color)
            Top = New Line(style, color) : Bottom = Top : Left = Top : Right = Top
        End Sub

        Friend Sub Draw(g As Graphics, r As Rectangle)
            If Top IsNot Nothing Then Top.Draw(g, r.Left, r.Top, r.Right - 1, r.Top)
            If Bottom IsNot Nothing Then Bottom.Draw(g, r.Left, r.Bottom - 1, r.Right - 1, r.Bottom - 1)
            If Left IsNot Nothing Then Left.Draw(g, r.Left, r.Top, r.Left, r.Bottom - 1)
            If Right IsNot Nothing Then Right.Draw(g, r.Right - 1, r.Top, r.Right - 1, r.Bottom - 1)
        End Sub
    End Class
End Namespace
