' 代替: 外部製品 GrapeCity MultiRow の Line (罫線 1 本の線種と色)。
Namespace GrapeCity.Win.MultiRow
    Public Class Line
        Public ReadOnly Property Style As LineStyle
        Public ReadOnly Property Color As Color
        Public Sub New(style As LineStyle, color As Color)
            Me.Style = style : Me.Color = color
        End Sub

        Friend Sub Draw(g As Graphics, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
            Dim w As Single = 1
            Select Case Style
                Case LineStyle.Thick : w = 3
                Case LineStyle.MediumDashDotDot : w = 2
            End Select
            Using p As New Pen(Color, w)
                Select Case Style
                    Case LineStyle.Dotted : p.DashStyle = Drawing2D.DashStyle.Dot
                    Case LineStyle.DotDash : p.DashStyle = Drawing2D.DashStyle.DashDot
                    Case LineStyle.MediumDashDotDot : p.DashStyle = Drawing2D.DashStyle.DashDotDot
                End Select
                If Style = LineStyle.Double Then
                    Dim dx = If(y1 = y2, 0, 2), dy = If(y1 = y2, 2, 0)
                    g.DrawLine(p, x1, y1, x2, y2)
                    g.DrawLine(p, x1 + dx, y1 + dy, x2 + dx, y2 + dy)
                Else
                    g.DrawLine(p, x1, y1, x2, y2)
                End If
            End Using
        End Sub
    End Class
End Namespace
