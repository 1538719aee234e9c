Imports System.ComponentModel

Namespace IT2CommonLib

    ' 入力種別（TextMode）・文字種・書式・範囲・必須を持つテキストボックス
    Public Class IT2EXCtextBox
        Inherits TextBox

#Region "TextMode の列挙（0=文字 1=数値 2=日付）"
        Public Enum enmTextMode
            NormalString = 0
        End Enum

        Public Enum InputMode
            ModeDefault = 0
            [Date] = 2
        End Enum

        Public Enum InputTextMode
            Text = 0
            [Integer] = 1
        End Enum

        Public Enum mode
            usually = 0
        End Enum

        Public Enum RUN_MODE
            Normal = 0
            Numeric = 1
        End Enum

        Public Enum TextModeConst
            INTEGER_ = 1
        End Enum

        Public Enum TextModeConstants
            Normal = 0
            Hankaku = 0
        End Enum

        Public Enum TextModeKbn
            CharDataAll = 0
            IntegerData = 1
        End Enum

        Public Enum TextModes
            NumberAndLetter = 0
            Number = 1
        End Enum
#End Region

        ''' <summary>
        ''' TextMode 1 limits input to numeric characters and checks the value on leave, and 2
        ''' allows only ASCII digits. Other values add no mode-specific limit.
        ''' </summary>
        Private Const MODE_NUMERIC As Integer = 1
        Private Const MODE_DATE As Integer = 2

        Private m_MustBe As Boolean
        ''' <summary>
        ''' Both switches start True; setLeaveEvent and setTextChangeEvent turn off the leave check
        ''' and the paste filter.
        ''' </summary>
        Private m_LeaveEvent As Boolean = True
        Private m_TextChangeEvent As Boolean = True
        ''' <summary>
        ''' This guards against re-entry, because assigning the filtered text raises OnTextChanged
        ''' again.
        ''' </summary>
        Private m_Filtering As Boolean

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            MyClass.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

#Region "プロパティ"
        Public Property TextMode As Integer
        Public Property AllowNumber As Boolean
        Public Property AllowUpper As Boolean
        Public Property AllowLower As Boolean
        Public Property HankakuOnly As Boolean
        Public Property ZenkakuOnly As Boolean
        Public Property HighlightText As Boolean = True
        Public Property FormatText As String = ""
        Public Property DecimalPlace As Integer
        Public Property FractionMode As Boolean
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
                If value Then
                    Me.BackColor = IT2InputRule.RequiredColor(BackColorSet)
                ElseIf m_MustBe Then
                    Me.BackColor = SystemColors.Window
                End If
                m_MustBe = value
            End Set
        End Property

        ' 入力値の数値（別の値を設定すると書式付きで表示。文字モードの箱にも書く：画面は TextMode 0 の箱に計算値を入れる）
        Public Property ValueText As Decimal
            Get
                Dim v As Decimal
                If IT2InputRule.TryValue(Me.Text, v) Then Return v
                Return 0
            End Get
            Set(ByVal value As Decimal)
                If value <> ValueText Then Me.Text = IT2InputRule.FormatValue(value, FormatText)
            End Set
        End Property
#End Region

        ' フォーカス移動時の入力チェックの有効・無効
        Public Sub setLeaveEvent(ByVal blnUse As Boolean)
            m_LeaveEvent = blnUse
        End Sub

        ' テキスト変更時の入力文字チェックの有効・無効
        Public Sub setTextChangeEvent(ByVal blnUse As Boolean)
            m_TextChangeEvent = blnUse
        End Sub

        Private Function IsAllowedChar(ByVal c As Char) As Boolean
            Select Case TextMode
                Case MODE_NUMERIC
                    ' Numeric mode accepts ASCII digits plus the minus sign, point and comma. AscW
                    ' below 128 excludes full-width and other Unicode digits that IsDigit also
                    ' accepts. The mode check only narrows: the shared character rules below must
                    ' still allow the character.
                    If Not (Char.IsDigit(c) AndAlso AscW(c) < 128) AndAlso "-.,".IndexOf(c) < 0 Then Return False
                Case MODE_DATE
                    ' Date mode allows only '0' to '9', so separators such as '/' cannot be typed.
                    If Not (c >= "0"c AndAlso c <= "9"c) Then Return False
            End Select
            Return IT2InputRule.IsAllowed(c, AllowNumber, AllowUpper, AllowLower, HankakuOnly, ZenkakuOnly)
        End Function

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Control keys always pass, and a ReadOnly box skips the check.
            If Not Char.IsControl(e.KeyChar) AndAlso Not Me.ReadOnly AndAlso Not IsAllowedChar(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        ' 貼り付け等で入った入力できない文字を取り除く
        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            ' Filtering applies only while the box has focus and is editable, so text set by code
            ' while another control has focus is kept as is.
            If m_TextChangeEvent AndAlso Not m_Filtering AndAlso Me.Focused AndAlso Not Me.ReadOnly Then
                Dim sb As New System.Text.StringBuilder
                For Each c As Char In Me.Text
                    If Char.IsControl(c) OrElse IsAllowedChar(c) Then sb.Append(c)
                Next
                If sb.Length <> Me.Text.Length Then
                    ' The caret moves back by the number of removed characters. For example,
                    ' pasting "12a3" into an empty box leaves "123" with the caret at 4 - 1 = 3.
                    Dim pos As Integer = Math.Max(0, Me.SelectionStart - (Me.Text.Length - sb.Length))
                    m_Filtering = True
                    ' Setting Text re-enters OnTextChanged, which passes the filtered text to the
                    ' base while m_Filtering is set. This call then returns, so TextChanged is
                    ' raised once, with the filtered text.
                    Me.Text = sb.ToString()
                    m_Filtering = False
                    Me.SelectionStart = Math.Min(pos, Me.Text.Length)
                    Return
                End If
            End If
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            ' クリックでの入力位置決めの後に全選択する
            If HighlightText AndAlso Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.SelectAll))
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' Only a non-empty, editable numeric box is checked, so a blank value is allowed here.
            If m_LeaveEvent AndAlso TextMode = MODE_NUMERIC AndAlso Not Me.ReadOnly AndAlso Me.Text.Trim() <> "" Then
                ' Refocusing is deferred with BeginInvoke so it happens after the focus change
                ' already in progress.
                If Not CheckNumeric() AndAlso Me.IsHandleCreated Then Me.BeginInvoke(New MethodInvoker(AddressOf FocusBack))
            End If
            MyBase.OnLeave(e)
        End Sub

        ' 入力誤りのときフォーカスを戻す
        Private Sub FocusBack()
            ' The control may have been disposed or made unfocusable between the Leave and the
            ' deferred call.
            If Me.IsDisposed OrElse Not Me.CanFocus Then Return
            Me.Focus()
            Me.SelectAll()
        End Sub

        ' 数値モードの入力チェック（数値・範囲）と端数処理・書式付け
        Private Function CheckNumeric() As Boolean
            ' The message names the field by ObjectJpName in brackets, or by a generic word when
            ' ObjectJpName is empty.
            Dim jpName As String = If(ObjectJpName = "", "入力値", "「" & ObjectJpName & "」")
            Dim v As Decimal
            If Not IT2InputRule.TryValue(Me.Text, v) Then
                MsgBox(jpName & "に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, IT2InputRule.Caption(Me))
                Return False
            End If
            ' Fraction handling runs before the range check, so the adjusted value is the one that
            ' must fall in range.
            If FractionMode Then v = IT2InputRule.RoundValue(v, DecimalPlace, FractionType)
            ' The range is checked only when MinValue is below MaxValue, so leaving both at the
            ' default 0 disables it. Both bounds are inclusive.
            If MinValue < MaxValue AndAlso (v < MinValue OrElse v > MaxValue) Then
                MsgBox(jpName & "は" & MinValue.ToString() & "～" & MaxValue.ToString() & "の間で設定してください。", _
                       MsgBoxStyle.Exclamation, IT2InputRule.Caption(Me))
                Return False
            End If
            ' A valid value is written back in its formatted form, including any fraction
            ' adjustment.
            Me.Text = IT2InputRule.FormatValue(v, FormatText)
            Return True
        End Function

    End Class

End Namespace
