' 代替: 外部製品 GrapeCity MultiRow の HeaderCell (見出しの文字を出すだけのセル)。
Namespace GrapeCity.Win.MultiRow
    Public Class HeaderCell
        Inherits Cell

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, s As CellStyle, back As Color)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            DrawText(g, r, DisplayText, s, TextFormatFlags.HorizontalCenter)
            g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
        End Sub
    End Class
End Namespace
