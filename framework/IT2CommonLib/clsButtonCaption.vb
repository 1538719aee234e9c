' Use registers one message filter for the whole process, and only when the private button format
' fields exist, as on Mono. The filter then runs on every paint message. Before a label or button
' draws, it changes that control's private text format objects in place, and it always lets the
' message through. Because the changes happen on every paint, they hold even after the control
' resets its own format.
Namespace IT2CommonLib

    ''' <summary>
    ''' ボタンの見出しを、ボタンの中の字の枠に行が丸ごと入らなくても描く（Mono 用）。
    ''' Mono はボタンの見出しを、ボタンの高さ - 8（Font.Height 以上）の枠に、丸ごと入る行だけ描く（TextBoxControl、
    ''' FlatStyle System などでは LineLimit）。
    ''' 日本語のフォント（Noto Sans CJK JP）の行は Font.Height より 1 ピクセル高いことがあり（既定のフォント 8.25pt で 17 と 16）、
    ''' 高さ 25 未満のボタン（メッセージボックスのものも）が見出しなしになる（Windows の MS UI Gothic の行は枠に入る）。
    ''' 描く前に、そのボタンの見出しの書式から TextBoxControl と LineLimit を除く。起動時に Use で全画面のボタンに掛ける。
    ''' ラベルは、一行も丸ごとは入らないものだけ同じにする（Mono のラベルは LineLimit の書式で描き、行より低いラベル、例えば太字の見出しは字なしになる。
    ''' Windows もラベルの字は丸ごと入る行だけ描くが、最初の行は入らなくても切って描く）。
    ''' </summary>
    Public Class clsButtonCaption
        Implements IMessageFilter

        ''' <summary>
        ''' Win32 paint message number (&amp;HF); only this message is acted on.
        ''' </summary>
        Private Const WM_PAINT As Integer = &HF
        'Mono の ButtonBase が見出しを描く書式（Windows にはない）
        Private Shared ReadOnly Format As Reflection.FieldInfo = GetType(ButtonBase).GetField("text_format_flags", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Private Shared ReadOnly DrawFormat As Reflection.FieldInfo = GetType(ButtonBase).GetField("text_format", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        'Mono の Label が字を描く書式
        Private Shared ReadOnly LabelFormat As Reflection.FieldInfo = GetType(Label).GetField("string_format", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)

        ''' <summary>このプロセスの全画面のボタンに掛ける</summary>
        Public Shared Sub Use()
            ' Each call adds another filter instance, so it is meant to be called once at startup.
            If Format IsNot Nothing AndAlso DrawFormat IsNot Nothing Then Application.AddMessageFilter(New clsButtonCaption)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg = WM_PAINT Then
                ' Gives Nothing for windows that are not WinForms controls, and both checks below
                ' then skip them.
                Dim c As Control = Control.FromHandle(m.HWnd)
                If TypeOf c Is Label AndAlso LabelFormat IsNot Nothing Then
                    Dim f As StringFormat = CType(LabelFormat.GetValue(c), StringFormat), lines As Integer
                    ' LineLimit is set before measuring, so that lines counts only whole lines
                    ' that fit in the label's client area minus its padding.
                    f.FormatFlags = f.FormatFlags Or StringFormatFlags.LineLimit
                    Using g As Graphics = c.CreateGraphics
                        g.MeasureString(c.Text, c.Font, c.ClientSize - c.Padding.Size, f, 0, lines)
                    End Using
                    ' If not even one whole line fits, LineLimit is removed so that the first line
                    ' is drawn clipped instead of not at all. Otherwise the flag stays on.
                    If lines = 0 Then f.FormatFlags = f.FormatFlags And Not StringFormatFlags.LineLimit
                End If
                Dim b As ButtonBase = TryCast(c, ButtonBase)
                If b Is Nothing Then Return False
                ' TextBoxControl is cleared from the flags on every paint, because the control may
                ' set it again.
                Format.SetValue(b, CType(Format.GetValue(b), TextFormatFlags) And Not TextFormatFlags.TextBoxControl)
                ' Clears LineLimit from the button's StringFormat object in place, so partly
                ' fitting lines are drawn.
                With CType(DrawFormat.GetValue(b), StringFormat)
                    .FormatFlags = .FormatFlags And Not StringFormatFlags.LineLimit
                End With
            End If
            ' Returning False lets the paint message reach the control, which then draws using the
            ' changed formats.
            Return False
        End Function

    End Class

End Namespace
