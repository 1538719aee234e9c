' 代替: 外部製品 GrapeCity MultiRow の ButtonCell (押すと CellContentClick を起こすセル。表示は値の文字)。
Namespace GrapeCity.Win.MultiRow
    Public Class ButtonCell
        Inherits Cell
        Public Property FlatStyle As FlatStyle = FlatStyle.Standard
        Public Property UseVisualStyleBackColor As Boolean
        Friend Pressed As Boolean
        Private _caption As Object

        ' データの列が空ならテンプレートで付けた文字を出す
        Public Overrides Property Value As Object
            Get
                Dim v = MyBase.Value
                Return If(v Is Nothing OrElse v.ToString() = "", _caption, v)
            End Get
            Set(v As Object)
                If Grid Is Nothing Then _caption = v
                MyBase.Value = v
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, s As CellStyle, back As Color)
            Dim face = If(s.BackColor.IsEmpty, SystemColors.Control, s.BackColor)
            Using b As New SolidBrush(face)
                g.FillRectangle(b, r)
            End Using
            If FlatStyle = FlatStyle.Flat Then
                g.DrawRectangle(SystemPens.ControlDarkDark, r.X, r.Y, r.Width - 1, r.Height - 1)
            Else
                ControlPaint.DrawBorder3D(g, r, If(Pressed, Border3DStyle.Sunken, Border3DStyle.Raised))
            End If
            DrawText(g, r, DisplayText, s, TextFormatFlags.HorizontalCenter)
        End Sub
    End Class
End Namespace
