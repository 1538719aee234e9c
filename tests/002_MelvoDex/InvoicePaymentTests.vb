Imports System.IO
Imports IT2ShareInfo
Imports MelvoDex
Imports Xunit

''' <summary>請求・支払（002_MelvoDex）：画面をメニューと同じ引数で作り、ボタン・ツールバー・キーの操作で、表・送信ファイル・帳票・画面の文言を確かめる。
''' MsgBox は ans（TestRoot の Answerer）が既定のボタンで答える。取込データは請求ファイル入力の取込で作る。</summary>
Public Class InvoicePaymentTests
    Implements IDisposable

    ''' <summary>
    ''' V7 and V6 are the two chain codes the tests run under: screens get them through Info, SQL
    ''' rows carry them, and payer-master paths use them as folder names. USR is the user code on
    ''' every fixture row. The constructor matches it with LIKE 'INVTEST%', so its cleanup also
    ''' removes the INVTEST2 row that V6InvoiceFileInputAddsNonEdiCreditSales inserts for another
    ''' user.
    ''' </summary>
    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "INVTEST"
    Private ReadOnly root As String = TestRoot.Lay("invoice")
    ''' <summary>
    ''' edi is the folder handed to TestRoot.StartEdiServer. Tests read what the screens sent from
    ''' its inbox subfolders (INV, INVO, PAI) and place files to be received in outbox\PAY.
    ''' </summary>
    Private ReadOnly edi As String = Path.Combine(root, "edi")
    ''' <summary>
    ''' Every import file the tests write and every export or sent file they read back goes through
    ''' this encoding. Text compared in assertions therefore matches only when the screens use the
    ''' same encoding.
    ''' </summary>
    Private ReadOnly sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' ans collects every message shown in ans.Said. Many assertions look only at the last message,
    ''' or at messages after a saved count. For that reason Import and ReceivePayments clear Said
    ''' when they finish.
    ''' </summary>
    Private ReadOnly ans As New Answerer
    ''' <summary>
    ''' server is set by Port(True) and by TestRoot.ReceiveOrders. ReceivePayments starts a server
    ''' only while this is Nothing. Dispose kills the process only when one was started and it is
    ''' still running.
    ''' </summary>
    Private server As Process
    ''' <summary>
    ''' printed is filled by the step that CatchPreview registers. It stays Nothing in tests that
    ''' never open a preview.
    ''' </summary>
    Private printed As DataTable
    ''' <summary>
    ''' The last day of the current month: the first of this month, plus one month, minus one day,
    ''' so a 30-day month gives day 30. FixSendConfirmed selects this value as the cut-off, and
    ''' IL_END_DATE and IS_EXTRA_TEXT1 are checked against it.
    ''' </summary>
    Private ReadOnly monthEnd As Date = New Date(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this cleanup runs before every test and each
    ''' test starts without INVTEST rows.
    ''' </summary>
    Public Sub New()
        For Each t As String In {"INVOICE_SOURCE WHERE IS", "INVOICE_LIST WHERE IL", "PAYMENT_LIST WHERE PL", "INVOICE_OPTION WHERE IO", "CREDITSALE_LIST WHERE CL", "SELLER_MASTER WHERE SM"}
            ' Each entry has the form "table WHERE prefix" and is completed here, for example into
            ' DELETE FROM INVOICE_SOURCE WHERE IS_USER_CD LIKE 'INVTEST%'.
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD LIKE '" & USR & "%'")
        Next
    End Sub

    ''' <summary>
    ''' xUnit disposes the instance after each test, so a server left running by one test is gone
    ''' before the next test picks its own port.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        ans.Dispose()
    End Sub

    Private Function Info(ByVal chain As String) As clsShareInfo
        ' Only the chain code changes between screens; root and USR are the same for V6, V7 and
        ' "DC".
        Return New clsShareInfo(root, chain, USR)
    End Function

    ' 次に開くプレビューの表を printed に写して閉じる
    Private Sub CatchPreview()
        ' Registering the step does not open anything. The preview opens on the caller's next
        ' toolbar press. The step relies on ReportDocument.PreviewForm having one DataGridView
        ' bound to doc.Table, and takes a Copy so the rows stay readable after Close.
        ans.Steps("PreviewForm") = Sub(f)
                                       printed = CType(f.Controls.OfType(Of DataGridView).First.DataSource, DataTable).Copy
                                       f.Close()
                                   End Sub
    End Sub

    ' 支払リストの照合の一覧 (画面に出る帳票は rdoRpt3 だけ。開いたときにチェックが付いている) を初めの一押しでプレビューし、その行の「取引番号:照合」を返す
    Private Function MatchList(ByVal f As Form) As String()
        f.Show()
        ' The helper prints without choosing a report, so the payment list report must already be
        ' checked when the form opens.
        Assert.True(Ctl(Of RadioButton)(f, "rdoRpt3").Checked, "支払リストにチェックが無い")
        CatchPreview()
        TestRoot.Press(f, "ctlToolBar", 1)
        f.Close()
        ' DataTable.Select with an empty filter returns every row, here sorted by IP_TRADE_NUMBER.
        ' A payment without a trade number therefore comes first, which is where the ":3" entry of
        ' the V7 test comes from.
        Return printed.Select("", "IP_TRADE_NUMBER").Select(Function(r) CStr(r("IP_TRADE_NUMBER") & ":" & r("IP_STATUS"))).ToArray
    End Function

    ' 通信設定を空いたポートへ向ける。serve なら EDI サーバー代替をそこで起こす
    Private Sub Port(ByVal serve As Boolean)
        ' TestRoot.FreePort picks a new port on each call. Port(False) points V7, V6 and DC at a
        ' port where nothing listens. The V6 send test uses this to get a refused first send, then
        ' calls StartServer to point them at a live server on another port.
        Dim p As Integer = TestRoot.FreePort()
        If serve Then server = TestRoot.StartEdiServer(edi, p)
        TestRoot.PointAt(root, p, V7, V6, "DC")
    End Sub

    Private Sub StartServer()
        Port(True)
    End Sub

    ' 請求ファイル入力（EDI外新規）：行 = 支払法人,名,得意先,名,取引番号,計上日,金額,税額,税区分,税率。開いてある画面は選んだ入力区分のまま。終わりの文言を返す
    Private Function Import(ByVal f As Form, ByVal ParamArray lines() As String) As String
        ' Every call writes the same wk\invn.csv, so each import replaces the previous lines.
        Dim file As String = Path.Combine(root, "wk", "invn.csv")
        IO.File.WriteAllLines(file, lines, sjis)
        ' Only a form that is not yet visible is shown and switched to rdoNonEDINew. A form the
        ' test has already shown keeps its own input type. This lets correction imports
        ' (rdoEDICorrect, or the form's own default) use the same helper.
        If Not f.Visible Then f.Show() : Ctl(Of RadioButton)(f, "rdoNonEDINew").Checked = True
        Ctl(Of TextBox)(f, "txtInFile").Text = file
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' The last message must begin with the completion text even when some lines were refused.
        ' Refused lines are reported inside that message: V7InvoiceFileInputAddsNonEdiInvoices
        ' checks its tail. Clearing Said afterwards lets callers assert only on later messages.
        Dim said As String = ans.Said.Last
        Assert.StartsWith("ファイル入力が完了しました", said)
        ans.Said.Clear()
        Return said
    End Function

    ' V7 の請求元データ：取り込んで、請求予定データ作成の画面 (既定は今の画面) で EDI外の全行を請求対象にする
    Private Sub Scheduled(ByVal lines() As String, Optional ByVal f As Form = Nothing)
        ' The steps are: import the lines as new non-EDI invoices; on the list screen, press
        ' ToolBar1 button 0 and btnEDIGA to list non-EDI lines; tick all with btnTotalChek;
        ' schedule with btnInvoiceAdd; press ToolBar1 button 1. After this the tests find the
        ' lines with IS_CLAIM_ADD_DATE set.
        Import(New FrmV7InvoiceDataInput(Info(V7)), lines)
        ' A caller can pass another schedule screen, as
        ' V7OldInvoiceScheduleMarksLinesAndKeepsTheirAmounts does with frmV7InvoiceList. Otherwise
        ' the general list is used.
        f = If(f, New frmV7InvoiceListGeneral(Info(V7)))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of Button)(f, "btnEDIGA").PerformClick()
        ' The grid must list exactly the imported lines. A caller must not hold other rows this
        ' list would show before calling. On failure the assertion message shows everything said.
        Assert.True(lines.Length = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInvoiceList").RowCount, String.Join("|", ans.Said))
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        Ctl(Of Button)(f, "btnInvoiceAdd").PerformClick()
        ' txtColA must equal the line count after btnInvoiceAdd, meaning every imported line was
        ' scheduled.
        Assert.True(lines.Length.ToString = Ctl(Of TextBox)(f, "txtColA").Text, String.Join("|", ans.Said))
        TestRoot.Press(f, "ToolBar1", 1)
        f.Close()
    End Sub

    Private Function Src(ByVal no As String, ByVal price As Integer, ByVal tax As Integer, ByVal rate As Integer) As String
        ' The format writes yyyyMM followed by a literal 01, so the posting date is always the
        ' first of the current month. The rate is also written as a two-digit tax type. For
        ' example, Src("T0000002", 5400, 432, 8) gives P01,本部支払,S01,一号店,T0000002,<this
        ' month>01,5400,432,08,8.
        Return String.Format("P01,本部支払,S01,一号店,{0},{1:yyyyMM01},{2},{3},{4:00},{4}", no, Now, price, tax, rate)
    End Function

    ' 請求確定/送信：支払法人と締め日（月末）を選び「確認」
    Private Function FixSendConfirmed() As FrmV7InvoiceFixSend
        ' The written payer master holds only payer P01 with CLAIM_DAY 99. It replaces any master
        ' an earlier step wrote, such as TwoPayers. With this setting the tests expect the cut-off
        ' to be monthEnd.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>PAYER_CD</KEY1><VALUE>P01</VALUE></DATA><DATA><KEY1>CLAIM_DAY</KEY1><KEY2>P01</KEY2><VALUE>99</VALUE></DATA></GENERAL_XML>")
        Dim f As New FrmV7InvoiceFixSend(Info(V7))
        f.Show()
        ' FindString returns the index of the first item that begins with "P01", whatever name
        ' follows the code.
        Ctl(Of ComboBox)(f, "cboWhere1").SelectedIndex = Ctl(Of ComboBox)(f, "cboWhere1").FindString("P01")   ' 名称順
        Ctl(Of ComboBox)(f, "cboWhere2").SelectedItem = monthEnd.ToString("yyyyMMdd")
        Ctl(Of Button)(f, "btnConfirm").PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub V7FixSendSendsPrintsAndStampsItsPeriod()
        ' A server is needed here: btnSend and the later invoice-option send both transmit.
        StartServer()
        ' 請求予定にした -1000 は符号 - と 1000 で残り、請求金額は差し引く
        Scheduled({Src("T0000001", 10000, 1000, 10), Src("T0000002", 5400, 432, 8), Src("T0000004", -1000, -100, 10)})
        ' T0000003 is imported after Scheduled, so it is never scheduled. It stays out of the
        ' total, the printed list and the three sent rows, while Scheduled's row-count check still
        ' saw only the three scheduled lines.
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("T0000003", 3000, 300, 10))
        Dim f As FrmV7InvoiceFixSend = FixSendConfirmed()
        ' 14400 = 10000 + 5400 - 1000: the minus line imported as -1000 is subtracted.
        Assert.Equal("14400", Ctl(Of TextBox)(f, "txtColC").Text)
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = True
        Ctl(Of CheckBox)(f, "chkRpt2").Checked = True
        Ctl(Of CheckBox)(f, "chkConfirm").Checked = True
        ' プリンタの無い所では、チェックした帳票の印刷失敗を知らせる
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        ' ReportDocument.Print stores its table in LastPrint before trying the printer. The
        ' LastPrint assertion below therefore holds even where printing fails. An ordinal sort
        ' puts "-1000 -100" first because '-' sorts before digits.
        Ctl(Of Button)(f, "btnSend").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", ans.Said)
        ' 合計・明細リスト (直接印刷。プリンタが無ければ合計だけ) も - の請求を負の金額・税額で載せる
        Assert.Equal("-1000 -100|10000 1000|5400 432", String.Join("|", ReportViewerStub.ReportDocument.LastPrint.Rows.Cast(Of DataRow).Select(Function(r) r("IL_CLAIM_PRICE") & " " & r("IL_TOTAL_TAX")).OrderBy(Function(s) s, StringComparer.Ordinal)))
        Dim sent() As String = Directory.GetFiles(Path.Combine(edi, "inbox", "INV"))
        ' All three scheduled lines go out in one INV file.
        Assert.Single(sent)
        ' C レコード：計上日は yyyyMMdd、税率は小数桁なし
        Dim c As String = File.ReadAllLines(sent(0), sjis).Single(Function(l) l.Contains("T0000002"))
        ' The C record writes the posting date as yyyyMM01 and the tax as 432. The tax type "08"
        ' and the rate 8 follow at the end, and the rate has no decimals.
        Assert.Contains(",""" & monthEnd.ToString("yyyyMM01") & """,432,", c)
        Assert.EndsWith(",""08"",8", c)
        ' Only the three scheduled lines were sent. They carry a send date, the schedule mark
        ' IS_CLAIM_ADD_DATE is cleared again, and the cut-off is stored as yyyyMMdd in
        ' IS_EXTRA_TEXT1.
        Assert.Equal("3", Scalar(root, "SELECT COUNT(*) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_SEND_DATE IS NOT NULL AND IS_CLAIM_ADD_DATE IS NULL AND IS_EXTRA_TEXT1 = '" & monthEnd.ToString("yyyyMMdd") & "'"))
        ' 対象期間は前の締め日（前月末）の翌日から
        Assert.Equal("3", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_PAYER_CD = 'P01' AND IL_START_DATE = '" & monthEnd.ToString("yyyyMM01") & "' AND IL_END_DATE = '" & monthEnd.ToString("yyyyMMdd") & "'"))
        ' 得意先の無い (ファイル入力の) 請求も請求鑑データ送信の行から送れる
        SendFirstInvoiceOption()
        ' The invoice-option send needs this test's server too. A customer code left empty by the
        ' file import must not block it.
        Assert.Contains("請求鑑データ送信が完了しました", ans.Said)
        ' 請求ファイル出力も - の請求を負の金額・税額で書く
        Dim out As String = File.ReadAllText(Output(New FrmV7InvoiceDataOutput(Info(V7)), "inv.csv"), sjis)
        ' Output writes inv.csv under wk; both the positive and the minus line appear with signed
        ' amount and tax.
        Assert.Contains(",T0000001," & monthEnd.ToString("yyyyMM01") & ",10000,1000,", out)
        Assert.Contains(",T0000004," & monthEnd.ToString("yyyyMM01") & ",-1000,-100,", out)
    End Sub

    <Fact>
    Public Sub V7FixSendRefusesWhatWasSent()
        ' No server is started because the test stops at the confirm step. The inserted row gives
        ' P01 an INVOICE_LIST entry ending on monthEnd, which makes that cut-off already sent.
        Scheduled({Src("T0000004", 1000, 100, 10)})
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_END_DATE) VALUES ('" & V7 & "', '" & USR & "', 'L1', 'P01', '" & monthEnd.ToString("yyyyMMdd") & "')")
        Dim f As FrmV7InvoiceFixSend = FixSendConfirmed()
        Assert.Contains(ans.Said, Function(s) s.Contains("既に送信済み"))
        ' With chkConfirm disabled, btnSend cannot confirm the same period again.
        Assert.False(Ctl(Of CheckBox)(f, "chkConfirm").Enabled)
        f.Close()
    End Sub

    ' ファイル出力画面：出力先を入れて「実行」
    Private Function Output(ByVal f As Form, ByVal name As String) As String
        ' Callers check the completion message or the written file themselves. Output only fills
        ' the path and presses Button1.
        Dim file As String = Path.Combine(root, "wk", name)
        f.Show()
        Ctl(Of TextBox)(f, "txtOutPath").Text = file
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Return file
    End Function

    <Fact>
    Public Sub V7InvoiceFileOutputWritesSentInvoices()
        ' A sent invoice is inserted directly, without any screen. In the expected export line,
        ' columns the insert leaves unset appear as empty fields.
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_END_DATE) VALUES ('" & V7 & "', '" & USR & "', 'L1', 'P01', 'T0000009', 2000, 200, '20261130')")
        Dim file As String = Output(New FrmV7InvoiceDataOutput(Info(V7)), "inv.csv")
        Assert.Contains(ans.Said, Function(s) s.StartsWith("ファイル出力が完了しました"))
        Assert.Equal("P01,,,,T0000009,,2000,200,,,20261130", IO.File.ReadAllLines(file, sjis)(1))
    End Sub

    <Fact>
    Public Sub V7PaymentFileOutputSaysWhenNothing()
        ' The constructor removed all INVTEST payments, so this export finds none. Comparing the
        ' whole array also requires this message to be the only one said.
        Output(New FrmV7PaymentDataOutput(Info(V7)), "pay.csv")
        Assert.Equal({"該当データはありません"}, ans.Said.ToArray)
    End Sub

    ' 取込の終わりの文言の件数：新規 (伝票・明細)・更新 (伝票・明細)・エラー・入力
    Private Function Counts(ByVal said As String) As String
        ' Counts picks out every "<n> 件" in order: new slips, new details, updated slips, updated
        ' details, errors, lines read. For example, N0000001 twice plus N0000002 gives "2 2 1 1 0
        ' 3": the first N0000001 and N0000002 are new, and the second N0000001 is an update.
        Return String.Join(" ", Text.RegularExpressions.Regex.Matches(said, "(\d+) 件").Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value))
    End Function

    <Fact>
    Public Sub V7InvoiceFileInputAddsNonEdiInvoices()
        ' 同じ取引番号の2行目は、登録済みの行と同じくその行を後の値で更新し、更新に数える
        Assert.Equal("2 2 1 1 0 3", Counts(Import(New FrmV7InvoiceDataInput(Info(V7)), "P01,本部支払,S02,二号店,N0000001,20261201,7000,560,08,8", "P01,本部支払,S02,二号店,N0000001,20261201,8000,640,08,8", Src("N0000002", 500, 40, 8))))
        ' The row holds the later line's 8000 and 640, not the earlier 7000 and 560.
        Assert.Equal("8000|640|9", Scalar(root, "SELECT CONCAT(CAST(IS_CLAIM_PRICE AS SIGNED), '|', IS_TOTAL_TAX, '|', IS_SRC_DATA) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_TRADE_NUMBER = 'N0000001'"))
        ' 訂正ファイル (INVC)：請求元データの無い取引番号の行は誤りの行で、請求元データを作らない
        Dim f As New FrmV7InvoiceDataInput(Info(V7))
        ' The form is shown before Import, so Import leaves its input type unchanged. The
        ' five-column lines hold trade number, amount, tax, tax type and rate.
        f.Show()
        Dim said As String = Import(f, "N0000001,8100,810,08,8", "N0000002,600,48,08,8", "N0000001,8200,820,08,8", "9999,100,10,08,8")
        ' "0 0 3 3 1 4": both N0000001 lines and the N0000002 line update existing rows, 9999 is
        ' the single error, and four lines were read.
        Assert.Equal("0 0 3 3 1 4", Counts(said))
        Assert.EndsWith("4行目:取引番号の値[9999]は使用できません", said)
        ' N0000001 ends at 8200 and 820 because the later correction line wins. No row exists for
        ' 9999.
        Assert.Equal("N0000001 8200 820|N0000002 600 48", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(IS_TRADE_NUMBER, ' ', CAST(IS_CLAIM_PRICE AS SIGNED), ' ', CAST(IS_TOTAL_TAX AS SIGNED)) ORDER BY IS_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "'"))
    End Sub

    ' 請求予定にした F1 (+1000)・F2 (-400)・F3 (+1000) を訂正ファイル (INVC) で F1 -500・F2 -410・F3 1200 に、EDI外新規 (INVN) で F2 を -420 にする：
    ' 負の金額は + の請求でも - の請求でも符号 - と正の金額・税額になり、請求予定金額は差し引き、登録しても - のまま。正の金額は今までどおり
    <Fact>
    Public Sub V7InvoiceFileInputKeepsAMinusAmountAsAMinusClaim()
        ' F2 is scheduled as a minus claim from the start, while F1 and F3 begin positive. This
        ' covers corrections from plus to minus, minus to minus and plus to plus.
        Scheduled({Src("F1", 1000, 100, 10), Src("F2", -400, -40, 10), Src("F3", 1000, 100, 10)})
        Dim f As New FrmV7InvoiceDataInput(Info(V7))
        f.Show()
        Import(f, "F1,-500,-50,10,10", "F2,-410,-41,10,10", "F3,1200,120,10,10")
        ' A new (INVN) import of F2 updates the already scheduled F2 row to -420, replacing the
        ' -410 from the correction file.
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("F2", -420, -42, 10))
        ' stored lists only scheduled rows (IS_CLAIM_ADD_DATE set), as sign plus positive amount
        ' and tax. It is a Func so the query runs again after the re-scheduling below.
        Dim stored As Func(Of String) = Function() Scalar(root, "SELECT GROUP_CONCAT(CONCAT(IS_TRADE_NUMBER, ' ', IS_CLAIM_SIGN, ' ', CAST(IS_CLAIM_PRICE AS SIGNED), ' ', CAST(IS_TOTAL_TAX AS SIGNED)) ORDER BY IS_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_CLAIM_ADD_DATE IS NOT NULL")
        Assert.Equal("F1 - 500 50|F2 - 420 42|F3 + 1200 120", stored())
        Dim g As New frmV7InvoiceListGeneral(Info(V7))
        g.Show()
        ' 280 = -500 - 420 + 1200: minus claims are subtracted from the scheduled total.
        Assert.Equal("280", Ctl(Of TextBox)(g, "txtColB").Text)
        TestRoot.Press(g, "ToolBar1", 0)
        Ctl(Of Button)(g, "btnEDIGA").PerformClick()
        ' Unticking all, adding, ticking all and adding again must leave every sign and amount as
        ' it was.
        Ctl(Of Button)(g, "btnTotalUnChek").PerformClick()
        Ctl(Of Button)(g, "btnInvoiceAdd").PerformClick()
        Ctl(Of Button)(g, "btnTotalChek").PerformClick()
        Ctl(Of Button)(g, "btnInvoiceAdd").PerformClick()
        TestRoot.Press(g, "ToolBar1", 1)
        g.Close()
        Assert.Equal("F1 - 500 50|F2 - 420 42|F3 + 1200 120", stored())
    End Sub

    <Fact>
    Public Sub V7CamtFileOutputCopiesReceivedNotice()
        Dim camt As String = Path.Combine(root, "wk", "CamtData")
        Directory.CreateDirectory(camt)
        IO.File.WriteAllText(Path.Combine(camt, "20261201093000123.csv"), "CAMT")
        Dim dst As String = Directory.CreateDirectory(Path.Combine(root, "wk", "out")).FullName
        Dim f As New FrmV7CamtDataOutput(Info(V7))
        f.Show()
        ' The first receive date is chosen. The test then expects the notice file copied into dst
        ' under its own name with unchanged content.
        Ctl(Of ComboBox)(f, "cboRecDate").SelectedIndex = 0
        Ctl(Of TextBox)(f, "txtOutputPath").Text = dst
        Ctl(Of Button)(f, "btnOutPut").PerformClick()
        f.Close()
        Assert.Contains("ファイル出力が完了しました。", ans.Said)
        Assert.Equal("CAMT", IO.File.ReadAllText(Path.Combine(dst, "20261201093000123.csv")))
    End Sub

    <Fact>
    Public Sub V7PainSendSendsTransferFile()
        ' The transfer file is sent as-is; the server's inbox\PAI must hold the same text.
        StartServer()
        Dim file As String = Path.Combine(root, "wk", "pain.xml")
        IO.File.WriteAllText(file, "<pain/>")
        Dim f As New FrmV7PainDataSend(Info(V7))
        f.Show()
        Ctl(Of TextBox)(f, "txtSendFilePath").Text = file
        Ctl(Of Button)(f, "btnSend").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました。", ans.Said)
        Assert.Equal("<pain/>", IO.File.ReadAllText(Directory.GetFiles(Path.Combine(edi, "inbox", "PAI"))(0)))
    End Sub

    ' 請求 (送信済み) と支払の 1 行
    Private Sub Claim(ByVal tbl As String, ByVal no As String, ByVal price As Integer, Optional ByVal shiploc As String = "S01", Optional ByVal chain As String = V7)
        ' p picks the IL_ or PL_ prefix. {2} makes the amount columns either IL_CLAIM_SIGN and
        ' IL_CLAIM_PRICE or PL_PAYMENT_SIGN and PL_PAYMENT_PRICE. {3} and {8} add IL_TRANS_DATE =
        ' NOW() for invoices only, so invoice rows count as sent. Every row gets sign '+', payer
        ' P01, buyer B01 and claim C01.
        Dim p As String = If(tbl = "INVOICE_LIST", "IL_", "PL_")
        TestRoot.Sql(root, String.Format("INSERT INTO {0} ({1}CHAIN_CD, {1}USER_CD, {1}PAYER_CD, {1}BUYER_CD, {1}CLAIM_CD, {1}END_DATE, {1}SHIPLOC_CD, {1}SHIPLOC_KANA, {1}TRANS_OWNERSHIP_DATE, {1}TRADE_NUMBER, {1}{2}_SIGN, {1}{2}_PRICE{3}) VALUES ('{4}', '{5}', 'P01', 'B01', 'C01', '20261130', '{9}', 'ﾃﾝ', '2026-11-10', '{6}', '+', {7}{8})",
            tbl, p, If(p = "IL_", "CLAIM", "PAYMENT"), If(p = "IL_", ", IL_TRANS_DATE", ""), chain, USR, no, price, If(p = "IL_", ", NOW()", ""), shiploc))
    End Sub

    <Fact>
    Public Sub V7PaymentListListsItsCutOffDaysAndStoresAndMatchesLines()
        ' The five trade numbers cover each match code the list gives. T1 has equal amounts (0).
        ' T2 is paid 1800 against 2000 (1). T3 has an invoice without a payment (2). T4 has a
        ' payment without an invoice (3). T5 belongs to store S02 and is filtered out.
        Claim("INVOICE_LIST", "T1", 1000) : Claim("PAYMENT_LIST", "T1", 1000)
        Claim("INVOICE_LIST", "T2", 2000) : Claim("PAYMENT_LIST", "T2", 1800)
        Claim("INVOICE_LIST", "T3", 3000) : Claim("PAYMENT_LIST", "T4", 4000)
        Claim("INVOICE_LIST", "T5", 5000, "S02")
        Dim f As New FrmV7PrintOutPayment(Info(V7))
        f.Show()
        Dim days As ComboBox = Ctl(Of ComboBox)(f, "cboWhere1"), stores As ComboBox = Ctl(Of ComboBox)(f, "cboWhere3")
        Assert.Contains("20261130", days.Items.Cast(Of Object).Select(Function(o) o.ToString))
        ' Store items read "code:kana", built from the inserted SHIPLOC_CD and SHIPLOC_KANA.
        Assert.Contains("S01:ﾃﾝ", stores.Items.Cast(Of Object).Select(Function(o) o.ToString))
        ' The selected item is the list's own object, found by its text. This works even when the
        ' items are not plain strings.
        days.SelectedItem = days.Items.Cast(Of Object).First(Function(o) o.ToString = "20261130")
        stores.SelectedItem = stores.Items.Cast(Of Object).First(Function(o) o.ToString = "S01:ﾃﾝ")
        CatchPreview()
        TestRoot.Press(f, "ctlToolBar", 1)
        f.Close()
        Assert.Equal({"T1:0", "T2:1", "T3:2", "T4:3"}, printed.Select("", "IP_TRADE_NUMBER").Select(Function(r) r("IP_TRADE_NUMBER") & ":" & r("IP_STATUS")).ToArray)
    End Sub

    ' 支払一覧：絞り込みに合う支払が無ければ、前の行を残さない
    <Fact>
    Public Sub V7PaymentListNarrowedToNothingKeepsNoLines()
        Dim owned As New Date(2026, 11, 10)
        ' Two payments in the same period, both with match result 00.
        ReceivePayments(V7, Pay("T1", owned, "1000", 100, "20261101", "20261130", "00"), Pay("T2", owned, "2000", 200, "20261101", "20261130", "00"))
        Dim l As New FrmV7PaymentList(Info(V7))
        l.Show()
        ' Receive-date index 1 with btnSearch finds both payments.
        Ctl(Of ComboBox)(l, "cmbRecvDateFrom").SelectedIndex = 1
        Ctl(Of Button)(l, "btnSearch").PerformClick()
        Dim list As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMRPayDataList")
        Assert.Equal(2, list.RowCount)
        ' From T2 to T1 is a reversed range that neither payment falls in. No search button is
        ' pressed afterwards, and rows is read before Close, so the grid must already be emptied
        ' by the combo changes themselves.
        For Each n As String() In {({"cmbToriCDFrom", "T2"}), ({"cmbToriCDTo", "T1"})}
            Ctl(Of ComboBox)(l, n(0)).SelectedIndex = Ctl(Of ComboBox)(l, n(0)).FindString(n(1))
        Next
        Dim rows As Integer = list.RowCount
        l.Close()
        Assert.Contains("該当データがありません", ans.Said)
        Assert.Equal(0, rows)
    End Sub

    <Fact>
    Public Sub V7InvoiceListPrintTotalsSentInvoicesAndTaxes()
        ' Both invoices get IL_TRANS_DATE = NOW(), so they count as sent.
        For Each t As String() In {New String() {"T1", "10000", "1000"}, New String() {"T2", "5400", "432"}}
            TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_PAYER_CD, IL_END_DATE, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_TRANS_DATE) VALUES ('" & V7 & "', '" & USR & "', 'P01', '20261130', '" & t(0) & "', " & t(1) & ", " & t(2) & ", NOW())")
        Next
        Dim f As New FrmV7PrintOutInvoice(Info(V7))
        f.Show()
        Ctl(Of RadioButton)(f, "rdoRpt2").Checked = True
        CatchPreview()
        TestRoot.Press(f, "ctlToolBar", 1)
        Dim r As DataRow = printed.Rows(0)
        ' Report 2 sums both invoices into one P01 row: 10000 + 5400 = 15400 and 1000 + 432 =
        ' 1432.
        Assert.Equal("P01 20261130 15400 1432", String.Join(" ", {r("IL_PAYER_CD"), r("IL_END_DATE"), r("IL_CLAIM_PRICE"), r("IL_TOTAL_TAX")}))
        ' Report 1 finds no data for these rows, and the screen says so. The message is registered
        ' before the press that shows it.
        ans.Expected.Add("該当データは存在しません")
        Ctl(Of RadioButton)(f, "rdoRpt1").Checked = True
        TestRoot.Press(f, "ctlToolBar", 1)
        f.Close()
        Assert.Contains("該当データは存在しません", ans.Said)
    End Sub

    <Fact>
    Public Sub CutOffPeriodEndsOnTheLastCutOffDay()
        ' P01's cut-off days are 10 and 99, where 99 acts as the month end. P02's entry is present
        ' to show that it does not affect P01.
        File.WriteAllText(Path.Combine(root, "xml", V6, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>CLAIM_DAY</KEY1><KEY2>P01</KEY2><VALUE>10,99</VALUE></DATA><DATA><KEY1>CLAIM_DAY</KEY1><KEY2>P02</KEY2><VALUE>20</VALUE></DATA></GENERAL_XML>")
        Dim c As New clsInvoicePaymentCommonFunc(Info(V6))
        Dim days As ArrayList = c.getCutOffDay("P01")
        ' A day after the 10th belongs to the period ending on the 10th. That period starts on the
        ' 1st, the day after the previous month-end cut-off. A day before the 10th belongs to the
        ' period ending at the previous month's end, which starts on the 11th.
        Assert.Equal(New Date(2026, 12, 10), c.getCutOffEndDate(days, New Date(2026, 12, 15)))
        Assert.Equal(New Date(2026, 12, 1), c.getCutOffStartDate(days, New Date(2026, 12, 10)))
        Assert.Equal(New Date(2026, 11, 30), c.getCutOffEndDate(days, New Date(2026, 12, 5)))
        Assert.Equal(New Date(2026, 11, 11), c.getCutOffStartDate(days, New Date(2026, 11, 30)))
    End Sub

    ' 支払法人マスタ (GN_PayerManage.xml、KEY2 コード・KEY3 GLN) に P01 本部支払・P02 南支払
    Private Sub TwoPayers()
        ' Each payer "code:GLN:name:kana" becomes four DATA elements, with KEY1 the field name,
        ' KEY2 the code, KEY3 the GLN and VALUE the field value. For P02, PAYER_NAME becomes
        ' <DATA><KEY1>PAYER_NAME</KEY1><KEY2>P02</KEY2><KEY3>(P02's
        ' GLN)</KEY3><VALUE>南支払</VALUE></DATA>, giving eight elements in all.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"), "<GENERAL_XML>" & String.Concat({"P01:4500000000101:本部支払:ﾎﾝﾌﾞ", "P02:4500000000102:南支払:ﾐﾅﾐ"}.Select(Function(p) String.Concat({"PAYER_CD:" & p.Split(":"c)(0), "PAYER_GLN:" & p.Split(":"c)(1), "PAYER_NAME:" & p.Split(":"c)(2), "PAYER_KANA:" & p.Split(":"c)(3)}.Select(Function(k) "<DATA><KEY1>" & k.Split(":"c)(0) & "</KEY1><KEY2>" & p.Split(":"c)(0) & "</KEY2><KEY3>" & p.Split(":"c)(1) & "</KEY3><VALUE>" & k.Split(":"c)(1) & "</VALUE></DATA>")))) & "</GENERAL_XML>")
    End Sub

    <Fact>
    Public Sub V7InvoiceScheduleMarksCheckedLinesForInvoicing()
        ' 請求元は利用会社マスタメンテで登録した自社の請求取引先コード・GLN・カナ
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_GLN, SM_CLAIM_KANA, SM_SELLER_CD) VALUES ('" & V7 & "', '" & USR & "', '" & USR & "', '4512345000017', 'ｲﾝﾃｽﾄ', '" & USR & "')")
        ' 支払法人は支払法人マスタ (GN_PayerManage.xml、KEY2 コード・KEY3 GLN) から選び、名称・GLN・カナが付く
        TwoPayers()
        ' T0000001 の行は任意の支払法人名を空けている (名称は支払法人マスタから付く)
        Scheduled({Src("T0000001", 10000, 1000, 10).Replace("本部支払", ""), Src("T0000003", -3000, -300, 10)})
        ' 同じ取引番号を取り込み直すと行はその場で更新され、空けた名称もまた支払法人マスタから付く
        Import(New FrmV7InvoiceDataInput(Info(V7)), {Src("T0000001", 10000, 1000, 10).Replace("本部支払", "")})
        ' Re-importing T0000001 added no row (count 2) and kept it scheduled. T0000003 is stored
        ' as sign - with the positive 3000.
        Assert.Equal("2 + 10000|- 3000", Scalar(root, "SELECT CONCAT(COUNT(*), ' ', GROUP_CONCAT(CONCAT(IS_CLAIM_SIGN, ' ', CAST(IS_CLAIM_PRICE AS SIGNED)) ORDER BY IS_TRADE_NUMBER SEPARATOR '|')) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_CLAIM_ADD_DATE IS NOT NULL"))
        ' 開き直すと予定の金額は符号を付けて出る。全解除・全選択で差し引き・足し戻し、登録しても - のまま
        Dim f As New frmV7InvoiceListGeneral(Info(V7))
        f.Show()
        ' 7000 = 10000 - 3000: the scheduled total subtracts the minus claim.
        Assert.Equal("7000", Ctl(Of TextBox)(f, "txtColB").Text)
        ' 一覧印刷 (請求予定明細) も - の請求を負の金額・税額で載せる
        CatchPreview()
        TestRoot.Press(f, "ToolBar4", 0)
        ' The printed list turns the stored sign and positive values back into -3000 and -300.
        Assert.Equal("T0000001 10000 1000|T0000003 -3000 -300", String.Join("|", printed.Select("", "IS_TRADE_NUMBER").Select(Function(r) r("IS_TRADE_NUMBER") & " " & r("IS_CLAIM_PRICE") & " " & r("IS_TOTAL_TAX"))))
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of Button)(f, "btnEDIGA").PerformClick()
        Ctl(Of Button)(f, "btnTotalUnChek").PerformClick()
        Ctl(Of Button)(f, "btnInvoiceAdd").PerformClick()
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        Ctl(Of Button)(f, "btnInvoiceAdd").PerformClick()
        Assert.Equal("7000", Ctl(Of TextBox)(f, "txtColB").Text)
        TestRoot.Press(f, "ToolBar1", 1)
        f.Close()
        ' After all the re-scheduling, T0000003 still holds sign - with positive amount and tax.
        Assert.Equal("- 3000 300", Scalar(root, "SELECT CONCAT(IS_CLAIM_SIGN, ' ', CAST(IS_CLAIM_PRICE AS SIGNED), ' ', CAST(IS_TOTAL_TAX AS SIGNED)) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_TRADE_NUMBER = 'T0000003'"))
        ' EDI外の行追加 2 行 (計上日・取引番号・支払法人・得意先・金額を打つ)。取引番号を空けた行は必須入力で止まり、打てば支払法人ごとに載って登録される
        f = New frmV7InvoiceListGeneral(Info(V7))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of Button)(f, "btnEDIGA").PerformClick()
        Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInvoiceList")
        ' Two new rows. The second leaves the trade number blank and uses payer P02 with 400.
        For Each v As String() In {({"T0000005", "P01", "600"}), ({"", "P02", "400"})}
            Ctl(Of Button)(f, "btnRowAdd").PerformClick()
            ' Cells are addressed by number: 2 posting date, 3 trade number, 4 payer, 6 store, 12
            ' amount. Only cell 4 is a combo, hence Cbo_Cell4. grid.RowCount - 1 is the row just
            ' added.
            For Each c As String() In {({"2", Now.ToString("yyyyMM01")}), ({"3", v(0)}), ({"4", v(1)}), ({"6", "S01"}), ({"12", v(2)})}
                OrdersTests.Type_(grid, If(c(0) = "4", "Cbo_Cell", "Txt_Cell") & c(0), c(1), grid.RowCount - 1)
            Next
        Next
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        ' The blank trade number sits on row 4: two scheduled rows plus the two added ones.
        Assert.Equal("4行目 取引番号は必須入力です", ans.Said.Last)
        ' Row index 3 is that fourth row.
        OrdersTests.Type_(grid, "Txt_Cell3", "T0000006", 3)
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        Ctl(Of Button)(f, "btnInvoiceAdd").PerformClick()
        ' Each payer row is joined from its cells other than Column4, ordered by DataField. P01
        ' holds T0000001, T0000003 and T0000005: 10000 - 3000 + 600 = 7600 over 3 rows. P02 holds
        ' only the 400 line.
        Dim payers = Function() String.Join("|", Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRHojinList").Rows.Cast(Of GrapeCity.Win.MultiRow.Row).Select(Function(r) r.Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).Where(Function(c) c.DataField <> "Column4").OrderBy(Function(c) c.DataField).Select(Function(c) c.DisplayText)).Select(Function(r) String.Join(" ", r)))
        Assert.Equal("P01:本部支払 3 7600|P02:南支払 1 400", payers())
        TestRoot.Press(f, "ToolBar1", 1)
        ' The string comparison IS_TRADE_NUMBER > 'T0000004' selects only the two typed lines,
        ' T0000005 and T0000006. Both are stored as scheduled with the payer, store S01, date and
        ' amount they were given.
        Assert.Equal("P01 S01 T0000005 " & Now.ToString("yyyyMM01") & " 600|P02 S01 T0000006 " & Now.ToString("yyyyMM01") & " 400", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(IS_PAYER_CD, ' ', IS_SHIPLOC_CD, ' ', IS_TRADE_NUMBER, ' ', DATE_FORMAT(IS_TRANS_OWNERSHIP_DATE, '%Y%m%d'), ' ', CAST(IS_CLAIM_PRICE AS SIGNED)) ORDER BY IS_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_TRADE_NUMBER > 'T0000004' AND IS_CLAIM_ADD_DATE IS NOT NULL"))
        ' The payer grid must look the same after the save as before it.
        Assert.Equal("P01:本部支払 3 7600|P02:南支払 1 400", payers())
        f.Close()
        ' The claim code and GLN come from the SELLER_MASTER row inserted above. Payer name and
        ' GLN come from the TwoPayers master for each line's own payer.
        Assert.Equal("INVTEST 4512345000017 本部支払 4500000000101|INVTEST 4512345000017 南支払 4500000000102", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(' ', IS_CLAIM_CD, IS_CLAIM_GLN, IS_PAYER_NAME, IS_PAYER_GLN) ORDER BY IS_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_TRADE_NUMBER > 'T0000004'"))
        ' 請求確定/送信で請求データと送信ファイルの B レコード (請求元コード・GLN) に載る
        StartServer()
        ' FixSendConfirmed rewrites the payer master to P01 only before the screen opens.
        Dim s As FrmV7InvoiceFixSend = FixSendConfirmed()
        ' 支払法人 P01 は名称付きで一度だけ選べる
        Dim cbo As ComboBox = Ctl(Of ComboBox)(s, "cboWhere1")
        ' Exactly one item may begin with P01, and it shows the code with the name.
        Assert.Equal("P01:本部支払", String.Join("|", cbo.Items.Cast(Of Object).Select(Function(o) cbo.GetItemText(o)).Where(Function(t) t.StartsWith("P01"))))
        Ctl(Of CheckBox)(s, "chkConfirm").Checked = True
        Ctl(Of Button)(s, "btnSend").PerformClick()
        s.Close()
        ' The sent typed line carries the seller master's claim code and GLN into INVOICE_LIST.
        Assert.Equal("INVTEST 4512345000017", Scalar(root, "SELECT CONCAT(IL_CLAIM_CD, ' ', IL_CLAIM_GLN) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_TRADE_NUMBER = 'T0000005'"))
        ' 請求ファイル入力の請求 (T0000001) も行追加の請求 (T0000005) と同じ請求元 (コード・GLN・名称・カナ) と支払法人の GLN・名称・カナを持ち、送信ファイルは P01 の A・B レコードを一つずつ書く
        For Each t As String In {"INVOICE_SOURCE IS", "INVOICE_LIST IL"}
            Dim x As String = t.Split(" "c)(1)
            ' DISTINCT over seven fields of T0000001 and T0000005 must collapse to a single value,
            ' so both rows carry identical claim and payer fields. IFNULL turns NULL into '-' so
            ' CONCAT_WS cannot drop it. The empty field after the GLN therefore shows that
            ' CLAIM_NAME is stored as an empty string, not NULL.
            Assert.Equal("INVTEST|4512345000017||ｲﾝﾃｽﾄ|4500000000101|本部支払|ﾎﾝﾌﾞ", Scalar(root, "SELECT GROUP_CONCAT(DISTINCT CONCAT_WS('|', " & String.Join(", ", {"CLAIM_CD", "CLAIM_GLN", "CLAIM_NAME", "CLAIM_KANA", "PAYER_GLN", "PAYER_NAME", "PAYER_KANA"}.Select(Function(c) "IFNULL(" & x & "_" & c & ", '-')")) & ") SEPARATOR ' / ') FROM " & t.Split(" "c)(0) & " WHERE " & x & "_USER_CD = '" & USR & "' AND " & x & "_TRADE_NUMBER IN ('T0000001', 'T0000005')"))
        Next
        ' One INV file was sent. Single() then requires exactly one A record for P01 and one B
        ' record.
        Dim inv() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(edi, "inbox", "INV")).Single, sjis)
        Assert.StartsWith("""A"",""P01"",""4500000000101"",""本部支払"",""ﾎﾝﾌﾞ"",", inv.Single(Function(l) l.StartsWith("""A""")))
        Assert.Matches("^""B"",""INVTEST"",""4512345000017"",""[^""]*"",""ｲﾝﾃｽﾄ"",", inv.Single(Function(l) l.StartsWith("""B""")))
    End Sub

    ' 請求ファイル入力で同じ取引番号を別の支払法人コードで取り込み直すと、その行の支払法人の GLN・カナ・(ファイルに無い) 名称はその支払法人のもの
    <Fact>
    Public Sub V7InvoiceLineTakenInAgainUnderAnotherPayerCarriesThatPayersGlnAndKana()
        TwoPayers()
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("T0000001", 10000, 1000, 10), Src("T0000002", 5000, 500, 10))
        ' The replacement puts payer P02 in place of P01 and its name, leaving the name column
        ' empty.
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("T0000001", 10000, 1000, 10).Replace("P01,本部支払", "P02,"))
        ' T0000001 now carries P02's name, GLN and kana from the master. T0000002 keeps P01's.
        Assert.Equal("T0000001 P02 南支払 4500000000102 ﾐﾅﾐ|T0000002 P01 本部支払 4500000000101 ﾎﾝﾌﾞ", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(' ', IS_TRADE_NUMBER, IS_PAYER_CD, IS_PAYER_NAME, IS_PAYER_GLN, IS_PAYER_KANA) ORDER BY IS_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "'"))
    End Sub

    ' 請求ファイル入力で誤りの行しか無いファイルは行を格納せず、前の入力の行の支払法人 GLN・カナ (その後マスタで変えた) も変えない
    <Fact>
    Public Sub V7InvoiceInputThatStoresNoLineLeavesEarlierLines()
        TwoPayers()
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("T0000001", 10000, 1000, 10))
        Dim master As String = Path.Combine(root, "xml", V7, "GN_PayerManage.xml")
        ' The master is changed between the two imports: P01 gets a new kana and GLN.
        File.WriteAllText(master, File.ReadAllText(master).Replace("ﾎﾝﾌﾞ", "ﾎﾝｼｬ").Replace("4500000000101", "4500000000109"))
        ' Blanking the payer code makes the only line an error, so nothing is stored. T0000001
        ' must keep the GLN and kana it got from the old master.
        Import(New FrmV7InvoiceDataInput(Info(V7)), Src("T0000002", 5000, 500, 10).Replace("P01,", ","))
        Assert.Equal("T0000001 P01 4500000000101 ﾎﾝﾌﾞ", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(' ', IS_TRADE_NUMBER, IS_PAYER_CD, IS_PAYER_GLN, IS_PAYER_KANA) SEPARATOR '|') FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "'"))
    End Sub

    ' データ受信した 2 店の伝票を出荷確定・出荷送信すると、請求・支払業務の請求元データになり、当月請求作成の EDI の一覧に支払法人・得意先・計上日を持って載り、支払法人ごとにまとまる
    <Fact>
    Public Sub V7ReceivedShippedSlipsBecomeClaimsUnderTheirPayer()
        For Each t As String In {"ORDERSHIP_LIST WHERE OL", "ORDERSHIP_DETAILS WHERE OD"}
            ' Only this user's order rows are removed, by an exact match rather than the
            ' constructor's LIKE.
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
        Dim day As String = Now.ToString("yyyyMMdd")
        ' Three received lines: slip 8801 has two lines (1000 + 400 = 1400) for store 0101, and
        ' slip 8802 has one line of 300 for store 0102.
        server = TestRoot.ReceiveOrders(root, ans, V7, USR, "8801," & day & ",0001,センター," & day & ",0101,本店," & day & ",S01,1,4901234567894,りんご,10,100,1000,150", "8801," & day & ",0001,センター," & day & ",0101,本店," & day & ",S01,2,4901234567900,ぶどう,4,100,400,200",
                                        "8802," & day & ",0001,センター," & day & ",0102,二号店," & day & ",S01,1,4901234567917,なし,3,100,300,130")
        Dim fix As New JaldaTo.FrmV7ShipmentFixation(Info(V7))
        fix.Show()
        Ctl(Of Button)(fix, "btnSearch").PerformClick()
        Dim slips = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(fix, "GcMultiRow1")
        Assert.Equal(2, slips.RowCount)
        For i As Integer = 0 To 1
            ' Both listed slips are ticked before ToolBer button 0 confirms the shipment.
            slips.Rows(i).Cells("Chk_Cell1").Value = True
        Next
        TestRoot.Press(fix, "ctlToolBer", 0)
        fix.Dispose()
        Dim send As New JaldaTo.FrmV7ShipTrans(Info(V7))
        send.Show()
        ' With chkRpt1 unticked, the shipment send prints nothing and only its own messages are
        ' said.
        Ctl(Of CheckBox)(send, "chkRpt1").Checked = False
        Ctl(Of Button)(send, "btnTrans").PerformClick()
        send.Close()
        ' Apart from confirmation prompts ending in よろしいですか？, exactly these two messages must be
        ' said, in this order.
        Assert.Equal({"確定しました", "送信が完了しました"}, ans.Said.Where(Function(m) Not m.EndsWith("よろしいですか？")).ToArray)
        Dim scr As New IT2ScreenCtl.clsScreenCtl(Info(V7).DBECTL, V7, USR)
        scr.initScreen(Path.Combine(root, "xml", V7, "DISP_FrmMenuV7.xml"))
        ' The menu screen is created and shown, then disposed by Using, before the invoice list
        ' opens.
        Using m As Form = IT2BmsMenu.BmsMenu.CreateScreen("INVOICEPAYMENT", Info(V7), scr)
            m.Show()
        End Using
        Dim f As New frmV7InvoiceListGeneral(Info(V7))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of Button)(f, "btnEDI").PerformClick()
        Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInvoiceList")
        ' Each row joins cells 2, 3, 4, 5, 6, 7 and 12 and the rows are sorted ordinally. Expected
        ' are posting day, slip number, payer code (equal to the V7 chain code) with name, store
        ' code and name, and the slip total.
        Dim shown = String.Join("|", grid.Rows.Cast(Of GrapeCity.Win.MultiRow.Row).Select(Function(r) String.Join(" ", {2, 3, 4, 5, 6, 7, 12}.Select(Function(c) r.Cells("Txt_Cell" & c).DisplayText))).OrderBy(Function(l) l, StringComparer.Ordinal))
        Assert.Equal(day & " 8801 4540000000002 BMSマート 0101 本店 1400|" & day & " 8802 4540000000002 BMSマート 0102 二号店 300", shown)
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        Ctl(Of Button)(f, "btnInvoiceAdd").PerformClick()
        Dim payers = String.Join("|", Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRHojinList").Rows.Cast(Of GrapeCity.Win.MultiRow.Row).Select(Function(r) r.Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).Where(Function(c) c.DataField <> "Column4").OrderBy(Function(c) c.DataField).Select(Function(c) c.DisplayText)).Select(Function(r) String.Join(" ", r)))
        ' Both slips end up under one payer: 2 rows, 1700 = 1400 + 300.
        Assert.Equal("4540000000002:BMSマート 2 1700", payers)
        f.Close()
    End Sub

    <Fact>
    Public Sub V7OldInvoiceScheduleMarksLinesAndKeepsTheirAmounts()
        Scheduled({Src("T0000001", 10000, 1000, 10), Src("T0000003", 3000, 300, 10)}, New frmV7InvoiceList(Info(V7)))
        ' The older screen keeps the amounts: 2 rows, 10000 + 3000 = 13000.
        Assert.Equal("2 13000", Scalar(root, "SELECT CONCAT(COUNT(*), ' ', CAST(SUM(IS_CLAIM_PRICE) AS SIGNED)) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_CLAIM_ADD_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub V7NorritroInvoiceOutputWritesThePayersScheduledInvoices()
        Scheduled({Src("T0000001", 10000, 1000, 10)})
        Dim f As New FrmV7InvoiceDataOutputForNorritro(Info(V7))
        f.Show()
        Ctl(Of ComboBox)(f, "cboWhere").SelectedIndex = 1
        Ctl(Of TextBox)(f, "txtPayDate").Text = "202612"
        Ctl(Of TextBox)(f, "txttargetDir").Text = Path.Combine(root, "wk")
        Ctl(Of Button)(f, "btnOutPut").PerformClick()
        f.Close()
        Assert.Contains("ファイル出力が完了しました。", ans.Said)
        ' 34・事業所・請求年月 (yyMM)・カード番号 7 桁・請求額 9 桁・保留分 9 桁
        Assert.Equal("34" & USR & "2612" & "0000001" & "000010000" & "000001000", IO.File.ReadAllLines(Path.Combine(root, "wk", "SEIKYU.DAT"), sjis)(0))
    End Sub

    ' V6 売掛データ (前月 day 日計上) の取込行
    Private Function Sale(ByVal no As String, ByVal price As Integer, ByVal tax As Integer, ByVal day As Integer, Optional ByVal shiploc As String = "S01") As String
        ' The posting date is the day-th of last month: the first of last month plus day - 1.
        ' Sale("T2", 5400, 432, 20) therefore posts on the 20th. Tax type 02 and rate 10 are
        ' fixed. Store name is 店 followed by the store code.
        Return String.Format("P01,本部,{0},店{0},{1},{2:yyyyMMdd},{3},{4},02,10", shiploc, no, New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(day - 1), price, tax)
    End Function

    Private Sub ImportV6(ByVal ParamArray lines() As String)
        Import(New FrmInvoiceFixDataInput(Info(V6)), lines)
    End Sub

    ' 請求確定：表示して確定
    Private Sub FixV6()
        Dim f As New FrmInvoiceFix(Info(V6))
        f.Show()
        ' btnSearch loads the period and ToolBar3 button 0 confirms it.
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        TestRoot.Press(f, "ToolBar3", 0)
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceFixTotalsTheLastCutOffPeriodAndRefusesTwice()
        ' The 5th and the 20th of last month fall in the same period.
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 5400, 432, 20))
        Dim f As New FrmInvoiceFix(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' 1432 = 1000 + 432, the tax of both sales.
        Assert.Equal("1432", Ctl(Of TextBox)(f, "txtTotal3").Text)
        ' 画面定義が隠す列 (txtColI) は、データのある行でも出さない
        Assert.False(Ctl(Of TextBox)(f, "txtColI1").Visible OrElse Ctl(Of TextBox)(f, "txtColI12").Visible)
        TestRoot.Press(f, "ToolBar3", 0)
        ' last is the last day of last month. Both sales must be confirmed into one period
        ' covering the whole of last month.
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_CLAIM_SIGN = '+' AND IL_START_DATE = '" & last.ToString("yyyyMM01") & "' AND IL_END_DATE = '" & last.ToString("yyyyMMdd") & "'"))
        ' No credit sale of this user is left unconfirmed.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_CLAIMFIXED_DATE IS NULL"))
        Assert.Contains("確定が完了しました", ans.Said)
        ' T3 is posted on the 25th, inside the confirmed period, while the form stays open.
        ' Searching again must be refused.
        ImportV6(Sale("T3", 3000, 300, 25))
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        f.Close()
        Assert.Contains(ans.Said, Function(m) m.StartsWith("対象期間内に既に請求確定済みデータが存在します"))
    End Sub

    <Fact>
    Public Sub V6InvoiceSendAfterARefusalCountsItsOwnRecordsAndPrintsItsLists()
        ImportV6(Sale("T1", 7000, 700, 18))
        FixV6()
        ' Nothing listens on the chosen port, so the first send fails. The messages it raises are
        ' registered as expected.
        Port(False)
        ans.Expected.AddRange({"送信", "通信"})
        Dim f As New FrmInvoiceDataSend(Info(V6))
        f.Show()
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = True
        Ctl(Of CheckBox)(f, "chkRpt2").Checked = True
        Ctl(Of Button)(f, "btnSend").PerformClick()
        ' refused counts the messages of the failed send. The later Skip(refused) makes sure the
        ' completion message comes from the second press.
        Dim refused As Integer = ans.Said.Count
        ans.Expected.Clear()
        Dim printer As Boolean = New Drawing.Printing.PrinterSettings().IsValid
        If Not printer Then ans.Expected.Add("帳票出力に失敗しました")
        ' The same form stays open while the settings are pointed at a live server on a new port.
        StartServer()
        Ctl(Of Button)(f, "btnSend").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", ans.Said.Skip(refused))
        Dim lines() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(edi, "inbox", "INV"))(0), sjis)
        Assert.Equal(4, lines.Length)
        Assert.EndsWith(",1", lines(0))
        Assert.Contains("," & New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(17).ToString("yyyyMMdd") & ",700,""+"",7000,", lines(3))
        Assert.EndsWith(",10", lines(3))
        ' 送信の合計・明細リストを印刷し、印刷日を付ける（プリンタの無い所では付けない）
        Assert.Equal(If(printer, "1", "0"), Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_TRANS_DATE IS NOT NULL AND IL_PRINT_CLAIM_SUM_LIST_DATE IS NOT NULL AND IL_PRINT_CLAIM_DETAILS_LIST_DATE IS NOT NULL"))
    End Sub

    ' 送信の画面 (V6 請求送信、quateRenTM の請求データ送信、V7 請求確定/送信) で明細リストだけにチェックして送ると、明細リスト (直接印刷) は計上日を時刻の無い日付で載せる
    <Fact>
    Public Sub SendScreensPrintTheClaimDateOfTheirDetailList()
        ' One server serves all three send screens.
        StartServer()
        If Not New Drawing.Printing.PrinterSettings().IsValid Then ans.Expected.Add("帳票出力に失敗しました")
        ImportV6(Sale("T1", 7000, 700, 18))
        FixV6()
        ' Moving T1 to DC first lets the second V6 confirm go through. Otherwise it would find an
        ' already confirmed invoice in the same period, the case
        ' V6InvoiceFixTotalsTheLastCutOffPeriodAndRefusesTwice shows refused.
        TestRoot.Sql(root, "UPDATE INVOICE_LIST SET IL_CHAIN_CD = 'DC' WHERE IL_USER_CD = '" & USR & "'")   ' quateRenTM に確定の画面は無い：V6 で確定した請求を DC のものにする
        ImportV6(Sale("T2", 5400, 432, 20))
        FixV6()
        ' owned reads one trade number's IL_TRANS_OWNERSHIP_DATE from LastPrint. Assert.Equal(Of
        ' Object) compares boxed values, so the cell must be a Date at midnight of that day, not a
        ' string and not a Date with a time.
        Dim owned As Func(Of String, Object) = Function(no) ReportViewerStub.ReportDocument.LastPrint.Select("IL_TRADE_NUMBER = '" & no & "'")(0)("IL_TRANS_OWNERSHIP_DATE")
        For Each c As String In {"DC", V6}
            Dim f As New FrmInvoiceDataSend(Info(c))
            f.Show()
            Ctl(Of CheckBox)(f, "chkRpt1").Checked = False
            Ctl(Of CheckBox)(f, "chkRpt2").Checked = True
            Ctl(Of Button)(f, "btnSend").PerformClick()
            f.Close()
            ' DC sends T1, posted on the 18th (AddDays(17)). V6 sends T2, posted on the 20th
            ' (AddDays(19)).
            Assert.Equal(Of Object)(New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(If(c = V6, 19, 17)), owned(If(c = V6, "T2", "T1")))
        Next
        Scheduled({Src("T0000001", 10000, 1000, 10)})
        Dim v7f As FrmV7InvoiceFixSend = FixSendConfirmed()
        Ctl(Of CheckBox)(v7f, "chkRpt2").Checked = True
        Ctl(Of CheckBox)(v7f, "chkConfirm").Checked = True
        Ctl(Of Button)(v7f, "btnSend").PerformClick()
        v7f.Close()
        ' Src posts every V7 line on the first of the current month.
        Assert.Equal(Of Object)(New Date(Now.Year, Now.Month, 1), owned("T0000001"))
    End Sub

    ' 支払データ (PAY) の行 = 支払法人,発注者,請求取引先,計上部署,店舗,店舗名カナ,取引番号,計上日,支払内容,符号,支払金額,消費税額,期間開始,締め日,照合結果。price の - は符号に
    Private Function Pay(ByVal no As String, ByVal owned As Date, ByVal price As String, ByVal tax As Integer, ByVal start As String, ByVal last As String, ByVal result As String, Optional ByVal buyer As String = "", Optional ByVal claim As String = "") As String
        ' A leading "-" in price becomes the sign, and the digits become the amount. tax is
        ' written with its own sign, so Pay("T4", d, "-200", -20, ...) writes ...,01,-,200,-20,...
        ' The department column is always empty. A price such as "X" passes through unchanged,
        ' giving a non-numeric amount.
        Return String.Format("P01,{0},{1},,S01,ﾃﾝ,{2},{3:yyyyMMdd},01,{9},{4},{5},{6},{7},{8}", buyer, claim, no, owned, price.TrimStart("-"c), tax, start, last, result, If(price.StartsWith("-"), "-", "+"))
    End Function

    ' データ受信：支払ファイルを EDI サーバー代替の outbox に置き、チェーンの受信画面 (BMS は BMS 対応メニュー、他はメインメニューのボタン) で受ける。
    ' 受信結果画面の1行目「格納伝票件数|格納明細件数|エラー明細件数|詳細」を返す
    Private Function ReceivePayments(ByVal chain As String, ByVal ParamArray lines() As String) As String
        If server Is Nothing Then StartServer()
        ' The file is named PAY_<chain>.csv under outbox\PAY, and its folder is created if
        ' missing.
        Dim file As String = Path.Combine(edi, "outbox", "PAY", "PAY_" & chain & ".csv")
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllLines(file, lines, sjis)
        Dim shown As String = Nothing
        ' The step key depends on the chain's result form. It reads row 0 of the result grid's
        ' bound table, so shown stays Nothing when no result form appears.
        ans.Steps(If(chain = V7, "FrmV7Result", "frmResult")) = Sub(r)
                                                                     Dim g As DataGrid = Ctl(Of DataGrid)(r, "DataGrid1")
                                                                     Dim row As DataRow = CType(g.DataSource, DataSet).Tables(g.DataMember).Rows(0)
                                                                     shown = String.Join("|", {row("IN_CNT"), row("IN_DETAILS_CNT"), row("ERR_CNT"), row("MSG")})
                                                                     TestRoot.Press(r, "ToolBar1", 0)
                                                                 End Sub
        Dim f As Form
        ' V7 receives through the RECEIVE screen of the BMS menu; other chains use the main-menu
        ' button Button2 through the launcher.
        If chain = V7 Then
            Dim scr As New IT2ScreenCtl.clsScreenCtl(Info(V7).DBECTL, V7, USR)
            scr.initScreen(Path.Combine(Info(V7).DIR_CHAIN_XML, "DISP_FrmMenuV7.xml"))
            f = IT2BmsMenu.BmsMenu.CreateScreen("RECEIVE", Info(V7), scr)
        Else
            f = New ITXP.ClsITX000(LauncherTests.Launcher(root)).CreateFromButton("quateRenGM", "Button2", Info(V6))
        End If
        f.Show()
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Dispose()
        ' The server must have handed the file over, so it is gone from the outbox.
        Assert.False(IO.File.Exists(file))
        ans.Said.Clear()
        Return shown
    End Function

    <Fact>
    Public Sub V6ReceivedPaymentsListMatchTheirInvoicesAndAreWrittenOut()
        ' T1 (4500 and 450, the 10th) and T2 (3000 and 300, the 12th) are imported, then confirmed
        ' and sent, before any payment arrives.
        ImportV6(Sale("T1", 4500, 450, 10), Sale("T2", 3000, 300, 12))
        FixV6()
        StartServer()
        Dim s As New FrmInvoiceDataSend(Info(V6))
        s.Show()
        Ctl(Of Button)(s, "btnSend").PerformClick()
        s.Close()
        Dim month As Date = New Date(Now.Year, Now.Month, 1).AddMonths(-1)
        ' start and last cover the whole of last month, the period the confirmed invoices belong
        ' to.
        Dim start As String = month.ToString("yyyyMMdd"), last As String = month.AddMonths(1).AddDays(-1).ToString("yyyyMMdd")
        ' 2伝票と、支払金額の誤った1行と、符号 - の1伝票
        Assert.Equal("3|3|1|3行目:支払金額に数値以外が入力されました", ReceivePayments(V6, Pay("T1", month.AddDays(9), "4500", 450, start, last, "00"), Pay("T2", month.AddDays(11), "2800", 280, start, last, "04"), Pay("T3", month.AddDays(12), "X", 0, start, last, "00"), Pay("T4", month.AddDays(12), "-200", -20, start, last, "00")))
        '支払一覧：受信日の店舗ごとの行と合計。詳細の支払明細も符号 - を差し引く
        Dim l As New FrmPaymentList(Info(V6)), detail As String = ""
        l.Show()
        Ctl(Of Button)(l, "btnSearch").PerformClick()
        ' The list shows S01 with 3 slips: 4500 + 2800 - 200 = 7100, and 450 + 280 - 20 = 710.
        ' T3's refused line is left out. The totals repeat the single store.
        Assert.Equal("S01 3 7100 710 | 3 7100 710 7100", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(l, n).Text)) & " | " & String.Join(" ", {"txtTotal1", "txtTotal2", "txtTotal3", "txtTotal5"}.Select(Function(n) Ctl(Of TextBox)(l, n).Text)))
        ans.Steps("FrmPaymentDetails") = Sub(p)
                                             detail = Ctl(Of TextBox)(p, "txtColB3").Text & " " & Ctl(Of TextBox)(p, "txtColD3").Text & " " & Ctl(Of TextBox)(p, "txtTotal1").Text
                                             p.Close()
                                         End Sub
        Ctl(Of Button)(l, "btnColA1").PerformClick()
        l.Close()
        ' Row 3 of the details is T4 at -200, and the details total is also 7100.
        Assert.Equal("T4 -200 7100", detail)
        '請求支払差異一覧：支払法人ごとの支払・請求
        Dim d As New FrmInvoicePaymentDiffList(Info(V6))
        d.Show()
        Assert.True(Ctl(Of Label)(d, "lblStart").Visible) '対象期間の見出し
        Ctl(Of Button)(d, "btnSearch").PerformClick()
        ' P01 was paid 7100 against invoices of 4500 + 3000 = 7500.
        Assert.Equal("P01 7100 7500", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1"}.Select(Function(n) Ctl(Of TextBox)(d, n).Text)))
        d.Close()
        '支払リスト：一致と差異と支払のみ
        Assert.Equal({"T1:0", "T2:1", "T4:3"}, MatchList(New frmPrintOutPayment(Info(V6))))
        '支払データファイル出力：照合結果は受信した支払のもの。符号 - の金額は - を付けて
        Dim out() As String = IO.File.ReadAllLines(Output(New FrmPaymentDataOutput(Info(V6)), "pay6r.csv"), sjis)
        ' The exported result codes are those received: T2 keeps 04 even though the match list
        ' gives it status 1.
        Assert.Contains("P01,S01,T1," & month.AddDays(9).ToString("yyyyMMdd") & ",4500,450,01," & start & "," & last & ",00", out)
        Assert.Contains("P01,S01,T4," & month.AddDays(12).ToString("yyyyMMdd") & ",-200,-20,01," & start & "," & last & ",00", out)
        Assert.Contains(out, Function(o) o.StartsWith("P01,S01,T2,") AndAlso o.EndsWith(",04"))
    End Sub

    <Fact>
    Public Sub V7ReceivedPaymentsListMatchTheirInvoicesAndAreWrittenOut()
        ' Invoices of 1000 for T1 and 2000 for T2 to match against.
        Claim("INVOICE_LIST", "T1", 1000) : Claim("INVOICE_LIST", "T2", 2000)
        Dim owned As New Date(2026, 11, 10)
        ' 2伝票 (T1 は2行。後の行の値で1行に)と、締め日の無い1行と、符号 - の1伝票・取引番号の無い1行 (手数料など)
        Assert.Equal("5|5|1|4行目:締め日が入力されていません", ReceivePayments(V7, Pay("T1", owned, "900", 90, "20261101", "20261130", "04", "B01", "C01"), Pay("T1", owned, "1000", 100, "20261101", "20261130", "00", "B01", "C01"), Pay("T2", owned, "1800", 180, "20261101", "20261130", "04", "B01", "C01"), Pay("T3", owned, "500", 50, "20261101", "", "00", "B01", "C01"), Pay("T4", owned, "-300", -30, "20261101", "20261130", "00", "B01", "C01"), Pay("", owned, "-500", 0, "20261101", "20261130", "", "B01", "C01")))
        '支払一覧：受信日で検索し、伝票件数・支払金額の計と支払の行、支払合計情報の行
        Dim l As New FrmV7PaymentList(Info(V7))
        l.Show()
        Ctl(Of ComboBox)(l, "cmbRecvDateFrom").SelectedIndex = 1
        Ctl(Of Button)(l, "btnSearch").PerformClick()
        ' 3 slips, 2500 = 1000 + 1800 - 300. T1's 900 line is replaced by the later 1000. The -500
        ' line without a trade number is not a slip row here; it appears in the sum-info list
        ' instead.
        Assert.Equal("3 2500 3", Ctl(Of TextBox)(l, "txtColA").Text & " " & Ctl(Of TextBox)(l, "txtColB").Text & " " & Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMRPayDataList").RowCount)
        Assert.Equal("-500", CStr(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMRPaySumInfoList").Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(c) c.DataField = "Column4").Value))
        ' 支払法人の行 (法人・件数・金額・選択) の「選択」で計上部署ごとの行。支払の一覧は見出しの無い列を持たない
        Dim row = Function(g As String) String.Join("|", Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, g).Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).OrderBy(Function(c) c.DataField).Select(Function(c) c.DisplayText))
        Assert.Equal("P01|3|2500|選択", row("GcMRHojinList"))
        Dim payer As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMRHojinList")
        ' The args target row 0, cell index 3, Btn_Cell4 (the select button). The department list
        ' then shows one row whose department is blank, because Pay leaves that column empty.
        TestRoot.Fire(payer, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, 3, "Btn_Cell4", GrapeCity.Win.MultiRow.CellScope.Row))
        Assert.Equal("|3|2500|選択", row("GcMRKeizyoList"))
        ' No header cell of the payment grid's first header section may have an empty value.
        Assert.DoesNotContain(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(l, "GcMRPayDataList").Template.ColumnHeaders(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell), Function(h) CStr(h.Value) = "")
        l.Close()
        '支払リスト：一致と差異と支払のみ
        Assert.Equal({":3", "T1:0", "T2:1", "T4:3"}, MatchList(New FrmV7PrintOutPayment(Info(V7))))
        '支払データファイル出力：照合結果は受信した支払のもの。符号 - の金額は - を付けて
        Dim out() As String = IO.File.ReadAllLines(Output(New FrmV7PaymentDataOutput(Info(V7)), "pay7r.csv"), sjis)
        ' T1 is exported with the later line's 1000 and 100 and result 00. The fee line is
        ' exported with an empty trade number and result.
        Assert.Contains("P01,S01,T1,20261110,1000,100,01,20261101,20261130,00", out)
        Assert.Contains("P01,S01,,20261110,-500,0,01,20261101,20261130,", out)
    End Sub

    <Fact>
    Public Sub V7InvoiceOptionFileOutputWritesSentSummaries()
        TestRoot.Sql(root, "INSERT INTO INVOICE_OPTION (IO_CHAIN_CD, IO_USER_CD, IO_INDEX, IO_PAYER_CD, IO_END_DATE, IO_REQUESTED_AMOUNT, IO_OPTION_AMOUNT, IO_OPTION_TAX_AMOUNT, IO_TAX_RATE) VALUES ('" & V7 & "', '" & USR & "', 'O1', 'P01', '20261130', 15400, 5400, 432, 8)")
        Dim file As String = Output(New FrmV7InvoiceOptionDataOutput(Info(V7)), "invo.csv")
        Assert.Equal("P01,,,20261130,15400,5400,432,8,", IO.File.ReadAllLines(file, sjis)(1))
    End Sub

    ' 請求鑑データ送信の画面で 1 行目の「送信」を押す
    Private Sub SendFirstInvoiceOption()
        Dim f As New FrmV7InvoiceOptionFixSend(Info(V7))
        f.Show()
        Dim grid = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInvoiceList")
        ' The event args name row 0 and Btn_Cell8's own CellIndex, as a click on that row's send
        ' button would.
        TestRoot.Fire(grid, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, grid.Rows(0).Cells("Btn_Cell8").CellIndex, "Btn_Cell8", GrapeCity.Win.MultiRow.CellScope.Row))
        f.Close()
    End Sub

    <Fact>
    Public Sub V7InvoiceOptionSendWritesTheTaxRatesWithoutDecimals()
        StartServer()
        ' 得意先の空は、受信した伝票の請求では空文字、ファイル入力の請求では NULL (L3)：一つの支払法人・締め日として一行に出る
        ' 税区分の空は、打ち込んだ伝票の請求では空文字 (L2)、受信した伝票・ファイル入力の請求では NULL (L3)：一つの C レコードになる
        For Each r As String In {"'', 'L1', 10000, 1000, '10', 10, '+'", "'', 'L2', 5400, 432, '', 8, '+'", "NULL, 'L3', 1000, 80, NULL, 8, '-'"}
            ' The tax-rate 8 group combines L2 (+5400, +432) and L3 (-1000, -80) into 4400 and
            ' 352. The tax-rate 10 group holds only L1.
            TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_PAYER_CD, IL_END_DATE, IL_TRANS_DATE, IL_BUYER_CD, IL_INDEX, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_TAXTYPE_CD, IL_TAX_RATE, IL_CLAIM_SIGN) VALUES ('" & V7 & "', '" & USR & "', 'P01', '20261130', NOW(), " & r & ")")
        Next
        ' The seller master supplies the claim code, GLN and kana written into the B record and
        ' into INVOICE_OPTION.
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_GLN, SM_CLAIM_KANA) VALUES ('" & V7 & "', '" & USR & "', '" & USR & "', '4512345000017', 'ｲﾝﾃｽﾄ')")
        SendFirstInvoiceOption()
        Assert.Contains("請求鑑データ送信が完了しました", ans.Said)
        ' C レコード：税率は小数桁なし。符号 - の請求 (L3) は差し引く。B レコードの請求金額は C の計
        Dim l() As String = File.ReadAllLines(Directory.GetFiles(Path.Combine(edi, "inbox", "INVO"))(0), sjis)
        Dim c = l.Where(Function(x) x.StartsWith("""C""")).OrderBy(Function(x) x)
        ' Sorting by string puts "C","" before "C","10" because the quote sorts before the digit.
        Assert.Equal({"""C"","""",8,""02"",4400,""+"",352,""+""", """C"",""10"",10,""01"",10000,""+"",1000,""+"""}, c)
        ' The B total is 14400 = 4400 + 10000.
        Assert.EndsWith(",""20261130"",14400,""+""", l.Single(Function(x) x.StartsWith("""B""")))
        ' 請求元コード・GLN・カナは利用会社マスタメンテで登録した自社のもの (ファイルの B レコードと INVOICE_OPTION)
        Assert.Matches(",""INVTEST"",""4512345000017"",""[^""]*"",""ｲﾝﾃｽﾄ"",", l.Single(Function(x) x.StartsWith("""B""")))
        Assert.Equal("INVTEST 4512345000017 ｲﾝﾃｽﾄ", Scalar(root, "SELECT CONCAT_WS(' ', IO_CLAIM_CD, IO_CLAIM_GLN, IO_CLAIM_KANA) FROM INVOICE_OPTION WHERE IO_USER_CD = '" & USR & "'"))
    End Sub

    <Fact>
    Public Sub V6InvoiceFixCancelRestoresCreditSales()
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 5400, 432, 20))
        FixV6()
        Dim f As New FrmInvoiceFixCancel(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' ToolBar3 button 0 cancels the confirmation found by btnSearch.
        TestRoot.Press(f, "ToolBar3", 0)
        f.Close()
        Assert.Contains("確定解除が完了しました", ans.Said)
        ' Cancelling removes both invoices and makes both credit sales unconfirmed again.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "'"))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_CLAIMFIXED_DATE IS NULL"))
    End Sub

    <Fact>
    Public Sub V6InvoiceListPrintShowsThePlannedCreditSales()
        ' T2 is given store S02, so the printed list must cover more than one store.
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 5400, 432, 20, "S02"))
        Dim f As New frmPrintOutInvoice(Info(V6))
        f.Show()
        CatchPreview()
        TestRoot.Press(f, "ctlToolBar", 1)
        f.Close()
        Assert.Equal({"S01 T1 10000 1000", "S02 T2 5400 432"}, printed.Select("", "CL_TRADE_NUMBER").Select(Function(r) String.Join(" ", {r("CL_SHIPLOC_CD"), r("CL_TRADE_NUMBER"), r("CL_CLAIM_PRICE"), r("CL_TOTAL_TAX")})).ToArray)
    End Sub

    <Fact>
    Public Sub V6InvoicePaymentDiffListPairsClaimsAndPaymentsByPayer()
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        ' One invoice of 1000 and one payment of 900, both ending last month.
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_CLAIM_PRICE, IL_START_DATE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'D1', 'P01', 1000, '" & last.ToString("yyyyMM01") & "', '" & last.ToString("yyyyMMdd") & "')")
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 900, '" & last.ToString("yyyyMMdd") & "')")
        Dim f As New FrmInvoicePaymentDiffList(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' The payment 900 shows in D and the invoice 1000 in E.
        Assert.Equal("P01 900 1000 2", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceFileInputAddsNonEdiCreditSales()
        ' ほかの利用者・チェーンの行 (負の金額のまま) は、どちらの取込も変えない
        TestRoot.Sql(root, "INSERT INTO CREDITSALE_LIST (CL_CHAIN_CD, CL_USER_CD, CL_INDEX, CL_TRADE_NUMBER, CL_CLAIM_SIGN, CL_CLAIM_PRICE) VALUES ('" & V6 & "', '" & USR & "2', 'O1', 'N9', '+', -100), ('" & V7 & "', '" & USR & "', 'O2', 'N9', '+', -100)")
        ' 同じ取引番号の2行目はその行を後の値で更新し、更新に数える
        Assert.Equal("1 1 1 1 0 2", Counts(Import(New FrmInvoiceFixDataInput(Info(V6)), "P01,本部,S02,二号店,N1,20261110,7500,600,08,8", "P01,本部,S02,二号店,N1,20261110,8000,640,08,8")))
        ' N1 holds the later line's values with sign +. CL_INDEX IS NOT NULL limits the check to
        ' rows that have an index.
        Assert.Equal("8000|640|1|+", Scalar(root, "SELECT CONCAT(CAST(CL_CLAIM_PRICE AS SIGNED), '|', CL_TOTAL_TAX, '|', CL_ONLINE_TYPE, '|', CL_CLAIM_SIGN) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_TRADE_NUMBER = 'N1' AND CL_INDEX IS NOT NULL"))
        ' 訂正ファイル (INVC) の N1 の2行 (-600, -700) は後の -700 を符号 - と 700 で持つ。売掛データの無い取引番号の行は誤りの行で、売掛データを作らない
        Dim f As New FrmInvoiceFixDataInput(Info(V6))
        f.Show()
        ' The correction type is chosen before Import shows nothing, so Import leaves it as set.
        Ctl(Of RadioButton)(f, "rdoEDICorrect").Checked = True
        ' Both N1 lines update the one N1 row. T699999999 has no credit sale and is the error.
        ' Three lines were read.
        Assert.Equal("0 0 2 2 1 3", Counts(Import(f, "N1,-600,-60,08,8", "N1,-700,-70,08,8", "T699999999,500,50,08,10")))
        ' Only this user's V6 row changes. The other user's row and the V7 row keep + and -100,
        ' and their NULL tax shows as empty through COALESCE.
        Assert.Equal("V6 INVTEST - 700 70|V6 INVTEST2 + -100 |V7 INVTEST + -100 ", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(IF(CL_CHAIN_CD = '" & V6 & "', 'V6', 'V7'), ' ', CL_USER_CD, ' ', CL_CLAIM_SIGN, ' ', CAST(CL_CLAIM_PRICE AS SIGNED), ' ', COALESCE(CAST(CL_TOTAL_TAX AS SIGNED), '')) ORDER BY CL_CHAIN_CD, CL_USER_CD SEPARATOR '|') FROM CREDITSALE_LIST WHERE CL_USER_CD LIKE '" & USR & "%'"))
    End Sub

    <Fact>
    Public Sub V6InvoiceListShowsUnfixedCreditSalesPerStoreAndPrintsThem()
        ' T1 and T2 go to store S01, and T3 to S02.
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 5400, 432, 20), Sale("T3", 3000, 300, 21, "S02"))
        Dim f As New FrmInvoiceList(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' S01 holds 2 slips: 10000 + 5400 = 15400, and 1000 + 432 = 1432.
        Assert.Equal("S01 2 15400 1432", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        ' 店舗 S02 の「印刷」を外す：S02 の行は印刷せず、印刷日 (印刷できたとき startPrintOut が呼ぶ PrintUpDate) も付けない
        Dim tick As CheckBox = Ctl(Of CheckBox)(f, "chkColI2")
        ' The key event is raised before the tick is cleared, the same pattern as the other tick
        ' and amount edits in these tests.
        TestRoot.Fire(tick, "OnKeyDown", New KeyEventArgs(Keys.Space))
        tick.Checked = False
        CatchPreview()
        TestRoot.Press(f, "ToolBar2", 0)
        Assert.Equal({"S01 T1 10000", "S01 T2 5400"}, printed.Select("", "CL_TRADE_NUMBER").Select(Function(r) String.Join(" ", {r("CL_SHIPLOC_CD"), r("CL_TRADE_NUMBER"), r("CL_CLAIM_PRICE")})).ToArray)
        ' The preview step closes without printing, so this test runs the print-date chain itself.
        ' AndAlso stops at the first False, and p.ERR_MSG explains the failure.
        Dim p As New SelsaRex.clsPrintOutProc(Info(V6))
        Assert.True(p.initPrint("INVOICE_PLAN_DETAILS") AndAlso f.makeListDataSet(p) AndAlso p.PrintUpDate(), p.ERR_MSG)
        f.Close()
        ' Only the printed S01 rows T1 and T2 get a print date.
        Assert.Equal("T1,T2", Scalar(root, "SELECT GROUP_CONCAT(CL_TRADE_NUMBER ORDER BY CL_TRADE_NUMBER) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_PRINT_CLAIM_DETAILS_LIST_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub V6ImportedCreditSaleOpensInTheCorrectionAndSaves()
        ImportV6(Sale("T1", 10000, 1000, 5))
        Dim f As New FrmInvoiceList(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim shown As String = ""
        ' 詳細で開く訂正画面：金額を打ち直して保存 (符号と金額に分け、税 (区分02・10%) を計算し直す)
        ans.Steps("FrmInvoiceCorrect") = Sub(c)
                                             ' The correction screen opens on T1, showing 10000.
                                             ' The test then types -8000 and saves with ToolBar4
                                             ' button 0.
                                             Dim amount As TextBox = Ctl(Of TextBox)(c, "txtColF1")
                                             shown = Ctl(Of TextBox)(c, "txtColB1").Text & " " & CDec(amount.Text).ToString("0")
                                             TestRoot.Fire(amount, "OnKeyDown", New KeyEventArgs(Keys.D8))
                                             amount.Text = "-8000"
                                             TestRoot.Press(c, "ToolBar4", 0)
                                             c.Close()
                                         End Sub
        Ctl(Of Button)(f, "btnColA1").PerformClick()
        f.Close()
        Assert.Equal("T1 10000", shown)
        ' Exactly these two messages must be said, in this order.
        Assert.Equal({"保存してもよろしいですか？", "保存が完了しました"}, ans.Said.ToArray)
        ' -8000 is stored as sign - with 8000, and the tax is recomputed to 800, 10% of 8000.
        Assert.Equal("8000|-|800", Scalar(root, "SELECT CONCAT(CAST(CL_CLAIM_PRICE AS SIGNED), '|', CL_CLAIM_SIGN, '|', CAST(CL_TOTAL_TAX AS SIGNED)) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'"))
    End Sub

    <Fact>
    Public Sub V6MinusAndUntickedClaimsCountAsCorrectedThroughListFixAndOutput()
        ' 取込の -3000 は符号 - と 3000。訂正で T1 を -2500 に、T2 の「請求」を外す
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 5400, 432, 20), Sale("T3", -3000, -300, 21))
        ' The imported -3000 is stored as sign - with positive amount and tax.
        Assert.Equal("-|3000|300", Scalar(root, "SELECT CONCAT(CL_CLAIM_SIGN, '|', CAST(CL_CLAIM_PRICE AS SIGNED), '|', CAST(CL_TOTAL_TAX AS SIGNED)) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_TRADE_NUMBER = 'T3'"))
        Dim f As New FrmInvoiceList(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' 訂正画面の合計欄は符号を付けた金額・税額の計 (打ち直した金額で計り直す)
        Dim totals As String = ""
        ans.Steps("FrmInvoiceCorrect") = Sub(c)
                                             Dim amount As TextBox = Ctl(Of TextBox)(c, "txtColF1"), tick As CheckBox = Ctl(Of CheckBox)(c, "chkColA2")
                                             Dim sums As Func(Of String) = Function() Ctl(Of TextBox)(c, "txtTotal1").Text & " " & Ctl(Of TextBox)(c, "txtTotal2").Text
                                             ' Before the edit: 10000 + 5400 - 3000 = 12400 and
                                             ' 1000 + 432 - 300 = 1132. After T1 is retyped as
                                             ' -2500: -2500 + 5400 - 3000 = -100, while the tax
                                             ' stays 1132.
                                             totals = sums()
                                             TestRoot.Fire(amount, "OnKeyDown", New KeyEventArgs(Keys.D2))
                                             amount.Text = "-2500"
                                             totals &= "|" & sums()
                                             TestRoot.Fire(tick, "OnKeyDown", New KeyEventArgs(Keys.Space))
                                             tick.Checked = False
                                             TestRoot.Press(c, "ToolBar4", 0)
                                             c.Close()
                                         End Sub
        Ctl(Of Button)(f, "btnColA1").PerformClick()
        Assert.Equal("12400 1132|-100 1132", totals)
        Dim row As Func(Of Form, String) = Function(g) String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(g, n).Text))
        ' With T2 unticked and saved: -2500 - 3000 = -5500, and -250 - 300 = -550, T1's tax having
        ' been recomputed at 10%.
        Assert.Equal("S01 2 -5500 -550", row(f))
        ' 請求予定明細リストも「請求」を外した T2 を載せない
        CatchPreview()
        TestRoot.Press(f, "ToolBar2", 0)
        ' The printed list shows the signed amounts of the two ticked lines.
        Assert.Equal("T1 -2500|T3 -3000", String.Join("|", printed.Select("", "CL_TRADE_NUMBER").Select(Function(r) r("CL_TRADE_NUMBER") & " " & r("CL_CLAIM_PRICE"))))
        ' 印刷日 (印刷できたとき startPrintOut が呼ぶ PrintUpDate) も載せた T1・T3 だけに付く
        Dim p As New SelsaRex.clsPrintOutProc(Info(V6))
        Assert.True(p.initPrint("INVOICE_PLAN_DETAILS") AndAlso f.makeListDataSet(p) AndAlso p.PrintUpDate(), p.ERR_MSG)
        Assert.Equal("T1,T3", Scalar(root, "SELECT GROUP_CONCAT(CL_TRADE_NUMBER ORDER BY CL_TRADE_NUMBER) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_PRINT_CLAIM_DETAILS_LIST_DATE IS NOT NULL"))
        f.Close()
        FixV6()
        ' Only the ticked T1 and T3 are confirmed, each as sign - with a positive amount.
        Assert.Equal("T1 - 2500|T3 - 3000", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(IL_TRADE_NUMBER, ' ', IL_CLAIM_SIGN, ' ', CAST(IL_CLAIM_PRICE AS SIGNED)) ORDER BY IL_TRADE_NUMBER SEPARATOR '|') FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "'"))
        ' The unticked T2 stays an unconfirmed credit sale.
        Assert.Equal("T2", Scalar(root, "SELECT GROUP_CONCAT(CL_TRADE_NUMBER) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_CLAIMFIXED_DATE IS NULL"))
        ' 確定解除・差異一覧の支払法人の計も差し引く。請求ファイル出力は符号付きの金額
        Dim c2 As New FrmInvoiceFixCancel(Info(V6))
        c2.Show()
        Ctl(Of Button)(c2, "btnSearch").PerformClick()
        Assert.Equal("S01 2 -5500 -550", row(c2))
        c2.Close()
        Dim d As New FrmInvoicePaymentDiffList(Info(V6))
        d.Show()
        Ctl(Of Button)(d, "btnSearch").PerformClick()
        Assert.Equal("-5500", Ctl(Of TextBox)(d, "txtColE1").Text)
        d.Close()
        Dim file As String = Output(New FrmInvoiceDataOutput(Info(V6)), "inv6m.csv")
        ' T1 is posted on the 5th of last month (AddDays(4)), and the export writes its amount and
        ' tax with a minus.
        Assert.Contains(",T1," & New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(4).ToString("yyyyMMdd") & ",-2500,-250,", IO.File.ReadAllText(file, sjis))
        ' 固定長では符号を先頭に 0 で埋める
        Dim fix As New FrmInvoiceDataOutput(Info(V6))
        fix.Show()
        Ctl(Of RadioButton)(fix, "rdoFix").Checked = True
        ' In the fixed-length file the sign is followed by nine zero-padded digits: -2500 becomes
        ' -000002500.
        Assert.Contains("-000002500-000000250", IO.File.ReadAllText(Output(fix, "inv6m.txt"), sjis))
    End Sub

    <Fact>
    Public Sub V6InvoicePaymentDiffDetailsMarksEachSlip()
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        ' 金額の - は符号 - と金額に
        For Each t As String() In {New String() {"T1", "-1000", "-1000"}, New String() {"T2", "2000", "1800"}, New String() {"T3", "-3000", ""}, New String() {"T4", "", "-4000"}}
            ' The SQL turns each signed number into a sign and ABS. An empty column skips that
            ' insert, which gives the invoice-only T3 and the payment-only T4.
            If t(1) <> "" Then TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_SIGN, IL_CLAIM_PRICE, IL_START_DATE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', '" & t(0) & "', IF(" & t(1) & " < 0, '-', '+'), ABS(" & t(1) & "), '" & last.ToString("yyyyMM01") & "', '" & last.ToString("yyyyMMdd") & "')")
            If t(2) <> "" Then TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_TRADE_NUMBER, PL_PAYMENT_SIGN, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', '" & t(0) & "', IF(" & t(2) & " < 0, '-', '+'), ABS(" & t(2) & "), '" & last.ToString("yyyyMMdd") & "')")
        Next
        Dim f As New FrmInvoicePaymentDiffDetails(Info(V6), "P01", "P01", last.ToString("yyyyMM01"), last.ToString("yyyyMMdd"))
        f.Show()
        Assert.Empty(ans.Said)
        ' Columns B, F, G and L of each row give trade number, signed invoice, signed payment and
        ' status.
        Assert.Equal("T1:-1000:-1000:一致 T2:2000:1800:差異有り T3:-3000::支払未着 T4::-4000:未請求支払", String.Join(" ", Enumerable.Range(1, 4).Select(Function(i) String.Join(":", {"B", "F", "G", "L"}.Select(Function(c) Ctl(Of TextBox)(f, "txtCol" & c & i).Text)))))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceAndPaymentFileOutputWriteTheirRows()
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_SHIPLOC_CD, IL_TRADE_NUMBER, IL_TRANS_OWNERSHIP_DATE, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'L1', 'P01', 'S01', 'T8', '20261120', 2000, 200, '20261130')")
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_TRADE_NUMBER, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 'T8', 1800, '20261130')")
        Dim inv As String = Output(New FrmInvoiceDataOutput(Info(V6)), "inv6.csv")
        Dim pay As String = Output(New FrmPaymentDataOutput(Info(V6)), "pay6.csv")
        ' Each export must say exactly one message.
        Assert.True(ans.Said.Count = 2, String.Join("|", ans.Said))
        Assert.Contains("T8", IO.File.ReadAllText(inv, sjis))
        Assert.Contains("P01,,T8,,1800", IO.File.ReadAllText(pay, sjis))
        ' 固定長で書いた請求データは、請求ファイル入力の固定長で新規 (INVN) として入り、金額を直したものは訂正 (INVC) として入る
        Dim fix As New FrmInvoiceDataOutput(Info(V6))
        fix.Show()
        Ctl(Of RadioButton)(fix, "rdoFix").Checked = True
        ' The invoice is exported again in fixed-length form, and its lines are re-imported below.
        Dim lines() As String = IO.File.ReadAllLines(Output(fix, "inv6.txt"), sjis)
        For Each correct As Boolean In {False, True}
            Dim f As New FrmInvoiceFixDataInput(Info(V6))
            f.Show()
            Ctl(Of RadioButton)(f, If(correct, "rdoEDICorrect", "rdoNonEDINew")).Checked = True
            Ctl(Of RadioButton)(f, "RdoFix").Checked = True
            ' The first pass imports the lines as new. The second replaces the ten-digit amount
            ' field holding 2000 with 1500 and imports it as a correction of that row.
            Assert.Equal(If(correct, "0 0 1 1 0 1", "1 1 0 0 0 1"), Counts(Import(f, lines.Select(Function(x) If(correct, x.Replace("0000002000", "0000001500"), x)).ToArray)))
        Next
        ' The credit sale created by the first pass now holds 1500, while the tax stays 200.
        Assert.Equal("P01 S01 T8 20261120 1500 200", Scalar(root, "SELECT CONCAT_WS(' ', CL_PAYER_CD, CL_SHIPLOC_CD, CL_TRADE_NUMBER, DATE_FORMAT(CL_TRANS_OWNERSHIP_DATE, '%Y%m%d'), CAST(CL_CLAIM_PRICE AS SIGNED), CAST(CL_TOTAL_TAX AS SIGNED)) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'"))
    End Sub

    <Fact>
    Public Sub V6PaymentDetailsShowsTheStoresPayments()
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_SHIPLOC_CD, PL_TRADE_NUMBER, PL_PAYMENT_PRICE, PL_END_DATE, PL_ADD_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 'S01', 'T7', 1800, '20261130', '2026-12-01 10:00:00')")
        ' strRcvDate is given in the same moment as PL_ADD_DATE, so the details find the inserted
        ' payment.
        Dim f As New FrmPaymentDetails(Info(V6), "P01", "S01", "20261101", "20261130") With {.strRcvDate = "2026/12/01 10:00:00"}
        f.Show()
        Assert.Empty(ans.Said)
        Assert.Equal("T7 1800", Ctl(Of TextBox)(f, "txtColB1").Text & " " & Ctl(Of TextBox)(f, "txtTotal1").Text)
        f.Close()
    End Sub

    ' EDI外編集の一覧の行 row・列 col のセルを選び、編集して text を打つ (確定はセルを離れるか保存のとき)
    Private Sub TypeIn(ByVal g As DataGridView, ByVal row As Integer, ByVal col As String, ByVal text As String)
        g.CurrentCell = g.Rows(row).Cells(col)
        g.BeginEdit(True)
        ' BeginEdit(True) selects the cell's text, and the typed text replaces it.
        g.EditingControl.Text = text
        ' Marking the cell dirty leaves the value pending until the cell is left or the screen
        ' saves.
        g.NotifyCurrentCellDirty(True)
    End Sub

    <Fact>
    Public Sub V6InvoiceEdiEditAddsASlipListedOnceWithItsValues()
        ImportV6(Sale("T1", 10000, 1000, 5), Sale("T2", 500, 50, 6))
        Dim day As String = New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(19).ToString("yyyy/MM/dd")
        Dim f As New FrmInvoiceList(Info(V6))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim shown As String = "", refused As String = ""
        ' 請求訂正の「EDI外編集」で開き、新しい行 (*) に 1 伝票を打ち込み (セルを選んで編集して次のセルへ。計上日は一度消して打ち直す)、もう一度 * の行を選んで行を離れ、保存
        ans.Steps("FrmInvoiceCorrect") = Sub(c)
                                             ans.Steps("FrmInvoiceEDIEdit") = Sub(e)
                                                                                  Dim g As DataGridView = Ctl(Of DataGridView)(e, "grdEdit")
                                                                                  ' shown begins with the lblKey text and the count of
                                                                                  ' saved rows, excluding the new-row placeholder.
                                                                                  shown = Ctl(Of Label)(e, "lblKey").Text & g.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow)
                                                                                  Try
                                                                                      g.CurrentCell = g.Rows(g.NewRowIndex).Cells("CL_CLAIM_PRICE")
                                                                                      Dim at As Integer = g.CurrentCell.RowIndex
                                                                                      ' Typing order: amount, tax type, rate, tax, trade
                                                                                      ' number, date, then the date cleared and typed
                                                                                      ' again. Before each non-empty trade-number or date
                                                                                      ' value, a save is pressed and must be refused.
                                                                                      For Each cv As String() In {New String() {"CL_CLAIM_PRICE", "7000"}, New String() {"CL_TAXTYPE_CD", "02"}, New String() {"CL_TAX_RATE", "10"}, New String() {"CL_TOTAL_TAX", "700"}, New String() {"CL_TRADE_NUMBER", "N9"}, New String() {"CL_TRANS_OWNERSHIP_DATE", day}, New String() {"CL_TRANS_OWNERSHIP_DATE", ""}, New String() {"CL_TRANS_OWNERSHIP_DATE", day}}
                                                                                          ' 取引番号・計上日の無いうち (消した計上日も) の保存は、欠けた項目を名指しして断る
                                                                                          If cv(0).StartsWith("CL_TR") AndAlso cv(1) <> "" Then TestRoot.Press(e, "ToolBar1", 0) : refused &= ans.Said.Last & "|"
                                                                                          TypeIn(g, at, cv(0), cv(1))
                                                                                      Next
                                                                                      ' Moving to the new row again leaves the N9 row, and
                                                                                      ' that empty new row is not saved.
                                                                                      g.CurrentCell = g.Rows(g.NewRowIndex).Cells("CL_TRADE_NUMBER")   ' 空のまま残す行は保存しない
                                                                                      ' RowCount includes the new-row placeholder, and at
                                                                                      ' is still N9's row.
                                                                                      shown &= " " & g.RowCount & " " & g.Rows(at).Cells("CL_TRADE_NUMBER").Value
                                                                                      g.Rows.Cast(Of DataGridViewRow).First(Function(r) "T1".Equals(r.Cells("CL_TRADE_NUMBER").Value)).Selected = True
                                                                                      ' T1 is selected and deleted before saving.
                                                                                      TestRoot.Press(e, "ToolBar1", 1)   ' T1 の行を選んで行削除
                                                                                      TestRoot.Press(e, "ToolBar1", 0)
                                                                                      ' 保存済みの T2 (1 行目) の計上日に日付にならない文字を上書きして保存しても断り、正しい日付への変更は保存する
                                                                                      TypeIn(g, 0, "CL_TRANS_OWNERSHIP_DATE", "2026/13/45")
                                                                                      TestRoot.Press(e, "ToolBar1", 0) : refused &= ans.Said.Last & "|"
                                                                                      ' day.Substring(0, 8) keeps "yyyy/MM/", so the valid
                                                                                      ' date is the 7th of the same month.
                                                                                      TypeIn(g, 0, "CL_TRANS_OWNERSHIP_DATE", day.Substring(0, 8) & "07")
                                                                                      TestRoot.Press(e, "ToolBar1", 0)
                                                                                      ' 保存済みの T2 (1 行目) の取引番号・計上日を消して、その行のまま保存しても断る
                                                                                      For Each col As String In {"CL_TRADE_NUMBER", "CL_TRANS_OWNERSHIP_DATE"}
                                                                                          ' The formatted value is kept so each cleared field
                                                                                          ' can be restored before the next one is tried.
                                                                                          Dim was As String = g.Rows(0).Cells(col).FormattedValue
                                                                                          TypeIn(g, 0, col, "")
                                                                                          TestRoot.Press(e, "ToolBar1", 0) : refused &= ans.Said.Last & "|"
                                                                                          TypeIn(g, 0, col, was)
                                                                                      Next
                                                                                  Finally
                                                                                      e.Close()
                                                                                  End Try
                                                                              End Sub
                                             TestRoot.Press(c, "ToolBar2", 0)
                                             c.Close()
                                         End Sub
        Ctl(Of Button)(f, "btnColA1").PerformClick()
        ' "P01 S01 2" is the key label and the two saved rows; 5 is the grid's RowCount; N9 is the
        ' new row's trade number.
        Assert.Equal("P01 S01 2 5 N9", shown)
        ' The three refusals on row 3 come from the loop. Row 1 is refused for the invalid date,
        ' then for the cleared trade number and the cleared date.
        Assert.Equal("3行目 取引番号は必須入力です|3行目 計上日は必須入力です|3行目 計上日は必須入力です|1行目 計上日は必須入力です|1行目 取引番号は必須入力です|1行目 計上日は必須入力です|", refused)
        ' 支払法人名・店舗名は請求訂正の支払法人・店舗のもの
        Assert.Equal("N9|+|7000|700|1|1|本部|店S01", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(CL_TRADE_NUMBER, '|', COALESCE(CL_CLAIM_SIGN, ''), '|', CAST(CL_CLAIM_PRICE AS SIGNED), '|', CAST(CL_TOTAL_TAX AS SIGNED), '|', COALESCE(CL_ACCEPT_TYPE, ''), '|', CL_ONLINE_TYPE, '|', COALESCE(CL_PAYER_NAME, ''), '|', COALESCE(CL_SHIPLOC_NAME, ''))) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_TRADE_NUMBER NOT IN ('T1', 'T2')"))
        ' 請求予定一覧に 1 度だけ、その金額で載り、削除した T1 は無い。T2 は断った計上日ではなく、打ち直した日付
        Assert.Equal("N9 20,T2 07", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(CL_TRADE_NUMBER, ' ', DATE_FORMAT(CL_TRANS_OWNERSHIP_DATE, '%d')) ORDER BY CL_TRADE_NUMBER) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'"))
        ' S01 now holds N9 and T2: 7000 + 500 = 7500, and 700 + 50 = 750.
        Assert.Equal("S01 2 7500 750", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        f.Close()
    End Sub

    ' 支払リスト出力の「OBVINO様 支払明細書」(rdoRpt4)：受信した支払の照合結果 04 の行ごとに、利用会社マスタの住所・電話番号、納品先マスタの店舗名、符号を付けた仕入金額と、
    ' 同じ支払法人・請求取引先・期間の照合結果 00 の行の振込金額 (支払内容 3003)・相殺合計 (3002) を載せ、計上日は時刻の無い日付。
    ' 伝票日・納品日 (計上日)・部門コード (計上部署)・店舗コード・伝票番号 (取引番号) を載せ、その順に並べる
    <Fact>
    Public Sub V7ObvinoPaymentListPrintsEachCollatedPaymentWithItsSenderAndStore()
        ' The seller master supplies the address and phone printed on each row. The receiver
        ' master supplies the store names for OB1 and OB2.
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_ADDRESS, SM_CLAIM_TEL, SM_SELLER_CD) VALUES ('" & V7 & "', '" & USR & "', '800000', '仙台市青葉区1-1', '022-333-4444', '100001')")
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_USER_CD = '" & USR & "'; INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_NAME) VALUES ('" & V7 & "', '" & USR & "', 'OB1', '青葉店'), ('" & V7 & "', '" & USR & "', 'OB2', '泉店')")
        ' Three payments with result 04 and two 00 lines: 3003 gives the transfer amount 700, and
        ' 3002 the offset -200.
        Assert.Equal("5|5|0|正常", ReceivePayments(V7, "P01,B01,C01,20,OB1,ｱｵﾊﾞ,T1,20261112,3001,+,1000,100,20261101,20261130,04", "P01,B01,C01,10,OB2,ｲｽﾞﾐ,T2,20261110,3001,-,300,30,20261101,20261130,04",
                                                 "P01,B01,C01,10,OB2,ｲｽﾞﾐ,T3,20261112,3001,+,500,50,20261101,20261130,04",
                                                 "P01,B01,C01,,,,,20261130,3003,+,700,0,20261101,20261130,00", "P01,B01,C01,,,,,20261130,3002,-,200,0,20261101,20261130,00"))
        PreviewPaymentList("rdoRpt4", "OBVINO様 支払明細書が選べない")
        ' Rows are ordered by slip date, delivery date, department, store and slip number. T2 has
        ' the earliest day; T3 and T1 share a day, and T3's department 10 comes before T1's 20.
        ' Each row repeats the 700 transfer and the -200 offset.
        Assert.Equal({"T2|2026/11/10|20261101|20261130|700|-200|仙台市青葉区1-1|022-333-4444|泉店|-300|2026/11/10|2026/11/10|10|OB2|T2",
                      "T3|2026/11/12|20261101|20261130|700|-200|仙台市青葉区1-1|022-333-4444|泉店|500|2026/11/12|2026/11/12|10|OB2|T3",
                      "T1|2026/11/12|20261101|20261130|700|-200|仙台市青葉区1-1|022-333-4444|青葉店|1000|2026/11/12|2026/11/12|20|OB1|T1"},
                     printed.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r("PL_TRADE_NUMBER"), CDate(r("PL_TRANS_OWNERSHIP_DATE")).ToString("yyyy/MM/dd"), r("PK001_TWL_PAY_BEGI_DATE"), r("PK001_TWL_PAY_END_DATE"), r("PK001_TWL_TRANSFER_AMT"), r("PK001_TWL_SOUSAI_SUM"), r("PK001_TWD1_ADDRESS"), r("PK001_TWD1_TEL"), r("PK001_TWD1_TENPO_NAME"), r("PK001_TWD1_SIIRE_AMT"),
                                                                           String.Format("{0:yyyy/MM/dd}|{1:yyyy/MM/dd}", r("PK001_TWD1_DEN_DATE"), r("PK001_TWD1_DELI_DATE")), r("PK001_TWD1_BUMON_CD"), r("PK001_TWD1_TENPO_CD"), r("PK001_TWD1_DEN_NO"))).ToArray)
        ' The posting date has no time of day.
        Assert.Equal(TimeSpan.Zero, CDate(printed.Rows(0)("PL_TRANS_OWNERSHIP_DATE")).TimeOfDay)
    End Sub

    ' 支払リスト出力の「TALNEZA様 支払明細書」(rdoRpt5)：照合結果 04 の支払ごとに 1 行、同じ支払法人・期間の振込金額・相殺合計と、伝票日・納品日 (計上日、時刻なし)・部門コード・店舗コード・伝票番号を載せ、その順に並べる
    <Fact>
    Public Sub V7TalnezaPaymentListPrintsEachCollatedPaymentInSlipOrder()
        ' Unlike the previous test, no seller or receiver master rows are inserted.
        Assert.Equal("4|4|0|正常", ReceivePayments(V7, "P01,B01,C01,20,TZ1,ｱｵﾊﾞ,T1,20261112,3001,+,1000,100,20261101,20261130,04", "P01,B01,C01,10,TZ2,ｲｽﾞﾐ,T2,20261110,3001,-,300,30,20261101,20261130,04",
                                                 "P01,B01,C01,,,,,20261130,3003,+,700,0,20261101,20261130,00", "P01,B01,C01,,,,,20261130,3002,-,200,0,20261101,20261130,00"))
        PreviewPaymentList("rdoRpt5", "TALNEZA様 支払明細書が選べない")
        ' T2's earlier day puts it before T1, and its minus sign shows as -300.
        Assert.Equal({"T2|700|-200|-300|2026/11/10|2026/11/10|10|TZ2|T2", "T1|700|-200|1000|2026/11/12|2026/11/12|20|TZ1|T1"},
                     printed.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", {"PL_TRADE_NUMBER", "PK001_TWL_TRANSFER_AMT", "PK001_TWL_SOUSAI_SUM", "PK001_TWD1_SIIRE_AMT", "PK001_TWD1_DEN_DATE", "PK001_TWD1_DELI_DATE", "PK001_TWD1_BUMON_CD", "PK001_TWD1_TENPO_CD", "PK001_TWD1_DEN_NO"}.Select(Function(c) r(c) & ""))).ToArray)
    End Sub

    ' 支払リスト出力で帳票 radio を選んでプレビューする（印刷される表は printed）。その帳票が選べなければ why で失敗
    Private Sub PreviewPaymentList(ByVal radio As String, ByVal why As String)
        Dim f As New FrmV7PrintOutPayment(Info(V7))
        f.Show()
        Dim rdo As RadioButton = Ctl(Of RadioButton)(f, radio)
        ' The report's radio button must be visible, or the test fails with the why message.
        Assert.True(rdo.Visible, why)
        rdo.Checked = True
        CatchPreview()
        TestRoot.Press(f, "ctlToolBar", 1)
        f.Close()
    End Sub

End Class
