Imports IT2ShareInfo
Imports Xunit

''' <summary>ツールバー（Mono）：起動時の clsToolBarFit のもと、画面のツールバーのボタンがすべて一行目に見出しごと収まり、見えている所のクリックで押される。</summary>
Public Class ToolbarTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002"
    Private ReadOnly root As String = TestRoot.Lay("toolbar")
    Private ReadOnly answer As New Answerer

    ''' <summary>
    ''' The shared constructor runs before the first instance is created, so clsToolBarFit.Use takes
    ''' effect before any test opens a form.
    ''' </summary>
    Shared Sub New()
        IT2CommonLib.clsToolBarFit.Use()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Dispose()
    End Sub

    Private Shared Function Bars(ByVal c As Control) As IEnumerable(Of ToolBar)
        ' Returns toolbars placed directly on c first, then those nested at any depth inside its
        ' child controls.
        Return c.Controls.OfType(Of ToolBar).Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf Bars))
    End Function

    ' 画面をメニューと同じ引数で開き、閉じる のボタンを、その見えている所でクリックする
    <Theory>
    <InlineData("JaldaTo.FrmV7SubMenuSHI, JaldaTo")>
    <InlineData("JaldaTo.frmV7OrderSummary, JaldaTo")>
    <InlineData("CyveVex.FrmV7StoreMasterList, CyveVex")>
    <InlineData("BrariLio.FrmV7Receive, BrariLio")>
    Public Sub EveryButtonShownOnItsBarAndClickedWhereItIs(ByVal name As String)
        Dim f = CType(Activator.CreateInstance(Type.GetType(name, True), New clsShareInfo(root, V7, "TOOLBARTEST")), Form)
        f.Show()
        ' Five message-pump passes let the shown form finish its pending layout before button
        ' rectangles are read.
        For i = 1 To 5 : Application.DoEvents() : Next
        ' Buttons on hidden bars, hidden buttons and separators are left out, so only clickable
        ' buttons are checked.
        Dim shown = Bars(f).Where(Function(tb) tb.Visible).SelectMany(Function(tb) tb.Buttons.Cast(Of ToolBarButton).Where(Function(b) b.Visible AndAlso b.Style <> ToolBarButtonStyle.Separator)).ToList
        Assert.NotEmpty(shown)
        ' Each button must end within its bar's client width and share the top of the bar's first
        ' button, which keeps it on the first row.
        Assert.All(shown, Sub(b) Assert.True(b.Rectangle.Right <= b.Parent.ClientSize.Width AndAlso b.Rectangle.Top = b.Parent.Buttons(0).Rectangle.Top, b.Text & " " & b.Rectangle.ToString & " / " & b.Parent.ClientSize.ToString))
        ' First throws when no shown button's text starts with 閉じる.
        Dim close = shown.First(Function(b) b.Text.StartsWith("閉じる"))
        ' Clicks the button's centre, e.g. X 100 and Width 50 give 125 through integer division.
        Dim at = New MouseEventArgs(MouseButtons.Left, 1, close.Rectangle.X + close.Rectangle.Width \ 2, close.Rectangle.Y + close.Rectangle.Height \ 2, 0)
        ' Mouse down then up at the same point, as a real click sends them.
        TestRoot.Fire(close.Parent, "OnMouseDown", at)
        TestRoot.Fire(close.Parent, "OnMouseUp", at)
        ' Closing by the button may dispose or only hide the form; the later Dispose covers the
        ' hidden case.
        Assert.True(f.IsDisposed OrElse Not f.Visible)
        f.Dispose()
    End Sub

End Class
