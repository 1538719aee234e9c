' 代替: 外部製品 GrapeCity MultiRow の Cell (セルの基底)。テンプレートの Row に置かれ、グリッドの各行には複製が入る。
' 値は DataField がデータソースの列を指せばその行の列、そうでなければセル自身が持つ。
Namespace GrapeCity.Win.MultiRow
    Public Class Cell
        Private _style As CellStyle
        Private _value As Object
        Friend Owner As Section

        Public Property Name As String = ""
        Public Property Location As Point
        Public Property Size As Size = New Size(80, 21)
        Public Property TabIndex As Integer
        Public Property TabStop As Boolean = True
        Public Overridable Property Visible As Boolean = True
        Public Overridable Property Enabled As Boolean = True
        Public Overridable Property [ReadOnly] As Boolean
        Public Property DataField As String = ""
        Public Property Validators As New List(Of Object)

        Public Property Style As CellStyle
            Get
                If _style Is Nothing Then _style = New CellStyle
                Return _style
            End Get
            Set(value As CellStyle)
                _style = value
                Invalidate()
            End Set
        End Property

        Public ReadOnly Property Right As Integer
            Get
                Return Location.X + Size.Width
            End Get
        End Property

        Friend ReadOnly Property Bottom As Integer
            Get
                Return Location.Y + Size.Height
            End Get
        End Property

        Public ReadOnly Property RowIndex As Integer
            Get
                Dim r = TryCast(Owner, Row)
                Return If(r Is Nothing, -1, r.Index)
            End Get
        End Property

        Public ReadOnly Property CellIndex As Integer
            Get
                Return If(Owner Is Nothing, -1, Owner.Cells.IndexOf(Me))
            End Get
        End Property

        Friend ReadOnly Property Grid As GcMultiRow
            Get
                Return If(Owner Is Nothing, Nothing, Owner.Grid)
            End Get
        End Property

        ' データソースの行 (列が無ければ Nothing)
        Private Function BoundRow() As DataRowView
            Dim g = Grid
            If g Is Nothing OrElse String.IsNullOrEmpty(DataField) Then Return Nothing
            Dim drv = g.DataRowAt(RowIndex)
            If drv Is Nothing OrElse Not drv.DataView.Table.Columns.Contains(DataField) Then Return Nothing
            Return drv
        End Function

        Public Overridable Property Value As Object
            Get
                Dim drv = BoundRow()
                If drv Is Nothing Then Return _value
                If drv.Row.RowState = DataRowState.Detached OrElse drv.Row.RowState = DataRowState.Deleted Then Return _value
                ' 空の列は本物と同じく DBNull のまま返す
                Return drv.Row(DataField)
            End Get
            Set(v As Object)
                Dim drv = BoundRow()
                If drv Is Nothing Then
                    _value = v
                Else
                    Dim col = drv.DataView.Table.Columns(DataField)
                    If v Is Nothing OrElse (TypeOf v Is String AndAlso CStr(v) = "" AndAlso col.DataType IsNot GetType(String)) Then v = DBNull.Value
                    If Not Object.Equals(drv.Row(DataField), v) Then drv.Row(DataField) = v
                End If
                Invalidate()
            End Set
        End Property

        ' 書式を当てた表示文字列
        Friend Overridable ReadOnly Property FormattedValue As Object
            Get
                Return FormatValue(Value, EffectiveStyle().Format)
            End Get
        End Property

        Public ReadOnly Property DisplayText As String
            Get
                Return CStr(If(FormattedValue, "").ToString())
            End Get
        End Property

        ' 編集中なら編集中の値、そうでなければ書式を当てた値
        Public Overridable ReadOnly Property EditedFormattedValue As Object
            Get
                Dim g = Grid
                If g IsNot Nothing AndAlso g.IsEditing(Me) Then Return g.EditingValue()
                Return FormattedValue
            End Get
        End Property

        Friend Shared Function FormatValue(v As Object, fmt As String) As String
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            If Not String.IsNullOrEmpty(fmt) Then
                Dim f = TryCast(v, IFormattable)
                If f IsNot Nothing Then Return f.ToString(fmt, Nothing)
            End If
            Return v.ToString()
        End Function

        ' 色・フォント・書式を セル → 行 → セクション → グリッド の順に決める
        Friend Function EffectiveStyle() As CellStyle
            Dim s As New CellStyle
            Dim chain As New List(Of CellStyle) From {_style}
            If Owner IsNot Nothing Then
                chain.Add(Owner.DefaultCellStyle)
                Dim g = Owner.Grid
                If g IsNot Nothing Then
                    If TypeOf Owner Is ColumnHeaderSection Then chain.Add(g.ColumnHeadersDefaultHeaderCellStyle) : chain.Add(g.ColumnHeadersDefaultCellStyle) Else chain.Add(g.DefaultCellStyle)
                End If
            End If
            For Each c In chain
                If c Is Nothing Then Continue For
                If s.BackColor.IsEmpty Then s.BackColor = c.BackColor
                If s.ForeColor.IsEmpty Then s.ForeColor = c.ForeColor
                If s.DisabledForeColor.IsEmpty Then s.DisabledForeColor = c.DisabledForeColor
                If s.Font Is Nothing Then s.Font = c.Font
                If s.Format = "" Then s.Format = c.Format
                If s.TextAlign = MultiRowContentAlignment.NotSet Then s.TextAlign = c.TextAlign
                If s.ImeMode = ImeMode.NoControl Then s.ImeMode = c.ImeMode
                If s.WordWrap = MultiRowTriState.NotSet Then s.WordWrap = c.WordWrap
                If s.Multiline = MultiRowTriState.NotSet Then s.Multiline = c.Multiline
            Next
            Return s
        End Function

        Friend Sub Invalidate()
            Dim g = Grid
            If g IsNot Nothing Then g.Invalidate()
        End Sub

        ' テンプレートのセルから行のセルを作る
        Friend Overridable Function Clone() As Cell
            Dim c = DirectCast(MemberwiseClone(), Cell)
            c.Owner = Nothing
            If _style IsNot Nothing Then c._style = _style.Clone()
            c.Validators = New List(Of Object)(Validators)
            Return c
        End Function

        ' 描画 (r はグリッド上の矩形)
        Friend Overridable Sub Paint(g As Graphics, r As Rectangle, s As CellStyle, back As Color)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            DrawText(g, r, DisplayText, s, TextFormatFlags.Left)
            g.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
        End Sub

        Friend Sub DrawText(g As Graphics, r As Rectangle, text As String, s As CellStyle, defaultAlign As TextFormatFlags)
            Dim f = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix
            f = f Or If(s.TextAlign = MultiRowContentAlignment.MiddleCenter, TextFormatFlags.HorizontalCenter, defaultAlign)
            If s.WordWrap = MultiRowTriState.True OrElse s.Multiline = MultiRowTriState.True Then f = f Or TextFormatFlags.WordBreak Else f = f Or TextFormatFlags.SingleLine
            Dim fore = If(Enabled, s.ForeColor, If(s.DisabledForeColor.IsEmpty, SystemColors.GrayText, s.DisabledForeColor))
            If fore.IsEmpty Then fore = SystemColors.WindowText
            Dim tr = Rectangle.Inflate(r, -2, 0)
            TextRenderer.DrawText(g, text, If(s.Font, Control.DefaultFont), tr, fore, f)
        End Sub
    End Class
End Namespace
