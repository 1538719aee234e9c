' 代替: 外部製品 GrapeCity MultiRow の CheckBoxCell (クリックでオン/オフするセル)。
' 値が TrueValue か True, 0 以外の数, "True" ならオン。
Namespace GrapeCity.Win.MultiRow
    Public Class CheckBoxCell
        Inherits Cell
        Public Property CheckAlign As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property TrueValue As Object

        Friend Function IsChecked(v As Object) As Boolean
            If v Is Nothing OrElse IsDBNull(v) Then Return False
            If TrueValue IsNot Nothing AndAlso v.ToString() = TrueValue.ToString() Then Return True
            If TypeOf v Is Boolean Then Return CBool(v)
            If IsNumeric(v) Then Return CDec(v) <> 0
            Return String.Equals(v.ToString(), "True", StringComparison.OrdinalIgnoreCase)
        End Function

        Friend Overrides ReadOnly Property FormattedValue As Object
            Get
                Return IsChecked(Value)
            End Get
        End Property

        Public Overrides ReadOnly Property EditedFormattedValue As Object
            Get
                Return IsChecked(Value)
            End Get
        End Property

        ' オン/オフを書くと値 (TrueValue または Boolean) になる
        Public Property EditingCellFormattedValue As Object
            Get
                Return IsChecked(Value)
            End Get
            Set(v As Object)
                Dim chk = IsChecked(v)
                Value = If(chk AndAlso TrueValue IsNot Nothing, TrueValue, CObj(chk))
            End Set
        End Property

        Friend Overrides Sub Paint(g As Graphics, r As Rectangle, s As CellStyle, back As Color)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            Dim sz = Math.Min(13, r.Height - 2)
            Dim x = r.X + (r.Width - sz) \ 2
            If CheckAlign = ContentAlignment.MiddleLeft OrElse CheckAlign = ContentAlignment.TopLeft OrElse CheckAlign = ContentAlignment.BottomLeft Then x = r.X + 3
            Dim st = If(IsChecked(Value), ButtonState.Checked, ButtonState.Normal)
            If Not Enabled Then st = st Or ButtonState.Inactive
            ControlPaint.DrawCheckBox(g, x, r.Y + (r.Height - sz) \ 2, sz, sz, st)
            g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
        End Sub
    End Class
End Namespace
