' Input rules shared by the text box and combo box controls: character checks, number parsing,
' rounding, formatting, the required-field color and the message caption. Every member is Shared,
' so callers use them without an instance and no state is kept between calls. Parsing and
' formatting both use the invariant culture, so a value formatted here parses back the same way
' under any user locale.
Imports System.Globalization

Namespace IT2CommonLib

    ' 入力コントロール（IT2EXCtextBox / IT2EXCcmbBox）共通の入力規則
    Friend NotInheritable Class IT2InputRule

        ''' <summary>
        ''' Default required-field background, a light pink, used when no usable color name is
        ''' given.
        ''' </summary>
        Public Shared ReadOnly MustBeColor As Color = Color.FromArgb(255, 208, 209)

        ' 半角（Shift_JIS で1バイト）文字か
        Public Shared Function IsHankaku(ByVal c As Char) As Boolean
            ' Counts as half-width any code point up to &H7E (ASCII, control characters included)
            ' or in the half-width katakana block &HFF61-&HFF9F. For example, "A" (&H41) and "ｱ"
            ' (&HFF71) pass, while "Ａ" (&HFF21) does not.
            Return AscW(c) <= &H7E OrElse (AscW(c) >= &HFF61 AndAlso AscW(c) <= &HFF9F)
        End Function

        ' 文字種の指定で入力できる文字か
        Public Shared Function IsAllowed(ByVal c As Char, ByVal allowNumber As Boolean, ByVal allowUpper As Boolean, ByVal allowLower As Boolean, _
                                         ByVal hankakuOnly As Boolean, ByVal zenkakuOnly As Boolean) As Boolean
            ' The digit and letter filter applies only when at least one of the three flags is
            ' set; with none set, any character passes this step. For example, with only
            ' allowNumber set, "a" is rejected.
            If allowNumber OrElse allowUpper OrElse allowLower Then
                If Not ((allowNumber AndAlso c >= "0"c AndAlso c <= "9"c) OrElse _
                        (allowUpper AndAlso c >= "A"c AndAlso c <= "Z"c) OrElse _
                        (allowLower AndAlso c >= "a"c AndAlso c <= "z"c)) Then Return False
            End If
            ' The width checks run after the class check, so a character must pass both.
            If hankakuOnly AndAlso Not IsHankaku(c) Then Return False
            If zenkakuOnly AndAlso IsHankaku(c) Then Return False
            Return True
        End Function

        ' 数値として読めれば True（桁区切りは無視）
        Public Shared Function TryValue(ByVal s As String, ByRef v As Decimal) As Boolean
            ' Commas are stripped before parsing, so "1,234.5" gives 1234.5. The invariant culture
            ' means the decimal separator is always a period.
            Return Decimal.TryParse(s.Replace(",", "").Trim(), NumberStyles.Number, CultureInfo.InvariantCulture, v)
        End Function

        ' 端数処理（FRACTION_TYPE）
        Public Shared Function RoundValue(ByVal v As Decimal, ByVal places As Integer, ByVal fractionType As Integer) As Decimal
            ' Negative places are treated as 0, so f is at least 1. For example, places 2 gives f
            ' = 100.
            Dim f As Decimal = CDec(10 ^ Math.Max(places, 0))
            Select Case fractionType
                ' Floors toward negative infinity at the given places. For example, 1.239 becomes
                ' Floor(123.9) / 100 = 1.23, and -1.231 becomes -124 / 100 = -1.24.
                Case FRACTION_TYPE.FLOOR : Return Math.Floor(v * f) / f
                Case FRACTION_TYPE.CEILING : Return Math.Ceiling(v * f) / f
                ' Any other type rounds half away from zero. For example, 2.345 at 2 places gives
                ' 2.35, and -2.345 gives -2.35.
                Case Else : Return Math.Round(v, Math.Max(places, 0), MidpointRounding.AwayFromZero)
            End Select
        End Function

        Public Shared Function FormatValue(ByVal v As Decimal, ByVal formatText As String) As String
            ' An empty or missing format falls back to the plain invariant text of the value.
            If String.IsNullOrEmpty(formatText) Then Return v.ToString(CultureInfo.InvariantCulture)
            Return v.ToString(formatText, CultureInfo.InvariantCulture)
        End Function

        ' 必須項目の背景色（BackColorSet に色名があればその色）
        Public Shared Function RequiredColor(ByVal backColorSet As String) As Color
            If Not String.IsNullOrEmpty(backColorSet) Then
                Try
                    ' Accepts whatever ColorTranslator.FromHtml reads, such as "#RRGGBB" or a
                    ' named color. If it throws, the exception is ignored and the default below is
                    ' used.
                    Return ColorTranslator.FromHtml(backColorSet)
                Catch ex As Exception
                End Try
            End If
            Return MustBeColor
        End Function

        ' メッセージの表題（コントロールの載るフォームの表題）
        Public Shared Function Caption(ByVal ctl As Control) As String
            ' FindForm returns Nothing for a control not placed on a form, which gives an empty
            ' caption.
            Dim frm As Form = ctl.FindForm()
            Return If(frm Is Nothing, "", frm.Text)
        End Function

    End Class

End Namespace
