' Hooks the application's message loop and, on WM_PAINT for a window that is a ToolBar, runs Fit
' before the toolbar draws. Fit returns at once unless Overflows finds a button out of place, and
' the settings it changes stay on the toolbar for later paints.
Namespace IT2CommonLib

    ''' <summary>
    ''' ツールバーのボタンを、画面のデザイン時の大きさのツールバーの一行目に収める（Mono 用）。
    ''' Mono はボタンの見出しを Windows より広く測り、ButtonSize があれば全ボタンを一番広い見出しの幅にそろえ、
    ''' 行に収まらないボタンは（行の最初のボタンも）見えない次の行へ送る。
    ''' 描く前にはみ出すボタンがあれば、一行のまま、ボタンを各自の見出しの幅にし、まだはみ出せば見出しの字を小さくする。
    ''' 起動時に Use で全画面のツールバーに掛ける。
    ''' </summary>
    Public Class clsToolBarFit
        Implements IMessageFilter

        Private Const WM_PAINT As Integer = &HF

        ''' <summary>このプロセスの全画面のツールバーに掛ける</summary>
        Public Shared Sub Use()
            Application.AddMessageFilter(New clsToolBarFit)
        End Sub

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If m.Msg = WM_PAINT Then
                Dim tb As ToolBar = TryCast(Control.FromHandle(m.HWnd), ToolBar)
                If tb IsNot Nothing Then Fit(tb)
            End If
            Return False
        End Function

        ''' <summary>ボタンがすべてツールバーの一行目に見えるようにする</summary>
        Public Shared Sub Fit(ByVal tb As ToolBar)
            If Not Overflows(tb) Then Exit Sub
            tb.Wrappable = False
            tb.ButtonSize = Size.Empty
            ' Steps down half a point per pass and stops at 5 points even if buttons still
            ' overflow; a 9-point font tries 8.5, then 8, and so on.
            Do While Overflows(tb) AndAlso tb.Font.SizeInPoints > 5
                tb.Font = New Font(tb.Font.FontFamily, tb.Font.SizeInPoints - 0.5F, tb.Font.Style, GraphicsUnit.Point, tb.Font.GdiCharSet)
            Loop
        End Sub

        '右端からはみ出すか、次の行へ送られたボタンがある
        Private Shared Function Overflows(ByVal tb As ToolBar) As Boolean
            Dim shown = tb.Buttons.Cast(Of ToolBarButton).Where(Function(b) b.Visible AndAlso b.Style <> ToolBarButtonStyle.Separator).ToList
            ' A Top lower than that of the first shown button means the button went to a next row;
            ' an empty list makes Any False before shown(0) is read.
            Return shown.Any(Function(b) b.Rectangle.Right > tb.ClientSize.Width OrElse b.Rectangle.Top > shown(0).Rectangle.Top)
        End Function

    End Class

End Namespace
