Imports System.IO
Imports JaldaTo
Imports Xunit

''' <summary>受注・出荷業務メニュー（005_JaldaTo）：設定で変わるボタン、ボタンで開く画面（開いた画面の型を opened に残して閉じる）。</summary>
Public Class MenuTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", USR As String = "MENUTEST"
    Private ReadOnly root As String = TestRoot.Lay("menu")
    ''' <summary>
    ''' Type names of the screens opened, in opening order, filled by the handlers that CloseOnOpen
    ''' registers.
    ''' </summary>
    Private ReadOnly opened As New List(Of String)
    Private ReadOnly answer As New Answerer

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Dispose()
    End Sub

    ' 次に開く画面（型名）を opened に残して閉じる
    Private Sub CloseOnOpen(ByVal ParamArray names() As String)
        ' One handler is registered per name, so a click is caught whichever of the named screens
        ' it opens. Closing the screen lets the click return.
        For Each n In names
            answer.Steps(n) = Sub(f)
                                  opened.Add(f.GetType.Name) : f.Close()
                              End Sub
        Next
    End Sub

    ' 取引先の設定（出荷送信を使わない、集計表を使う）でメニューを開く
    Private Function Menu(ByVal name As String, ByVal shipSendUsed As Integer, ByVal pickingUsed As Integer) As Form
        Dim ci = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' Drops any earlier USER element written by this function (the pattern matches within one
        ' line), then appends a new one for USR.
        Dim s = System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(ci), "<USER>.*</USER>\s*", "")
        File.WriteAllText(ci, s.Replace("</CHAIN_INFO>", String.Format("<USER><USER_CODE>{0}</USER_CODE><USER_SHIPSEND_USED>{1}</USER_SHIPSEND_USED><CHAIN_PICKING_USED>{2}</CHAIN_PICKING_USED></USER></CHAIN_INFO>", USR, shipSendUsed, pickingUsed)))
        ' Creates the menu by its type name from the JaldaTo assembly. The True argument makes a
        ' missing type throw instead of returning Nothing.
        Dim f = CType(Activator.CreateInstance(GetType(FrmV7SubMenuSHI).Assembly.GetType("JaldaTo." & name, True), New IT2ShareInfo.clsShareInfo(root, V7, USR)), Form)
        f.Show()
        Return f
    End Function

    Private Shared Function Groups(ByVal c As Control) As IEnumerable(Of GroupBox)
        ' Collects group boxes at any depth but does not look inside a group box, so a group box
        ' nested in another is not returned.
        Return c.Controls.OfType(Of GroupBox).Concat(c.Controls.Cast(Of Control).Where(Function(x) Not TypeOf x Is GroupBox).SelectMany(AddressOf Groups))
    End Function

    Private Shared Function Buttons(ByVal f As Form) As IEnumerable(Of Button)
        ' Orders the visible, enabled buttons by the number after the six letters of "Button". A
        ' name that does not follow that pattern would make CInt throw.
        Return Groups(f).SelectMany(Function(g) g.Controls.OfType(Of Button)).Where(Function(b) b.Visible AndAlso b.Enabled).OrderBy(Function(b) CInt(b.Name.Substring(6)))
    End Function

    <Theory>
    <InlineData("FrmV7SubMenuSHI", "Button8", "GroupBox7")>
    <InlineData("FrmV7SubMenuSHIPELLELIO", "Button7", "GroupBox8")>
    <InlineData("FrmV7SubMenuSHIGENBARYOKU", "", "GroupBox8")>
    <InlineData("FrmV7SubMenuNPA", "", "GroupBox7")>
    <InlineData("FrmV7SubMenuPAC", "Button4", "GroupBox7")>
    <InlineData("FrmV7SubMenuSHO", "Button9", "")>
    <InlineData("FrmV7SubMenuSHP", "Button6", "")>
    <InlineData("FrmV7SubMenuSHPPELLELIO", "Button7", "")>
    Public Sub ShipSendAndPickListGroupFollowTheSettings(ByVal name As String, ByVal send As String, ByVal pick As String)
        For Each used In {1, 0}
            ' When ship sending is used (1), picking is set to 2; when it is not (0), picking is
            ' 0. An empty send or pick argument skips the check for a menu that lacks that
            ' control.
            Using f = Menu(name, used, If(used = 1, 2, 0))
                ' The send button is enabled only when ship sending is not used, and the pick
                ' group is visible only in the used case.
                If send <> "" Then Assert.Equal(used = 0, f.Controls.Find(send, True)(0).Enabled)
                If pick <> "" Then Assert.Equal(used = 1, f.Controls.Find(pick, True)(0).Visible)
                ' 表示するボタンの無い枠は隠す
                Assert.All(Groups(f).Where(Function(g) g.Visible), Sub(g) Assert.Contains(g.Controls.OfType(Of Button), Function(b) b.Visible))
            End Using
        Next
    End Sub

    ' ｾﾝﾀｰ納品書番号設定（Button18）：14003・20001 ではボタンと枠を出してその画面を開き、他のモードでは枠ごと隠す
    <Theory>
    <InlineData(14003, "FrmV7SetDeliverySlipNumberForNewTorleren")>
    <InlineData(20001, "FrmV7SetDeliverySlipNumber")>
    <InlineData(0, "")>
    Public Sub CenterSlipNumberButtonShowsUnderItsChainModes(ByVal chainMode As Integer, ByVal screen As String)
        Dim ci = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' Replaces whatever mode the chain file holds with the one under test before the menu
        ' reads it.
        File.WriteAllText(ci, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(ci), "<CHAIN_MODE>.*</CHAIN_MODE>", "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>"))
        Using f = Menu("FrmV7SubMenuSHI", 0, 0)
            Dim b = TestRoot.Ctl(Of Button)(f, "Button18")
            Assert.Equal(screen <> "", b.Visible)
            Assert.Equal(screen <> "", TestRoot.Ctl(Of GroupBox)(f, "GroupBox9").Visible)
            If screen <> "" Then
                CloseOnOpen(screen) : b.PerformClick()
                Assert.Equal({screen}, opened)
            End If
        End Using
    End Sub

    <Theory>
    <InlineData("FrmV7SubMenuSHI")> <InlineData("FrmV7SubMenuSHIPELLELIO")> <InlineData("FrmV7SubMenuSHIGENBARYOKU")> <InlineData("FrmV7SubMenuNPA")> <InlineData("FrmV7SubMenuPAC")>
    <InlineData("FrmV7SubMenuSHIandSHP")> <InlineData("FrmV7SubMenuSHO")> <InlineData("FrmV7SubMenuSHP")> <InlineData("FrmV7SubMenuSHPPELLELIO")> <InlineData("FrmV7SubMenuSHPGENBARYOKU")>
    Public Sub EachShownListButtonOpensItsPrintScreen(ByVal name As String)
        Dim got As New List(Of String)
        Using f = Menu(name, 0, 2)
            ' Every FrmV7PrintOut type in the assembly is registered, so the click is caught
            ' whichever print screen it opens.
            Dim prints = GetType(FrmV7SubMenuSHI).Assembly.GetTypes.Where(Function(t) t.Name.StartsWith("FrmV7PrintOut")).Select(Function(t) t.Name).ToArray
            For Each b In Buttons(f).Where(Function(x) x.Text.EndsWith("リスト出力")).ToList
                ' Clearing opened before each click makes FirstOrDefault this button's screen. If
                ' nothing opens, the entry ends in "=" and fails the check below.
                opened.Clear() : CloseOnOpen(prints)
                b.PerformClick()
                got.Add(b.Name & "=" & opened.FirstOrDefault)
            Next
        End Using
        Assert.NotEmpty(got)
        Assert.All(got, Sub(s) Assert.Contains("=FrmV7PrintOut", s))
        If name = "FrmV7SubMenuSHI" Then
            ' For the SHI menu, these five button-to-screen pairs must all be among the results.
            Assert.Subset(got.ToHashSet, New HashSet(Of String) From {"Button6=FrmV7PrintOutOrderPick", "Button9=FrmV7PrintOutDelvList", "Button13=FrmV7PrintOutProof", "Button14=FrmV7PrintOutPickProof", "Button15=FrmV7PrintOutPickList"})
        End If
    End Sub

    ' 請求/支払業務メニュー：請求鑑の枠が画面の中に見え、その三つのボタンが各画面を開く
    <Fact>
    Public Sub InvoiceMenuShowsItsInvoiceOptionGroupAndOpensItsScreens()
        Using f As New MelvoDex.FrmV7SubMenu(New IT2ShareInfo.clsShareInfo(root, V7, USR))
            f.Show()
            Dim g = f.Controls.Find("GroupBox8", True)(0), p = f.Controls.Find("ctlPanel", True)(0)
            Dim r = g.RectangleToScreen(g.ClientRectangle)
            ' The group's screen rectangle must lie inside both the panel's and the form's client
            ' areas, so it is not scrolled or clipped out of sight.
            Assert.True(g.Visible AndAlso p.RectangleToScreen(p.ClientRectangle).Contains(r) AndAlso f.RectangleToScreen(f.ClientRectangle).Contains(r), r.ToString)
            For Each b In {"Button12", "Button13", "Button14"}
                ' Handlers are registered again before each click, and opened must list the
                ' screens in the order Button12, Button13 and Button14 were pressed.
                CloseOnOpen("FrmV7InvoiceOptionFixSend", "FrmV7PrintOutInvoiceOption", "FrmV7InvoiceOptionDataOutput")
                CType(f.Controls.Find(b, True)(0), Button).PerformClick()
            Next
        End Using
        Assert.Equal({"FrmV7InvoiceOptionFixSend", "FrmV7PrintOutInvoiceOption", "FrmV7InvoiceOptionDataOutput"}, opened)
    End Sub

    ' 現場力連携ファイル出力（SHI-G メニュー）：実行のメッセージの後も、クリックを受けるのはこの画面（Mono のモーダルの積み重ねの一番上）
    <Fact>
    Public Sub OutputScreenTakesClicksAfterItsRun()
        Dim top As Object = Nothing, own As IntPtr
        ' Runs inside the output screen: it keeps the screen's handle and presses Button1, whose
        ' no-data message the answerer takes. It then reads the top of the modal-window stack
        ' through reflection before closing the screen.
        answer.Steps("FrmV7GenbaryokuFileOutput") = Sub(o)
                                                        own = o.Handle
                                                        CType(o.Controls.Find("Button1", True)(0), Button).PerformClick()
                                                        top = CType(GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("ModalWindows", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Stack).Peek()
                                                        o.Close()
                                                    End Sub
        Using f = Menu("FrmV7SubMenuSHIGENBARYOKU", 0, 0)
            CType(f.Controls.Find("Button5", True)(0), Button).PerformClick()
        End Using
        Assert.Contains("該当データはありません", answer.Said)
        ' After the run, the top modal window must still be this output screen.
        Assert.Equal(own, CType(top, IntPtr))
    End Sub

End Class
