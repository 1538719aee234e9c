' 代替: 外部製品 GrapeCity MultiRow の GcMultiRow (テンプレートの形で行を並べる表)。
' 自前描画の Control。行はテンプレートの Row の複製で、セルは Location/Size どおりに置く。
' 編集は 1 つの TextBox / ComboBox をセルの上に重ねて行い、ボタンとチェックはクリックで動く。
' DataSource は DataTable / DataView / DataSet (+DataMember) で、その行の変化に追従する。
Namespace GrapeCity.Win.MultiRow
    ''' <summary>
    ''' Draws a grid whose rows are copies of the template row, one per row of a DataView taken from
    ''' the data source, and keeps them in step through the view's ListChanged events. An event that
    ''' does not match a single insert or delete rebuilds all rows. Vertical scrolling counts pixels
    ''' in steps of the template's row height, and cells to the left of the frozen cell's X position
    ''' do not scroll horizontally. Editing places one hidden TextBox or ComboBox over the current
    ''' cell; EndEdit writes back only text that changed and reports write failures through
    ''' DataError, while CancelEdit discards the text.
    ''' </summary>
    Public Class GcMultiRow
        Inherits Control
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

        Public Event CellBeginEdit As EventHandler(Of CellBeginEditEventArgs)
        Public Event CellEndEdit As EventHandler(Of CellEndEditEventArgs)
        Public Event CellEditedFormattedValueChanged As EventHandler(Of CellEditedFormattedValueChangedEventArgs)
        Public Event CellContentClick As EventHandler(Of CellEventArgs)
        Public Event RowEnter As EventHandler(Of CellEventArgs)
        Public Event DataError As EventHandler(Of DataErrorEventArgs)

        Private _template As Template
        Private _dataSource As Object
        Private _dataMember As String = ""
        Private _view As DataView
        Private _cur As New CellPosition(-1, -1)
        Private _editCell As Cell
        Private _editOriginal As String
        Private _ending As Boolean
        Private _pressed As ButtonCell
        Private ReadOnly _tb As New EditTextBox
        Private ReadOnly _cb As New EditComboBox
        Private ReadOnly _vs As New VScrollBar
        Private ReadOnly _hs As New HScrollBar
        Private _scrollBars As ScrollBars = ScrollBars.Both

        Public ReadOnly Property Rows As New RowCollection
        Public ReadOnly Property ShortcutKeyManager As New ShortcutKeyManager
        ''' <summary>
        ''' These four flags are only stored, and nothing in this stub reads them, so users cannot
        ''' add, delete, resize or zoom; in GcMultiRow these flags allow those user actions.
        ''' </summary>
        Public Property AllowUserToAddRows As Boolean
        Public Property AllowUserToDeleteRows As Boolean
        Public Property AllowUserToResize As Boolean
        Public Property AllowUserToZoom As Boolean
        Public Property ScrollBarMode As ScrollBarMode
        Public Property FreezeLeftCellIndex As Integer
        Public Property DefaultCellStyle As CellStyle
        Public Property ColumnHeadersDefaultCellStyle As CellStyle
        Public Property ColumnHeadersDefaultHeaderCellStyle As CellStyle

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            BackColor = SystemColors.AppWorkspace
            _tb.Visible = False : _tb.BorderStyle = BorderStyle.None : _tb.AutoSize = False : _tb.Owner = Me
            _cb.Visible = False : _cb.Owner = Me
            _vs.Dock = DockStyle.Right : _hs.Dock = DockStyle.Bottom
            Controls.AddRange(New Control() {_tb, _cb, _vs, _hs})
            AddHandler _vs.ValueChanged, Sub() OnScrolled()
            AddHandler _hs.ValueChanged, Sub() OnScrolled()
            AddHandler _tb.TextChanged, Sub() OnEditorChanged()
            AddHandler _cb.TextChanged, Sub() OnEditorChanged()
            ' Mono の一覧選択のみのコンボは選んでも TextChanged を出さない
            AddHandler _cb.SelectedIndexChanged, Sub() If _cb.DropDownStyle = ComboBoxStyle.DropDownList Then OnEditorChanged()
            AddHandler _tb.KeyDown, AddressOf EditorKeyDown
            AddHandler _cb.KeyDown, AddressOf EditorKeyDown
            AddHandler _tb.Leave, AddressOf EditorLeave
            AddHandler _cb.Leave, AddressOf EditorLeave
        End Sub

#Region "テンプレートとデータ"
        Public Overridable Property Template As Template
            Get
                Return _template
            End Get
            Set(value As Template)
                EndEdit()
                _template = value
                RebuildRows()
            End Set
        End Property

        Public Overridable Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                _dataSource = value
                Rebind()
            End Set
        End Property

        Public Overridable Property DataMember As String
            Get
                Return _dataMember
            End Get
            Set(value As String)
                _dataMember = If(value, "")
                Rebind()
            End Set
        End Property

        Private Sub Rebind()
            EndEdit()
            If _view IsNot Nothing Then RemoveHandler _view.ListChanged, AddressOf OnListChanged
            _view = Nothing
            ' Only DataView, DataTable and DataSet sources bind here, and any other object, such
            ' as a BindingSource or a plain list, leaves the grid with no rows; GcMultiRow also
            ' binds to those sources.
            If TypeOf _dataSource Is DataView Then
                _view = DirectCast(_dataSource, DataView)
            ElseIf TypeOf _dataSource Is DataTable Then
                _view = DirectCast(_dataSource, DataTable).DefaultView
            ElseIf TypeOf _dataSource Is DataSet Then
                Dim ds = DirectCast(_dataSource, DataSet)
                If _dataMember <> "" AndAlso ds.Tables.Contains(_dataMember) Then
                    _view = ds.Tables(_dataMember).DefaultView
                ElseIf _dataMember = "" AndAlso ds.Tables.Count > 0 Then
                    _view = ds.Tables(0).DefaultView
                End If
            End If
            If _view IsNot Nothing Then AddHandler _view.ListChanged, AddressOf OnListChanged
            RebuildRows()
        End Sub

        Friend Function DataRowAt(index As Integer) As DataRowView
            If _view Is Nothing OrElse index < 0 OrElse index >= _view.Count Then Return Nothing
            Return _view(index)
        End Function

        Private Function NewRow(index As Integer) As Row
            Return _template.Row.CloneFor(Me, index)
        End Function

        Private Sub RebuildRows()
            CancelEditCore()
            Rows.List.Clear()
            If _template IsNot Nothing AndAlso _view IsNot Nothing Then
                For i = 0 To _view.Count - 1
                    Rows.List.Add(NewRow(i))
                Next
            End If
            For Each h In Headers()
                h.Grid = Me
            Next
            If _cur.RowIndex >= Rows.Count Then _cur = New CellPosition(Rows.Count - 1, Math.Max(_cur.CellIndex, 0))
            UpdateScroll()
            Invalidate()
        End Sub

        Private Sub OnListChanged(sender As Object, e As ComponentModel.ListChangedEventArgs)
            If _template Is Nothing Then Return
            Select Case e.ListChangedType
                Case ComponentModel.ListChangedType.ItemAdded
                    If e.NewIndex >= 0 AndAlso e.NewIndex <= Rows.Count AndAlso _view.Count = Rows.Count + 1 Then
                        Rows.List.Insert(e.NewIndex, NewRow(e.NewIndex))
                        Rows.Renumber()
                    Else
                        RebuildRows()
                    End If
                Case ComponentModel.ListChangedType.ItemDeleted
                    If e.NewIndex >= 0 AndAlso e.NewIndex < Rows.Count AndAlso _view.Count = Rows.Count - 1 Then
                        If _editCell IsNot Nothing AndAlso _editCell.RowIndex = e.NewIndex Then CancelEditCore()
                        Rows.List.RemoveAt(e.NewIndex)
                        Rows.Renumber()
                    Else
                        RebuildRows()
                    End If
                Case ComponentModel.ListChangedType.ItemChanged
                Case Else
                    If _view.Count <> Rows.Count OrElse e.ListChangedType <> ComponentModel.ListChangedType.PropertyDescriptorChanged Then RebuildRows()
            End Select
            UpdateScroll()
            Invalidate()
        End Sub

        Private Function Headers() As IEnumerable(Of ColumnHeaderSection)
            If _template Is Nothing Then Return New ColumnHeaderSection() {}
            Return _template.ColumnHeaders
        End Function

        Public ReadOnly Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ' 行番号とセル (名前または番号) で引く
        Default Public Overridable ReadOnly Property Item(rowIndex As Integer, cell As Object) As Cell
            Get
                Return Rows(rowIndex).Cells(cell)
            End Get
        End Property

        Public Overridable Sub SetValue(rowIndex As Integer, cell As Object, value As Object)
            Dim c = Item(rowIndex, cell)
            If IsEditing(c) Then CancelEditCore()
            c.Value = value
        End Sub

        Public Overridable Function GetEditedFormattedValue(rowIndex As Integer, cell As Object) As Object
            Return Item(rowIndex, cell).EditedFormattedValue
        End Function
#End Region

#Region "現在のセルと編集"
        Public Overridable ReadOnly Property CurrentCell As Cell
            Get
                If _cur.RowIndex < 0 OrElse _cur.RowIndex >= Rows.Count Then Return Nothing
                Dim r = Rows(_cur.RowIndex)
                If _cur.CellIndex < 0 OrElse _cur.CellIndex >= r.Cells.Count Then Return Nothing
                Return r.Cells(_cur.CellIndex)
            End Get
        End Property

        Public Overridable Property CurrentCellPosition As CellPosition
            Get
                Return _cur
            End Get
            Set(value As CellPosition)
                MoveTo(value.RowIndex, value.CellIndex)
            End Set
        End Property

        Public Property FirstDisplayedCellPosition As CellPosition
            Get
                Return New CellPosition(If(RowHeight() = 0, 0, _vs.Value \ RowHeight()), 0)
            End Get
            Set(value As CellPosition)
                SetScroll(_vs, value.RowIndex * RowHeight())
            End Set
        End Property

        Public ReadOnly Property IsCurrentCellInEditMode As Boolean
            Get
                Return _editCell IsNot Nothing
            End Get
        End Property

        Friend Function IsEditing(c As Cell) As Boolean
            Return _editCell IsNot Nothing AndAlso c Is _editCell
        End Function

        Friend Function EditingValue() As Object
            Return If(_cb.Visible, _cb.Text, _tb.Text)
        End Function

        Private Function CellArgs(c As Cell) As CellEventArgs
            Return New CellEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row)
        End Function

        Protected Overridable Sub MoveTo(rowIndex As Integer, cellIndex As Integer)
            EndEdit()
            Dim old = _cur.RowIndex
            _cur = New CellPosition(rowIndex, cellIndex)
            EnsureVisible()
            If rowIndex <> old AndAlso rowIndex >= 0 AndAlso rowIndex < Rows.Count Then
                OnRowEnter(New CellEventArgs(rowIndex, cellIndex, If(CurrentCell Is Nothing, "", CurrentCell.Name), CellScope.Row))
            End If
            Invalidate()
        End Sub

        Private Function CanEdit(c As Cell) As Boolean
            Return c IsNot Nothing AndAlso c.Visible AndAlso c.Enabled AndAlso Not c.ReadOnly AndAlso (TypeOf c Is TextBoxCell OrElse TypeOf c Is ComboBoxCell)
        End Function

        ' 現在のセルの編集を始める
        Protected Overridable Function BeginEdit(selectAll As Boolean) As Boolean
            Dim c = CurrentCell
            If _editCell IsNot Nothing Then Return _editCell Is c
            If Not CanEdit(c) Then Return False
            Dim be As New CellBeginEditEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row)
            OnCellBeginEdit(be)
            If be.Cancel Then Return False
            Dim s = c.EffectiveStyle()
            Dim v = c.Value
            _editOriginal = If(v Is Nothing, "", v.ToString())
            Dim ed As Control
            _ending = True
            If TypeOf c Is ComboBoxCell Then
                Dim cc = DirectCast(c, ComboBoxCell)
                _cb.Items.Clear()
                _cb.Items.AddRange(cc.ItemsToShow())
                _cb.DropDownStyle = If(cc.DropDownStyle = MultiRowComboBoxStyle.DropDownList, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                _editCell = c
                _cb.SelectedIndex = _cb.FindStringExact(_editOriginal)
                If _cb.DropDownStyle = ComboBoxStyle.DropDown Then _cb.Text = _editOriginal
                ed = _cb
            Else
                Dim tc = DirectCast(c, TextBoxCell)
                _tb.MaxLength = If(tc.MaxLength > 0, tc.MaxLength, 32767)
                _tb.Multiline = s.Multiline = MultiRowTriState.True
                _tb.TextAlign = If(s.TextAlign = MultiRowContentAlignment.MiddleCenter, HorizontalAlignment.Center, HorizontalAlignment.Left)
                _editCell = c
                _tb.Text = _editOriginal
                ed = _tb
            End If
            _ending = False
            ed.Font = If(s.Font, Font)
            ed.ImeMode = s.ImeMode
            ed.Bounds = CellBounds(c)
            ed.Visible = True
            ed.Focus()
            If ed Is _tb AndAlso selectAll Then _tb.SelectAll()
            Return True
        End Function

        ' 編集中の値をセルへ書いて編集を終える
        Public Overridable Sub EndEdit()
            If _editCell Is Nothing OrElse _ending Then Return
            _ending = True
            Dim c = _editCell
            Try
                Dim txt = CStr(EditingValue())
                If txt <> _editOriginal Then
                    Try
                        c.Value = txt
                    Catch ex As Exception
                        OnDataError(New DataErrorEventArgs(c.RowIndex, c.CellIndex, c.Name, ex))
                    End Try
                End If
            Finally
                CloseEditor()
                _ending = False
            End Try
            OnCellEndEdit(New CellEndEditEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row, False))
        End Sub

        ' 編集中の値を捨てて編集を終える
        Public Overridable Sub CancelEdit()
            If _editCell Is Nothing OrElse _ending Then Return
            Dim c = _editCell
            CancelEditCore()
            OnCellEndEdit(New CellEndEditEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row, True))
        End Sub

        Private Sub CancelEditCore()
            If _editCell Is Nothing Then Return
            CloseEditor()
        End Sub

        Private Sub CloseEditor()
            Dim hadFocus = _tb.Focused OrElse _cb.Focused
            _editCell = Nothing
            _tb.Visible = False : _cb.Visible = False
            If hadFocus Then Focus()
            Invalidate()
        End Sub

        Private Sub OnEditorChanged()
            If _editCell Is Nothing OrElse _ending Then Return
            Dim c = _editCell
            OnCellEditedFormattedValueChanged(New CellEditedFormattedValueChangedEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row))
        End Sub

        Private Sub EditorLeave(sender As Object, e As EventArgs)
            If _editCell IsNot Nothing AndAlso Not _ending Then EndEdit()
        End Sub

        Private Sub EditorKeyDown(sender As Object, e As KeyEventArgs)
            If sender Is _cb AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down) Then Return
            If sender Is _tb AndAlso (e.KeyCode = Keys.Left OrElse e.KeyCode = Keys.Right OrElse e.KeyCode = Keys.Space OrElse e.KeyCode = Keys.F2) Then Return
            OnKeyDown(e)
        End Sub

        ' ボタンのクリック、チェックの切替 (ユーザー操作)
        Private Sub ClickContent(c As Cell)
            If Not c.Enabled Then Return
            If TypeOf c Is CheckBoxCell Then
                If c.ReadOnly Then Return
                Dim be As New CellBeginEditEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row)
                OnCellBeginEdit(be)
                If be.Cancel Then Return
                Dim k = DirectCast(c, CheckBoxCell)
                Try
                    k.EditingCellFormattedValue = Not k.IsChecked(k.Value)
                Catch ex As Exception
                    OnDataError(New DataErrorEventArgs(c.RowIndex, c.CellIndex, c.Name, ex))
                End Try
                OnCellEditedFormattedValueChanged(New CellEditedFormattedValueChangedEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row))
                OnCellContentClick(CellArgs(c))
                OnCellEndEdit(New CellEndEditEventArgs(c.RowIndex, c.CellIndex, c.Name, CellScope.Row, False))
            ElseIf TypeOf c Is ButtonCell Then
                OnCellContentClick(CellArgs(c))
            End If
            Invalidate()
        End Sub
#End Region

#Region "イベント"
        Protected Overridable Sub OnCellBeginEdit(e As CellBeginEditEventArgs)
            RaiseEvent CellBeginEdit(Me, e)
        End Sub
        Protected Overridable Sub OnCellEndEdit(e As CellEndEditEventArgs)
            RaiseEvent CellEndEdit(Me, e)
        End Sub
        Protected Overridable Sub OnCellEditedFormattedValueChanged(e As CellEditedFormattedValueChangedEventArgs)
            RaiseEvent CellEditedFormattedValueChanged(Me, e)
        End Sub
        Protected Overridable Sub OnCellContentClick(e As CellEventArgs)
            RaiseEvent CellContentClick(Me, e)
        End Sub
        Protected Overridable Sub OnRowEnter(e As CellEventArgs)
            RaiseEvent RowEnter(Me, e)
        End Sub
        Protected Overridable Sub OnDataError(e As DataErrorEventArgs)
            RaiseEvent DataError(Me, e)
        End Sub
#End Region

#Region "配置とスクロール"
        Public Property ScrollBars As ScrollBars
            Get
                Return _scrollBars
            End Get
            Set(value As ScrollBars)
                _scrollBars = value
                UpdateScroll()
            End Set
        End Property

        Private Function HeaderHeight() As Integer
            Dim h = 0
            For Each s In Headers()
                h += s.LayoutHeight()
            Next
            Return h
        End Function

        Private Function RowHeight() As Integer
            Return If(_template Is Nothing, 0, _template.Row.LayoutHeight())
        End Function

        ' 横の広さ: 見えるセル (行と見出し) の右端まで。隠した列の分は数えない (見えるセルが無ければテンプレートの幅)
        Private Function ContentWidth() As Integer
            If _template Is Nothing Then Return 0
            Dim w = 0
            For Each c In _template.Row.Cells
                If c.Visible Then w = Math.Max(w, c.Right)
            Next
            For Each s In Headers()
                For Each c In s.Cells
                    If c.Visible Then w = Math.Max(w, c.Right)
                Next
            Next
            Return If(w > 0, w, Math.Max(0, _template.Width))
        End Function

        Private Function FrozenWidth() As Integer
            If _template Is Nothing OrElse FreezeLeftCellIndex <= 0 OrElse FreezeLeftCellIndex >= _template.Row.Cells.Count Then Return 0
            Return _template.Row.Cells(FreezeLeftCellIndex).Location.X
        End Function

        Private Function DataArea() As Rectangle
            Dim w = ClientSize.Width - If(_vs.Visible, _vs.Width, 0)
            Dim h = ClientSize.Height - If(_hs.Visible, _hs.Height, 0)
            Dim top = HeaderHeight()
            Return New Rectangle(0, top, Math.Max(0, w), Math.Max(0, h - top))
        End Function

        Private Sub UpdateScroll()
            If _vs Is Nothing Then Return
            Dim area = DataArea()
            Dim totalH = Rows.Count * RowHeight()
            _vs.Visible = (_scrollBars And ScrollBars.Vertical) <> 0
            _hs.Visible = (_scrollBars And ScrollBars.Horizontal) <> 0 AndAlso ContentWidth() > ClientSize.Width
            area = DataArea()
            _vs.Maximum = Math.Max(0, totalH - 1) : _vs.LargeChange = Math.Max(1, area.Height) : _vs.SmallChange = Math.Max(1, RowHeight())
            _vs.Enabled = totalH > area.Height
            _hs.Maximum = Math.Max(0, ContentWidth() - 1) : _hs.LargeChange = Math.Max(1, area.Width) : _hs.SmallChange = 20
            SetScroll(_vs, _vs.Value) : SetScroll(_hs, _hs.Value)
        End Sub

        Private Shared Sub SetScroll(sb As ScrollBar, v As Integer)
            Dim max = Math.Max(0, sb.Maximum - sb.LargeChange + 1)
            v = Math.Max(0, Math.Min(v, max))
            If sb.Value <> v Then sb.Value = v
        End Sub

        Private Sub OnScrolled()
            If _editCell IsNot Nothing Then
                Dim r = CellBounds(_editCell)
                If r.Bottom <= DataArea().Top OrElse r.Top >= DataArea().Bottom Then EndEdit() Else If _tb.Visible Then _tb.Bounds = r Else _cb.Bounds = r
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScroll()
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetScroll(_vs, _vs.Value - Math.Sign(e.Delta) * 3 * Math.Max(1, RowHeight()))
        End Sub

        Private Function CellX(c As Cell) As Integer
            Return If(c.Location.X < FrozenWidth(), c.Location.X, c.Location.X - _hs.Value)
        End Function

        ' 行のセルの画面上の矩形
        Private Function CellBounds(c As Cell) As Rectangle
            Dim y = DataArea().Top + c.RowIndex * RowHeight() - _vs.Value + c.Location.Y
            Return New Rectangle(CellX(c), y, c.Size.Width, c.Size.Height)
        End Function

        Private Sub EnsureVisible()
            If _cur.RowIndex < 0 OrElse RowHeight() = 0 Then Return
            Dim area = DataArea()
            Dim top = _cur.RowIndex * RowHeight()
            If top < _vs.Value Then
                SetScroll(_vs, top)
            ElseIf top + RowHeight() > _vs.Value + area.Height Then
                SetScroll(_vs, top + RowHeight() - area.Height)
            End If
        End Sub

        Private Function HitTest(p As Point) As Cell
            Dim area = DataArea()
            If Not area.Contains(p) OrElse RowHeight() = 0 Then Return Nothing
            Dim ri = (p.Y - area.Top + _vs.Value) \ RowHeight()
            If ri < 0 OrElse ri >= Rows.Count Then Return Nothing
            ' 重なったセルは後から描いた (上にある) ものを選ぶ
            Dim cells = Rows(ri).Cells
            For i = cells.Count - 1 To 0 Step -1
                If cells(i).Visible AndAlso CellBounds(cells(i)).Contains(p) Then Return cells(i)
            Next
            Return Nothing
        End Function
#End Region

#Region "描画"
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g = e.Graphics
            g.Clear(BackColor)
            If _template Is Nothing Then Return
            Dim area = DataArea()
            Dim rh = RowHeight()
            Dim defBack = If(DefaultCellStyle IsNot Nothing AndAlso Not DefaultCellStyle.BackColor.IsEmpty, DefaultCellStyle.BackColor, SystemColors.Window)
            g.SetClip(area)
            If rh > 0 Then
                Dim first = Math.Max(0, _vs.Value \ rh)
                Dim last = Math.Min(Rows.Count - 1, (_vs.Value + area.Height) \ rh)
                For i = first To last
                    Dim r = Rows(i)
                    Dim rowRect As New Rectangle(-_hs.Value, area.Top + i * rh - _vs.Value, ContentWidth(), rh)
                    For Each c In r.Cells
                        If Not c.Visible Then Continue For
                        Dim s = c.EffectiveStyle()
                        Dim back = c.Style.BackColor
                        If back.IsEmpty Then back = r.BackColor
                        If back.IsEmpty Then back = If(s.BackColor.IsEmpty, defBack, s.BackColor)
                        If back.A = 0 Then back = defBack
                        Dim cr = CellBounds(c)
                        c.Paint(g, cr, s, back)
                        If i = _cur.RowIndex AndAlso c.CellIndex = _cur.CellIndex AndAlso Focused Then
                            Using p As New Pen(SystemColors.Highlight, 2)
                                g.DrawRectangle(p, cr.X + 1, cr.Y + 1, cr.Width - 2, cr.Height - 2)
                            End Using
                        End If
                    Next
                    If r.Border IsNot Nothing Then r.Border.Draw(g, rowRect)
                Next
            End If
            g.ResetClip()
            Dim y = 0
            For Each h In Headers()
                For Each c In h.Cells
                    If Not c.Visible Then Continue For
                    Dim s = c.EffectiveStyle()
                    Dim back = If(s.BackColor.IsEmpty OrElse s.BackColor.A = 0, SystemColors.Control, s.BackColor)
                    c.Paint(g, New Rectangle(CellX(c), y + c.Location.Y, c.Size.Width, c.Size.Height), s, back)
                Next
                y += h.LayoutHeight()
            Next
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            If _cur.RowIndex < 0 AndAlso Rows.Count > 0 Then _cur = New CellPosition(0, 0)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub
#End Region

#Region "マウスとキー"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim c = HitTest(e.Location)
            If c Is Nothing Then Focus() : Return
            If Not IsEditing(c) Then
                MoveTo(c.RowIndex, c.CellIndex)
                Focus()
            End If
            If e.Button <> MouseButtons.Left Then Return
            If TypeOf c Is ButtonCell Then
                _pressed = DirectCast(c, ButtonCell) : _pressed.Pressed = True : Invalidate()
            ElseIf TypeOf c Is CheckBoxCell Then
                ClickContent(c)
            ElseIf CanEdit(c) AndAlso BeginEdit(False) AndAlso TypeOf c Is ComboBoxCell Then
                _cb.DroppedDown = True
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _pressed Is Nothing Then Return
            Dim b = _pressed
            _pressed = Nothing : b.Pressed = False : Invalidate()
            If HitTest(e.Location) Is b Then ClickContent(b)
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            If ShortcutKeyManager.IsRegistered(keyData And Keys.KeyCode) Then Return True
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.Handled OrElse Not ShortcutKeyManager.IsRegistered(e.KeyCode) Then Return
            Dim c = CurrentCell
            Select Case e.KeyCode
                Case Keys.Escape
                    If _editCell Is Nothing Then Return
                    CancelEdit()
                Case Keys.Enter, Keys.Tab
                    MoveNext(If(e.Shift, -1, 1))
                Case Keys.Up, Keys.Down
                    Dim ri = _cur.RowIndex + If(e.KeyCode = Keys.Up, -1, 1)
                    If ri < 0 OrElse ri >= Rows.Count Then Return
                    MoveTo(ri, Math.Max(0, _cur.CellIndex))
                Case Keys.Left, Keys.Right
                    If _editCell IsNot Nothing Then Return
                    MoveNext(If(e.KeyCode = Keys.Left, -1, 1))
                Case Keys.F2
                    BeginEdit(False)
                Case Keys.Space
                    If _editCell IsNot Nothing OrElse c Is Nothing Then Return
                    ClickContent(c)
            End Select
            e.Handled = True
            e.SuppressKeyPress = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse _editCell IsNot Nothing OrElse Char.IsControl(e.KeyChar) Then Return
            If TypeOf CurrentCell Is TextBoxCell AndAlso BeginEdit(False) Then
                _tb.Text = e.KeyChar : _tb.SelectionStart = 1
                e.Handled = True
            End If
        End Sub

        ' 次 (dir=1) / 前 (dir=-1) のセルへ (TabIndex の順、表示中で止まれるもの)。行の端で次の行へ移る
        Private Sub MoveNext(dir As Integer)
            If Rows.Count = 0 Then Return
            Dim order = Rows(0).Cells.Select(Function(c, i) New With {c.TabIndex, i}).OrderBy(Function(x) x.TabIndex).Select(Function(x) x.i).ToList()
            Dim ri = Math.Max(0, _cur.RowIndex), k = order.IndexOf(_cur.CellIndex)
            If k < 0 Then k = If(dir > 0, -1, order.Count)
            For n = 1 To Rows.Count * order.Count
                k += dir
                If k >= order.Count Then ri += 1 : k = 0
                If k < 0 Then ri -= 1 : k = order.Count - 1
                If ri < 0 OrElse ri >= Rows.Count Then
                    ' 表の端: 次のコントロールへ
                    EndEdit()
                    If Parent IsNot Nothing Then Parent.SelectNextControl(Me, dir > 0, True, True, True)
                    Return
                End If
                Dim c = Rows(ri).Cells(order(k))
                If c.Visible AndAlso c.TabStop AndAlso c.Enabled AndAlso Not (TypeOf c Is HeaderCell) Then
                    MoveTo(ri, order(k))
                    Return
                End If
            Next
        End Sub
#End Region

        ' 編集用の部品: Tab/Enter/Esc もグリッドへ渡す
        Private Class EditTextBox
            Inherits TextBox
            Friend Owner As GcMultiRow
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Dim k = keyData And Keys.KeyCode
                If (k = Keys.Tab OrElse k = Keys.Enter OrElse k = Keys.Escape) AndAlso Owner.ShortcutKeyManager.IsRegistered(k) Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Class EditComboBox
            Inherits ComboBox
            Friend Owner As GcMultiRow
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                Dim k = keyData And Keys.KeyCode
                If (k = Keys.Tab OrElse k = Keys.Enter OrElse k = Keys.Escape) AndAlso Owner.ShortcutKeyManager.IsRegistered(k) Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class
    End Class
End Namespace
