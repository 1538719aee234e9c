Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports IT2ShareInfo
Imports MelvoDex
Imports Xunit

''' <summary>請求・支払（002_MelvoDex）：画面を作りボタンの処理を通して、表・送信ファイル・画面の文言を確かめる。
''' MsgBox は answer が既定のボタン（OK / はい）で答え、文言を said に残す。</summary>
Public Class InvoicePaymentTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "INVTEST"
    Private ReadOnly root As String = TestRoot.Lay("invoice")
    Private ReadOnly edi As String = Path.Combine(root, "edi")
    Private ReadOnly said As New List(Of String)
    Private WithEvents answer As New Timer With {.Interval = 50, .Enabled = True}
    Private server As Process
    Private printed As DataTable
    Private ReadOnly monthEnd As Date = New Date(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)

    Public Sub New()
        For Each t As String In {"INVOICE_SOURCE WHERE IS", "INVOICE_LIST WHERE IL", "PAYMENT_LIST WHERE PL", "INVOICE_OPTION WHERE IO", "CREDITSALE_LIST WHERE CL"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Dispose()
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
    End Sub

    Private Sub answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f.GetType.Name = "PreviewForm" AndAlso f.Visible Then
                printed = CType(f.Controls.OfType(Of DataGridView).First.DataSource, DataTable).Copy
                f.Close()
            End If
            If f.GetType.Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
            said.Add(CStr(f.GetType.GetField("msgbox_text", fl).GetValue(f)))
            CType(f.GetType.GetField("buttons", fl).GetValue(f), Button())(0).PerformClick()
        Next
    End Sub

    ' EDI サーバー代替を空いたポートで起こし、通信設定をそこへ向ける
    Private Sub StartServer()
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start() : Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port : l.Stop()
        Dim build As String = Environment.GetEnvironmentVariable("AE_BUILD_DIR")
        Dim exe As String = If(String.IsNullOrEmpty(build), Path.Combine(TestRoot.Top, "stubs", "EdiServer", "bin", "Debug"), Path.Combine(build, "bin", "EdiServer", "Debug"))
        server = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(exe, "EdiServer.exe") & """ """ & edi & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        server.StandardOutput.ReadLine()
        For Each c As String In {V7, V6}
            Dim f As String = Path.Combine(root, "xml", c, "COMM_SETTING.xml")
            File.WriteAllText(f, File.ReadAllText(f).Replace("<PORT>18900</PORT>", "<PORT>" & port & "</PORT>"))
        Next
    End Sub

    ' 請求元データ 1 伝票（claimAdded: 請求予定にしたもの）
    Private Sub Source(ByVal no As String, ByVal price As Integer, ByVal tax As Integer, ByVal rate As Integer, ByVal claimAdded As Boolean, Optional ByVal chain As String = V7)
        TestRoot.Sql(root, String.Format("INSERT INTO INVOICE_SOURCE (IS_CHAIN_CD, IS_USER_CD, IS_INDEX, IS_SRC_INDEX, IS_SRC_DATA, IS_STATUS, IS_PAYER_CD, IS_PAYER_NAME, IS_SHIPLOC_CD, IS_SHIPLOC_NAME, IS_TRADE_NUMBER, IS_TRANS_OWNERSHIP_DATE, IS_CLAIM_PRICE, IS_TOTAL_TAX, IS_TAXTYPE_CD, IS_TAX_RATE, IS_CLAIM_ADD_DATE) VALUES ('{0}', '{1}', 'X{2}', 'X{2}', '0', 0, 'P01', '本部支払', 'S01', '一号店', '{2}', '{3:yyyy-MM-01}', {4}, {5}, '{6}', {6}, {7})",
            chain, USR, no, Now, price, tax, rate, If(claimAdded, "NOW()", "NULL")))
    End Sub

    ' 請求確定/送信：支払法人と締め日（月末）を選び「確認」
    Private Function FixSendConfirmed() As FrmV7InvoiceFixSend
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>PAYER_CD</KEY1><VALUE>P01</VALUE></DATA><DATA><KEY1>CLAIM_DAY</KEY1><KEY2>P01</KEY2><VALUE>99</VALUE></DATA></GENERAL_XML>")
        Dim f As New FrmV7InvoiceFixSend(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboWhere1").SelectedIndex = 0
        Ctl(Of ComboBox)(f, "cboWhere2").SelectedItem = monthEnd.ToString("yyyyMMdd")
        Ctl(Of Button)(f, "btnConfirm").PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub V7FixSendSendsInvFileAndStampsRows()
        StartServer()
        Source("T0000001", 10000, 1000, 10, True)
        Source("T0000002", 5400, 432, 8, True)
        Source("T0000003", 3000, 300, 10, False)
        Dim f As FrmV7InvoiceFixSend = FixSendConfirmed()
        Assert.Equal("15400", Ctl(Of TextBox)(f, "txtColC").Text)
        Ctl(Of CheckBox)(f, "chkConfirm").Checked = True
        Ctl(Of Button)(f, "btnSend").PerformClick()
        Assert.Contains("送信が完了しました", said)
        Dim sent() As String = Directory.GetFiles(Path.Combine(edi, "inbox", "INV"))
        Assert.Single(sent)
        Assert.Contains("T0000002", File.ReadAllText(sent(0), Text.Encoding.GetEncoding("shift_jis")))
        Dim w As String = " WHERE IS_USER_CD = '" & USR & "' AND IS_SEND_DATE IS NOT NULL AND IS_CLAIM_ADD_DATE IS NULL AND IS_EXTRA_TEXT1 = '" & monthEnd.ToString("yyyyMMdd") & "'"
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM INVOICE_SOURCE" & w))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_PAYER_CD = 'P01' AND IL_END_DATE = '" & monthEnd.ToString("yyyyMMdd") & "'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub V7FixSendRefusesWhatWasSent()
        Source("T0000004", 1000, 100, 10, True)
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_END_DATE) VALUES ('" & V7 & "', '" & USR & "', 'L1', 'P01', '" & monthEnd.ToString("yyyyMMdd") & "')")
        Dim f As FrmV7InvoiceFixSend = FixSendConfirmed()
        Assert.Contains(said, Function(s) s.Contains("既に送信済み"))
        Assert.False(Ctl(Of CheckBox)(f, "chkConfirm").Enabled)
        f.Close()
    End Sub

    ' ファイル出力画面：出力先を入れて「実行」
    Private Function Output(ByVal f As Form, ByVal name As String) As String
        Dim file As String = Path.Combine(root, "wk", name)
        f.Show()
        Ctl(Of TextBox)(f, "txtOutPath").Text = file
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Return file
    End Function

    <Fact>
    Public Sub V7InvoiceFileOutputWritesSentInvoices()
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_END_DATE) VALUES ('" & V7 & "', '" & USR & "', 'L1', 'P01', 'T0000009', 2000, 200, '20261130')")
        Dim file As String = Output(New FrmV7InvoiceDataOutput(New clsShareInfo(root, V7, USR)), "inv.csv")
        Assert.Contains(said, Function(s) s.StartsWith("ファイル出力が完了しました"))
        Assert.Equal("P01,,,,T0000009,,2000,200,,,20261130", IO.File.ReadAllLines(file, Text.Encoding.GetEncoding("shift_jis"))(1))
    End Sub

    <Fact>
    Public Sub V7PaymentFileOutputSaysWhenNothing()
        Output(New FrmV7PaymentDataOutput(New clsShareInfo(root, V7, USR)), "pay.csv")
        Assert.Equal({"該当データはありません"}, said.ToArray)
    End Sub

    <Fact>
    Public Sub V7InvoiceFileInputAddsNonEdiInvoices()
        Dim file As String = Path.Combine(root, "wk", "invn.csv")
        IO.File.WriteAllLines(file, {"P01,本部支払,S02,二号店,N0000001,20261201,8000,640,08,8"}, Text.Encoding.GetEncoding("shift_jis"))
        Dim f As New FrmV7InvoiceDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of RadioButton)(f, "rdoNonEDINew").Checked = True
        Ctl(Of TextBox)(f, "txtInFile").Text = file
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Equal("8000|640|9", Scalar(root, "SELECT CONCAT(CAST(IS_CLAIM_PRICE AS SIGNED), '|', IS_TOTAL_TAX, '|', IS_SRC_DATA) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_TRADE_NUMBER = 'N0000001'"))
    End Sub

    <Fact>
    Public Sub V7CamtFileOutputCopiesReceivedNotice()
        Dim camt As String = Path.Combine(root, "wk", "CamtData")
        Directory.CreateDirectory(camt)
        IO.File.WriteAllText(Path.Combine(camt, "20261201093000123.csv"), "CAMT")
        Dim dst As String = Directory.CreateDirectory(Path.Combine(root, "wk", "out")).FullName
        Dim f As New FrmV7CamtDataOutput(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboRecDate").SelectedIndex = 0
        Ctl(Of TextBox)(f, "txtOutputPath").Text = dst
        Ctl(Of Button)(f, "btnOutPut").PerformClick()
        f.Close()
        Assert.Contains("ファイル出力が完了しました。", said)
        Assert.Equal("CAMT", IO.File.ReadAllText(Path.Combine(dst, "20261201093000123.csv")))
    End Sub

    <Fact>
    Public Sub V7PainSendSendsTransferFile()
        StartServer()
        Dim file As String = Path.Combine(root, "wk", "pain.xml")
        IO.File.WriteAllText(file, "<pain/>")
        Dim f As New FrmV7PainDataSend(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtSendFilePath").Text = file
        Ctl(Of Button)(f, "btnSend").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました。", said)
        Assert.Equal("<pain/>", IO.File.ReadAllText(Directory.GetFiles(Path.Combine(edi, "inbox", "PAI"))(0)))
    End Sub

    ' 請求 (送信済み) と支払の 1 行
    Private Sub Claim(ByVal tbl As String, ByVal no As String, ByVal price As Integer)
        Dim p As String = If(tbl = "INVOICE_LIST", "IL_", "PL_")
        TestRoot.Sql(root, String.Format("INSERT INTO {0} ({1}CHAIN_CD, {1}USER_CD, {1}PAYER_CD, {1}BUYER_CD, {1}CLAIM_CD, {1}END_DATE, {1}SHIPLOC_CD, {1}TRANS_OWNERSHIP_DATE, {1}TRADE_NUMBER, {1}{2}_PRICE{3}) VALUES ('{4}', '{5}', 'P01', 'B01', 'C01', '20261130', 'S01', '2026-11-10', '{6}', {7}{8})",
            tbl, p, If(p = "IL_", "CLAIM", "PAYMENT"), If(p = "IL_", ", IL_TRANS_DATE", ""), V7, USR, no, price, If(p = "IL_", ", NOW()", "")))
    End Sub

    <Fact>
    Public Sub V7PaymentListPrintMatchesLinesIntoFourStatuses()
        Claim("INVOICE_LIST", "T1", 1000) : Claim("PAYMENT_LIST", "T1", 1000)
        Claim("INVOICE_LIST", "T2", 2000) : Claim("PAYMENT_LIST", "T2", 1800)
        Claim("INVOICE_LIST", "T3", 3000) : Claim("PAYMENT_LIST", "T4", 4000)
        Dim f As New FrmV7PrintOutPayment(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of RadioButton)(f, "rdoRpt3").Checked = True
        f.outPint(1)
        f.Close()
        Assert.Equal({"T1:0", "T2:1", "T3:2", "T4:3"}, printed.Select("", "IP_TRADE_NUMBER").Select(Function(r) r("IP_TRADE_NUMBER") & ":" & r("IP_STATUS")).ToArray)
    End Sub

    <Fact>
    Public Sub V7InvoiceListPrintTotalsSentInvoicesAndTaxes()
        For Each t As String() In {New String() {"T1", "10000", "1000"}, New String() {"T2", "5400", "432"}}
            TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_PAYER_CD, IL_END_DATE, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_TRANS_DATE) VALUES ('" & V7 & "', '" & USR & "', 'P01', '20261130', '" & t(0) & "', " & t(1) & ", " & t(2) & ", NOW())")
        Next
        Dim f As New FrmV7PrintOutInvoice(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of RadioButton)(f, "rdoRpt2").Checked = True
        f.outPint(1)
        Dim r As DataRow = printed.Rows(0)
        Assert.Equal("P01 20261130 2 15400 1432", String.Join(" ", {r("IL_PAYER_CD"), r("IL_END_DATE"), r("SLIP_COUNT"), r("IL_CLAIM_PRICE"), r("IL_TOTAL_TAX")}))
        Ctl(Of RadioButton)(f, "rdoRpt1").Checked = True
        f.outPint(1)
        f.Close()
        Assert.Contains("該当データは存在しません", said)
    End Sub

    <Fact>
    Public Sub CutOffPeriodEndsOnTheLastCutOffDay()
        File.WriteAllText(Path.Combine(root, "xml", V6, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>CLAIM_DAY</KEY1><KEY2>P01</KEY2><VALUE>10,99</VALUE></DATA></GENERAL_XML>")
        Dim c As New clsInvoicePaymentCommonFunc(New clsShareInfo(root, V6, USR))
        Dim days As ArrayList = c.getCutOffDay
        Assert.Equal(New Date(2026, 12, 10), c.getCutOffEndDate(days, New Date(2026, 12, 15)))
        Assert.Equal(New Date(2026, 12, 1), c.getCutOffStartDate(days, New Date(2026, 12, 10)))
        Assert.Equal(New Date(2026, 11, 30), c.getCutOffEndDate(days, New Date(2026, 12, 5)))
        Assert.Equal(New Date(2026, 11, 11), c.getCutOffStartDate(days, New Date(2026, 11, 30)))
    End Sub

    ' 請求予定データ作成：ファンクションキーは画面の ProcessCmdKey が受ける
    Private Class ListGeneral
        Inherits frmV7InvoiceListGeneral
        Public Sub New(ByVal info As clsShareInfo)
            MyBase.New(info)
        End Sub
        Public Sub Key(ByVal k As Keys)
            ProcessCmdKey(New Message, k)
        End Sub
    End Class

    <Fact>
    Public Sub V7InvoiceScheduleMarksCheckedLinesForInvoicing()
        Source("T0000001", 10000, 1000, 10, True)
        Source("T0000003", 3000, 300, 10, False)
        Dim f As New ListGeneral(New clsShareInfo(root, V7, USR))
        f.Show()
        f.Key(Keys.F2)
        Assert.Equal(2, Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInvoiceList").RowCount)
        Ctl(Of Button)(f, "btnTotalChek").PerformClick()
        f.Key(Keys.F4)
        f.Close()
        Assert.Empty(said)
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM INVOICE_SOURCE WHERE IS_USER_CD = '" & USR & "' AND IS_CLAIM_ADD_DATE IS NOT NULL"))
    End Sub

    ' V6 売掛データ 1 伝票 (11 月計上)
    Private Sub CreditSale(ByVal no As String, ByVal price As Integer, ByVal tax As Integer, ByVal day As Integer)
        TestRoot.Sql(root, String.Format("INSERT INTO CREDITSALE_LIST (CL_CHAIN_CD, CL_USER_CD, CL_INDEX, CL_PAYER_CD, CL_SHIPLOC_CD, CL_TRADE_NUMBER, CL_TRANS_OWNERSHIP_DATE, CL_CLAIM_PRICE, CL_TOTAL_TAX, CL_ACCEPT_TYPE) VALUES ('{0}', '{1}', 'C{2}', 'P01', 'S01', '{2}', '{3:yyyy-MM-dd}', {4}, {5}, '1')",
            V6, USR, no, New Date(Now.Year, Now.Month, 1).AddMonths(-1).AddDays(day - 1), price, tax))
    End Sub

    Private Sub ToolClick(ByVal f As Form, ByVal bar As String)
        Dim tb As ToolBar = Ctl(Of ToolBar)(f, bar)
        GetType(ToolBar).GetMethod("OnButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(0))})
    End Sub

    <Fact>
    Public Sub V6InvoiceFixTotalsTheLastCutOffPeriodAndRefusesTwice()
        TestRoot.Sql(root, "DELETE FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'")
        CreditSale("T1", 10000, 1000, 5) : CreditSale("T2", 5400, 432, 20)
        Dim f As New FrmInvoiceFix(New clsShareInfo(root, V6, USR))
        f.Show()
        f.SearchButtonClick()
        Assert.Equal("1432", Ctl(Of TextBox)(f, "txtTotal3").Text)
        ToolClick(f, "ToolBar3")
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_START_DATE = '" & last.ToString("yyyyMM01") & "' AND IL_END_DATE = '" & last.ToString("yyyyMMdd") & "'"))
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_CLAIMFIXED_DATE IS NULL"))
        CreditSale("T3", 3000, 300, 25)
        f.SearchButtonClick()
        f.Close()
        Assert.Equal("確定が完了しました", said(1))
        Assert.StartsWith("対象期間内に既に請求確定済みデータが存在します", said(2))
    End Sub

    <Fact>
    Public Sub V6InvoiceSendSendsFixedInvoicesOnceOnly()
        StartServer()
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_SHIPLOC_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_START_DATE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'C1', 'P01', 'S01', 'T1', 1000, 100, '" & last.ToString("yyyyMM01") & "', '" & last.ToString("yyyyMMdd") & "')")
        Dim f As New FrmInvoiceDataSend(New clsShareInfo(root, V6, USR))
        f.Show()
        Assert.True(f.SendProc(False))
        Assert.False(f.SendProc(False))
        f.Close()
        Assert.Contains("送信が完了しました", said)
        Assert.Contains(said, Function(m) m.Contains("既に送信済"))
        Assert.Contains("T1", IO.File.ReadAllText(Directory.GetFiles(Path.Combine(edi, "inbox", "INV"))(0), Text.Encoding.GetEncoding("shift_jis")))
        Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "' AND IL_TRANS_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub V7InvoiceOptionFileOutputWritesSentSummaries()
        TestRoot.Sql(root, "INSERT INTO INVOICE_OPTION (IO_CHAIN_CD, IO_USER_CD, IO_INDEX, IO_PAYER_CD, IO_END_DATE, IO_REQUESTED_AMOUNT, IO_OPTION_AMOUNT, IO_OPTION_TAX_AMOUNT, IO_TAX_RATE) VALUES ('" & V7 & "', '" & USR & "', 'O1', 'P01', '20261130', 15400, 5400, 432, 8)")
        Dim file As String = Output(New FrmV7InvoiceOptionDataOutput(New clsShareInfo(root, V7, USR)), "invo.csv")
        Assert.Equal("P01,,,20261130,15400,5400,432,8,", IO.File.ReadAllLines(file, Text.Encoding.GetEncoding("shift_jis"))(1))
    End Sub

    <Fact>
    Public Sub V6InvoiceFixCancelRestoresCreditSales()
        CreditSale("T1", 10000, 1000, 5) : CreditSale("T2", 5400, 432, 20)
        Dim fix As New FrmInvoiceFix(New clsShareInfo(root, V6, USR))
        fix.Show() : fix.SearchButtonClick() : ToolClick(fix, "ToolBar3") : fix.Close()
        Dim f As New FrmInvoiceFixCancel(New clsShareInfo(root, V6, USR))
        f.Show()
        f.SearchButtonClick()
        ToolClick(f, "ToolBar3")
        f.Close()
        Assert.Contains("確定解除が完了しました", said)
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM INVOICE_LIST WHERE IL_USER_CD = '" & USR & "'"))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_CLAIMFIXED_DATE IS NULL"))
    End Sub

    <Fact>
    Public Sub V6InvoiceListPrintShowsFixedInvoices()
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'X1', 'P01', 'T9', 1000, '20261130')")
        Dim f As New frmPrintOutInvoice(New clsShareInfo(root, V6, USR))
        f.Show()
        f.outPint(1)
        f.Close()
        Assert.True(printed IsNot Nothing, String.Join("|", said))
        Assert.Equal("T9", printed.Rows(0)("IL_TRADE_NUMBER"))
    End Sub

    <Fact>
    Public Sub V6InvoicePaymentDiffListPairsClaimsAndPaymentsByPayer()
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_CLAIM_PRICE, IL_START_DATE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'D1', 'P01', 1000, '" & last.ToString("yyyyMM01") & "', '" & last.ToString("yyyyMMdd") & "')")
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 900, '" & last.ToString("yyyyMMdd") & "')")
        Dim f As New FrmInvoicePaymentDiffList(New clsShareInfo(root, V6, USR))
        f.Show()
        f.SearchButtonClick()
        Assert.Equal("P01 900 1000 2", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceFileInputAddsNonEdiCreditSales()
        Dim file As String = Path.Combine(root, "wk", "invn6.csv")
        IO.File.WriteAllLines(file, {"P01,本部,S02,二号店,N1,20261110,8000,640,08,8"}, Text.Encoding.GetEncoding("shift_jis"))
        Dim f As New FrmInvoiceFixDataInput(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of RadioButton)(f, "rdoNonEDINew").Checked = True
        Ctl(Of TextBox)(f, "txtInFile").Text = file
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.StartsWith("ファイル入力が完了しました", said.Last)
        Assert.Equal("8000|640|1", Scalar(root, "SELECT CONCAT(CAST(CL_CLAIM_PRICE AS SIGNED), '|', CL_TOTAL_TAX, '|', CL_ONLINE_TYPE) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "' AND CL_TRADE_NUMBER = 'N1'"))
    End Sub

    <Fact>
    Public Sub V6InvoiceListShowsUnfixedCreditSalesPerStore()
        CreditSale("T1", 10000, 1000, 5) : CreditSale("T2", 5400, 432, 20)
        Dim f As New FrmInvoiceList(New clsShareInfo(root, V6, USR))
        f.Show()
        f.SearchButtonClick()
        Assert.Equal("S01 2 15400 1432", String.Join(" ", {"txtColB1", "txtColD1", "txtColE1", "txtColF1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceCorrectionShowsTheStoresCreditSales()
        CreditSale("T1", 10000, 1000, 5)
        TestRoot.Sql(root, "UPDATE CREDITSALE_LIST SET CL_CLAIM_SIGN = '-', CL_ONLINE_TYPE = '0', CL_TAXTYPE_CD = '02', CL_TAX_RATE = 10 WHERE CL_USER_CD = '" & USR & "'")
        Dim rows() As DataRow = TestRoot.Sql(root, "SELECT * FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'").Select()
        Dim start As String = New Date(Now.Year, Now.Month, 1).AddMonths(-1).ToString("yyyyMMdd"), last As String = New Date(Now.Year, Now.Month, 1).AddDays(-1).ToString("yyyyMMdd")
        Dim f As New FrmInvoiceCorrect(New clsShareInfo(root, V6, USR), "P01", "S01", start, last, True, rows)
        f.Show()
        Assert.Equal("T1 -10000", Ctl(Of TextBox)(f, "txtColB1").Text & " " & CDec(Ctl(Of TextBox)(f, "txtColF1").Text).ToString("0"))
        ' 金額を打ち直して保存：符号と金額に分け、税 (区分02・10%) を計算し直して書く
        Dim amount As TextBox = Ctl(Of TextBox)(f, "txtColF1")
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(amount, {New KeyEventArgs(Keys.D8)})
        amount.Text = "-8000"
        ToolClick(f, "ToolBar4")
        Assert.Equal({"保存してもよろしいですか？", "保存が完了しました"}, said.ToArray)
        Assert.Equal("8000|-|800", Scalar(root, "SELECT CONCAT(CAST(CL_CLAIM_PRICE AS SIGNED), '|', CL_CLAIM_SIGN, '|', CAST(CL_TOTAL_TAX AS SIGNED)) FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'"))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoicePaymentDiffDetailsMarksEachSlip()
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        For Each t As String() In {New String() {"T1", "1000", "1000"}, New String() {"T2", "2000", "1800"}, New String() {"T3", "3000", ""}, New String() {"T4", "", "4000"}}
            If t(1) <> "" Then TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_START_DATE, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', '" & t(0) & "', " & t(1) & ", '" & last.ToString("yyyyMM01") & "', '" & last.ToString("yyyyMMdd") & "')")
            If t(2) <> "" Then TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_TRADE_NUMBER, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', '" & t(0) & "', " & t(2) & ", '" & last.ToString("yyyyMMdd") & "')")
        Next
        Dim f As New FrmInvoicePaymentDiffDetails(New clsShareInfo(root, V6, USR), "P01", "P01", last.ToString("yyyyMM01"), last.ToString("yyyyMMdd"))
        f.Show()
        Assert.Empty(said)
        Assert.Equal("T1:一致 T2:差異有り T3:支払未着 T4:未請求支払", String.Join(" ", Enumerable.Range(1, 4).Select(Function(i) Ctl(Of TextBox)(f, "txtColB" & i).Text & ":" & Ctl(Of TextBox)(f, "txtColL" & i).Text)))
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceAndPaymentFileOutputWriteTheirRows()
        TestRoot.Sql(root, "INSERT INTO INVOICE_LIST (IL_CHAIN_CD, IL_USER_CD, IL_INDEX, IL_PAYER_CD, IL_TRADE_NUMBER, IL_CLAIM_PRICE, IL_TOTAL_TAX, IL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'L1', 'P01', 'T8', 2000, 200, '20261130')")
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_TRADE_NUMBER, PL_PAYMENT_PRICE, PL_END_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 'T8', 1800, '20261130')")
        Dim inv As String = Output(New FrmInvoiceDataOutput(New clsShareInfo(root, V6, USR)), "inv6.csv")
        Dim pay As String = Output(New FrmPaymentDataOutput(New clsShareInfo(root, V6, USR)), "pay6.csv")
        Assert.True(said.Count = 2, String.Join("|", said))
        Assert.Contains("T8", IO.File.ReadAllText(inv, Text.Encoding.GetEncoding("shift_jis")))
        Assert.Contains("P01,,T8,,1800", IO.File.ReadAllText(pay, Text.Encoding.GetEncoding("shift_jis")))
    End Sub

    <Fact>
    Public Sub V6PaymentDetailsShowsTheStoresPayments()
        TestRoot.Sql(root, "INSERT INTO PAYMENT_LIST (PL_CHAIN_CD, PL_USER_CD, PL_PAYER_CD, PL_SHIPLOC_CD, PL_TRADE_NUMBER, PL_PAYMENT_PRICE, PL_END_DATE, PL_ADD_DATE) VALUES ('" & V6 & "', '" & USR & "', 'P01', 'S01', 'T7', 1800, '20261130', '2026-12-01 10:00:00')")
        Dim f As New FrmPaymentDetails(New clsShareInfo(root, V6, USR), "P01", "S01", "20261101", "20261130") With {.strRcvDate = "2026/12/01 10:00:00"}
        f.Show()
        Assert.Empty(said)
        Assert.Equal("T7", Ctl(Of TextBox)(f, "txtColB1").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub V6InvoiceEdiEditShowsTheSlip()
        CreditSale("T1", 10000, 1000, 5) : CreditSale("T2", 500, 50, 6)
        TestRoot.Sql(root, "UPDATE CREDITSALE_LIST SET CL_ONLINE_TYPE = '1' WHERE CL_USER_CD = '" & USR & "' AND CL_TRADE_NUMBER = 'T1'")
        Dim rows() As DataRow = TestRoot.Sql(root, "SELECT * FROM CREDITSALE_LIST WHERE CL_USER_CD = '" & USR & "'").Select()
        Dim start As Date = New Date(Now.Year, Now.Month, 1).AddMonths(-1)
        Dim f As New FrmInvoiceEDIEdit(New clsShareInfo(root, V6, USR), rows, start.ToString("yyyyMMdd"), start.AddMonths(1).AddDays(-1).ToString("yyyyMMdd"))
        f.Show()
        Dim g As DataGridView = Ctl(Of DataGridView)(f, "grdEdit")
        Assert.Equal("P01 S01 T1 1", Ctl(Of Label)(f, "lblKey").Text & "T1 " & g.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        f.Close()
        Assert.Empty(said)
    End Sub

End Class
