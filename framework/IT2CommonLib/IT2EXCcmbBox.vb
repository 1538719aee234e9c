Imports System.ComponentModel
Imports System.Globalization

Namespace IT2CommonLib

    ' 「コード：名称」形式の項目を扱うコンボボックス
    '   TextMode        : 0=コード＋名称 1=名称のみ 2=コードのみ
    '   SplitMode       : 0=分離なし 1=コード＋SplitChr＋名称
    '   PressSearchMode : 0=検索なし 1=キー入力が項目かそのコードと揃ったら選択
    Public Class IT2EXCcmbBox
        Inherits ComboBox

#Region "TextMode / SplitMode / PressSearchMode の列挙"
        ''' <summary>
        ''' These enums only supply named values for callers. The control reads SplitMode and
        ''' PressSearchMode as plain integers and compares them with the private constants below.
        ''' </summary>
        Public Enum enmTextMode
            NormalString = 0
        End Enum

        Public Enum FORMAT_MODE
            Numeric = 2
        End Enum

        Public Enum InputMode
            ModeDefault = 0
        End Enum

        Public Enum InputTextMode
            Text = 0
        End Enum

        Public Enum TextModeConstants
            Hankaku = 0
        End Enum

        Public Enum TextModeKbn
            CharDataAll = 0
        End Enum

        Public Enum TextModes
            NumberAndLetter = 0
        End Enum

        Public Enum enmSplitMode
            NoSplit = 0
        End Enum

        Public Enum SelMode
            BOTH = 1
        End Enum

        Public Enum SplitModeConstants
            SPLIT_ON = 1
        End Enum

        Public Enum SplitModeKbn
            Split = 1
        End Enum

        Public Enum SplitModes
            None = 0
        End Enum

        Public Enum SplitType
            ModeID = 0
        End Enum

        Public Enum enmPressSearchMode
            NoSearch = 0
        End Enum

        Public Enum JyoutaiKbn
            NORMAL = 0
        End Enum

        Public Enum PressSearchModeConstants
            NOT_SEARCH = 0
        End Enum

        Public Enum PressSearchModes
            Same = 0
            ByHit = 1
        End Enum

        ''' <summary>
        ''' ModePress and ALL share the value 0, so the two names are interchangeable.
        ''' </summary>
        Public Enum SearchMode
            ModePress = 0
            ALL = 0
        End Enum
#End Region

        ''' <summary>
        ''' Only the value 1 turns on code completion on leave (SplitMode) and typed search
        ''' (PressSearchMode); any other value leaves both off.
        ''' </summary>
        Private Const SPLIT_ON As Integer = 1
        Private Const SEARCH_ON As Integer = 1

        Private m_MustBe As Boolean
        ''' <summary>
        ''' This starts True, so the leave-time code lookup runs until setLeaveEvent(False) is
        ''' called.
        ''' </summary>
        Private m_LeaveEvent As Boolean = True
        ''' <summary>
        ''' OnKeyPress sets this only for an accepted printable key, and the next OnTextChanged
        ''' consumes it. The search therefore runs for typed characters but not for text set by code
        ''' or by selecting an item.
        ''' </summary>
        Private m_Typed As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            ' MyClass.New calls this class's own parameterless constructor. Adding the control to
            ' the container lets that container dispose it.
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

#Region "プロパティ"
        Public Property TextMode As Integer
        Public Property SplitMode As Integer
        Public Property PressSearchMode As Integer
        ''' <summary>
        ''' SplitChr separates the code from the name in item text. An empty or Nothing value makes
        ''' SplitPos report no separator, so every item is treated as one whole string.
        ''' </summary>
        Public Property SplitChr As String = ":"
        Public Property AllowNumber As Boolean
        Public Property AllowUpper As Boolean
        Public Property AllowLower As Boolean
        Public Property HankakuOnly As Boolean
        Public Property ZenkakuOnly As Boolean
        Public Property HighlightText As Boolean = True
        Public Property FormatText As String = ""
        Public Property DecimalPlace As Integer
        Public Property Fraction_Mode As Boolean
        Public Property FractionType As Integer = FRACTION_TYPE.FLOOR
        Public Property MinValue As Decimal
        Public Property MaxValue As Decimal
        Public Property ObjectJpName As String = ""
        Public Property BackColorSet As String = ""

        ' 必須項目は背景色で示す
        Public Property MustBe As Boolean
            Get
                Return m_MustBe
            End Get
            Set(ByVal value As Boolean)
                ' Turning MustBe on applies the required color. Turning it off restores the window
                ' color only if it had been on, so a BackColor set elsewhere is kept when MustBe
                ' was never set.
                If value Then
                    Me.BackColor = IT2InputRule.RequiredColor(BackColorSet)
                ElseIf m_MustBe Then
                    Me.BackColor = SystemColors.Window
                End If
                m_MustBe = value
            End Set
        End Property

        ' 入力値の数値（別の値を設定すると書式付きで表示）
        Public Property ValueText As Decimal
            Get
                Dim v As Decimal
                ' Text that TryValue cannot read as a number reads as 0, so an empty box and a box
                ' holding 0 look the same to callers.
                If IT2InputRule.TryValue(Me.Text, v) Then Return v
                Return 0
            End Get
            Set(ByVal value As Decimal)
                ' Comparing with the current parsed value avoids rewriting Text, and raising
                ' TextChanged, when the number is unchanged. Setting 0 while the text is empty or
                ' non-numeric leaves that text as it is, because the getter already reports 0.
                If value <> ValueText Then Me.Text = IT2InputRule.FormatValue(value, FormatText)
            End Set
        End Property

        Public ReadOnly Property getItemsCount As Integer
            Get
                Return Me.Items.Count
            End Get
        End Property
#End Region

        ' 一覧の行の高さ。Windows は DrawMode が Normal なら設定を使わず文字の高さで描く (デザイナが書く ItemHeight = 12 は
        ' MS UI Gothic の高さ)。Mono はその高さで描き、文字の高い日本語フォントでは行が空になる: Normal では Windows と同じく使わない
        Public Shadows Property ItemHeight As Integer
            Get
                Return MyBase.ItemHeight
            End Get
            Set(ByVal value As Integer)
                ' In owner-draw modes the value is passed to the base so it still sets the row
                ' height; in Normal mode the set is silently ignored.
                If Me.DrawMode <> DrawMode.Normal Then MyBase.ItemHeight = value
            End Set
        End Property

        ' 取込先で Imports したとき Format が ListControl.Format イベントを指さないように
        Public Shared Shadows Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            ' Strings.Format is the Visual Basic runtime formatter, so callers get the same result
            ' as the VB Format function.
            Return Strings.Format(Expression, Style)
        End Function

        ' 表示文字列の SplitChr より前（コード）
        Public Function getSplitStringBf() As String
            ' With no separator, the whole text is the code; for example, "001:Name" with ":"
            ' gives "001".
            Dim p As Integer = SplitPos(Me.Text)
            Return If(p < 0, Me.Text, Me.Text.Substring(0, p))
        End Function

        ' 表示文字列の SplitChr より後（名称）。表示がコードだけに置き換えられていれば選択項目の名称
        Public Function getSplitStringAf() As String
            Dim s As String = Me.Text
            ' When the text is only a code but the selected item starts with that code plus
            ' SplitChr, the name comes from the item instead. For example, text "001" with
            ' selected item "001:Name" yields "Name". The ordinal StartsWith keeps culture rules
            ' out of the match.
            If SplitPos(s) < 0 AndAlso SelectedIndex >= 0 AndAlso CStr(SelectedItem).StartsWith(s & SplitChr, StringComparison.Ordinal) Then s = CStr(SelectedItem)
            Dim p As Integer = SplitPos(s)
            ' Skipping SplitChr.Length lets multi-character separators work; without a separator
            ' the name is empty.
            Return If(p < 0, "", s.Substring(p + SplitChr.Length))
        End Function

        Private Function SplitPos(ByVal s As String) As Integer
            ' Returning -1 for an empty separator matters, because IndexOf("") would report 0 and
            ' make every text look like an empty code.
            If String.IsNullOrEmpty(SplitChr) OrElse s Is Nothing Then Return -1
            ' The ordinal search matches the separator character by character, independent of the
            ' current culture.
            Return s.IndexOf(SplitChr, StringComparison.Ordinal)
        End Function

        ' 項目の並べ替え : 0=名称（テキスト）順 0以外=コード順（数値のコードは数値として）
        Public Sub MySorted(Optional ByVal sortMode As Integer = 0)
            ' The selected text is kept rather than the index, because the index changes once the
            ' items are reordered. When nothing was selected, nothing is reselected.
            Dim selText As String = If(Me.SelectedIndex >= 0, Me.Text, Nothing)
            Dim byCode As Boolean = (sortMode <> 0)
            ' OrderBy is a stable sort, so items with equal keys keep their previous relative
            ' order. The sorted array is built before the list is cleared.
            Dim sorted As Object() = Me.Items.Cast(Of Object)().OrderBy(Function(o) SortKey(o, byCode), New SortKeyComparer(byCode)).ToArray()
            ' BeginUpdate and EndUpdate suppress redrawing while the list is rebuilt.
            Me.BeginUpdate()
            Me.Items.Clear()
            Me.Items.AddRange(sorted)
            Me.EndUpdate()
            ' FindStringExact returns the first exact match, so with duplicate texts the first one
            ' is selected. When nothing matches, -1 leaves no selection.
            If selText IsNot Nothing Then Me.SelectedIndex = Me.FindStringExact(selText)
        End Sub

        Private Function SortKey(ByVal item As Object, ByVal byCode As Boolean) As String
            ' Items are compared by their ToString text, and a Nothing item sorts as empty.
            Dim s As String = If(item Is Nothing, "", item.ToString())
            Dim p As Integer = SplitPos(s)
            If p < 0 Then Return s
            ' Code order uses the part before the separator and name order the part after. An item
            ' without a separator uses its whole text in both modes.
            Return If(byCode, s.Substring(0, p), s.Substring(p + SplitChr.Length))
        End Function

        ' 空欄を先頭に、コード順では数値どうしを数値として比べる
        Private Class SortKeyComparer
            Implements IComparer(Of String)
            Private ReadOnly m_ByCode As Boolean
            Public Sub New(ByVal byCode As Boolean)
                m_ByCode = byCode
            End Sub
            Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
                ' Blank or whitespace keys sort first. If both keys are blank the result is 0;
                ' otherwise True.CompareTo(False) is 1, which is negated so the blank side comes
                ' first. SortKey never yields Nothing, so Trim is always safe to call here.
                If x.Trim() = "" OrElse y.Trim() = "" Then Return -(x.Trim() = "").CompareTo(y.Trim() = "")
                Dim a, b As Decimal
                If m_ByCode Then
                    Dim na As Boolean = Decimal.TryParse(x, NumberStyles.Number, CultureInfo.InvariantCulture, a)
                    Dim nb As Boolean = Decimal.TryParse(y, NumberStyles.Number, CultureInfo.InvariantCulture, b)
                    ' In code order, when both keys parse as numbers they are compared
                    ' numerically, so "2" precedes "10" where text order would put "10" first.
                    ' Invariant culture with NumberStyles.Number accepts signs, decimal points and
                    ' thousands separators. Equal numbers such as "01" and "1" fall through to the
                    ' text comparison.
                    If na AndAlso nb AndAlso a <> b Then Return a.CompareTo(b)
                    ' A numeric code sorts before a non-numeric one.
                    If na <> nb Then Return If(na, -1, 1)
                End If
                ' Name order, and ties in code order, use an ordinal comparison of character codes
                ' rather than culture collation.
                Return String.CompareOrdinal(x, y)
            End Function
        End Class

        ' 日付として正しければ yyyyMMdd を返す（8桁 yyyyMMdd・6桁 yyMMdd、正しくなければ空白）
        Public Function CheckDateChange(ByVal strDate As String) As String
            ' Nothing is treated as empty, and surrounding spaces are ignored.
            Dim s As String = If(strDate, "").Trim()
            Dim d As Date
            If s.Length = 6 Then
                ' A six-digit yyMMdd value gets a century prefix. A year part of 90 or above
                ' becomes 19yy; anything below takes the first two digits of the current year.
                s = If(String.CompareOrdinal(s.Substring(0, 2), "90") >= 0, "19", Now.Year.ToString().Substring(0, 2)) & s
            End If
            ' Exact parsing rejects impossible months and days and any non-digit content. Any
            ' length other than 8 after the century step returns an empty string.
            If s.Length <> 8 OrElse Not Date.TryParseExact(s, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return String.Empty
            ' Formatting with the invariant culture keeps Gregorian digits whatever the machine's
            ' calendar settings are.
            Return d.ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        End Function

        ' フォーカス移動時の処理の有効・無効
        Public Sub setLeaveEvent(ByVal blnUse As Boolean)
            m_LeaveEvent = blnUse
        End Sub

        ' Items.Clear は Windows では入力部の文字も消す (Mono の Items.Clear は消さず、その後この Refresh を呼ぶ)
        Public Overrides Sub Refresh()
            ' The text is cleared only when all of these hold: the list is empty, a window handle
            ' exists, the style has an editable text area, and the refresh was not caused by an
            ' Enabled change. A DropDownList cannot hold text outside its items.
            If Not m_EnabledChanging AndAlso Me.Items.Count = 0 AndAlso Me.IsHandleCreated AndAlso Me.DropDownStyle <> ComboBoxStyle.DropDownList Then Me.Text = ""
            MyBase.Refresh()
        End Sub

        ' Mono は Enabled の変更 (親パネルの無効化を含む) でも Refresh を呼ぶ: そのときは消さない
        Private m_EnabledChanging As Boolean
        Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
            ' The flag is reset in Finally, so an exception in the base handler cannot leave
            ' Refresh permanently unable to clear the text.
            m_EnabledChanging = True
            Try
                MyBase.OnEnabledChanged(e)
            Finally
                m_EnabledChanging = False
            End Try
        End Sub

        ' Windows は入力部を消すと選択も外す (SelectedIndexChanged は起こさない)。Mono は選択を残し、同じ項目を
        ' 選び直しても入力部が空のままの SelectedIndexChanged しか起きない: ここで黙って外す
        Private m_Deselecting As Boolean
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(ByVal value As String)
                MyBase.Text = value
                ' The selection is cleared only when the new text is empty, an item is selected,
                ' the style is editable, and no item has empty text, since an empty item would be
                ' a valid selection.
                If value <> "" OrElse Me.SelectedIndex < 0 OrElse Me.DropDownStyle = ComboBoxStyle.DropDownList OrElse Me.FindStringExact("") >= 0 Then Exit Property
                ' m_Deselecting makes OnSelectedIndexChanged skip the base event, so clearing the
                ' text raises no SelectedIndexChanged.
                m_Deselecting = True
                Me.SelectedIndex = -1
                m_Deselecting = False
            End Set
        End Property

        ' Windows は選択で入った文字を選択状態にするので、SelectedText はそれを置き換える。Mono は何も選択せず、
        ' 文字は元の文字の横に入る: 選択で入ったままの文字はここで選択してから置き換える
        Public Shadows Property SelectedText As String
            Get
                Return MyBase.SelectedText
            End Get
            Set(ByVal value As String)
                ' Everything is selected first only when nothing is selected yet and the text
                ' still equals the selected item's display text, meaning it came from the
                ' selection. Text the user has typed is left alone, so the new text goes in at the
                ' caret.
                If Me.SelectionLength = 0 AndAlso Me.SelectedIndex >= 0 AndAlso Me.Text = Me.GetItemText(Me.SelectedItem) Then Me.SelectAll()
                MyBase.SelectedText = value
            End Set
        End Property

        ' Mono は入力部が項目に無い文字 (空を含む) になっても内部の文字を前のままにし、その項目を選び直しても
        ' TextChanged を起こさない (空にした支払法人に同じ支払法人を選んでも画面に届かない)。Windows と同じく表示が変われば起こす
        Private m_RaisedText As String = ""
        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            ' The base handler, and with it SelectedIndexChanged, is skipped only during the
            ' silent deselect from the Text setter.
            If Not m_Deselecting Then MyBase.OnSelectedIndexChanged(e)
            ' TextChanged is raised here when the visible text differs from the text OnTextChanged
            ' last recorded. Because OnTextChanged updates m_RaisedText, an event already raised
            ' for the same text is not repeated.
            If Me.DropDownStyle <> ComboBoxStyle.DropDownList AndAlso Me.Text <> m_RaisedText Then Me.OnTextChanged(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' The flag is reset first, so a rejected key or a control key never leaves it set for
            ' the next text change.
            m_Typed = False
            If Not Char.IsControl(e.KeyChar) AndAlso Me.DropDownStyle <> ComboBoxStyle.DropDownList Then
                ' A rejected printable character is swallowed by setting Handled before the base
                ' processes the key. Control keys such as Backspace always pass and do not count
                ' as typing.
                If Not IT2InputRule.IsAllowed(e.KeyChar, AllowNumber, AllowUpper, AllowLower, HankakuOnly, ZenkakuOnly) Then
                    e.Handled = True
                Else
                    m_Typed = True
                End If
            End If
            MyBase.OnKeyPress(e)
        End Sub

        ' キー入力検索 : 入力した文字が項目かそのコードと揃ったら、その項目を選び、補った部分を選択状態にする
        ' (打ちかけの文字で前方一致の項目を選ぶと、画面は SelectedIndexChanged でそれが選ばれたものとする)
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' The search runs only after an accepted keystroke, with PressSearchMode set to 1 and
            ' an editable style.
            If m_Typed AndAlso PressSearchMode = SEARCH_ON AndAlso Me.DropDownStyle <> ComboBoxStyle.DropDownList Then
                ' The flag is cleared before SelectedIndex changes, so any nested OnTextChanged
                ' raised by the selection skips the search.
                m_Typed = False
                Dim typed As String = Me.Text
                ' The whole item text is matched exactly first, and an empty text never searches.
                Dim idx As Integer = If(typed = "", -1, Me.FindStringExact(typed))
                ' Otherwise the code looks for an item starting with the typed text plus the
                ' separator, so typing "001" finds "001:Name" but not "0010:Other". FindString is
                ' a case-insensitive prefix search.
                If idx < 0 AndAlso typed <> "" Then idx = Me.FindString(typed & SplitChr)
                If idx >= 0 AndAlso idx <> Me.SelectedIndex Then
                    Me.SelectedIndex = idx
                    ' The typed part stays unselected and the completed remainder is selected, so
                    ' the next keystroke replaces only the completion. For example, typed "001"
                    ' with item "001:Name" gives a selection starting at 3 with length 5.
                    Me.SelectionStart = typed.Length
                    Me.SelectionLength = Math.Max(0, Me.Text.Length - typed.Length)
                End If
            End If
            m_Typed = False
            ' This records the text just reported; OnSelectedIndexChanged compares against it to
            ' decide whether to raise TextChanged itself.
            m_RaisedText = Me.Text
            MyBase.OnTextChanged(e)
        End Sub

        ''' <summary>
        ''' BeginInvoke defers SelectAll until pending mouse messages are handled, so the caret
        ''' placement from a click does not undo the selection. It needs a window handle, hence the
        ''' handle check.
        ''' </summary>
        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            ' クリックでの入力位置決めの後に全選択する
            If HighlightText AndAlso Me.IsHandleCreated AndAlso Me.DropDownStyle <> ComboBoxStyle.DropDownList Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.SelectAll))
        End Sub

        ' コードだけ入力されたときは、そのコードの「コード：名称」項目を選ぶ
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' The lookup runs only when setLeaveEvent has not turned it off, SplitMode is 1, the
            ' style is editable, and the text is non-empty and not already an exact item text.
            If m_LeaveEvent AndAlso SplitMode = SPLIT_ON AndAlso Me.DropDownStyle <> ComboBoxStyle.DropDownList _
               AndAlso Me.Text <> "" AndAlso Me.FindStringExact(Me.Text) < 0 Then
                For i As Integer = 0 To Me.Items.Count - 1
                    ' The code part of each item is compared with the typed text, and the first
                    ' match wins; with no match, the text stays as typed.
                    If SortKey(Me.Items(i), True) = Me.Text Then
                        Me.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            ' The base is called last, so Leave handlers see the completed selection.
            MyBase.OnLeave(e)
        End Sub

    End Class

End Namespace
