Imports System.IO

''' <summary>
''' テストの実行環境：runtime\ の写し（R\conf, R\xml ...）と、テスト用データベース quateren_test
''' （scripts/test.sh が作る。AE_DB_CONF があればその設定）を指す conf\IT2DBConf.xml。
''' </summary>
Public Module TestRoot

    ' ボタンの見出しを、起動時の Sub Main と同じく、字の枠に行が丸ごと入らなくても描く
    Sub New()
        IT2CommonLib.clsButtonCaption.Use()
    End Sub

    Public ReadOnly Property Top As String
        Get
            ' AE_TOP, when set, names the repository top. Otherwise the top is taken as three
            ' folders above the test assembly's folder.
            Dim env As String = Environment.GetEnvironmentVariable("AE_TOP")
            If Not String.IsNullOrEmpty(env) Then Return env
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."))
        End Get
    End Property

    ''' <summary>runtime\ を新しいフォルダに写し、そのルートを返す</summary>
    Public Function Lay(ByVal name As String) As String
        ' The folder is keyed by test process and name, so runs in other processes use their own
        ' folder. An existing copy is deleted first, so each call starts from the unchanged
        ' runtime files.
        Dim root As String = Path.Combine(Path.GetTempPath(), "ae-test-" & Process.GetCurrentProcess.Id, name)
        If Directory.Exists(root) Then Directory.Delete(root, True)
        CopyTree(Path.Combine(Top, "runtime"), root)
        ' bin and wk are created empty because tests copy executables into bin and write input
        ' files into wk.
        Directory.CreateDirectory(Path.Combine(root, "bin"))
        Directory.CreateDirectory(Path.Combine(root, "wk"))
        Dim conf As String = Path.Combine(root, "conf", "IT2DBConf.xml")
        Dim given As String = Environment.GetEnvironmentVariable("AE_DB_CONF")
        ' A given configuration replaces the copied one entirely. Otherwise only the DATABASE
        ' element of the copy is rewritten, keeping server, port and credentials.
        If Not String.IsNullOrEmpty(given) Then
            File.Copy(given, conf, True)
        Else
            File.WriteAllText(conf, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(conf), "<DATABASE>.*</DATABASE>", "<DATABASE>quateren_test</DATABASE>"))
        End If
        Return root
    End Function

    Private Sub CopyTree(ByVal src As String, ByVal dst As String)
        Directory.CreateDirectory(dst)
        ' Files are copied with overwrite, then each subfolder is copied recursively into a folder
        ' of the same name.
        For Each f As String In Directory.GetFiles(src)
            File.Copy(f, Path.Combine(dst, Path.GetFileName(f)), True)
        Next
        For Each d As String In Directory.GetDirectories(src)
            CopyTree(d, Path.Combine(dst, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>テスト用データベースで SQL を実行し、SELECT なら結果を返す（準備と確かめ用）</summary>
    Public Function Sql(ByVal root As String, ByVal text As String) As DataTable
        Dim conf As New DataSet
        conf.ReadXml(Path.Combine(root, "conf", "IT2DBConf.xml"))
        ' Only the first row of the DB table is used for the connection.
        Dim r As DataRow = conf.Tables("DB").Rows(0)
        ' AllowUserVariables lets test SQL use @variables.
        Using cn As New MySqlConnector.MySqlConnection(String.Format("Server={0};Port={1};Database={2};User ID={3};Password={4};AllowUserVariables=true", r("SERVER"), r("PORT"), r("DATABASE"), r("USER"), r("PASSWORD")))
            cn.Open()
            Dim dt As New DataTable
            ' ExecuteReader runs any statement. For INSERT, UPDATE or DELETE the loaded table is
            ' simply empty, so the same helper serves setup and checks.
            Using cmd As New MySqlConnector.MySqlCommand(text, cn), rd = cmd.ExecuteReader()
                dt.Load(rd)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>SQL の最初の行の最初の列（文字列）</summary>
    Public Function Scalar(ByVal root As String, ByVal text As String) As String
        ' Throws when the query returns no rows. The concatenation with an empty string turns the
        ' first cell into a string.
        Return Sql(root, text).Rows(0)(0) & ""
    End Function

    ''' <summary>画面の中の部品を名前で探す</summary>
    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        ' Find searches all nested controls and the first match is taken. A missing name throws an
        ' index error, and a control of another type throws an invalid-cast error.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>取引先の設定（CHAIN_INFO.xml の &lt;USER&gt;）</summary>
    Public Sub UserSetting(ByVal root As String, ByVal user As String, ByVal chain As String, ByVal xml As String)
        Dim f As String = Path.Combine(root, "xml", chain, "CHAIN_INFO.xml")
        ' The new USER element goes just before the closing CHAIN_INFO tag, after any users
        ' already there.
        File.WriteAllText(f, File.ReadAllText(f).Replace("</CHAIN_INFO>", "<USER><USER_CODE>" & user & "</USER_CODE>" & xml & "</USER></CHAIN_INFO>"))
    End Sub

    ''' <summary>ビルドした実行ファイルのフォルダ（AE_BUILD_DIR があればその下の bin\project\Debug、無ければ folder\bin\Debug）</summary>
    Public Function Built(ByVal folder As String, ByVal project As String) As String
        Dim build As String = Environment.GetEnvironmentVariable("AE_BUILD_DIR")
        Return If(String.IsNullOrEmpty(build), Path.Combine(Top, folder, "bin", "Debug"), Path.Combine(build, "bin", project, "Debug"))
    End Function

    ''' <summary>今空いているポート</summary>
    Public Function FreePort() As Integer
        ' Binding to port 0 lets the system choose a free port. The listener is stopped at once so
        ' the server can bind that port.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start() : Dim p As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port : l.Stop()
        Return p
    End Function

    ''' <summary>EDI サーバー代替 (stubs/EdiServer) を、フォルダ edi・ポート port で起こし、受け付けを始めるまで待つ</summary>
    Public Function StartEdiServer(ByVal edi As String, ByVal port As Integer) As Process
        ' The server runs under mono with its standard output redirected, so its first printed
        ' line can be awaited.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(Built(Path.Combine("stubs", "EdiServer"), "EdiServer"), "EdiServer.exe") & """ """ & edi & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server prints its first line, which is taken as the sign that it
        ' accepts connections.
        server.StandardOutput.ReadLine()
        Return server
    End Function

    ''' <summary>チェーンの通信設定 (COMM_SETTING.xml) をポート port へ向ける</summary>
    Public Sub PointAt(ByVal root As String, ByVal port As Integer, ByVal ParamArray chains() As String)
        For Each c As String In chains
            Dim f As String = Path.Combine(root, "xml", c, "COMM_SETTING.xml")
            ' Every PORT element in each named chain's file is rewritten.
            File.WriteAllText(f, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(f), "<PORT>\d+</PORT>", "<PORT>" & port & "</PORT>"))
        Next
    End Sub

    ''' <summary>データ受信の画面の [受信] で、EDI サーバー代替（root\edi に起こす）の outbox に置いた発注ファイルの行（Shift_JIS）を受け、サーバーを返す。
    ''' BMS のチェーンは BMS 対応メニューの、他はメインメニューのボタンの受信画面</summary>
    Public Function ReceiveOrders(ByVal root As String, ByVal answer As Answerer, ByVal chain As String, ByVal user As String, ByVal ParamArray lines() As String) As Process
        ' A chain counts as BMS when its DISP_FrmMenuV7.xml exists. That decides the outbox
        ' subfolder, the result screen expected and which menu opens the receive screen.
        Dim port As Integer = FreePort(), bms As String = Path.Combine(root, "xml", chain, "DISP_FrmMenuV7.xml"), recv As Form
        ' An empty folder segment leaves the order file directly in outbox.
        Dim f As String = Path.Combine(root, "edi", "outbox", If(File.Exists(bms), "ORD", ""), "ORD_R.csv"), info As New IT2ShareInfo.clsShareInfo(root, chain, user)
        Dim server As Process = StartEdiServer(Path.Combine(root, "edi"), port)
        PointAt(root, port, chain)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllLines(f, lines, System.Text.Encoding.GetEncoding("shift_jis"))
        ' The step is registered before the screen opens, so the answerer's timer can press the
        ' first ToolBar1 button when the result screen appears.
        answer.Steps(If(File.Exists(bms), "FrmV7Result", "frmResult")) = Sub(r) Press(r, "ToolBar1", 0)
        If File.Exists(bms) Then
            Dim scr As New IT2ScreenCtl.clsScreenCtl(info.DBECTL, chain, user)
            scr.initScreen(bms)
            recv = IT2BmsMenu.BmsMenu.CreateScreen("RECEIVE", info, scr)
        Else
            recv = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("quateRenGM", "Button2", info)
        End If
        recv.Show()
        ' Button1 starts the receive; the result screen is left to the answerer.
        Ctl(Of Button)(recv, "Button1").PerformClick()
        recv.Close()
        ' The server is returned still running, so stopping it is up to the caller.
        Return server
    End Function

    ''' <summary>部品のイベントを利用者の操作として起こす（OnButtonClick, OnClick, OnKeyDown ... を名前で）</summary>
    Public Function Fire(ByVal c As Object, ByVal name As String, ByVal e As EventArgs) As EventArgs
        Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public
        Dim t As Type = c.GetType
        ' Walks up from the runtime type until it finds a method of that name whose single
        ' parameter is exactly the argument's runtime type. NonPublic is needed because the On...
        ' methods are protected. If no type has the method, t becomes Nothing and the loop throws.
        While t.GetMethod(name, fl, Nothing, {e.GetType()}, Nothing) Is Nothing : t = t.BaseType : End While
        t.GetMethod(name, fl, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        ' Returning the same args lets callers read what the handler set, such as Handled.
        Return e
    End Function

    ''' <summary>画面の、名前で指す一覧（DataGrid）の行 row のセルをマウスで押す</summary>
    Public Sub ClickRow(ByVal f As Form, ByVal grid As String, ByVal row As Integer)
        Dim g As DataGrid = Ctl(Of DataGrid)(f, grid)
        Dim b As Rectangle = g.GetCellBounds(row, 0)
        ' The point is 5 pixels inside the top-left corner of the row's first cell.
        Dim at As New MouseEventArgs(MouseButtons.Left, 1, b.X + 5, b.Y + 5, 0)
        ' Checks the point really hits the intended row before firing, so a shifted layout fails
        ' here rather than clicking another row.
        Xunit.Assert.Equal(row, g.HitTest(at.X, at.Y).Row)
        Fire(g, "OnMouseDown", at)
        Fire(g, "OnMouseUp", at)
    End Sub

    ''' <summary>ツールバーのボタンを押す（ToolBar.ButtonClick を、そのボタンで起こす）</summary>
    Public Sub Press(ByVal bar As ToolBar, ByVal index As Integer)
        Fire(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bar.Buttons(index)))
    End Sub

    ''' <summary>画面の、名前で指すツールバーのボタンを押す</summary>
    Public Sub Press(ByVal f As Form, ByVal bar As String, ByVal index As Integer)
        Press(Ctl(Of ToolBar)(f, bar), index)
    End Sub

    ''' <summary>画面の、名前で指すツールバーの、名前で指すボタン（画面の部品 tbbNew ...）を、押せることを確かめて押す</summary>
    Public Sub Press(ByVal f As Form, ByVal bar As String, ByVal button As String)
        ' The button is read from the form's property of that name, public or not. It is then
        ' located in the toolbar by its index.
        Dim b As ToolBarButton = CType(f.GetType.GetProperty(button, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(f), ToolBarButton)
        Xunit.Assert.True(b.Enabled AndAlso b.Visible, button & " は押せない")
        Dim tb As ToolBar = Ctl(Of ToolBar)(f, bar)
        Press(tb, tb.Buttons.IndexOf(b))
    End Sub

    ''' <summary>画面の、見えているボタンと枠付きのラベルのうち、画面に映った枠の内に字がないもの（地の色でない点が 10 未満）の文字</summary>
    Public Function Blank(ByVal f As Form) As String()
        ' Lets pending paint messages run so the controls are drawn on screen before they are
        ' captured.
        For i = 1 To 5 : Application.DoEvents() : Next
        Dim shown = Function(b As Control) As Boolean
                        Using bm As New Bitmap(b.Width, b.Height), g As Graphics = Graphics.FromImage(bm)
                            ' Captures what is actually on screen at the control's position, so
                            ' the form must be visible and uncovered.
                            g.CopyFromScreen(b.PointToScreen(Point.Empty), Point.Empty, b.Size)
                            ' A 5-pixel margin on each side is skipped to leave out borders. A
                            ' control 10 pixels or less in either direction has no inner pixels.
                            Dim inner = (From x In Enumerable.Range(5, Math.Max(0, b.Width - 10)) From y In Enumerable.Range(5, Math.Max(0, b.Height - 10)) Select bm.GetPixel(x, y).ToArgb).ToList
                            ' The most frequent colour among the inner pixels is taken as the
                            ' background.
                            Dim ground As Integer = inner.GroupBy(Function(p) p).OrderByDescending(Function(c) c.Count).Select(Function(c) c.Key).FirstOrDefault
                            ' Text counts as drawn when at least 10 inner pixels differ from the
                            ' background. With no inner pixels the count is 0, so such a control
                            ' is reported blank.
                            Return inner.Where(Function(p) p <> ground).Count >= 10
                        End Using
                    End Function
        ' Only visible controls with non-empty Text are checked, and the result is the text of
        ' each one judged blank.
        Return Buttons(f).Where(Function(b) b.Visible AndAlso b.Text <> "" AndAlso Not shown(b)).Select(Function(b) b.Text).ToArray
    End Function

    Private Function Buttons(ByVal c As Control) As IEnumerable(Of Control)
        ' Takes the matching direct children, then recurses into every child, so buttons and
        ' bordered labels nested in panels or group boxes are included.
        Return c.Controls.Cast(Of Control).Where(Function(b) TypeOf b Is Button OrElse (TypeOf b Is Label AndAlso CType(b, Label).BorderStyle <> BorderStyle.None)).Concat(c.Controls.Cast(Of Control).SelectMany(AddressOf Buttons))
    End Function

    ''' <summary>画面のキー操作（KeyPreview の KeyDown）としてキーを押す</summary>
    Public Sub Key(ByVal f As Form, ByVal k As Keys)
        Fire(f, "OnKeyDown", New KeyEventArgs(k))
    End Sub

End Module

''' <summary>
''' MsgBox に Button 番目（既定は最初）のボタンで答え、文言を Said に残す。開いた画面の型名が Steps にあれば、その操作をする。
''' エラーの文言（失敗 / 予期せぬ / エラー / Exception）で Expected のどれも含まないものがあれば、Dispose でテストを失敗にする。
''' </summary>
Public Class Answerer
    Implements IDisposable

    ''' <summary>
    ''' Text of each message box answered by default, in the order answered.
    ''' </summary>
    Public ReadOnly Said As New List(Of String)
    Public ReadOnly Expected As New List(Of String)
    ''' <summary>
    ''' Actions keyed by form type name. The tick removes a step before running it, so each
    ''' registration runs once.
    ''' </summary>
    Public ReadOnly Steps As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Index into the message box's buttons array used for each default answer.
    ''' </summary>
    Public Button As Integer = 0
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread only while a message loop runs, such as during
    ''' ShowDialog or DoEvents. It is enabled as soon as the Answerer is created.
    ''' </summary>
    Private WithEvents tick As New Timer With {.Interval = 50, .Enabled = True}
    Private Shared ReadOnly Errors() As String = {"失敗", "予期せぬ", "エラー", "Exception"}
    Private ReadOnly handed As New HashSet(Of Form) '操作を渡した画面（その操作が動くまでに来た次の刻みでは答えない）

    Private Sub tick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tick.Tick
        ' The open forms are copied first because actions and clicks can open or close forms
        ' during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Not f.Visible OrElse handed.Contains(f) Then Continue For
            ' Steps are checked before the message box test, so a step keyed MessageBoxForm
            ' replaces the default answer for one box.
            If Steps.ContainsKey(f.GetType.Name) Then
                ' The step is removed and the form marked before the action is queued with
                ' BeginInvoke. The action therefore runs after this tick returns, and later ticks
                ' skip the form while dialogs opened by the action keep the timer ticking.
                Dim a As Action(Of Form) = Steps(f.GetType.Name) : Steps.Remove(f.GetType.Name) : handed.Add(f) : f.BeginInvoke(a, f) : Continue For
            End If
            ' Only message boxes are answered by default; other forms without a step are left
            ' alone.
            If f.GetType.Name <> "MessageBoxForm" Then Continue For
            Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' The text and buttons are read by reflection from the form's private fields
            ' msgbox_text and buttons.
            Said.Add(CStr(f.GetType.GetField("msgbox_text", fl).GetValue(f)))
            CType(f.GetType.GetField("buttons", fl).GetValue(f), Button())(Button).PerformClick()
        Next
    End Sub

    ''' <summary>答えた MsgBox のうち、想定外のエラーの文言</summary>
    Public Function Unexpected() As List(Of String)
        ' A message counts as unexpected when it contains any error word and none of the Expected
        ' substrings.
        Return Said.Where(Function(m) Errors.Any(Function(x) m.Contains(x)) AndAlso Not Expected.Any(Function(x) m.Contains(x))).ToList
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tick.Dispose()
        ' The timer is disposed first so no more boxes are answered. The test then fails if any
        ' unexpected error was shown, even when all its own assertions passed.
        Xunit.Assert.Empty(Unexpected())
    End Sub

End Class
