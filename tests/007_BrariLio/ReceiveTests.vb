Imports System.IO
Imports System.Text
Imports IT2ShareInfo
Imports BrariLio
Imports Xunit

''' <summary>データ受信：EDI サーバー代替からファイルを受け取り、表へ取り込む（clsProcRecv、スケジューラ起動の受信 IT2Scheduler）</summary>
Public Class ReceiveTests
    Implements IDisposable

    ''' <summary>
    ''' USR is repeated as the literal 'RCVTEST' in the constructor's DELETE statements and in most
    ''' Count and Scalar queries, so changing this value means changing those SQL strings too, or
    ''' stale rows from earlier runs will be counted.
    ''' </summary>
    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "RCVTEST"
    ''' <summary>
    ''' xUnit creates a new instance of this class for every test, so these fields are set again and
    ''' the constructor's cleanup runs before each test.
    ''' </summary>
    Private ReadOnly root As String = TestRoot.Lay("receive")
    Private ReadOnly edi As String = Path.Combine(root, "edi")
    ''' <summary>
    ''' Stays Nothing in tests that never call StartServer (ServerDownIsCommErr,
    ''' MissingSettingIsNgFile), which is why Dispose checks for Nothing before killing it.
    ''' </summary>
    Private server As Process
    ''' <summary>
    ''' The tests register a handler in Steps under a form's name, read back the message texts shown
    ''' from Said, and add to Expected any message text that the test allows to appear.
    ''' </summary>
    Private ReadOnly ans As New Answerer

    Public Sub New()
        ' Clears the order header, order detail and ITMTRI rows for this user code so each test's
        ' counts start at zero; ACCEPT_* rows are cleared only in ReceiptDataPrintsTheReceiptList
        ' and SELLER_MASTER rows only in the reduced-rate slip test.
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'RCVTEST'; DELETE FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'RCVTEST'; DELETE FROM ITMTRI WHERE TRI_TRI_CD = 'RCVTEST'")
    End Sub

    ' EDI サーバー代替を空いたポートで起こし、両チェーンの通信設定をそこへ向ける
    Private Sub StartServer()
        Dim port As Integer = TestRoot.FreePort()
        server = TestRoot.StartEdiServer(edi, port)
        ' "DC" is included because CommunicationMenuReceivePrintsTheOrderProof receives as chain
        ' "DC"; ServerDownIsCommErr calls PointAt itself with port 1 and only the two chain
        ' constants.
        TestRoot.PointAt(root, port, V7, V6, "DC")
    End Sub

    ''' <summary>
    ''' name may carry a subfolder (the V7 tests use "ORD/…", "CAM/…", "PTB/…", "ACP/…", while the
    ''' V6 and DC files sit directly in the outbox); CreateDirectory makes that folder, and each
    ''' line is written in Shift_JIS.
    ''' </summary>
    Private Sub Put(ByVal name As String, ByVal ParamArray lines() As String)
        Dim f As String = Path.Combine(edi, "outbox", name)
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        File.WriteAllLines(f, lines, Encoding.GetEncoding("shift_jis"))
    End Sub

    ''' <summary>
    ''' Builds one 16-field order line with the trade number in field 1, line in field 10 and quant
    ''' in field 13; with the default 12, field 15 is 1200 (12×100) and field 16 is 150, so two
    ''' default lines make the "24/2400" seen in the order list. Some tests pass "X" as quant to
    ''' make a bad line, replace ",1200," to change the amount, or append fields 17 and 18.
    ''' </summary>
    Private Function Order(ByVal no As String, ByVal line As String, Optional ByVal quant As String = "12") As String
        Return no & ",20261215,0001,センター,20261217,0101,本店,20261218,S01," & line & ",4901234567894,りんご," & quant & ",100,1200,150"
    End Function

    Private Function Count(ByVal sql As String) As Long
        ' Reads the first cell of the first row as Long, so the assertions compare it against Long
        ' literals such as 3L.
        Return CLng(TestRoot.Sql(root, sql).Rows(0)(0))
    End Function

    Private Function Recov(ByVal chain As String) As String
        ' Returned as raw text; the tests only look for substrings such as "RECOV_COMMUNICATION",
        ' "<VALUE>INPUT_ERR" and "COMM_ERR".
        Return File.ReadAllText(Path.Combine(root, "xml", chain, "RECOV_POINT.xml"))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' HasExited is checked first because Kill on a process that has already exited can throw,
        ' and that would hide the test's real outcome.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        ans.Dispose()
    End Sub

    '取引先を初期設定の画面で登録する（スケジューラ起動の受信はチェーンの最初の取引先で受ける）
    Private Sub Vendor(ByVal chain As String)
        ' The launcher object carries the chain code into the setup form, which reads p_strChainCD
        ' when it registers the vendor.
        Dim z As ITZP.ClsITZ99Z = LauncherTests.Launcher(root)
        z.p_strChainCD = chain
        Using f As New ITXP.ClsITX091(z)
            f.Show()
            ' Controls.OfType only sees top-level controls, and the first two TextBoxes in
            ' Controls order are taken as code and name; moving or nesting them on the form would
            ' fill the wrong fields.
            Dim t() As TextBox = f.Controls.OfType(Of TextBox).ToArray
            t(0).Text = USR : t(1).Text = "受信テスト"
            f.Controls.OfType(Of Button).First(Function(b) b.Text = "登録").PerformClick()
        End Using
    End Sub

    'スケジューラと同じく IT2Scheduler.exe をチェーンコード付きで（テスト用ルートの bin から）起動し、終わりを待って終了コードを返す
    Private Function Schedule(ByVal chain As String) As Integer
        ' The built scheduler files are copied over root\bin each time (overwrite = True), so the
        ' exe runs next to the test root's own layout.
        For Each f As String In Directory.GetFiles(TestRoot.Built(Path.Combine("004_quateRen", "scheduler"), "IT2Scheduler"))
            File.Copy(f, Path.Combine(root, "bin", Path.GetFileName(f)), True)
        Next
        ' The exe path is quoted because the root path may contain spaces; the chain code is the
        ' only argument.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(root, "bin", "IT2Scheduler.exe") & """ " & chain) With {.UseShellExecute = False})
            ' The wait is 90000 ms (90 s); if the process is still running it is killed before the
            ' assertion fails, so a scheduler stuck on a message box does not outlive the test.
            Dim ended As Boolean = p.WaitForExit(90000)
            If Not ended Then p.Kill()
            Assert.True(ended, "IT2Scheduler が終わらない（メッセージ待ち）")
            ' ExitCode is read only after the process has ended; the scheduled tests expect 0
            ' after a receive and 1 when the chain's trial has run out.
            Return p.ExitCode
        End Using
    End Function

    'BMS対応メニューの「データ受信」から受信画面を開く
    Private Function V7Screen() As FrmV7Receive
        Dim Info As New clsShareInfo(root, V7, USR)
        Dim scr As New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, V7, USR)
        scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmMenuV7.xml"))
        ' The screen comes from the same factory the menu uses, keyed by "RECEIVE"; CType throws
        ' if that key yields a form of another type. The caller owns the form and must dispose it.
        Dim recv As FrmV7Receive = CType(IT2BmsMenu.BmsMenu.CreateScreen("RECEIVE", Info, scr), FrmV7Receive)
        recv.Show()
        Return recv
    End Function

    <Fact>
    Public Sub TwoOrderFilesLandInTables()
        StartServer()
        Put("ORD/ORD_A.csv", Order("1001", 1), Order("1001", 2), Order("1002", 1))
        Put("ORD/ORD_B.csv", Order("1003", 1))
        '受信画面の受信ボタンを押す（確認に「はい」、結果画面は閉じる）
        Dim shown As Integer = 0
        ' The handler counts the rows the result grid is bound to through its BindingContext,
        ' which is 2 with the two files put above, and then closes the form with toolbar button 0.
        ans.Steps("FrmV7Result") = Sub(f)
                                       Dim g As DataGrid = TestRoot.Ctl(Of DataGrid)(f, "DataGrid1")
                                       shown = g.BindingContext(g.DataSource, g.DataMember).Count
                                       TestRoot.Press(f, "ToolBar1", 0)
                                   End Sub
        Dim recv As FrmV7Receive = V7Screen()
        ' PerformClick runs the whole receive synchronously, including the confirmation and the
        ' result form driven by ans, so every assertion below sees the finished receive.
        TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        ' commInfo is still read after Dispose; the results are held in that object, not in the
        ' form's controls.
        recv.Dispose()
        Assert.Contains("データ受信を開始します。よろしいですか？", ans.Said)
        Assert.Equal(2, shown)
        Assert.Equal(2, recv.commInfo.RESULT(0).INPUT_P_COUNT)
        Assert.Equal(3, recv.commInfo.RESULT(0).INPUT_C_COUNT)
        ' 今回の受信分は受信開始日時の登録日時（受信画面の帳票はこれで絞る）と制作元区分 0（オンライン受注データ）を持つ
        Assert.Equal(3L, Count("SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'RCVTEST' AND OL_CHAIN_CD = '" & V7 & "' AND OL_MAKING_ORIGIN = '0' AND OL_ADD_DATE = '" & recv.commInfo.R_PROC_START_DATE & "'"))
        ' Joined through OD_INDEX, so only the two detail rows under trade 1001's header are
        ' counted, not the single line of 1002 or 1003.
        Assert.Equal(2L, Count("SELECT COUNT(*) FROM ORDERSHIP_DETAILS d JOIN ORDERSHIP_LIST l ON l.OL_INDEX = d.OD_INDEX WHERE l.OL_TRADE_NUMBER = '1001' AND d.OD_USER_CD = 'RCVTEST'"))
        ' Only file B is checked, but a file present in Backup shows that the received file was
        ' moved out after storing.
        Assert.True(File.Exists(Path.Combine(root, "wk", "data", "Backup", "ORD_B.csv")))
        ' CHECK_POINT.xml must not be left behind after a receive that completes.
        Assert.False(File.Exists(Path.Combine(root, "xml", "CHECK_POINT.xml")))
        '受注一覧は受信したままの伝票（見出しに合計が無い）を発注どおりの出荷の合計で示す
        Using l As New JaldaTo.FrmV7OrderShipList(New clsShareInfo(root, V7, USR))
            l.Show()
            TestRoot.Ctl(Of TextBox)(l, "txtDateFrom").Text = "20261217"
            TestRoot.Ctl(Of Button)(l, "btnSearch").PerformClick()
            Dim row As GrapeCity.Win.MultiRow.Row = TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMultiRow1").Rows(0)
            ' Trade 1001 has two lines of 12 at 1200 each, so the list shows 12+12 = 24 and
            ' 1200+1200 = 2400.
            Assert.Equal("1001:24/2400", row.Cells("Txt_Cell4").Value & ":" & row.Cells("Txt_Cell9").Value & "/" & row.Cells("Txt_Cell10").Value)
            '明細で開く取引番号別数量訂正で1行目の出荷数量だけを 9 にして保存する：売価金額計は両方の行の計（9×150 + 12×150）
            Dim sell As String = ""
            ans.Steps("FrmV7TradeCorrect") = Sub(d)
                                                 OrdersTests.Type_(TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1"), "Txt_Cell8", "9")
                                                 sell = TestRoot.Ctl(Of TextBox)(d, "txtTotal3").Text
                                                 TestRoot.Press(d, "toolbtnRec", 0)
                                                 d.Close()
                                             End Sub
            ' Clicking the first row's Txt_Cell1 opens the correction dialog, and the handler
            ' above runs while this click is still in progress, so sell is already set on the next
            ' line.
            OrdersTests.ClickCell(TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMultiRow1"), 0, "Txt_Cell1")
            Assert.Equal("3150", sell)
        End Using
        ' After the save, the header totals are recomputed: quantity 9+12 = 21 and sell amount
        ' 1350+1800 = 3150.
        Assert.Equal("21/3150", TestRoot.Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, '/', OL_SHIP_AMOUNT_SELL_PRICE_TOTAL) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'RCVTEST' AND OL_TRADE_NUMBER = '1001'"))
    End Sub

    <Fact>
    Public Sub ReceiptChainResultNoticeIsDrawnInWholeLines()
        '受領のチェーン（22001）の結果画面の注意書き（4行、ラベルに丸ごと入るのは3行）：丸ごと入る行だけが描かれ、下の縁に切れた行の字が無い。表の見出しには重ならない
        Dim x As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' Switches the chain mode by plain text replacement; if CHAIN_INFO.xml does not contain
        ' "<CHAIN_MODE>0<", Replace changes nothing and the test runs in the default mode.
        File.WriteAllText(x, File.ReadAllText(x).Replace("<CHAIN_MODE>0<", "<CHAIN_MODE>22001<"))
        StartServer()
        Put("ORD/ORD_A.csv", Order("1001", 1))
        Dim dots As String = ""
        ans.Steps("FrmV7Result") = Sub(f)
                                       Dim l As Label = TestRoot.Ctl(Of Label)(f, "lblMsg")
                                       l.Invalidate() : Application.DoEvents()
                                       Using b As New Bitmap(l.Width, l.Height)
                                           l.DrawToBitmap(b, New Rectangle(Point.Empty, l.Size))
                                           ' ink counts pixels matching the label's ForeColor in
                                           ' the bottom rows pixel rows, scanning upward from the
                                           ' last row: with a width of 200 and rows = 2, i runs
                                           ' 0..399 and i = 250 maps to x = 50, y = Height−2.
                                           Dim ink As Func(Of Integer, Integer) = Function(rows) Enumerable.Range(0, b.Width * rows).Count(Function(i) b.GetPixel(i Mod b.Width, b.Height - 1 - i \ b.Width).ToArgb = l.ForeColor.ToArgb)
                                           ' Expected "0/True/False": no ink in the bottom two
                                           ' pixel rows (no clipped line), more than 1000 ink
                                           ' pixels overall (the text was drawn at all), and no
                                           ' overlap with the grid.
                                           dots = ink(2) & "/" & (ink(b.Height) > 1000) & "/" & l.Bounds.IntersectsWith(TestRoot.Ctl(Of DataGrid)(f, "DataGrid1").Bounds)
                                       End Using
                                       TestRoot.Press(f, "ToolBar1", 0)
                                   End Sub
        Dim recv As FrmV7Receive = V7Screen()
        TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        recv.Dispose()
        Assert.Equal("0/True/False", dots)
    End Sub

    ''' <summary>
    ''' ReceiveProc returns an Integer code, so each test casts it to RECEIVE_RTN before comparing.
    ''' </summary>
    <Fact>
    Public Sub NothingWaitingReturnsNotFile()
        StartServer()
        Assert.Equal(RECEIVE_RTN.NOT_FILE, CType(New clsProcRecv(New clsShareInfo(root, V7, USR)).ReceiveProc(False), RECEIVE_RTN))
        ' With an empty outbox the recovery file must not be marked for a communication restart.
        Assert.DoesNotContain("RECOV_COMMUNICATION", Recov(V7))
    End Sub

    <Fact>
    Public Sub FileOfOnlyBadLinesIsSkippedAndNextFileStores()
        StartServer()
        ' Both lines carry a non-numeric quantity, so the file contains no line that can be
        ' stored.
        Put("ORD/ORD_BAD.csv", Order("2001", 1, "X"), Order("2001", 2, "Y"))
        ans.Expected.Add("対象データはスキップしました")
        '結果画面の「エラーが発生しています」は字が丸ごとラベルに入り、右の注意書きの枠に掛からない
        Dim shown As String = ""
        ans.Steps("FrmV7Result") = Sub(f)
                                       Dim l As Label = TestRoot.Ctl(Of Label)(f, "lblErr")
                                       ' Expected "True/True/False": the error label is visible,
                                       ' its text measured by TextRenderer fits the label's width,
                                       ' and it does not overlap lblMsg.
                                       shown = l.Visible & "/" & (TextRenderer.MeasureText(l.Text, l.Font).Width <= l.Width) & "/" & l.Bounds.IntersectsWith(TestRoot.Ctl(Of Label)(f, "lblMsg").Bounds)
                                       TestRoot.Press(f, "ToolBar1", 0)
                                   End Sub
        Dim recv As FrmV7Receive = V7Screen()
        TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        Assert.Equal("True/True/False", shown)
        ' The bad lines are reported on the first result entry with level 9.
        Assert.Equal(9, recv.commInfo.RESULT(0).LEVEL)
        Assert.Contains("数値以外", recv.commInfo.RESULT(0).ERR_MESSAGE)
        '誤りの行だけのファイルも一部が誤りのファイルと同じく退けて片付け、再開の印を残さない
        Assert.True(File.Exists(Path.Combine(root, "wk", "data", "Backup", "ORD_BAD.csv")))
        Assert.DoesNotContain("<VALUE>INPUT_ERR", Recov(V7))
        '次の受信は再開を問わずに正しいファイルを格納する
        Put("ORD/ORD_GOOD.csv", Order("2002", 1))
        ' Replaces the earlier handler so the second receive only closes the result form.
        ans.Steps("FrmV7Result") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        ' The same receive screen is reused for the second receive, so any state it keeps between
        ' clicks also applies here.
        TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        recv.Dispose()
        ' A message starting with 前回の受信処理 would be the resume prompt; it must not appear, because
        ' the bad-file receive left no resume mark.
        Assert.DoesNotContain(ans.Said, Function(m) m.StartsWith("前回の受信処理"))
        Assert.Equal(1L, Count("SELECT COUNT(*) FROM ORDERSHIP_DETAILS WHERE OD_TRADE_NUMBER = '2002' AND OD_USER_CD = 'RCVTEST'"))
    End Sub

    <Fact>
    Public Sub PartlyBadFileLoadsGoodLinesAndWarns()
        StartServer()
        ' One good line and one line with a non-numeric quantity: the return code reports the
        ' integrity error, yet the good line is still stored and counted.
        Put("ORD/ORD_P.csv", Order("3001", 1), Order("3001", 2, "X"))
        Dim recv As New clsProcRecv(New clsShareInfo(root, V7, USR))
        Assert.Equal(RECEIVE_RTN.ERROR_DATA_INTEGRITY, CType(recv.ReceiveProc(False), RECEIVE_RTN))
        Assert.Equal(1, recv.commInfo.RESULT(0).INPUT_C_COUNT)
        Assert.Equal(1L, Count("SELECT COUNT(*) FROM ORDERSHIP_DETAILS WHERE OD_TRADE_NUMBER = '3001' AND OD_USER_CD = 'RCVTEST'"))
    End Sub

    <Fact>
    Public Sub LineNumberThatIsNotWholeIsStoredAsGiven()
        '取引明細番号は整数だけを 2 桁に 0 埋めする：2.5 はそのまま格納し、行 3 と重ならない
        StartServer()
        ' The line numbers are given as strings so that "2.5" reaches the receiver unchanged.
        Put("ORD/ORD_H.csv", Order("3101", "1"), Order("3101", "2.5"), Order("3101", "3"))
        Assert.Equal(RECEIVE_RTN.OK, CType(New clsProcRecv(New clsShareInfo(root, V7, USR)).ReceiveProc(False), RECEIVE_RTN))
        ' GROUP_CONCAT sorts the stored strings as text, so "01" < "03" < "2.5"; only the whole
        ' numbers were zero-padded.
        Assert.Equal("01,03,2.5", TestRoot.Scalar(root, "SELECT GROUP_CONCAT(OD_LINE_NO ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_TRADE_NUMBER = '3101' AND OD_USER_CD = 'RCVTEST'"))
    End Sub

    <Fact>
    Public Sub ServerDownIsCommErr()
        ' Port 1 is used as a port where no EDI server listens; the server is never started in
        ' this test.
        TestRoot.PointAt(root, 1, V7, V6)
        Dim recv As New clsProcRecv(New clsShareInfo(root, V7, USR))
        Assert.Equal(RECEIVE_RTN.NG_PROC, CType(recv.ReceiveProc(False), RECEIVE_RTN))
        Assert.Contains("接続できません", recv.commInfo.R_PROC_ERR_MSG)
        Assert.Contains("COMM_ERR", Recov(V7))
        Assert.True(File.Exists(Path.Combine(root, "conf", "COMM_ERR.err")))
        ' After the communication failure is recorded in the recovery file and COMM_ERR.err,
        ' ReceiveCommErrProc is expected to return 0.
        Assert.Equal(0, recv.ReceiveCommErrProc())
    End Sub

    <Fact>
    Public Sub MissingSettingIsNgFile()
        File.Delete(Path.Combine(root, "xml", V7, "COMM_SETTING.xml"))
        ' No server is started, so the NG_FILE result comes from the missing setting file before
        ' any connection is made.
        Assert.Equal(RECEIVE_RTN.NG_FILE, CType(New clsProcRecv(New clsShareInfo(root, V7, USR)).ReceiveProc(False), RECEIVE_RTN))
    End Sub

    <Fact>
    Public Sub V6ReceiveLoadsOrders()
        StartServer()
        ' The V6 file sits directly in the outbox; trade 4002's only line has quantity "X" and is
        ' skipped, so only 4001's two lines are stored.
        Put("ORD_V6.csv", Order("4001", 1), Order("4001", 2), Order("4002", 1, "X"))
        'メインメニューの「データ受信」ボタンの画面で受信する。誤りの行があると結果画面は「エラーが発生しています」を表の見出しに重ねずに示す
        ans.Expected.Add("対象データはスキップしました")
        Dim shown As String = ""
        ' V6 uses frmResult rather than FrmV7Result, so the handler is registered under that name.
        ans.Steps("frmResult") = Sub(f)
                                     Dim l As Label = TestRoot.Ctl(Of Label)(f, "lblErr")
                                     shown = l.Visible & "/" & l.Bounds.IntersectsWith(TestRoot.Ctl(Of DataGrid)(f, "DataGrid1").Bounds)
                                     TestRoot.Press(f, "ToolBar1", 0)
                                 End Sub
        ' Opens the receive screen the same way the main menu's Button2 does, through the
        ' launcher's CreateFromButton.
        Using f As Form = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("quateRenGM", "Button2", New clsShareInfo(root, V6, USR))
            f.Show()
            TestRoot.Ctl(Of Button)(f, "Button1").PerformClick()
        End Using
        Assert.Equal("True/False", shown)
        '受信した行の移送数 (OD_EXTRA_NUM1) は出荷数量 (CHAIN_MODE 15001 の伝票訂正が減りを比べる)
        Assert.Equal(2L, Count("SELECT COUNT(*) FROM ORDERSHIP_DETAILS WHERE OD_CHAIN_CD = '" & V6 & "' AND OD_USER_CD = 'RCVTEST' AND OD_EXTRA_NUM1 = OD_SHIP_QUANT"))
        '受注・出荷業務の「電話受注入力」は電話で受けた伝票を直す画面で、受信した伝票の変更・削除は断り、伝票はそのまま
        Using f As Form = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("MENU_ORDERSHIP", "Button3", New clsShareInfo(root, V6, USR))
            f.Show()
            ' Toolbar buttons 1 and 2 are used for change and delete; both are tried on received
            ' trade 4001.
            For Each mode As Integer In {1, 2}
                TestRoot.Ctl(Of ComboBox)(f, "cboKeyNo").Text = "4001"
                TestRoot.Press(f, "ToolBar1", mode)
            Next
        End Using
        ' Skip(2) drops the two messages recorded during the receive above; adding or removing a
        ' message there shifts this index.
        Assert.Equal({"入力・選択した取引番号は存在しないため、変更処理は行えません", "入力・選択した取引番号は存在しないため、削除処理は行えません"}, ans.Said.Skip(2).ToArray)
        ' "1/2" means one header (4001) and its two detail rows are left untouched by the refused
        ' change and delete.
        Assert.Equal("1/2", TestRoot.Scalar(root, "SELECT CONCAT((SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'RCVTEST'), '/', COUNT(*)) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'RCVTEST'"))
        '受信した伝票は「受注一覧」の「詳細」で開く伝票訂正で直す：1行目の出荷数量を消して 5 を入れ、保存する
        ans.Steps("FrmTradeCorrect") = Sub(d)
                                           TestRoot.Ctl(Of TextBox)(d, "txtDetailL1").Text = ""
                                           TestRoot.Ctl(Of TextBox)(d, "txtDetailL1").Text = "5"
                                           TestRoot.Press(d, "toolbtnRec", 0)
                                           d.Close()
                                       End Sub
        Using f As Form = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("MENU_ORDERSHIP", "Button1", New clsShareInfo(root, V6, USR))
            f.Show()
            TestRoot.Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261217"
            TestRoot.Ctl(Of Button)(f, "btnSearch").PerformClick()
            ' 24 is the two stored lines of 12 before the correction.
            Assert.Equal("24", TestRoot.Ctl(Of TextBox)(f, "txtColH1").Text)
            TestRoot.Ctl(Of Button)(f, "btnColA1").PerformClick()
        End Using
        ' Skip(4) drops the receive messages and the two refusals, leaving only the save message.
        Assert.Equal({"保存が完了しました"}, ans.Said.Skip(4).ToArray)
        Assert.Equal("5.000/5.000/7.000/500/750", TestRoot.Scalar(root, "SELECT CONCAT(OD_SHIP_QUANT, '/', OD_SHIP_UNIT_QUANT, '/', OD_STOCKOUT_QUANT, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE, '/', OD_SHIP_AMOUNT_SELL_PRICE) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'RCVTEST' AND OD_LINE_NO = '01'"))
        Assert.Equal("17/1700/2550", TestRoot.Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, '/', OL_SHIP_AMOUNT_SELL_PRICE_TOTAL) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'RCVTEST'"))
    End Sub

    ' V6 のデータ受信でターンアラウンド伝票 (chkRPT2) にチェックして受けると、今回の伝票を 1 枚ずつ (明細は行番号の順に商品の欄へ)、納品日を時刻の無い日付で印刷する
    <Fact>
    Public Sub V6ReceivePrintsTheTurnaroundSlips()
        StartServer()
        ' Trade 4101 has lines with quantities 12 and 5, and 4102 a single line of 3; the amount
        ' field stays at 1200 on every line.
        Put("ORD_V6.csv", Order("4101", 1), Order("4101", 2, "5"), Order("4102", 1, "3"))
        ans.Steps("frmResult") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        ' Without a valid printer the print step reports a failure message, which is added as
        ' expected so the test can still check the printed table.
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        Dim shown As String = ""
        Using f As Form = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("quateRenGM", "Button2", New clsShareInfo(root, V6, USR))
            f.Show()
            Dim chk As CheckBox = TestRoot.Ctl(Of CheckBox)(f, "chkRPT2")
            shown = chk.Text & "/" & chk.Visible
            chk.Checked = True
            TestRoot.Ctl(Of Button)(f, "Button1").PerformClick()
        End Using
        Assert.Equal("ターンアラウンド伝票/True", shown)
        Dim t As DataTable = ReportViewerStub.ReportDocument.LastPrint
        ' Each printed row is one slip, with item columns _1 and _2; 4102 has one item, so its
        ' empty _2 columns are removed by Trim.
        Assert.Equal({"4101 りんご 12.000 1200 りんご 5.000 1200", "4102 りんご 3.000 1200"}, t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"OL_TRADE_NUMBER", "SHO_NM_A_1", "SU_1", "GEN_GAK_1", "SHO_NM_A_2", "SU_2", "GEN_GAK_2"}.Select(Function(c) r(c) & "")).Trim))
        ' A VB date literal is midnight, so these equalities hold only if the delivery date is
        ' stored with no time part.
        Assert.Equal(New Object() {#12/18/2026#, #12/18/2026#}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_FINL_DELV_DATE")).ToArray)
    End Sub

    ' 通信メニュー (quateRenTM) の「データ受信」で受注プルーフリストにチェックして受けると、プルーフリスト (直接印刷) は納品日を時刻の無い日付で載せる
    <Fact>
    Public Sub CommunicationMenuReceivePrintsTheOrderProof()
        StartServer()
        Put("ORD_DC.csv", Order("7001", 1), Order("7001", 2))
        ans.Steps("frmResult") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        ' Receives as chain "DC", the third code StartServer pointed at the server.
        Using f As Form = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("quateRenTM", "Button1", New clsShareInfo(root, "DC", USR))
            f.Show()
            TestRoot.Ctl(Of CheckBox)(f, "chkRPT1").Checked = True
            TestRoot.Ctl(Of Button)(f, "Button1").PerformClick()
        End Using
        Dim proof As DataTable = ReportViewerStub.ReportDocument.LastPrint
        ' Two rows, one for each of trade 7001's two lines.
        Assert.Equal({"7001", "7001"}, proof.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("OL_TRADE_NUMBER"))))
        Assert.Equal(New Object() {#12/18/2026#, #12/18/2026#}, proof.Rows.Cast(Of DataRow).Select(Function(r) r("OL_FINL_DELV_DATE")).ToArray)
    End Sub

    <Fact>
    Public Sub CamtMovedToCamtDataAndPriceTagUpdatesOrder()
        StartServer()
        Put("ORD/ORD_T.csv", Order("5001", 1))
        ' A CAMT document and a price-tag file are received alongside the order, in their own
        ' subfolders.
        Put("CAM/CAM_001.xml", "<Document/>")
        Put("PTB/PTB_001.csv", "5001,1,4901234567894,198,赤,M,新商品")
        Dim recv As New clsProcRecv(New clsShareInfo(root, V7, USR))
        Assert.Equal(RECEIVE_RTN.OK, CType(recv.ReceiveProc(False), RECEIVE_RTN))
        Dim camt() As String = Directory.GetFiles(Path.Combine(root, "wk", "CamtData"))
        Assert.Single(camt)
        ' The CAMT file is renamed to 17 digits plus ".csv", with its content unchanged.
        Assert.Matches("^\d{17}\.csv$", Path.GetFileName(camt(0)))
        Assert.Equal("<Document/>", File.ReadAllText(camt(0)).Trim)
        Assert.True(File.Exists(Path.Combine(root, "wk", "data", "Backup", "PTB_001.csv")))
        Dim d As DataTable = TestRoot.Sql(root, "SELECT OD_SELL_PRICE, OD_COLOR_NAME FROM ORDERSHIP_DETAILS WHERE OD_TRADE_NUMBER = '5001' AND OD_USER_CD = 'RCVTEST'")
        Assert.Equal(1, d.Rows.Count)
        ' The price tag overwrites the received order's sell price (150 from Order) with 198 and
        ' sets the colour.
        Assert.Equal(198D, CDec(d.Rows(0)(0)))
        Assert.Equal("赤", d.Rows(0)(1))
    End Sub

    <Fact>
    Public Sub ScheduledStartReceivesEachChain()
        StartServer()
        ' Both chains need a registered vendor, because a scheduled receive takes the first vendor
        ' of the chain.
        Vendor(V7) : Vendor(V6)
        Put("ORD/ORD_S.csv", Order("6001", 1), Order("6001", 2))
        Assert.Equal(0, Schedule(V7))
        Assert.Equal(2L, Count("SELECT COUNT(*) FROM ORDERSHIP_DETAILS WHERE OD_TRADE_NUMBER = '6001' AND OD_CHAIN_CD = '" & V7 & "' AND OD_USER_CD = 'RCVTEST'"))
        Assert.True(File.Exists(Path.Combine(root, "wk", "data", "Backup", "ORD_S.csv")))
        ' The V6 file sits directly in the outbox, like the other V6 files.
        Put("ORD_S6.csv", Order("6002", 1))
        Assert.Equal(0, Schedule(V6))
        Assert.Equal(1L, Count("SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_TRADE_NUMBER = '6002' AND OL_CHAIN_CD = '" & V6 & "' AND OL_USER_CD = 'RCVTEST'"))
        Assert.True(File.Exists(Path.Combine(root, "wk", "data", "Backup", "ORD_S6.csv")))
        'スケジューラ起動の印は終わりに消える
        Assert.False(File.Exists(Path.Combine(root, "wk", "IT1iteran.pid")))
    End Sub

    <Fact>
    Public Sub ScheduledStartRefusesAChainPastItsTrial()
        StartServer()
        Vendor(V6)
        ' Writes a license file that marks V6 as a trial with a past value, so the scheduler
        ' refuses V6 before receiving.
        File.WriteAllText(Path.Combine(root, "conf", "IT2License.xml"), "<LicenseConfiguration><LicenseConf><KUBUN>TRIAL</KUBUN><KEY1>" & V6 & "</KEY1><VALUE>20200101</VALUE></LicenseConf></LicenseConfiguration>")
        Put("ORD_S6.csv", Order("6003", 1))
        Assert.Equal(1, Schedule(V6))
        Assert.Equal(0L, Count("SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_TRADE_NUMBER = '6003'"))
        ' The file is still in the outbox, showing that nothing was fetched from the server.
        Assert.True(File.Exists(Path.Combine(edi, "outbox", "ORD_S6.csv")))
    End Sub

    ' BMS の「データ受信」で TORLEREN様 納品伝票 (chkRPT2) にチェックして受けると、今回の伝票を 1 枚ずつ (9 明細まで、行番号の順。10 行目は 2 枚目) 印刷する。
    ' 2019/10/01 以降の納品日で税率 8 の伝票は軽減税率の印 (DEPO_CODE) を付け、納品日は時刻の無い日付。送り元の住所・電話番号は利用会社マスタメンテの利用者の行から
    <Fact>
    Public Sub V7ReceivePrintsTheTorlerenSlipsWithTheReducedRateMark()
        ' The sender's address and phone on the slip come from this SELLER_MASTER row for the
        ' user.
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = 'RCVTEST'; INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_ADDRESS, SM_CLAIM_TEL) VALUES ('" & V7 & "', 'RCVTEST', '東京都港区1-2-3', '03-1234-5678')")
        StartServer()
        ' Trade 8001 has 10 lines whose quantity equals the line number; 8002 has one line of 3
        ' whose field-8 delivery date is replaced with an earlier one.
        Put("ORD/ORD_TA2.csv", Enumerable.Range(1, 10).Select(Function(n) Order("8001", n, CStr(n))).Concat({Order("8002", 1, "3").Replace(",20261218,", ",20191218,")}).ToArray)
        '結果画面が出たとき (印刷の前) に 8002 を税率 8 にする
        ans.Steps("FrmV7Result") = Sub(f)
                                       ' The tax rate is changed only after storing and before
                                       ' printing, because the receive itself sets OL_TAX_RATE
                                       ' from the file.
                                       TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_TAX_RATE = 8 WHERE OL_USER_CD = 'RCVTEST' AND OL_TRADE_NUMBER = '8002'")
                                       TestRoot.Press(f, "ToolBar1", 0)
                                   End Sub
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        Using recv As FrmV7Receive = V7Screen()
            TestRoot.Ctl(Of CheckBox)(recv, "chkRPT2").Checked = True
            TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        End Using
        Dim ta2 As DataTable = ReportViewerStub.ReportDocument.LastPrint
        Assert.Equal({"8001 1.000 9.000", "8001 10.000", "8002 3.000"}, ta2.Rows.Cast(Of DataRow).Select(Function(r) (r("OL_TRADE_NUMBER") & " " & r("SU_1") & " " & r("SU_9")).Trim))
        Assert.Equal(New Object() {DBNull.Value, DBNull.Value, "ｹｲｹﾞﾝｾﾞｲﾘﾂ"}, ta2.Rows.Cast(Of DataRow).Select(Function(r) r("DEPO_CODE")).ToArray)
        Assert.Equal(New Object() {#12/18/2026#, #12/18/2026#, #12/18/2019#}, ta2.Rows.Cast(Of DataRow).Select(Function(r) r("OL_FINL_DELV_DATE")).ToArray)
        Assert.Equal({"東京都港区1-2-3 03-1234-5678", "東京都港区1-2-3 03-1234-5678", "東京都港区1-2-3 03-1234-5678"}, ta2.Rows.Cast(Of DataRow).Select(Function(r) r("TORI_ADDRESS_1") & " " & r("TORI_ADDRESS_2")))
    End Sub

    ' 受領データ（データID ACP）を受信画面で受ける。受信後に印刷する帳票の「受領明細書」（chkRPT5）にチェックしておくと、受領明細書（直接印刷）は
    ' 今回受けた受領の行を計上日・最終納品先ごとのページに取引明細番号の順 (10 は 2 の後) に行番号を振って載せ、計上日は時刻の無い日付
    <Fact>
    Public Sub ReceiptDataPrintsTheReceiptList()
        ' The receipt tables are outside the constructor's cleanup, so they are cleared here.
        TestRoot.Sql(root, "DELETE FROM ACCEPT_LIST WHERE AL_USER_CD = 'RCVTEST'; DELETE FROM ACCEPT_DETAILS WHERE AD_USER_CD = 'RCVTEST'")
        StartServer()
        Put("ACP/ACP_A.csv", "8001,20261215,0001,センター,0101,本店,20261218,1,4901234567894,りんご,10,100,1000",
            "8002,20261215,0001,センター,0102,駅前店,20261218,1,4901234567894,りんご,3,100,300",
            "8001,20261215,0001,センター,0101,本店,20261218,2,4901234567895,みかん,5,80,400", "8001,20261215,0001,センター,0101,本店,20261218,10,4901234567896,ぶどう,2,300,600")
        ans.Steps("FrmV7Result") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        Dim recv As FrmV7Receive = V7Screen()
        Dim chk As CheckBox = TestRoot.Ctl(Of CheckBox)(recv, "chkRPT5")
        Dim shown As String = chk.Text & "/" & chk.Visible
        chk.Checked = True
        TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        recv.Dispose()
        Dim t As DataTable = ReportViewerStub.ReportDocument.LastPrint
        ' Lines are ordered as numbers (1, 2, 10, not text order where "10" comes before "2");
        ' each destination gets its own page, and LINE_NO restarts at 1 on each page.
        Assert.Equal({"8001/0101/1/りんご/10.000/1000/1/1", "8001/0101/2/みかん/5.000/400/1/2", "8001/0101/10/ぶどう/2.000/600/1/3", "8002/0102/1/りんご/3.000/300/2/1"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", {"AL_TRADE_NUMBER", "AL_FINL_DELV_CD", "AD_ADD_LINE_NO", "AD_ITEM_NAME", "AD_ACCEPT_QUANT", "AD_AMOUNT_ORIGNL_PRICE", "PAGE_NO", "LINE_NO"}.Select(Function(c) r(c).ToString))).ToArray)
        Assert.Equal(New Object() {#12/18/2026#, #12/18/2026#, #12/18/2026#, #12/18/2026#}, t.Rows.Cast(Of DataRow).Select(Function(r) r("AL_TRANS_OWNERSHIP_DATE")).ToArray)
        Assert.Equal("受領明細書/True", shown)
    End Sub

    ' BMS のデータ受信で 納品明細書 (chkRPT3) / 物品受領書 (chkRPT4) にチェックして受けると、今回の伝票を、発注ファイル17項目めの用途
    ' （単位4桁・訂正前数量7桁・ピース換算数4桁・会員指定入数4桁）から出した数量で、納品日を時刻の無い日付で載せる
    <Fact>
    Public Sub V7ReceivePrintsTheCoopListsFromTheUse()
        StartServer()
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        For Each c As String In {"chkRPT3", "chkRPT4"}
            ans.Steps("FrmV7Result") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
            Dim no As String = If(c = "chkRPT3", "81", "82")
            ' Each pass's report keeps only rows whose add time matches this receive's start
            ' second, so the one-second pause keeps the second pass from picking up the first
            ' pass's rows.
            Threading.Thread.Sleep(1000) '帳票は受信開始の秒（登録日時）で今回の受信分を絞る
            ' The second line's 17th field is four digits shorter than the first, so its
            ' member-specified count prints as blank.
            Put("ORD/ORD_" & c & ".csv", Order(no & "01", 1) & ",000100024.000120006", Order(no & "02", 1, "6") & ",000200012.00006")
            Dim recv As FrmV7Receive = V7Screen()
            TestRoot.Ctl(Of CheckBox)(recv, c).Checked = True
            TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
            recv.Dispose()
            Dim t As DataTable = ReportViewerStub.ReportDocument.LastPrint
            ' Each pass checks the trade numbers of its own pass ("81…" or "82…"), which also
            ' confirms the previous pass's rows were filtered out.
            Assert.Equal({no & "01:1/2/1/12/6", no & "02:2/2/1/6/"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & ":" & r("TEISEIMAE_UNIT_QUANT") & "/" & r("TEISEIMAE_QUANT") & "/" & r("SHIP_QUANT") & "/" & r("PIECE_CONVERT_QUANT") & "/" & r("KAIIN_SHITEI_IRISU")))
            Assert.Equal(New Object() {#12/18/2026#, #12/18/2026#}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_FINL_DELV_DATE")).ToArray)
        Next
    End Sub

    ' BMS のデータ受信の受信後に印刷する帳票 6～11 (FENTATOR様 納品伝票、MEGASPORTS様 納品伝票の控・枠 (2 部)・枠2 (3 部)、COOP様 納品伝票、G-FOOT様 納品明細書 (3 部))：
    ' 見えて題が付き、チェックして受けると今回の 2 伝票を、その帳票の組み立てが出す値で印刷する。COOP様 納品伝票の供給単価は発注ファイル 18 項目めの規格カナから
    <Theory>
    <InlineData("chkRPT6", "FENTATOR様 納品伝票", "OL_TRADE_NUMBER SU_1 SU_2 GEN_GAK_2", "9101 12.000 5.000 500|9102 6.000")>
    <InlineData("chkRPT7", "MEGASPORTS様 納品伝票(控)", "OL_TRADE_NUMBER SU_1 SU_2", "9101 12.000 5.000|9102 6.000")>
    <InlineData("chkRPT8", "MEGASPORTS様 納品伝票(枠)", "OL_TRADE_NUMBER PAGE_NO", "9101 1|9101 2|9102 1|9102 2")>
    <InlineData("chkRPT9", "MEGASPORTS様 納品伝票(枠2)", "OL_TRADE_NUMBER PAGE_NO", "9101 1|9101 2|9101 3|9102 1|9102 2|9102 3")>
    <InlineData("chkRPT10", "COOP様 納品伝票", "OL_TRADE_NUMBER COL_DELV_DATE COL_GEN_TAN_INT_1 COL_GEN_TAN_INT_2 COL_GEN_GAK_TOTAL", "9101 20261218 100 120 220|9102 20261218 100  100")>
    <InlineData("chkRPT11", "G-FOOT様 納品明細書", "OL_TRADE_NUMBER OD_LINE_NO OD_SHIP_QUANT NO_OF_COPY", "9101 01 12.000 1|9101 02 5.000 1|9102 01 6.000 1|9101 01 12.000 2|9101 02 5.000 2|9102 01 6.000 2|9101 01 12.000 3|9101 02 5.000 3|9102 01 6.000 3")>
    Public Sub V7ReceivePrintsTheChainsSlips(ByVal box As String, ByVal caption As String, ByVal cols As String, ByVal values As String)
        StartServer()
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        ans.Steps("FrmV7Result") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        ' Each line appends fields 17 and 18, and the second and third lines replace the amount
        ' with 500 and 600.
        Put("ORD/ORD_" & box & ".csv", Order("9101", 1) & ",000100012.000120006,00000001000", Order("9101", 2, "5").Replace(",1200,", ",500,") & ",000100005.000050001,00000001201", Order("9102", 1, "6").Replace(",1200,", ",600,") & ",000200006.00006,00000001000")
        Using recv As FrmV7Receive = V7Screen()
            Dim chk As CheckBox = TestRoot.Ctl(Of CheckBox)(recv, box)
            Assert.Equal(caption & "/True", chk.Text & "/" & chk.Visible)
            chk.Checked = True
            TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        End Using
        Dim t As DataTable = ReportViewerStub.ReportDocument.LastPrint
        ' Where a column is empty for 9102's single line, String.Join leaves a double space, as in
        ' the COOP expected value.
        Assert.Equal(values, String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", cols.Split(" "c).Select(Function(c) r(c).ToString)).Trim)))
        Assert.All(t.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(#12/18/2026#, r("OL_FINL_DELV_DATE")))   ' 時刻の無い日付
    End Sub

    ' FENTATOR様 納品伝票と MEGASPORTS様 納品伝票 (控・枠・枠2) は 1 枚に 9 明細：11 行の伝票は 1～9 行目を 1 枚目、10・11 行目を 2 枚目に、今回の他の伝票と並べて印刷する
    <Theory>
    <InlineData("chkRPT6", "OL_TRADE_NUMBER SU_1 SU_2 SU_9", "9101 1.000 2.000 9.000|9101 10.000 11.000|9102 3.000")>
    <InlineData("chkRPT7", "OL_TRADE_NUMBER SU_1 SU_2 SU_9", "9101 1.000 2.000 9.000|9101 10.000 11.000|9102 3.000")>
    <InlineData("chkRPT8", "OL_TRADE_NUMBER PAGE_NO SU_1 SU_2 SU_9", "9101 1 1.000 2.000 9.000|9101 2 1.000 2.000 9.000|9101 1 10.000 11.000|9101 2 10.000 11.000|9102 1 3.000|9102 2 3.000")>
    <InlineData("chkRPT9", "OL_TRADE_NUMBER PAGE_NO SU_1 SU_9", "9101 1 1.000 9.000|9101 2 1.000 9.000|9101 3 1.000 9.000|9101 1 10.000|9101 2 10.000|9101 3 10.000|9102 1 3.000|9102 2 3.000|9102 3 3.000")>
    Public Sub V7ReceivePrintsNineLinesASlipOnTheChainsSlips(ByVal box As String, ByVal cols As String, ByVal values As String)
        StartServer()
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        ans.Steps("FrmV7Result") = Sub(f) TestRoot.Press(f, "ToolBar1", 0)
        ' Trade 9101 has 11 lines whose quantity equals the line number, followed by one line of 3
        ' for 9102.
        Put("ORD/ORD_" & box & ".csv", Enumerable.Range(1, 11).Select(Function(n) Order("9101", n, CStr(n))).Concat({Order("9102", 1, "3")}).ToArray)
        Using recv As FrmV7Receive = V7Screen()
            TestRoot.Ctl(Of CheckBox)(recv, box).Checked = True
            TestRoot.Ctl(Of Button)(recv, "Button1").PerformClick()
        End Using
        Dim t As DataTable = ReportViewerStub.ReportDocument.LastPrint
        ' The frame forms repeat each page once per copy (PAGE_NO 1–2 or 1–3) before moving on to
        ' 9101's second slip and then to 9102.
        Assert.Equal(values, String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", cols.Split(" "c).Select(Function(c) r(c).ToString)).Trim)))
    End Sub

End Class
