Imports System.IO
Imports System.Text
Imports IT2ShareInfo
Imports JaldaTo
Imports Xunit

''' <summary>出荷（005_JaldaTo）：出荷確定ファイル入出力、出荷確定、出荷送信。MsgBox は Answerer が答え、想定外のエラーの文言があればテストを失敗にする。</summary>
Public Class ShipTests
    Implements IDisposable

    ''' <summary>
    ''' V7 and V6 are the two chain codes the tests seed orders under, and USR is the user code on
    ''' every seeded row. The constructor deletes only rows that carry this user code, so other
    ''' users' rows in the same database stay as they are.
    ''' </summary>
    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "SHPTEST"
    ''' <summary>
    ''' TestRoot.Lay supplies the folder for these tests. The wk, xml, Pellelio and desk paths used
    ''' below all sit under root.
    ''' </summary>
    Private ReadOnly root As String = TestRoot.Lay("ship11")
    ''' <summary>
    ''' Sent reads what the EDI server process left here, under inbox, then the data id, then the
    ''' file name.
    ''' </summary>
    Private ReadOnly edi As String = Path.Combine(root, "edi")
    Private ReadOnly answer As New Answerer
    ''' <summary>
    ''' said is the Answerer's own list of message-box texts in the order they were shown. said(0)
    ''' is therefore the first message since the last Clear.
    ''' </summary>
    Private ReadOnly said As List(Of String) = answer.Said
    ''' <summary>
    ''' Set by StartServer and by the ReceiveOrders calls. Dispose kills the process if it is still
    ''' running.
    ''' </summary>
    Private server As Process

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this cleanup and the seeding run before every
    ''' test method.
    ''' </summary>
    Public Sub New()
        ' Each entry ends with its column prefix, so appending "_USER_CD = '...'" completes the
        ' column name, for example "DELETE FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'". A
        ' new table belongs in the list in the same "TABLE WHERE PREFIX" form.
        For Each t As String In {"ORDERSHIP_LIST WHERE OL", "ORDERSHIP_DETAILS WHERE OD", "PICKING_ORDERSHIP_LIST WHERE POL", "PICKING_ORDERSHIP_DETAILS WHERE POD", "PACKING_INFO WHERE PI", "PACKING_DETAIL_RELATION WHERE PR", "NONPACK_INFO WHERE NP", "SELLER_MASTER WHERE SM", "SHIP_PACKAGE_STYLE WHERE SP"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
        ' Every test starts from these two V7 slips. I1 (T000000001) has lines ordering 12 and 6,
        ' and I2 (T000000002) has one line ordering 3. Neither slip is confirmed or sent.
        Order(V7, "I1", "T000000001", 12, 6) : Order(V7, "I2", "T000000002", 3)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A test that never started a server leaves server as Nothing, and a process that already
        ' ended is not killed again.
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        answer.Dispose()
    End Sub

    ' 受注 1 伝票（明細の発注数量を quants の順に）
    Private Sub Order(ByVal chain As String, ByVal idx As String, ByVal no As String, ByVal ParamArray quants() As Integer)
        ' Besides chain, user, index and trade number, every header gets the same values: direct
        ' delivery 0001, final delivery 0101, seller S01 with branch 01. Tests that compare
        ' delivery codes or dates depend on these literals.
        TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_LIST (OL_CHAIN_CD, OL_USER_CD, OL_INDEX, OL_TRADE_NUMBER, OL_ORDER_DATE, OL_DIRCT_DELV_CD, OL_DIRCT_DELV_NAME, OL_DIRCT_DELV_DATE, OL_FINL_DELV_CD, OL_FINL_DELV_NAME, OL_FINL_DELV_DATE, OL_SELLER_CD, OL_SELLER_BRANCH, OL_DELV_SERVICE_CD, OL_DISP_SPACE_CD) VALUES ('{0}', '{1}', '{2}', '{3}', '2026-12-15', '0001', '本店', '2026-12-18', '0101', '一号店', '2026-12-18', 'S01', '01', '1', 'A')", chain, USR, idx, no))
        For i As Integer = 0 To quants.Length - 1
            TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD, OD_USER_CD, OD_INDEX, OD_INDEX_CHILD, OD_TRADE_NUMBER, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_ORIGNL_PRICE) VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{3:00}', '490123456789{3}', '品{3}', {5}, 100)", chain, USR, idx, i + 1, no, quants(i)))
        Next
    End Sub

    Private Function Csv(ByVal ParamArray lines() As String) As String
        ' Every call writes the same path and overwrites the previous CSV. A test that needs the
        ' file to stay copies it elsewhere, as the inspection tests do.
        Dim f As String = Path.Combine(root, "wk", "in.csv")
        ' Written in Shift_JIS, like every file this class reads back.
        File.WriteAllLines(f, lines, Encoding.GetEncoding("shift_jis"))
        Return f
    End Function

    ' 梱包ファイル：CSV の行か、固定長（PAC_IN_DEF.xml の RECORD_DETAIL、行は CRLF で終わる）なら識別子 1、出荷日 8、梱包番号 20、取引番号 10、取引明細番号 4・出荷数量 7（0 埋め）、欠品理由コード 2 に置いた行
    Private Function PackingFile(ByVal fixedLength As Boolean, ByVal ParamArray lines() As String) As String
        ' CSV mode passes the lines through unchanged.
        If Not fixedLength Then Return Csv(lines)
        Dim f As String = Path.Combine(root, "wk", "in.txt")
        ' Each line must have six comma fields: date, package, trade number, line, quantity,
        ' reason. The trade number is not padded, so it must already be ten characters.
        ' "…,PK01,T000000009,1,5," becomes "1", the date, "PK01" followed by 16 spaces,
        ' "T000000009", "0001", "0000005", two spaces, then CRLF.
        File.WriteAllText(f, String.Concat(lines.Select(Function(l) l.Split(","c)).Select(Function(v) "1" & v(0) & v(1).PadRight(20) & v(2) & v(3).PadLeft(4, "0"c) & v(4).PadLeft(7, "0"c) & v(5).PadRight(2) & vbCrLf)), Encoding.GetEncoding("shift_jis"))
        Return f
    End Function

    ' EDI サーバー代替を空いたポートで起こし、通信設定をそこへ向ける
    Private Sub StartServer()
        ' A port chosen at run time keeps the server from relying on a fixed port being free.
        Dim port As Integer = TestRoot.FreePort()
        server = TestRoot.StartEdiServer(edi, port)
        ' PointAt takes the V7 chain code, so the communication settings for that chain are the
        ' ones directed at the new port.
        TestRoot.PointAt(root, port, V7)
    End Sub

    ''' <summary>
    ''' dataId is the inbox subfolder the upload is filed under. These tests read SHI, SHS, PAC and
    ''' NPA.
    ''' </summary>
    Private Function Sent(ByVal dataId As String, ByVal name As String) As String()
        Return File.ReadAllLines(Path.Combine(edi, "inbox", dataId, name), Encoding.GetEncoding("shift_jis"))
    End Function

    ' データ受信（BMS対応メニューの受信画面の [受信]）で EDI サーバー代替の発注を受ける：7101 は 10 × 原単価 100・売単価 150 と 4 × 100・200、7102 は 3 × 100・130
    Private Sub Receive()
        ' Each string is one order CSV line; the trade number, the line number and the three
        ' amounts are in the 1st, 10th and 13th–16th fields. The returned process is kept in
        ' server so Dispose ends it.
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, "7101,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,10,100,1000,150", "7101,20261215,0001,センター,20261217,0101,本店,20261218,S01,2,4901234567900,ぶどう,4,100,400,200",
                                        "7102,20261215,0001,センター,20261217,0102,二号店,20261218,S01,1,4901234567917,なし,3,100,300,130")
        ' Clearing here means later said(0) checks see only messages from the test's own steps.
        said.Clear()
    End Sub

    ' 受信した伝票の明細（行:出荷数量:原価金額:売価金額）と伝票の出荷合計（数量:原価:売価）
    Private Function Shipped(ByVal no As String) As String
        ' Builds "line:qty:cost amount:sell amount" for each line in line order, then " / " and
        ' the slip's quantity, cost and sell totals. The GROUP BY on OL_INDEX yields one row per
        ' slip with that trade number.
        Return Scalar(root, "SELECT CONCAT(GROUP_CONCAT(CONCAT_WS(':', OD_LINE_NO, OD_SHIP_QUANT, OD_SHIP_AMOUNT_ORIGNL_PRICE, OD_SHIP_AMOUNT_SELL_PRICE) ORDER BY OD_LINE_NO), ' / ', CONCAT_WS(':', OL_SHIP_QUANT_TOTAL, OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, OL_SHIP_AMOUNT_SELL_PRICE_TOTAL)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_USER_CD = OL_USER_CD AND OD_CHAIN_CD = OL_CHAIN_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = '" & no & "' GROUP BY OL_INDEX")
    End Function

    ''' <summary>
    ''' Runs under chain mode 0 and 17001. Receives 7101 and 7102, loads a shipment file over them
    ''' and over I1, checks the stored amounts and totals, then sends and checks that the SHI
    ''' records carry the same figures.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(17001)>
    Public Sub ShipmentFileInputUpdatesTheMatchingOrderLines(ByVal chainMode As Integer)
        Receive()
        ' 受信した伝票：出荷金額は 出荷数量 × 出荷単価、伝票の出荷合計は明細の合計
        Assert.Equal("01:3.000:300:390 / 3:300:390", Shipped("7102"))
        answer.Expected.Add("ファイル入力が完了しました")   ' 件数の一覧に「エラー件数」がある
        ' The chain mode is written before the input form is created.
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' Only the received slips get a confirm date; I1 and I2 stay unconfirmed, and the
        ' route-code check below tells the two groups apart.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER LIKE '710_'")
        Dim f As New FrmV7ShipmentDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtInFile").Text = Csv("T000000001,1,10,2,01", "T000000001,2,6,,", "7101,1,8,2,01", "7102,1,2,1,01")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' Quantity columns come back with three decimals, so the expected text is "10.000", not
        ' "10".
        Assert.Equal("10.000/2.000/01", Scalar(root, "SELECT CONCAT(OD_SHIP_QUANT, '/', OD_STOCKOUT_QUANT, '/', OD_STOCKOUT_CD) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'I1' AND OD_LINE_NO = '01'"))
        Assert.Equal("6.000", Scalar(root, "SELECT OD_SHIP_QUANT FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'I1' AND OD_LINE_NO = '02'"))
        Assert.Contains("更新件数(明細) ： 4 件", said(0))
        ' 出荷金額・出荷単位数は 出荷数量 × 出荷単価・÷ 出荷入数、伝票の合計は明細の合計。出荷送信もその金額と合計を送る
        Assert.Equal("01:8.000:800:1200,02:4.000:400:800 / 12:1200:2000", Shipped("7101"))
        ' 7102 went from 3 to 2: 2 × 100 = 200 and 2 × 130 = 260.
        Assert.Equal("01:2.000:200:260 / 2:200:260", Shipped("7102"))
        Assert.Equal("8.000,4.000,2.000", Scalar(root, "SELECT GROUP_CONCAT(OD_SHIP_UNIT_QUANT ORDER BY OD_TRADE_NUMBER, OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_TRADE_NUMBER LIKE '710_'"))
        ' 17001 は確定済・未送信の伝票に納品経路を付ける（直接納品先と最終納品先が違えば 02）。未確定の伝票には付けない
        Assert.Equal(If(chainMode = 17001, "02,02", ""), Scalar(root, "SELECT COALESCE(GROUP_CONCAT(OL_ROUTE_CD ORDER BY OL_TRADE_NUMBER), '') FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'"))
        ' The send takes only confirmed, unsent slips, so here that means 7101 and 7102.
        Dim t As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        t.Show()
        ' Unchecking the proof list keeps printing out of this send.
        Ctl(Of CheckBox)(t, "chkRpt1").Checked = False
        Ctl(Of Button)(t, "btnTrans").PerformClick()
        t.Close()
        Assert.Contains("送信が完了しました", said)
        ' C レコード：明細番号、原単価（48 項目め）、原価明細金額、売単価、売上明細金額（51 項目め）
        Dim c = Sent("SHI", "ShipTrans.dat").Where(Function(l) l.StartsWith("""C""")).Select(Function(l) l.Replace("""", "").Split(","c))
        Assert.Equal({"01:100.000:800:150.000:1200", "02:100.000:400:200.000:800", "01:100.000:200:130.000:260"}, c.Select(Function(v) String.Join(":", v(1), v(47), v(48), v(49), v(50))))
        If chainMode = 17001 Then
            ' 17001 の書式は B の 31 項目めにその納品経路を送る（B の合計・日付の位置は既定の書式と違う）
            Assert.Equal({"02", "02"}, Sent("SHI", "ShipTrans.dat").Where(Function(l) l.StartsWith("""B""")).Select(Function(l) l.Replace("""", "").Split(","c)(30)))
            ' The B-tail and date positions checked below hold for the default layout only, so
            ' 17001 ends here.
            Return
        End If
        ' B レコードの終わり（最後の空の項目の前）：原価金額・売価金額・税額・数量・単位数の合計
        Dim b = Sent("SHI", "ShipTrans.dat").Where(Function(l) l.StartsWith("""B""")).Select(Function(l) String.Join(":", l.Replace("""", "").Split(","c).Reverse.Skip(1).Take(5).Reverse))
        ' For 7101: cost 1200, sell 2000, tax 0, quantity 12, units 12. For 7102: 200, 260, 0, 2,
        ' 2.
        Assert.Equal({"1200:2000:0:12:12", "200:260:0:2:2"}, b)
        ' B の発注日・直接納品日・最終納品日・訂正直接納品日・所有権移転日は発注ファイルと同じ yyyyMMdd
        Assert.Equal({"20261215:20261217:20261218::20261217", "20261215:20261217:20261218::20261217"}, Sent("SHI", "ShipTrans.dat").Where(Function(l) l.StartsWith("""B""")).Select(Function(l) String.Join(":", l.Replace("""", "").Split(","c).Skip(46).Take(5))))
    End Sub

    ' 出荷確定ファイル入力（V6・V7）：受注に無い取引番号の行と、伝票に無い取引明細番号の行は誤りの行として示し、何も格納しない（ほかの行は格納する）
    <Theory>
    <InlineData(V6)>
    <InlineData(V7)>
    Public Sub ShipmentFileLineWithoutItsOrderIsReportedAndNotStored(ByVal chain As String)
        ' Both the V6 and V7 input forms must produce the same error texts for the bad rows.
        answer.Expected.Add("ファイル入力が完了しました")   ' 件数の一覧に「エラー件数」がある
        ' Gives chain V6 a slip with the same trade number as V7's I2. A check further down proves
        ' its ship quantity stays NULL whichever chain's form is used.
        Order(V6, "J1", "T000000002", 4)
        ' CType to Form gives both branches of If a common type; each form gets its own chain
        ' code.
        Dim f As Form = If(chain = V6, CType(New frmShipmentDataInput(New clsShareInfo(root, V6, USR)), Form), New FrmV7ShipmentDataInput(New clsShareInfo(root, V7, USR)))
        f.Show()
        Ctl(Of TextBox)(f, "txtInFile").Text = Csv("T000000002,1,3,,", "T000000009,1,5,,", "T000000002,2,5,,")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Contains("2行目:取引番号の値[T000000009]は使用できません", said(0))
        Assert.Contains("3行目:既存データに明細が存在しません", said(0))
        Assert.Contains("エラー件数 　　 ： 2 件", said(0))
        Assert.Equal("01:3.000 / 3", Scalar(root, "SELECT CONCAT(GROUP_CONCAT(CONCAT(OD_LINE_NO, ':', OD_SHIP_QUANT)), ' / ', MAX(OL_SHIP_QUANT_TOTAL)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_USER_CD = OL_USER_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_CHAIN_CD = '" & chain & "' AND OL_TRADE_NUMBER = 'T000000002'"))
        Assert.Equal("", Scalar(root, "SELECT COALESCE(OD_SHIP_QUANT, '') FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_TRADE_NUMBER = 'T000000002' AND OD_CHAIN_CD <> '" & chain & "'"))
        ' No slip is created for the unknown number: V6 still has only J1, and V7 still has I1 and
        ' I2.
        Assert.Equal(If(chain = V6, "1", "2"), Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_CHAIN_CD = '" & chain & "'"))
    End Sub

    ' 出荷確定ファイル入力（V6）：電話受注入力の伝票（明細に OD_INDEX_CHILD が無い）の1行を直しても、ほかの行は自分の出荷金額・単位数のまま、伝票の合計は明細の合計
    <Fact>
    Public Sub V6ShipmentFileInputOfATypedSlipsLineLeavesItsOtherLines()
        ' Registered before the form opens, so the completion message is accepted rather than
        ' failing the test.
        answer.Expected.Add("ファイル入力が完了しました")
        ' One slip with three lines ordering 6, 3 and 5.
        Order(V6, "J5", "0000000500", 6, 3, 5)
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_INDEX_CHILD = NULL, OD_SHIP_QUANT = OD_ORDER_QUANT, OD_SHIP_ORIGNL_PRICE = 100 * OD_LINE_NO, OD_SHIP_SELL_PRICE = 150, OD_ORDER_UNIT = 1 WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'J5'")
        Dim f As New frmShipmentDataInput(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtInFile").Text = Csv("0000000500,2,4,,")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Equal("01:6.000:600:900,02:4.000:800:600,03:5.000:1500:750 / 15:2900:2250", Shipped("0000000500"))
        ' With unit 1 each unit count equals its quantity, and 6 + 4 + 5 = 15.
        Assert.Equal("6.000,4.000,5.000/15", Scalar(root, "SELECT CONCAT(GROUP_CONCAT(OD_SHIP_UNIT_QUANT ORDER BY OD_LINE_NO), '/', MAX(OL_SHIP_UNITQUANT_TOTAL)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'J5'"))
    End Sub

    ''' <summary>
    ''' V7 shipment file output writes only confirmed slips that have not been sent.
    ''' </summary>
    <Fact>
    Public Sub ShipmentFileOutputWritesTheShipLines()
        ' Every line of this user ships its ordered quantity, so I1's lines show 12 and 6.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = OD_ORDER_QUANT WHERE OD_USER_CD = 'SHPTEST'")
        ' 書くのは出荷確定済・未送信の伝票だけ（I1）：未確定の I2 と送信済の I3 は書かない
        Order(V7, "I3", "T000000003", 5)
        ' The IF gives a send date only to I3. I1 gets a confirm date and a NULL send date.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_SHIPTRANS_DATE = IF(OL_INDEX = 'I3', NOW(), NULL) WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX IN ('I1', 'I3')")
        Dim f As New FrmV7ShipmentDataOutput(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim out As String = Path.Combine(root, "wk", "out.csv")
        Ctl(Of TextBox)(f, "txtOutPath").Text = out
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Dim l() As String = File.ReadAllLines(out, Encoding.GetEncoding("shift_jis"))
        ' I1 has two lines, so the file has three lines and l(1) is I1's first line. I2 and I3 add
        ' none.
        Assert.Equal(3, l.Length)
        ' Trade number, line, direct and final delivery codes, final delivery date, item code and
        ' name, then 12 twice and an empty last field.
        Assert.Equal("T000000001,01,0001,0101,20261218,4901234567891,品1,12,12,", l(1))
    End Sub

    ''' <summary>
    ''' Confirm and unconfirm on the V7 confirmation screen, driven through its grid and toolbar.
    ''' </summary>
    <Fact>
    Public Sub ShipmentFixAndUnfixStampTheSlip()
        Dim f As New FrmV7ShipmentFixation(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Both seeded slips are unconfirmed, so the default search lists two rows.
        Assert.Equal(2, grid.RowCount)
        grid.Rows(0).Cells("Chk_Cell1").Value = True
        ' Toolbar button 0 confirms the ticked rows; button 1 further down removes the
        ' confirmation.
        TestRoot.Press(f, "ctlToolBer", 0)
        Assert.Equal("確定しました", said(0))
        Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1' AND OL_FIX_DATE IS NOT NULL"))
        ' Switching to the confirmed view and searching again rebuilds the grid, so row 0 is now
        ' I1, the only confirmed slip.
        Ctl(Of RadioButton)(f, "rdbFixed").Checked = True
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        grid.Rows(0).Cells("Chk_Cell1").Value = True
        TestRoot.Press(f, "ctlToolBer", 1)
        Assert.Equal("確定解除しました", said(1))
        ' After the unconfirm, no slip of this user keeps a confirm date.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_FIX_DATE IS NOT NULL"))
        f.Dispose()
    End Sub

    ''' <summary>
    ''' Sends one confirmed slip as SHI with printing requested, then presses send again and finds
    ''' nothing left.
    ''' </summary>
    <Fact>
    Public Sub ShipmentSendBuildsTheShiFileAndStampsTheRows()
        ' The server must be listening before btnTrans is pressed, on the port PointAt configured.
        StartServer()
        ' Only I1 is confirmed, so it is the only target.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1'")
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = True
        ' チェックした帳票（受注プルーフリスト）は送信分を直接印刷し、印刷日時を付ける。プリンタの無い所では印刷失敗を知らせる
        Dim printer As Boolean = New Drawing.Printing.PrinterSettings().IsValid
        ' Without a printer, the print-failure message is added to the expected texts and does not
        ' fail the test.
        If Not printer Then answer.Expected.Add("帳票出力に失敗しました")
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        Assert.Contains("送信が完了しました", said)
        ' The print stamp appears on I1 only when printing succeeded.
        Assert.Equal(If(printer, "1", "0"), Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_PRINT_ORDER_DATE IS NOT NULL"))
        ' With a printer there is no failure message; without one, the message appears.
        Assert.Equal(printer, Not said.Any(Function(m) m.StartsWith("帳票出力に失敗しました")))
        Dim l() As String = Sent("SHI", "ShipTrans.dat")
        ' One H, one A, one B for I1, and one C per I1 line, two in all.
        Assert.Equal({"""H""", """A""", """B""", """C""", """C"""}, l.Select(Function(s) s.Split(","c)(0)).ToArray)
        ' The B record names I1's trade number.
        Assert.StartsWith("""B"",""T000000001""", l(2))
        Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        said.Clear()
        ' I1 now has a send date, so the second press has no target.
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        Assert.Contains("送信対象データはありませんでした", said)
        f.Close()
    End Sub

    ''' <summary>
    ''' Same date check under three chain layouts.
    ''' </summary>
    <Theory>
    <InlineData(17001)>
    <InlineData(20001)>
    <InlineData(23001)>
    Public Sub ChainShipmentSendWritesTheStoredDates(ByVal chainMode As Integer)
        ' チェーン別の出荷送信（17001・20001・23001 の書式）も DB の発注日・納品日を yyyyMMdd で書く（20001 は 10 桁の出荷便名が要る）
        StartServer()
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' Confirms only I1 and gives it a 10-digit delivery ship number, which the 20001 layout
        ' needs.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_DELV_SHIP_NUMBER = '0000000001' WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1'")
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", said)
        ' StoredDates returns each distinct date text found. Getting exactly the order date and
        ' the final delivery date, both in eight-digit form, means no other form of these dates
        ' appears in the file.
        Assert.Equal("20261215,20261218", StoredDates(Sent("SHI", "ShipTrans.dat")))
    End Sub

    <Fact>
    Public Sub CoopShipmentSendWritesTheTraceRecordsOfTheLinesWithPackages()
        ' 22001：荷姿（SHIP_PACKAGE_STYLE）のある明細だけが、その C の後に荷姿の行ごとの D（荷姿・荷姿数・賞味期限・生産日・ロット）を持つ。B のラベル情報は 48 文字に空白で埋め、それより長いものはそのまま
        StartServer()
        UserSetting(root, USR, V7, "<CHAIN_MODE>22001</CHAIN_MODE>")
        ' The 22001 layout gets 8-digit delivery codes, a GLN and a notification code. I1's label
        ' kana is 50 characters and I2's is one, so both sides of the 48-character width are
        ' tested.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_DIRCT_DELV_CD = '00000001', OL_FINL_DELV_CD = '00000101', OL_FINL_DELV_GLN = '0', OL_SHIP_NOTIFI_REQ_CD = '01', OL_LABEL_FREE_KANA = IF(OL_INDEX = 'I1', REPEAT('ｱ', 50), 'ｲ') WHERE OL_USER_CD = 'SHPTEST'")
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_GTIN = '0' WHERE OD_USER_CD = 'SHPTEST'")
        TestRoot.Sql(root, "INSERT INTO SHIP_PACKAGE_STYLE (SP_CHAIN_CD, SP_USER_CD, SP_INDEX, SP_INDEX_CHILD, SP_LINE_NO, SP_SHIP_UNIT_PACKAGE, SP_SHIP_PACK_QUANT, SP_DELICIOUS_LIMIT, SP_PRODUCTION_DATE, SP_LOT_NUMBER) VALUES ('" & V7 & "', 'SHPTEST', 'I1', '2', '1', 'ｹｰｽ', 2, '20270110', '2026-12-10', 'L1'), ('" & V7 & "', 'SHPTEST', 'I1', '2', '2', 'ﾊﾞﾗ', 1, '20270111', '2026-12-11', 'L2')")
        ' Both slips were confirmed by the update above.
        SendWithoutProofList()
        Dim l()() As String = Sent("SHI", "ShipTrans.dat").Select(Function(s) s.Replace("""", "").Split(","c)).ToArray
        ' B and C are tagged with their trade number or line. I1's two D records follow C:02
        ' directly, and I2's single line has none.
        Assert.Equal("H,A,B:T000000001,C:01,C:02,D,D,B:T000000002,C:01", String.Join(",", l.Select(Function(v) If(v(0) = "B" Or v(0) = "C", v(0) & ":" & v(1), v(0)))))
        ' Skip(1) drops the record kind. The production date stored as a DATE comes out in
        ' eight-digit form.
        Assert.Equal({"0:ｹｰｽ:2.000:20270110:20261210:L1", "0:ﾊﾞﾗ:1.000:20270111:20261211:L2"}, l.Where(Function(v) v(0) = "D").Select(Function(v) String.Join(":", v.Skip(1))))
        ' The first field starting with either kana is the label field. I1's 50 characters pass
        ' unchanged, and I2's single character is padded to 48.
        Assert.Equal({New String("ｱ"c, 50), "ｲ".PadRight(48)}, l.Where(Function(v) v(0) = "B").Select(Function(v) v.First(Function(x) x.StartsWith("ｱ") Or x.StartsWith("ｲ"))))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub GFootShipmentSendWritesTwoDigitLineNumbers()
        ' 27001 は行No（取引明細番号）に 2 桁を求める：データ受信で受けた伝票の行 1〜10 は 01〜10 で送られる
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, Enumerable.Range(1, 10).Select(Function(i) "27000001,20261215,0001,センター,20261217,0101,本店,20261218,S01," & i & ",1000" & i.ToString("00") & ",品" & i & ",1,100,100,150").ToArray)
        UserSetting(root, USR, V7, "<CHAIN_MODE>27001</CHAIN_MODE>")
        ' Two statements in one Sql call: the slip is confirmed with buyer code 0001, and each
        ' line gets the minor category, GTIN and colour values used by 27001.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_BUYER_CD = '0001' WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = '27000001'; UPDATE ORDERSHIP_DETAILS SET OD_MINOR_CATEG = '001', OD_GTIN = '0', OD_COLOR_CD = '01' WHERE OD_USER_CD = 'SHPTEST' AND OD_TRADE_NUMBER = '27000001'")
        SendWithoutProofList()
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) i.ToString("00")), Sent("SHI", "ShipTrans.dat").Where(Function(l) l.StartsWith("""C""")).Select(Function(l) l.Split(","c)(1).Trim(""""c)))
    End Sub

    ' 出荷送信で、受注プルーフリストを印刷せずに送る
    Private Sub SendWithoutProofList()
        ' Shared by the chain send tests. Unchecking chkRpt1 keeps the proof-list print out of the
        ' run.
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = False
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", said)
    End Sub

    ''' <summary>
    ''' Under 14003 and 18001, received slips (making origin 0) pass while typed and file-input
    ''' slips that lack the required fields are held back.
    ''' </summary>
    <Theory>
    <InlineData(14003)>
    <InlineData(18001)>
    Public Sub ReceivedSlipsAreSentAsOnlineOrders(ByVal chainMode As Integer)
        ' 受信した伝票は制作元区分 0（オンライン受注データ）：14003 の出荷データチェックも 18001 の税区分・税率チェックも、陳列場所コードや税率を求めない
        Receive()
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' Only the received slips are confirmed. Slip 9301 is added next and stays unconfirmed for
        ' the first send.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER IN ('7101', '7102')")
        ' 受注ファイル入力で入れた伝票 9301（まだ出荷確定しない）
        answer.Expected.Add("ファイル入力が完了しました")
        Dim g As New FrmV7OrderDataInput(New clsShareInfo(root, V7, USR))
        g.Show()
        ' One order CSV line that creates slip 9301 with a single line ordering 2.
        Ctl(Of TextBox)(g, "txtInFile").Text = Csv("9301,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,2,100,200,150")
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = False
        ' Under 18001 the last entry of cboWhere2 is selected before sending.
        If chainMode = 18001 Then Ctl(Of ComboBox)(f, "cboWhere2").SelectedIndex = Ctl(Of ComboBox)(f, "cboWhere2").Items.Count - 1
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        Assert.Contains("送信が完了しました", said)
        ' The first press sends the two received slips only.
        Assert.Equal("7101,7102", Scalar(root, "SELECT GROUP_CONCAT(OL_TRADE_NUMBER ORDER BY OL_TRADE_NUMBER) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        ' 電話受注入力の伝票（制作元区分 1）と受注ファイル入力の伝票（2）は税区分・税率や陳列場所コードを求められ、欠けば送らない。14003 はエラーの一覧をデスクトップ（無ければ作る）に書き、伝票を制作元区分で名指す
        Dim desk As String = Path.Combine(root, "desk")
        ' Points XDG_DESKTOP_DIR at a folder under root so the 14003 error list lands where
        ' Directory.GetFiles(desk) looks. It is reset to Nothing after the send so the variable
        ' does not carry into later tests.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desk)
        answer.Expected.Add("出荷データに項目エラーが存在します")
        ' I1 becomes a typed slip (making origin 1) and is confirmed, and 9301 is confirmed too.
        ' Neither slip carries the display-space code or tax fields these layouts demand.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_MAKING_ORIGIN = '1' WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1'; UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = '9301'")
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Nothing)
        If chainMode = 14003 Then
            Assert.StartsWith("出荷データに項目エラーが存在します", said.Last)
            ' Single requires exactly one file in desk, the error list.
            Dim list As String = File.ReadAllText(Directory.GetFiles(desk).Single, Encoding.GetEncoding("shift_jis"))
            Assert.Contains("[電話受注入力データ]　 取引番号[T000000001] [陳列場所コード]には4桁以上で値を設定してください。", list)
            Assert.Contains("[ファイル入力データ]　 取引番号[9301] [陳列場所コード]は必須項目です。", list)
        Else
            ' 18001 names the slip by its management number, which is empty here.
            Assert.StartsWith("出荷管理番号[]の[税区分][税率]が未設定です。", said.Last)
        End If
        ' Still only the two received slips have send dates; the refused slips stay unsent.
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

    ' 集計表 1 伝票（取引番号 no、明細の出荷数量）
    Private Sub Pick(ByVal idx As String, ByVal no As String, ByVal ParamArray ships() As Integer)
        ' The header's ship total is the sum of the given quantities, for example 9 + 5 = 14.
        ' Direct delivery is 0001 and no amounts are stored.
        TestRoot.Sql(root, String.Format("INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_DIRCT_DELV_CD, POL_DIRCT_DELV_DATE, POL_FINL_DELV_DATE, POL_SHIP_QUANT_TOTAL) VALUES ('{0}', '{1}', '{2}', '{3}', '0001', '2026-12-18', '2026-12-18', {4})", V7, USR, idx, no, ships.Sum()))
        For i As Integer = 0 To ships.Length - 1
            ' Each pick line orders 12, ships the given amount and has stock-out code 01 and final
            ' delivery 0101. Child index and line number follow the same {3} pattern as Order.
            TestRoot.Sql(root, String.Format("INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_ORDER_ITEM_CD, POD_ORDER_QUANT, POD_SHIP_QUANT, POD_STOCKOUT_CD, POD_FINL_DELV_CD) VALUES ('{0}', '{1}', '{2}', '{3}', '{3:00}', '490123456789{3}', 12, {4}, '01', '0101')", V7, USR, idx, i + 1, ships(i)))
        Next
    End Sub

    ' 集計表 P1 の明細 line を 2 店目 0102 にも（店別の行はどれも明細の数量・単価を持つ）
    Private Sub SecondStore(ByVal line As Integer)
        ' Copies line `line` of P1 as child '9' for store 0102, with the same order and ship
        ' quantities. The stock-out code is not copied.
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_ORDER_ITEM_CD, POD_ORDER_QUANT, POD_SHIP_QUANT, POD_FINL_DELV_CD) SELECT POD_CHAIN_CD, POD_USER_CD, POD_INDEX, '9', POD_LINE_NO, POD_ORDER_ITEM_CD, POD_ORDER_QUANT, POD_SHIP_QUANT, '0102' FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'SHPTEST' AND POD_INDEX = 'P1' AND POD_LINE_NO = '" & line.ToString("00") & "'")
    End Sub

    <Fact>
    Public Sub PickShipmentFixMergesThePickRowsIntoTheOrders()
        Receive()
        Pick("P1", "T000000001", 9, 5) : Pick("P2", "7101", 9, 3) : SecondStore(1)
        Dim f As New FrmV7PickShipmentFixation(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Assert.Equal(2, grid.RowCount)
        ' 一覧の出荷数量（7101, T000000001）は明細ごとに 1 度（2 店に分けた明細 1 も 9）
        Assert.Equal("12,14", String.Join(",", grid.Rows.Select(Function(r) CDec(r.Cells("Txt_Cell8").Value).ToString("0"))))
        grid.Rows(0).Cells("Chk_Cell1").Value = True : grid.Rows(1).Cells("Chk_Cell1").Value = True
        ' Both rows are ticked before toolbar button 0, so both pick slips are merged into their
        ' orders.
        TestRoot.Press(f, "ctlToolBer", 0)
        ' The reply set here answers the question raised when the form closes, the second expected
        ' message.
        answer.Button = 1
        f.Close()
        Assert.Equal({"確定しました", "出荷送信対象のデータがあります" & vbCrLf & "集計表出荷送信画面を開きますか？"}, said.ToArray)
        ' I1's lines took the pick quantities 9 and 5, and the confirmed slip totals 14.
        Assert.Equal("9.000,5.000", Scalar(root, "SELECT GROUP_CONCAT(OD_SHIP_QUANT ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'I1'"))
        Assert.Equal("14", Scalar(root, "SELECT OL_SHIP_QUANT_TOTAL FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1' AND OL_FIX_DATE IS NOT NULL"))
        ' 受信した伝票：集計表の出荷数量を写した明細の金額は 出荷数量 × 単価（集計表は金額を持たない）、伝票の合計は明細の合計
        Assert.Equal("01:9.000:900:1350,02:3.000:300:600 / 12:1200:1950", Shipped("7101"))
    End Sub

    <Fact>
    Public Sub PickMergeRefusalLeavesThePickRowUnfixed()
        ' Two pick lines against I2, which has one line, so the merge sees a different line count.
        Pick("P1", "T000000002", 1, 1)
        ' The merge-failure message is expected and does not fail the test.
        answer.Expected.Add("集計表マージ処理に失敗しました")
        Dim f As New FrmV7PickShipmentFixation(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1").Rows(0).Cells("Chk_Cell1").Value = True
        TestRoot.Press(f, "ctlToolBer", 0)
        f.Close()
        Assert.Contains("明細数・取引明細番号に差異があります", said(0))
        Assert.DoesNotContain("確定しました", said)
        ' The refused merge leaves the pick slip unconfirmed and I2's ship quantity NULL.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'SHPTEST' AND POL_FIX_DATE IS NOT NULL"))
        Assert.Equal("", Scalar(root, "SELECT COALESCE(OD_SHIP_QUANT, '') FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'I2'"))
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub PickShipmentSendBuildsTheShsFile(ByVal sendType As Integer)
        ' sendType 1 sends only the pick file (SHS); sendType 2 sends the confirmed slip as SHI
        ' first.
        StartServer()
        ' 出荷送信 (SHI) で受注プルーフリストにチェックしたまま閉じる。集計表出荷送信ではその欄は出ず、印刷もしない
        Dim shi As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        shi.Show()
        ' Checking the box and closing the form stores the choice; reopening shows it checked
        ' again.
        Ctl(Of CheckBox)(shi, "chkRpt1").Checked = True
        shi.Close()
        shi = New FrmV7ShipTrans(New clsShareInfo(root, V7, USR)) : shi.Show()
        Assert.True(Ctl(Of CheckBox)(shi, "chkRpt1").Checked)
        shi.Close()
        ' Shipping type 0 with the chosen shipment send type. This setting is replaced again near
        ' the end of the test.
        UserSetting(root, USR, V7, "<USER_SHIPTYPE>0</USER_SHIPTYPE><CHAIN_SEND_TYPE_SHIPMENT>" & sendType & "</CHAIN_SEND_TYPE_SHIPMENT>")
        Pick("P1", "T000000001", 9, 5)
        ' Confirms P1 so the pick send has a target.
        TestRoot.Sql(root, "UPDATE PICKING_ORDERSHIP_LIST SET POL_FIX_DATE = NOW() WHERE POL_USER_CD = 'SHPTEST'")
        ' 出荷確定した伝票 I1：2 は出荷伝票 (SHI) を送ってから集計表を送り、1 は集計表だけを送る
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1'")
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        ' On the pick send screen the box is neither visible nor checked, so Or of the two is
        ' False.
        Assert.False(Ctl(Of CheckBox)(f, "chkRpt1").Visible Or Ctl(Of CheckBox)(f, "chkRpt1").Checked)
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", said)
        Dim l() As String = Sent("SHS", "PickShipTrans.dat")
        ' The first two fields of the first B are its kind and P1's trade number.
        Assert.Equal("""B"",""T000000001""", String.Join(",", l.First(Function(s) s.StartsWith("""B""")).Split(","c).Take(2)))
        ' One C per P1 line.
        Assert.Equal(2, l.Count(Function(s) s.StartsWith("""C""")))
        ' Fields 26 to 28. The order date is empty because Pick sets none.
        Assert.Equal(":20261218:20261218", String.Join(":", l.First(Function(s) s.StartsWith("""B""")).Replace("""", "").Split(","c).Skip(25).Take(3)))   ' 発注日（無し）・直接納品日・最終納品日
        Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'SHPTEST' AND POL_SHIPTRANS_DATE IS NOT NULL"))
        Dim shiSent As Boolean = File.Exists(Path.Combine(edi, "inbox", "SHI", "ShipTrans.dat"))
        ' If SHI was sent, each line is reduced to its kind (plus the trade number for B);
        ' otherwise the result is an empty string. Only sendType 2 expects the SHI content.
        Assert.Equal(If(sendType = 2, "H,A,B:T000000001,C,C", ""), If(shiSent, String.Join(",", Sent("SHI", "ShipTrans.dat").Select(Function(s) String.Join(":", s.Replace("""", "").Split(","c).Take(If(s.StartsWith("""B"""), 2, 1))))), ""))
        ' The SHI send is what stamps I1; sendType 1 leaves every slip unsent.
        Assert.Equal(If(sendType = 2, "I1", ""), Scalar(root, "SELECT COALESCE(GROUP_CONCAT(OL_INDEX), '') FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        ' 集計表出荷送信を閉じても、出荷送信の受注プルーフリストのチェックは覚えたまま
        UserSetting(root, USR, V7, "<CHAIN_SEND_TYPE_SHIPMENT>0</CHAIN_SEND_TYPE_SHIPMENT>")
        shi = New FrmV7ShipTrans(New clsShareInfo(root, V7, USR)) : shi.Show()
        Assert.True(Ctl(Of CheckBox)(shi, "chkRpt1").Checked)
        shi.Close()
    End Sub

    ''' <summary>
    ''' Receives two slips, corrects one, packs both and sends PAC under four chain modes.
    ''' </summary>
    <Theory>
    <InlineData(0)>
    <InlineData(20001)>
    <InlineData(14003)>
    <InlineData(17001)>
    Public Sub PackingSendBuildsThePacFileFromThePackages(ByVal chainMode As Integer)
        ' データ受信で受けた伝票（発注ファイルに請求先・発注者・GLN は無い）を、梱包ファイル入力で梱包して送る
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, "R5001,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,12,100,1200,150", "R5001,20261215,0001,センター,20261217,0101,本店,20261218,S01,2,4901234567900,ぶどう,6,100,600,150",
                                        "R5002,20261215,0001,センター,20261217,0102,二号店,20261218,S01,1,4901234567917,なし,3,100,300,150")
        ' R5002 は電話受注の保存のように、空の取引先枝番・出荷先コードを空文字で持つ（受信は NULL）
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_SELLER_BRANCH = '', OL_SHIP_CD = '' WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = 'R5002'")
        ' R5001 は伝票訂正で発注者名を直して保存する（発注者コードは空のまま、受信と同じ空で残る）
        Dim c As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        c.Show()
        ' Selects R5001, puts a buyer name into txtListCol5, and saves with ToolBar5 button 0.
        Ctl(Of ComboBox)(c, "cboKeyItem1").SelectedItem = "R5001"
        Ctl(Of TextBox)(c, "txtListCol5").Text = "本部"
        TestRoot.Press(c, "ToolBar5", 0)
        c.Close()
        Assert.Contains("保存が完了しました", said)
        ' Shipping type 2 and the chain mode are set before both the packing input and the send.
        UserSetting(root, USR, V7, "<USER_SHIPTYPE>2</USER_SHIPTYPE><CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        PackAndSend("20261217,PK01,R5001,1,12,", "20261217,PK02,R5001,2,6,", "20261217,PK02,R5002,1,3,")
        Dim kinds() As String = Sent("PAC", "PackingTrans.dat").Select(Function(s) s.Split(","c)(0).Trim(""""c)).ToArray
        Assert.Equal("H,A,B", String.Join(",", kinds.Take(3)))
        ' Three C and three D records; one D per packed line.
        Assert.Equal("C3,D3", "C" & kinds.Count(Function(k) k = "C") & ",D" & kinds.Count(Function(k) k = "D"))
        ' 両方の伝票の明細が D で送られ、送信日時はその 2 伝票に付く
        Assert.Equal("R5001,R5001,R5002", String.Join(",", Sent("PAC", "PackingTrans.dat").Where(Function(l) l.StartsWith("""D""")).Select(Function(l) l.Split(","c)(1).Trim(""""c)).OrderBy(Function(n) n)))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        ' The order, direct delivery and final delivery dates all appear in eight-digit form only.
        Assert.Equal("20261215,20261217,20261218", StoredDates(Sent("PAC", "PackingTrans.dat")))
        ' 17001 の梱包ファイル入力は確定した伝票に納品経路を付ける：直接納品先と最終納品先が違えば 02
        If chainMode = 17001 Then Assert.Equal("02,02", Scalar(root, "SELECT GROUP_CONCAT(OL_ROUTE_CD ORDER BY OL_TRADE_NUMBER) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER LIKE 'R500_'"))
    End Sub

    <Fact>
    Public Sub PackingSendListsAPackageOfTenLinesInLineOrder()
        ' データ受信で受けた 10 行の伝票（取引明細番号 1〜10）を 1 梱包に詰めて送る：PAC の D（3 項目め 取引明細番号、7 項目め 商品コード）は行の順（1, 10, 2 … でなく）
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, Enumerable.Range(1, 10).Select(Function(i) "27000001,20261215,0001,センター,20261217,0101,本店,20261218,S01," & i & ",1000" & i.ToString("00") & ",品" & i & ",1,100,100,150").ToArray)
        ' Shipping type 2 under the default chain mode.
        UserSetting(root, USR, V7, "<USER_SHIPTYPE>2</USER_SHIPTYPE>")
        PackAndSend(Enumerable.Range(1, 10).Select(Function(i) "20261217,PK01,27000001," & i & ",1,").ToArray)
        Assert.Equal(Enumerable.Range(1, 10).Select(Function(i) "1000" & i.ToString("00")), Sent("PAC", "PackingTrans.dat").Where(Function(l) l.StartsWith("""D""")).Select(Function(l) l.Split(","c)(6).Trim(""""c)))
    End Sub

    ' 梱包ファイル入力（確認には「はい」）で梱包を付け、出荷送信で送る
    Private Sub PackAndSend(ByVal ParamArray lines() As String)
        ' Packs through the V7 packing input, then sends from a separately opened send form.
        Dim p As New FrmV7PackingDataInput(New clsShareInfo(root, V7, USR))
        p.Show()
        Ctl(Of TextBox)(p, "txtInFile").Text = Csv(lines)
        ' Reply 1 answers the packing input's question. It is reset to 0 after the input, so later
        ' prompts get the default reply.
        answer.Button = 1
        Ctl(Of Button)(p, "Button1").PerformClick()
        p.Close()
        answer.Button = 0
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("送信が完了しました", said)
    End Sub

    ' 送信ファイルにある DB の日付（発注日 12/15・出荷日や直送日 12/17・納品日 12/18）：発注ファイルと同じ yyyyMMdd のはず
    Private Function StoredDates(ByVal lines() As String) As String
        ' Splits every line into fields and keeps those that look like one of the three seeded
        ' days in slash form or eight-digit form, distinct and sorted. A slash form would show up
        ' in the result and fail an eight-digit expectation.
        Return String.Join(",", lines.SelectMany(Function(l) l.Replace("""", "").Split(","c)).Where(Function(v) v Like "2026/12/1[578]*" Or v Like "2026121[578]").Distinct.OrderBy(Function(v) v))
    End Function

    <Fact>
    Public Sub PackingSendDatesTheSlipWithAStockOutLine()
        ' R5001 のぶどうは出荷 0（欠品レコードを自動作成）、R5002 は全部出荷：梱包ファイル入力の後、その送信画面で送る
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, "R5001,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,12,100,1200,150", "R5001,20261215,0001,センター,20261217,0101,本店,20261218,S01,2,4901234567900,ぶどう,6,100,600,150",
                                        "R5002,20261215,0001,センター,20261217,0102,二号店,20261218,S01,1,4901234567917,なし,3,100,300,150")
        ' Shipping type 2 makes the packing input offer the send screen.
        UserSetting(root, USR, V7, "<USER_SHIPTYPE>2</USER_SHIPTYPE>")
        ' Steps are keyed by form name. When the send form opens from the packing input's prompt,
        ' this handler sends and closes it.
        answer.Steps("FrmV7ShipTrans") = Sub(f)
                                             Ctl(Of Button)(f, "btnTrans").PerformClick()
                                             f.Close()
                                         End Sub
        Dim p As New FrmV7PackingDataInput(New clsShareInfo(root, V7, USR))
        p.Show()
        Ctl(Of TextBox)(p, "txtInFile").Text = Csv("20261217,PK01,R5001,1,12,", "20261217,PK01,R5001,2,0,", "20261219,PK02,R5002,1,3,")
        Ctl(Of Button)(p, "Button1").PerformClick()
        p.Close()
        Assert.Contains("欠品レコードを作成しました", said)
        Assert.Contains("送信が完了しました", said)
        ' A は伝票ごとにその出荷日（欠品行には梱包番号も出荷日も無い）と直送予定日、B〜F は今のまま（ぶどうは PK01 の D と欠品の F）
        ' DB の日付はどれも発注ファイル・梱包ファイルと同じ yyyyMMdd（D・F は発注日と納品日）
        Dim lines() As String = Sent("PAC", "PackingTrans.dat")
        ' dates(kind, i) joins fields i and i+1 of every record of that kind with ':', and joins
        ' the records with ','.
        Dim dates = Function(kind As String, i As Integer) String.Join(",", lines.Where(Function(l) l.StartsWith("""" & kind & """")).Select(Function(l) String.Join(":", l.Replace("""", "").Split(","c).Skip(i).Take(2))))
        ' A fields 21 and 22: first each slip's own shipping date from the packing file, then the
        ' shared direct delivery date.
        Assert.Equal("20261217:20261217,20261219:20261217", dates("A", 20))
        ' All three D records share the order and final delivery dates. The F record for the short
        ' line carries them at fields 7 and 8.
        Assert.Equal("20261215:20261218,20261215:20261218,20261215:20261218/20261215:20261218", dates("D", 3) & "/" & dates("F", 6))
        Assert.Equal("H,A,B,C,D,D,F,A,B,C,D", String.Join(",", lines.Select(Function(l) l.Split(","c)(0).Trim(""""c))))
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub InspectionFileOutputWritesOddAndTrgInTheChainFolder(ByVal resultShown As Boolean)
        ' 完了の表示の有無（blnResultDisp）にかかわらず、ODD の後に TRG を作る
        Dim f As New FrmV7PellelioFileOutput(New clsShareInfo(root, V7, USR))
        ' blnResultDisp is a private field of frmOutputBase, so reflection sets it on this
        ' instance before Show.
        GetType(IT2InOutCtl.frmOutputBase).GetField("blnResultDisp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, resultShown)
        f.Show()
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Dim dir As String = Path.Combine(root, "Pellelio", V7)
        ' Output goes to the Pellelio folder named after the chain code; the first two fields of
        ' ODD are trade number and line.
        Dim l() As String = File.ReadAllLines(Path.Combine(dir, "ODD.0001"), Encoding.GetEncoding("shift_jis"))
        ' Both I1 lines, then I2's line.
        Assert.Equal({"T000000001,01", "T000000001,02", "T000000002,01"}, l.Select(Function(s) String.Join(",", s.Split(","c).Take(2))).ToArray)
        ' TRG must exist whichever way blnResultDisp was set.
        Assert.True(File.Exists(Path.Combine(dir, "TRG.0001")))
    End Sub

    ' 検品システム連携メニュー（ライセンス確認の後に BMS メニューが作るもの）のボタンで開いた画面で実行する
    Private Sub RunFromPickInspectionMenu(ByVal menuButton As String, ByVal screen As String)
        ' When the menu opens `screen`, the step presses Button1 and closes it.
        answer.Steps(screen) = Sub(f)
                                   Ctl(Of Button)(f, "Button1").PerformClick()
                                   f.Close()
                               End Sub
        ' The menu form is created directly, so the menu button opens the target screen as a child
        ' step.
        Dim m As New FrmV7SubMenuSHPPELLELIO(New clsShareInfo(root, V7, USR))
        m.Show()
        Ctl(Of Button)(m, menuButton).PerformClick()
        m.Close()
    End Sub

    <Fact>
    Public Sub PickInspectionSaaSOutputWritesThePickLines()
        ' Two pick lines of P1, both shipping 0.
        Pick("P1", "T000000001", 0, 0)
        RunFromPickInspectionMenu("Button15", "FrmV7PickPellelioFileOutput")
        ' Searches the whole root; Single requires the run to have written exactly one ODD file.
        Dim l() As String = File.ReadAllLines(Directory.GetFiles(root, "ODD.*", SearchOption.AllDirectories).Single, Encoding.GetEncoding("shift_jis"))
        ' Quotes are removed after the first four fields are joined; both lines carry direct 0001
        ' and final 0101.
        Assert.Equal({"T000000001,01,0001,0101", "T000000001,02,0001,0101"}, l.Select(Function(s) String.Join(",", s.Split(","c).Take(4)).Replace("""", "")).ToArray)
    End Sub

    <Fact>
    Public Sub PickShipmentFileInputAndOutputUseThePickTables()
        answer.Expected.Add("ファイル入力が完了しました")   ' 件数の一覧に「エラー件数」がある
        Pick("P1", "T000000001", 0, 9) : SecondStore(2)
        ' Prices 100 and 150 and pack size 4 on every pick line of this user, both stores
        ' included.
        TestRoot.Sql(root, "UPDATE PICKING_ORDERSHIP_DETAILS SET POD_SHIP_ORIGNL_PRICE = 100, POD_SHIP_SELL_PRICE = 150, POD_SHIP_ORDER_UNIT = '4' WHERE POD_USER_CD = 'SHPTEST'")
        Dim i As New FrmV7PickShipmentDataInput(New clsShareInfo(root, V7, USR))
        i.Show()
        Ctl(Of TextBox)(i, "txtInFile").Text = Csv("T000000001,2,7,5,02")
        Ctl(Of Button)(i, "Button1").PerformClick()
        i.Close()
        ' 明細の出荷金額は 出荷数量 × 出荷単価、出荷単位数は ÷ 出荷入数の切り上げ（2 店の行とも）、集計表の出荷合計は明細の合計（明細ごとに 1 度）
        Assert.Equal("2x 7.000:700:1050:2.000 / 7:2:700:1050", Scalar(root, "SELECT CONCAT_WS(' / ', CONCAT(COUNT(*), 'x ', GROUP_CONCAT(DISTINCT CONCAT_WS(':', POD_SHIP_QUANT, POD_SHIP_AMOUNT_ORIGNL_PRICE, POD_SHIP_AMOUNT_SELL_PRICE, POD_SHIP_UNIT_QUANT))), CONCAT_WS(':', POL_SHIP_QUANT_TOTAL, POL_SHIP_UNITQUANT_TOTAL, POL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, POL_SHIP_AMOUNT_SELL_PRICE_TOTAL)) FROM PICKING_ORDERSHIP_LIST INNER JOIN PICKING_ORDERSHIP_DETAILS ON POD_INDEX = POL_INDEX WHERE POD_USER_CD = 'SHPTEST' AND POD_LINE_NO = '02'"))
        ' 出力は出荷確定済・未送信の集計表だけ（未確定の P2 は出ない）
        Pick("P2", "T000000002", 4)
        ' Only P1 is confirmed; P2 stays out of the output.
        TestRoot.Sql(root, "UPDATE PICKING_ORDERSHIP_LIST SET POL_FIX_DATE = NOW() WHERE POL_USER_CD = 'SHPTEST' AND POL_INDEX = 'P1'")
        Dim o As New FrmV7PickShipmentDataOutput(New clsShareInfo(root, V7, USR))
        o.Show()
        Dim out As String = Path.Combine(root, "wk", "pick.csv")
        Ctl(Of TextBox)(o, "txtOutPath").Text = out
        Ctl(Of Button)(o, "Button1").PerformClick()
        o.Close()
        Assert.StartsWith("T000000001,02,0001,", File.ReadAllLines(out)(2))
        Assert.DoesNotContain(File.ReadAllLines(out), Function(l) l.StartsWith("T000000002"))
    End Sub

    <Fact>
    Public Sub DirectDeliveryChangeMovesTheUnfixedSlipsOfTheDate()
        ' Deleting first lets the insert run even if an earlier run left the row behind.
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "' AND RM_DELV_CD = '0009'")
        TestRoot.Sql(root, "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_DELV_CD, RM_DELV_GLN, RM_DELV_NAME, RM_DELV_KANA) VALUES ('" & V7 & "', '0009', '4500000000009', '第二センター', 'ﾀﾞｲﾆｾﾝﾀｰ')")
        ' Confirms I2, so only the unconfirmed I1 should move.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I2'")
        Dim f As New FrmV7DelvSetting(New clsShareInfo(root, V7, USR))
        f.Show()
        ' The date and centre are chosen as combo items, then toolbar button 0 runs the bulk
        ' update.
        Ctl(Of ComboBox)(f, "cboFinlDate").SelectedItem = "20261218"
        Ctl(Of ComboBox)(f, "cboDelvSet").SelectedItem = "0009:第二センター"
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Contains("一括更新処理が終了しました", said)
        ' I1 takes code, name and GLN from RECEIVER_MASTER; the confirmed I2 keeps 0001 and the
        ' name from Order, with no GLN.
        Assert.Equal("I1:0009:第二センター:4500000000009,I2:0001:本店:", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_INDEX, ':', OL_DIRCT_DELV_CD, ':', OL_DIRCT_DELV_NAME, ':', COALESCE(OL_DIRCT_DELV_GLN, '')) ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'"))
    End Sub

    <Fact>
    Public Sub CenterSlipNumbersAreSetOnTheUnsentSlips()
        ' I2 gets final delivery 0001 and a send date, which leaves I1 as the only unsent slip.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FINL_DELV_CD = '0001', OL_SHIPTRANS_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I2'")
        Dim f As New FrmV7SetDeliverySlipNumber(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of CheckBox)(f, "chkAttention").Checked = True
        Ctl(Of Button)(f, "btnSubmit").PerformClick()
        Assert.Contains("センター納品書番号一括設定が完了しました。", said)
        ' Only I1 receives a number.
        Assert.Equal("I1:0001000001,I2:", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_INDEX, ':', COALESCE(OL_DELV_SHIP_NUMBER, '')) ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'"))
        said.Clear()
        Ctl(Of Button)(f, "btnSubmit").PerformClick()
        ' A second run finds no target, because I1 now has a number.
        Assert.Contains("対象データが存在しません。", said)
        f.Close()
        ' Both slips go back to no number and unsent before the second form runs.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_DELV_SHIP_NUMBER = NULL, OL_SHIPTRANS_DATE = NULL WHERE OL_USER_CD = 'SHPTEST'")
        Dim t As New FrmV7SetDeliverySlipNumberForNewTorleren(New clsShareInfo(root, V7, USR))
        t.Show()
        Ctl(Of CheckBox)(t, "chkAttention").Checked = True
        Ctl(Of Button)(t, "btnSubmit").PerformClick()
        t.Close()
        ' The second form numbers both slips: I2, with final delivery 0001, gets 0001 and I1 gets
        ' 0002.
        Assert.Equal("I1:0002,I2:0001", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_INDEX, ':', COALESCE(OL_DELV_SHIP_NUMBER, '')) ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'"))
    End Sub

    <Fact>
    Public Sub V6ShipmentFixActsOnTheTicksOfEveryPage()
        ' 18 伝票で 2 ページ（J01..J15 と J16..J18）
        For i As Integer = 1 To 18
            ' J01 to J18 with trade numbers T000000101 to T000000118, each with one line ordering
            ' 4.
            Order(V6, "J" & i.ToString("00"), "T0000001" & i.ToString("00"), 4)
        Next
        Dim f As New FrmShipmentFixation(New clsShareInfo(root, V6, USR))
        f.Show()
        Dim chk1 As CheckBox = Ctl(Of CheckBox)(f, "chkColA1")
        ' Paging raises OnClick on the arrow PictureBoxes.
        Dim page As Action(Of String) = Sub(arrow) TestRoot.Fire(Ctl(Of PictureBox)(f, arrow), "OnClick", EventArgs.Empty)
        Dim search As Action(Of String) = Sub(view)
                                              Ctl(Of RadioButton)(f, view).Checked = True
                                              Ctl(Of Button)(f, "btnSearch").PerformClick()
                                          End Sub
        ' Returns the confirmed V6 indexes, comma-joined in index order.
        Dim fixedOnes As Func(Of String) = Function() Scalar(root, "SELECT GROUP_CONCAT(OL_INDEX ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_CHAIN_CD = '" & V6 & "' AND OL_FIX_DATE IS NOT NULL")
        '見える列に見出しの無いもの（開いたとき、表示したとき）
        Dim headless As Func(Of String) = Function() String.Join("", "ABCDEFGHIJK".Where(Function(x) Ctl(Of TextBox)(f, "txtCol" & x & "1").Visible AndAlso Ctl(Of Label)(f, "lblCol" & x).Text = ""))
        Dim heads As New List(Of String) From {headless()}
        search("rdbNoFix")
        heads.Add(headless())
        '先頭列は「選択」：チェック欄の下に見える文字の欄は無い
        heads.Add(Ctl(Of Label)(f, "lblColA").Text & String.Join("", "ABCDEFGHIJK".Where(Function(x) Ctl(Of TextBox)(f, "txtCol" & x & "1").Visible AndAlso Ctl(Of TextBox)(f, "txtCol" & x & "1").Bounds.IntersectsWith(chk1.Bounds))))
        Assert.Equal({"", "", "選択"}, heads.ToArray)
        ' 未確定：1 ページ目の J01 と 2 ページ目の J16 に付けたチェックは、ページを行き来しても残り、その 2 伝票を確定する
        chk1.Checked = True
        page("picNext")
        chk1.Checked = True
        page("picBefore")
        Assert.True(chk1.Checked, "J01")
        page("picNext")
        Assert.True(chk1.Checked, "J16")
        ' Toolbar button 0 confirms the ticks of both pages, not just the page shown.
        TestRoot.Press(f, "ctlToolBer", 0)
        Assert.Equal("J01,J16", fixedOnes())
        ' 全選択して次のページへ：残りの伝票がみな確定される
        search("rdbNoFix")
        ' ctlToolBer2 button 0 ticks every row, and the ticks survive paging to J18.
        TestRoot.Press(f, "ctlToolBer2", 0)
        page("picNext")
        Assert.True(chk1.Checked, "J18")
        TestRoot.Press(f, "ctlToolBer", 0)
        ' The 2 confirmed earlier plus the 16 remaining make 18.
        Assert.Equal(18, fixedOnes().Split(","c).Length)
        ' 確定済：2 ページ目で J16 を外し、行き来しても J01 は付いたまま。解除は J16 だけ
        search("rdbFixed")
        page("picNext")
        ' Unticks J16 on page 2 of the confirmed view; the confirmed search ticked every row.
        chk1.Checked = False
        page("picBefore")
        page("picNext")
        Assert.False(chk1.Checked, "J16")
        page("picBefore")
        Assert.True(chk1.Checked, "J01")
        ' Button 1 removes the confirmation from the ticked slips only.
        TestRoot.Press(f, "ctlToolBer", 1)
        ' The form stays open after the unconfirm.
        Assert.False(f.IsDisposed)
        f.Close()
        ' Three messages: two confirms and one unconfirm.
        Assert.Equal({"確定しました", "確定しました", "確定解除しました"}, said.ToArray)
        ' DoesNotContain on the joined text checks that J16 is gone and the other 17 remain.
        Assert.DoesNotContain("J16", fixedOnes())
        Assert.Equal(17, fixedOnes().Split(","c).Length)
    End Sub

    <Fact>
    Public Sub NonPackSendCommitsItsPackageNumbers()
        StartServer()
        ' 最終納品先が空の 2 伝票：I1 は電話受注の保存と同じ空文字、I2 はそれより前の NULL。一覧の 1 行で 2 伝票とも選ばれ、送られる
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_FINL_DELV_CD = IF(OL_INDEX = 'I1', '', NULL) WHERE OL_USER_CD = 'SHPTEST'")
        ' Ship quantities equal order quantities, so the send has amounts.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = OD_ORDER_QUANT WHERE OD_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7NonPackShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim list As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRSendDataList")
        ' The first ButtonCell of row 0 is the row's select button.
        Dim pick As GrapeCity.Win.MultiRow.Cell = list.Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(c) TypeOf c Is GrapeCity.Win.MultiRow.ButtonCell)
        ' Raises the grid's protected OnCellContentClick with row 0 and that cell's index and
        ' name.
        TestRoot.Fire(list, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, pick.CellIndex, pick.Name, GrapeCity.Win.MultiRow.CellScope.Row))
        ' The selected row counts 2 slips, and the total box also shows 2.
        Assert.Equal("2/2", list.Rows(0).Cells("Txt_Cell8").Value & "/" & Ctl(Of TextBox)(f, "txtTotal").Text)
        ' Shipping date for the package rows added next.
        Ctl(Of TextBox)(f, "txtListCol1").Text = "20261217"
        ' 梱包No自動採番：行を足すたびに採番マスタの次の番号が入り、送信で次回番号が進む
        TestRoot.Sql(root, "DELETE FROM PACKING_AUTONUM_MASTER WHERE PAM_USER_CD = 'SHPTEST'")
        ' Next number 1, range 1 to 9999, format PK0000, so the two added rows become PK0001 and
        ' PK0002.
        TestRoot.Sql(root, "INSERT INTO PACKING_AUTONUM_MASTER (PAM_CHAIN_CD, PAM_USER_CD, PAM_NXT_TRADENUM, PAM_MIN_NUM, PAM_MAX_NUM, PAM_FORMAT, PAM_FIX_FLAG) VALUES ('" & V7 & "', 'SHPTEST', 1, 1, 9999, 'PK0000', 0)")
        ' Under the default chain mode the auto-number box is shown.
        Assert.True(Ctl(Of CheckBox)(f, "chkPackNoAuto").Visible)
        Ctl(Of CheckBox)(f, "chkPackNoAuto").Checked = True
        Ctl(Of Button)(f, "btnAddRow").PerformClick()
        Ctl(Of Button)(f, "btnAddRow").PerformClick()
        Dim pack As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInputPackNoData")
        ' Concatenating with "" turns a Nothing header value into an empty string, so it counts as
        ' missing.
        Assert.DoesNotContain(pack.Template.ColumnHeaders(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell), Function(h) h.Visible AndAlso h.Value & "" = "")   '梱包情報の見える列には見出しがある
        ' 横に送れるのは見える列の右端まで（隠した拡張項目の列の分は無い）
        Dim across As HScrollBar = CType(GetType(GrapeCity.Win.MultiRow.GcMultiRow).GetField("_hs", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(pack), HScrollBar)
        ' Maximum + 1 must equal the right edge of the rightmost visible header cell.
        Assert.Equal(pack.Template.ColumnHeaders(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).Where(Function(h) h.Visible).Max(Function(h) h.Right), across.Maximum + 1)
        ' chkAgree is ticked before sending.
        Ctl(Of CheckBox)(f, "chkAgree").Checked = True
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("出荷梱包紐付無データ送信が完了しました", said)
        Dim l() As String = Sent("NPA", "NonPackingTrans.dat")
        ' A C record with an empty second field and package PK0001.
        Assert.Contains(l, Function(s) s.StartsWith("""C"","""",""PK0001"""))
        ' 入れた出荷日と DB の日付（A の直送予定日、D の発注日・納品日）は同じ yyyyMMdd
        Assert.Equal({"A:20261217:20261218", "D:20261215:20261218"}, l.Where(Function(s) s.StartsWith("""A""") Or s.StartsWith("""D""")).Select(Function(s) s.Replace("""", "").Split(","c)).Select(Function(v) String.Join(":", v(0), v(If(v(0) = "A", 20, 3)), v(If(v(0) = "A", 21, 4)))).Distinct)
        ' Numbers 1 and 2 were taken, so the next is 3.
        Assert.Equal("3", Scalar(root, "SELECT PAM_NXT_TRADENUM FROM PACKING_AUTONUM_MASTER WHERE PAM_USER_CD = 'SHPTEST'"))
        ' Both packages link to both slips, 2 × 2 = 4 rows, joined through OL_EXTRA_TEXT1 =
        ' PR_OL_INDEX.
        Assert.Equal("I1:PK0001:20261217,I1:PK0002:20261217,I2:PK0001:20261217,I2:PK0002:20261217", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(':', OL_INDEX, PI_PACKAGE_NUMBER, DATE_FORMAT(PI_SHIP_DATE, '%Y%m%d')) ORDER BY OL_INDEX, PI_PACKAGE_NUMBER) FROM PACKING_INFO INNER JOIN PACKING_DETAIL_RELATION ON PR_PI_PACKING_MGR_NO = PI_PACKING_MGR_NO INNER JOIN ORDERSHIP_LIST ON OL_EXTRA_TEXT1 = PR_OL_INDEX WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        ' 送った梱包は出荷梱包紐付無プルーフリストに梱包番号で出る（プレビューの表）
        Dim shown As DataTable = Nothing
        ' Captures the preview grid's DataTable and closes the preview.
        answer.Steps("PreviewForm") = Sub(p As Form)
                                          shown = CType(p.Controls.OfType(Of DataGridView).First.DataSource, DataTable)
                                          p.Close()
                                      End Sub
        Dim proof As New FrmV7PrintOutNonPackingProof(New clsShareInfo(root, V7, USR))
        proof.Show()
        ' ctlToolBar button 1 opens the preview.
        TestRoot.Press(proof, "ctlToolBar", 1)
        proof.Close()
        ' Only package values starting with PK are kept, in table order.
        Assert.Equal({"PK0001", "PK0002"}, shown.Rows.Cast(Of DataRow).Select(Function(r) r("PI_PACKAGE_NUMBER") & "").Where(Function(n) n.StartsWith("PK")).ToArray)
    End Sub

    <Fact>
    Public Sub NonPackAutoNumberWithoutItsSettingIsRefused()
        ' Leaves this user with no numbering row.
        TestRoot.Sql(root, "DELETE FROM PACKING_AUTONUM_MASTER WHERE PAM_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7NonPackShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of CheckBox)(f, "chkPackNoAuto").Checked = True
        ' The tick is undone right away, with the message checked below.
        Assert.False(Ctl(Of CheckBox)(f, "chkPackNoAuto").Checked)
        f.Close()
        Assert.StartsWith("梱包No自動採番設定が設定されていません", said.Single)
    End Sub

    <Fact>
    Public Sub DirectDeliveryChangeFromTheChainMasterFile()
        ' A one-entry master with code 0008 and its name, so index 0 of cboDelvSet is that entry.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_GalrovikDelvMaster.xml"), "<GENERAL_XML><DATA><KEY1>DELV</KEY1><KEY2>NXD</KEY2><KEY3>0008</KEY3><VALUE>北センター</VALUE></DATA></GENERAL_XML>")
        Dim f As New FrmGalrovikDelvSetting(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboFinlDate").SelectedItem = "20261218"
        Ctl(Of ComboBox)(f, "cboDelvSet").SelectedIndex = 0
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Contains("一括更新処理が終了しました", said)
        ' Both unconfirmed slips take code 0008 and its name.
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_DIRCT_DELV_CD = '0008' AND OL_DIRCT_DELV_NAME = '北センター'"))
    End Sub

    <Fact>
    Public Sub V6ShipmentFileOutputWritesTheChainLines()
        ' Three V6 slips with one line each: 4, 2 and 5.
        Order(V6, "J1", "T000000005", 4) : Order(V6, "J2", "T000000006", 2) : Order(V6, "J3", "T000000007", 5)
        ' Only J1 has a ship quantity: 3.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = 3 WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'J1'")
        ' 確定済・未送信の J1 だけを書く（J2 は未確定、J3 は送信済）
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_SHIPTRANS_DATE = IF(OL_INDEX = 'J3', NOW(), NULL) WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX IN ('J1', 'J3')")
        Dim f As New frmShipmentDataOutput(New clsShareInfo(root, V6, USR))
        f.Show()
        Dim out As String = Path.Combine(root, "wk", "v6.csv")
        Ctl(Of TextBox)(f, "txtOutPath").Text = out
        ' The first output writes CSV to out.
        Ctl(Of Button)(f, "Button1").PerformClick()
        ' Switches to fixed-length output, written to out & ".txt".
        Ctl(Of RadioButton)(f, "rdoFix").Checked = True
        Ctl(Of TextBox)(f, "txtOutPath").Text = out & ".txt"
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' The CSV has a header line followed by J1's line.
        Assert.Equal({"取引番号", "T000000005"}, File.ReadAllLines(out, Encoding.GetEncoding("shift_jis")).Select(Function(s) s.Split(","c)(0)).ToArray)
        ' The first ten characters of each fixed line are the trade number, and only J1's line is
        ' present.
        Assert.Equal({"T000000005"}, File.ReadAllLines(out & ".txt", Encoding.GetEncoding("shift_jis")).Select(Function(s) s.Substring(0, 10)).ToArray)
        ' 固定長で書いたファイルを出荷確定ファイル入力の固定長で読むと、消した出荷数量が書いた 3 に戻る
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = NULL WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'J1'")
        answer.Expected.Add("ファイル入力が完了しました")   ' 件数の一覧に「エラー件数」がある
        Dim g As New frmShipmentDataInput(New clsShareInfo(root, V6, USR))
        g.Show()
        ' RdoFix makes the input read the fixed-length file.
        Ctl(Of RadioButton)(g, "RdoFix").Checked = True
        Ctl(Of TextBox)(g, "txtInFile").Text = out & ".txt"
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        ' The quantity 3 comes back from the file.
        Assert.Equal("3.000", Scalar(root, "SELECT OD_SHIP_QUANT FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'J1'"))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub PackingFileInputStoresThePackagesAndOffersTheSend(ByVal fixedLength As Boolean)
        ' Removes other users' detail rows that share index I1 or I2 (COALESCE also covers a NULL
        ' user), so only this user's lines carry those indexes.
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_DETAILS WHERE OD_INDEX IN ('I1', 'I2') AND COALESCE(OD_USER_CD, '') <> 'SHPTEST'")
        ' 伝票訂正で出荷の単価を原単価 90・売単価 140 に直した伝票：梱包の出荷金額はその単価で計算する
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_ORIGNL_PRICE = 90, OD_SHIP_SELL_PRICE = 140 WHERE OD_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7PackingDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        ' Matches the reader to the file that PackingFile builds.
        Ctl(Of RadioButton)(f, "RdoFix").Checked = fixedLength
        Ctl(Of TextBox)(f, "txtInFile").Text = PackingFile(fixedLength, "20261217,PK01,T000000001,1,12,", "20261217,PK02,T000000001,2,6,", "20261217,PK02,T000000002,1,3,")
        ' Reply 1 answers the send-screen question in said(0).
        answer.Button = 1
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Contains("送信画面を表示しますか？", said(0))
        ' One relation row per packed line, ordered by index and child.
        Assert.Equal("I1:1:PK01:20261217:12.000,I1:2:PK02:20261217:6.000,I2:1:PK02:20261217:3.000", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(PR_OL_INDEX, ':', PR_OD_INDEX_CHILD, ':', PI_PACKAGE_NUMBER, ':', DATE_FORMAT(PI_SHIP_DATE, '%Y%m%d'), ':', PR_QUANT) ORDER BY PR_OL_INDEX, PR_OD_INDEX_CHILD) FROM PACKING_DETAIL_RELATION INNER JOIN PACKING_INFO ON PI_PACKING_MGR_NO = PR_PI_PACKING_MGR_NO WHERE PR_USER_CD = 'SHPTEST'"))
        ' I1: 12 + 6 = 18, 18 × 90 = 1620, 18 × 140 = 2520, and I1 is now confirmed.
        Assert.Equal("18/1620/2520", Scalar(root, "SELECT CONCAT_WS('/', OL_SHIP_QUANT_TOTAL, OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, OL_SHIP_AMOUNT_SELL_PRICE_TOTAL) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1' AND OL_FIX_DATE IS NOT NULL"))
    End Sub

    ' 梱包ファイル入力は伝票ごとに、その伝票の税率で出荷消費税合計を出す（I1 は 8%、次の伝票 I2 は 10%）
    <Fact>
    Public Sub PackingFileInputTaxesEachSlipAtItsOwnRate()
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_DETAILS WHERE OD_INDEX IN ('I1', 'I2') AND COALESCE(OD_USER_CD, '') <> 'SHPTEST'")
        ' Tax type 02 with rate 8 for I1 and 10 for I2, and ship cost price 100.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_TAXTYPE_CD = '02', OL_TAX_RATE = IF(OL_INDEX = 'I1', 8, 10) WHERE OL_USER_CD = 'SHPTEST'; UPDATE ORDERSHIP_DETAILS SET OD_SHIP_ORIGNL_PRICE = 100 WHERE OD_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7PackingDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        ' I1's two lines share PK01; I2 is in PK02.
        Ctl(Of TextBox)(f, "txtInFile").Text = Csv("20261217,PK01,T000000001,1,12,", "20261217,PK01,T000000001,2,6,", "20261217,PK02,T000000002,1,3,")
        answer.Button = 1
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' I1: (12 + 6) × 100 = 1800, and 8% of that is 144. I2: 3 × 100 = 300, and 10% is 30. CAST
        ' AS SIGNED drops the decimals.
        Assert.Equal("I1:1800/144,I2:300/30", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_INDEX, ':', CAST(OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL AS SIGNED), '/', CAST(OL_SHIP_TAX_TOTAL AS SIGNED)) ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST'"))
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub PackingFileLineWithoutItsOrderIsRefused(ByVal fixedLength As Boolean)
        ' The integrity-error message is expected and does not fail the test.
        answer.Expected.Add("データ整合性エラー")
        Dim f As New FrmV7PackingDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of RadioButton)(f, "RdoFix").Checked = fixedLength
        ' T000000009 has no order.
        Ctl(Of TextBox)(f, "txtInFile").Text = PackingFile(fixedLength, "20261217,PK01,T000000009,1,5,")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Contains("既存データは存在しません", said(0))
        ' Nothing is stored for the refused file.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM PACKING_INFO WHERE PI_USER_CD = 'SHPTEST'"))
    End Sub

    <Fact>
    Public Sub InspectionFileInputStoresThePackagesAndBacksTheFileUp()
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_DETAILS WHERE OD_INDEX IN ('I1', 'I2') AND COALESCE(OD_USER_CD, '') <> 'SHPTEST'")
        Dim dir As String = Path.Combine(root, "Pellelio", V7)
        Directory.CreateDirectory(dir)
        ' Csv's file is copied to PSD.0001 in the chain's Pellelio folder, where the inspection
        ' input reads.
        File.Copy(Csv("20261217,PK01,T000000002,1,3,"), Path.Combine(dir, "PSD.0001"))
        Dim f As New FrmV7PellelioDataInput(New clsShareInfo(root, V7, USR))
        f.Show()
        ' Reply 1 answers the send-screen question.
        answer.Button = 1
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Contains("送信画面を表示しますか？", said(0))
        Assert.Equal("PK01:3.000", Scalar(root, "SELECT CONCAT(PI_PACKAGE_NUMBER, ':', PR_QUANT) FROM PACKING_DETAIL_RELATION INNER JOIN PACKING_INFO ON PI_PACKING_MGR_NO = PR_PI_PACKING_MGR_NO WHERE PR_USER_CD = 'SHPTEST' AND PR_OL_INDEX = 'I2'"))
        ' No PSD file remains in the folder after the input.
        Assert.Empty(Directory.GetFiles(dir, "PSD.*"))
    End Sub

    <Fact>
    Public Sub PickInspectionFileInputPacksThePickListAndMergesIt()
        ' Removes other users' P1 lines, so only this user's lines carry index P1.
        TestRoot.Sql(root, "DELETE FROM PICKING_ORDERSHIP_DETAILS WHERE POD_INDEX = 'P1' AND COALESCE(POD_USER_CD, '') <> 'SHPTEST'")
        ' 明細 1 は 2 店（0101・0102）に分け、どちらの行も明細の数量 12 を持つ
        Pick("P1", "T000000001", 12, 0) : SecondStore(1)
        Dim dir As String = Path.Combine(root, "Pellelio", V7)
        Directory.CreateDirectory(dir)
        File.Copy(Csv("20261217,PK01,T000000001,1,12,", "20261217,PK02,T000000001,2,12,"), Path.Combine(dir, "PSD.0001"))
        ' The reply is set before the menu run because the input's question appears inside it.
        answer.Button = 1
        ' Button16 opens the pick inspection input, and the step presses Button1 there.
        RunFromPickInspectionMenu("Button16", "FrmV7PickPellelioDataInput")
        Assert.Contains("送信画面を表示しますか？", said(0))
        Assert.Equal("P1:PK01,P1:PK02", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(PR_OL_INDEX, ':', PI_PACKAGE_NUMBER) ORDER BY PR_OD_INDEX_CHILD) FROM PACKING_DETAIL_RELATION INNER JOIN PACKING_INFO ON PI_PACKING_MGR_NO = PR_PI_PACKING_MGR_NO WHERE PR_USER_CD = 'SHPTEST'"))
        ' 店別の行はどれもファイルの数量（明細ごとに 1 度）、受注の明細はそれを写す
        Assert.Equal("0101:12.000,0102:12.000,0101:12.000", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(POD_FINL_DELV_CD, ':', POD_SHIP_QUANT) ORDER BY POD_LINE_NO, POD_FINL_DELV_CD) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'SHPTEST'"))
        ' I1's lines copy the pick quantities.
        Assert.Equal("12.000,12.000", Scalar(root, "SELECT GROUP_CONCAT(OD_SHIP_QUANT ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'SHPTEST' AND OD_INDEX = 'I1'"))
    End Sub

    <Fact>
    Public Sub ShipmentDataCreateFixesTheSlipsWithTheirPackageCounts()
        ' Buyer name, major category, and a ship number made of "S" plus the index.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_BUYER_NAME = '本部', OL_MAJOR_CATEG = '01', OL_SHIP_NUMBER = CONCAT('S', OL_INDEX) WHERE OL_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7ShipmentDataCreate(New clsShareInfo(root, V7, USR))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        TestRoot.Press(f, "ctlToolBar2", 0)
        ' When the package-count form opens: edit the first editable, visible text cell of row 0
        ' with F2, type 3, then press ToolBar1 and ToolBar3.
        answer.Steps("FrmV7PackQuantInput") = Sub(q)
                                                  ' 梱包個数のセルを F2 で編集し、3 を入れる
                                                  Dim g As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(q, "GcMultiRow1")
                                                  Dim c As GrapeCity.Win.MultiRow.Cell = g.Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(x) TypeOf x Is GrapeCity.Win.MultiRow.TextBoxCell AndAlso Not x.ReadOnly AndAlso x.Visible)
                                                  ' The current cell is set before F2 so the editor
                                                  ' opens on that cell.
                                                  g.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, c.CellIndex)
                                                  TestRoot.Fire(g, "OnKeyDown", New KeyEventArgs(Keys.F2))
                                                  ' While editing, the editor is a visible TextBox
                                                  ' among the grid's child controls.
                                                  g.Controls.OfType(Of TextBox).First(Function(t) t.Visible).Text = "3"
                                                  TestRoot.Press(q, "ToolBar1", 0)
                                                  TestRoot.Press(q, "ToolBar3", 0)
                                              End Sub
        Ctl(Of Button)(f, "btnPackQuant").PerformClick()
        TestRoot.Press(f, "ToolBar3", 0)   ' 保存し、納入明細書を印刷する
        answer.Button = 1
        f.Close()
        Assert.Equal("保存が完了しました" & vbCrLf & "納入明細書を印刷しますか？", said(0))
        ' 納入明細書 (BELREVIKVERY_LIST) は 納品日 を時刻なしで印刷する（代替は 0 時の日付を yyyy/MM/dd で描く）
        Assert.Equal({"T000000001 2026/12/18", "T000000001 2026/12/18", "T000000002 2026/12/18"}, ReportViewerStub.ReportDocument.LastPrint.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & " " & If(TypeOf r("OL_FINL_DELV_DATE") Is Date, Format(r("OL_FINL_DELV_DATE"), "yyyy/MM/dd"), r("OL_FINL_DELV_DATE"))))
        ' Both confirmed slips have package count 3 in OL_EXTRA_NUM1 and delivery ship number
        ' 00000001, and OL_EXTRA_TEXT5 holds the ship number set above.
        Assert.Equal("I1:3:00000001:SI1,I2:3:00000001:SI2", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_INDEX, ':', OL_EXTRA_NUM1, ':', OL_DELV_SHIP_NUMBER, ':', OL_EXTRA_TEXT5) ORDER BY OL_INDEX) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_FIX_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub ShipmentFileInputV2StoresTheLabelAndThePackagesOnTheMatchingLines()
        Receive()
        Dim x As String = Path.Combine(root, "xml", V7)
        ' Switches CHAIN_INFO from mode 0 to 22001 by text replacement, which assumes the file
        ' contains "<CHAIN_MODE>0<".
        File.WriteAllText(Path.Combine(x, "CHAIN_INFO.xml"), File.ReadAllText(Path.Combine(x, "CHAIN_INFO.xml")).Replace("<CHAIN_MODE>0<", "<CHAIN_MODE>22001<"))
        ' The user CSV definition starts as a copy of the default, with USER_USED on and 8 columns
        ' instead of 5.
        File.WriteAllText(Path.Combine(x, "SHI_IN_USR.xml"), File.ReadAllText(Path.Combine(x, "SHI_IN_DEF.xml")).Replace("<USER_USED>0<", "<USER_USED>1<").Replace("<CSV_LENGTH>5<", "<CSV_LENGTH>8<"))
        Dim f As New FrmV7ShipmentDataInputV2(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtInFile").Text = Csv("T000000001,2,6,,,20261217ﾃｽﾄ,ｹｰｽ,2", "T000000001,1,10,2,01,20261217ﾃｽﾄ,,", "7101,1,6,4,01,20261217ﾃｽﾄ,,", "7101,2,4,,,20261217ﾃｽﾄ,,")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Assert.Contains("更新件数(荷姿) ： 1 件", said(0))
        Assert.Equal("01:20261217:10.000:01,02:20261217:6.000:", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OD_LINE_NO, ':', OL_EXTRA_TEXT1, ':', OD_SHIP_QUANT, ':', COALESCE(OD_STOCKOUT_CD, '')) ORDER BY OD_LINE_NO) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_USER_CD = OL_USER_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_INDEX = 'I1'"))
        Assert.Equal("2:ｹｰｽ:2.000", Scalar(root, "SELECT CONCAT(SP_INDEX_CHILD, ':', SP_SHIP_UNIT_PACKAGE, ':', SP_SHIP_PACK_QUANT) FROM SHIP_PACKAGE_STYLE WHERE SP_INDEX = 'I1' AND SP_USER_CD = 'SHPTEST'"))
        ' 受信した 7101 の 1 行目を 10 から 6 に：出荷金額・出荷単位数と伝票の出荷合計は出荷確定ファイル入力と同じく計算する
        Assert.Equal("01:6.000:600:900,02:4.000:400:800 / 10:1000:1700", Shipped("7101"))
        ' Unit counts equal the quantities: 6 + 4 = 10.
        Assert.Equal("6.000,4.000/10", Scalar(root, "SELECT CONCAT(GROUP_CONCAT(OD_SHIP_UNIT_QUANT ORDER BY OD_LINE_NO), '/', MAX(OL_SHIP_UNITQUANT_TOTAL)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_USER_CD = OL_USER_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = '7101'"))
        ' 固定長：出荷確定ファイル出力（固定長）が書いた 7101・7102 の行を読む。7101 の 1 行目は 出荷数量 5・欠品数量 5（110・117 バイト目）に直し、
        ' 利用者の固定長定義はラベル自由使用欄も使うので、行の後ろ（126 バイト目から 48）に足す。知らない取引番号の行があれば CSV と同じ文言で退ける
        ' 出力は確定済・未送信の伝票を書き、V2 の入力は未確定の伝票だけを直すので、出力の間だけ確定済にする
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER LIKE '710_'")
        Dim so As New FrmV7ShipmentDataOutput(New clsShareInfo(root, V7, USR))
        so.Show()
        Dim out As String = Path.Combine(root, "wk", "out.txt")
        ' Fixed-length output to out.txt.
        Ctl(Of RadioButton)(so, "rdoFix").Checked = True
        Ctl(Of TextBox)(so, "txtOutPath").Text = out
        Ctl(Of Button)(so, "Button1").PerformClick()
        so.Close()
        ' Removes the confirmation again from every slip of this user, so the V2 input accepts the
        ' received slips.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NULL WHERE OL_USER_CD = 'SHPTEST'")
        ' Cleared so said(0) is the first fixed-length run's message.
        said.Clear()
        ' USER_USED is turned on only for the 48-long item, 6 columns are used, and the record
        ' length grows from 123 to 173.
        File.WriteAllText(Path.Combine(x, "SHI_IN_FIX_USR.xml"), File.ReadAllText(Path.Combine(x, "SHI_IN_DEF.xml")).Replace("48</ITEM_MAX_LENGTH><USER_USED>0<", "48</ITEM_MAX_LENGTH><USER_USED>1<").Replace("<CSV_LENGTH>5<", "<CSV_LENGTH>6<").Replace("<FIX_RECORD_LENGTH>123<", "<FIX_RECORD_LENGTH>173<"))
        Dim sj As Encoding = Encoding.GetEncoding("shift_jis")
        ' Keeps the 710x lines and appends two spaces and a label padded to 48, so each record
        ' matches the 173 set above.
        Dim lines As List(Of String) = File.ReadAllLines(out, sj).Where(Function(l) l.StartsWith("710")).Select(Function(l) l & "  " & "20261218ﾃｽﾄ".PadRight(48)).ToList
        ' Editing the bytes rather than the characters keeps the byte offsets right even when a
        ' line holds double-byte text.
        Dim b() As Byte = sj.GetBytes(lines(0))
        sj.GetBytes("00000050000005").CopyTo(b, 109)
        lines(0) = sj.GetString(b)
        Dim g As New FrmV7ShipmentDataInputV2(New clsShareInfo(root, V7, USR))
        g.Show()
        Ctl(Of RadioButton)(g, "RdoFix").Checked = True
        ' The first pass adds a fourth line, copied from 7102 with trade number 7109, which is
        ' refused. The second pass uses the three lines alone.
        For Each l As List(Of String) In {lines.Concat({lines(2).Replace("7102", "7109")}).ToList, lines}
            File.WriteAllText(out, String.Concat(l.Select(Function(s) s & vbCrLf)), sj)
            Ctl(Of TextBox)(g, "txtInFile").Text = out
            Ctl(Of Button)(g, "Button1").PerformClick()
        Next
        g.Close()
        ' The message is trimmed before comparing.
        Assert.Equal("4行目:取引番号の値[7109]は使用できません", said(0).Trim)
        ' The second pass updates all three lines.
        Assert.Contains("更新件数(明細) ： 3 件", said(1))
        Assert.Equal("01:5.000:500:750,02:4.000:400:800 / 9:900:1550", Shipped("7101"))
        ' 7102 ships its ordered 3 again from the file.
        Assert.Equal("01:3.000:300:390 / 3:300:390", Shipped("7102"))
        Assert.Equal("20261218:5.000,20261218:", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_EXTRA_TEXT1, ':', COALESCE(OD_STOCKOUT_QUANT, '')) ORDER BY OD_LINE_NO) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_USER_CD = OL_USER_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER = '7101'"))
    End Sub

    <Fact>
    Public Sub V6NonPackFlowDrawsAndCommitsPackageNumbers()
        ' データ受信で受けた伝票（発注ファイルに便は無く、便は空）
        server = TestRoot.ReceiveOrders(root, answer, V6, USR, "T000000007,20261215,0001,本店,20261218,0101,一号店,20261218,S01,1,4901234567894,りんご,4,100,400,150", "T000000008,20261215,0001,本店,20261218,0102,二号店,20261218,S01,1,4901234567900,ぶどう,2,100,200,150", "T000000009,20261215,0001,本店,20261218,0101,一号店,20261218,S01,1,4901234567900,ぶどう,1,100,100,150")
        ' Seller S01 for V6 under this user.
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_SELLER_CD, SM_SELLER_NAME) VALUES ('" & V6 & "', 'SHPTEST', 'S01', '卸')")
        ' Ship condition 1 for V6.
        UserSetting(root, USR, V6, "<USER_SHIP_CONDITION>1</USER_SHIP_CONDITION>")
        Dim captions As New List(Of String), heads As New List(Of String)
        ' Counts pixels darker than brightness 0.3; this compares a rendered label with the same
        ' text drawn on its own.
        Dim dark As Func(Of Bitmap, Integer) = Function(b) Enumerable.Range(0, b.Width * b.Height).Count(Function(i) b.GetPixel(i Mod b.Width, i \ b.Width).GetBrightness < 0.3)
        ' Runs when the pre-confirmation form opens from the select form.
        answer.Steps("FrmNonPackPreFixation") = Sub(f)
                                             '見える列に見出しの無いもの（開いたとき、直納先を選んだとき）
                                             Dim headless As Func(Of String) = Function() String.Join("", "ABCDEFGHIJK".Where(Function(x) Ctl(Of TextBox)(f, "txtCol" & x & "1").Visible AndAlso Ctl(Of Label)(f, "lblCol" & x).Text = ""))
                                             heads.Add(headless())
                                             ' Index 1 is the first direct-delivery entry after
                                             ' the empty one.
                                             Ctl(Of ComboBox)(f, "cboDirectDelv").SelectedIndex = 1
                                             ' If the Answerer has seen an unexpected message, the
                                             ' form is closed and the step ends early, so the
                                             ' asserts below report it.
                                             If answer.Unexpected.Any Then f.Close() : Return   ' 直納先で画面の作成に失敗した（便の項目が無い）
                                             Ctl(Of ComboBox)(f, "cboFinalDelv").SelectedIndex = 1
                                             heads.Add(headless())
                                             '先頭列は「選択」（チェック欄の上の見出し）、伝票索引の欄は見せない
                                             Dim a As Label = Ctl(Of Label)(f, "lblColA"), chk As CheckBox = Ctl(Of CheckBox)(f, "chkColA1")
                                             ' Column A's label text, whether txtColA1 is visible,
                                             ' and whether the label spans the checkbox
                                             ' horizontally.
                                             heads.Add(a.Text & ":" & Ctl(Of TextBox)(f, "txtColA1").Visible & ":" & (a.Left <= chk.Left AndAlso chk.Right <= a.Right))
                                             '明細の見出し 直接納品先名称・最終納品先名称 は字が丸ごと描かれる（一行に描いたのと同じだけの字の点）
                                             For Each h As Label In {Ctl(Of Label)(f, "lblColC"), Ctl(Of Label)(f, "lblColE")}
                                                 ' Invalidate and DoEvents repaint the label before
                                                 ' it is captured.
                                                 h.Invalidate() : Application.DoEvents()
                                                 Using b As New Bitmap(h.Width, h.Height), w As New Bitmap(200, 40), g As Graphics = Graphics.FromImage(w)
                                                     h.DrawToBitmap(b, New Rectangle(Point.Empty, h.Size))
                                                     g.Clear(Color.White) : g.DrawString(h.Text, h.Font, Brushes.Black, 0, 0)
                                                     ' The label must show at least as many dark pixels
                                                     ' as the text drawn alone; fewer would mean part of
                                                     ' the text is cut off.
                                                     heads.Add(h.Text & ":" & (dark(b) >= dark(w)))
                                                 End Using
                                             Next
                                             ' Ticks the first row, adds it to a package, then
                                             ' presses ctlToolBer button 0.
                                             Ctl(Of CheckBox)(f, "chkColA1").Checked = True
                                             Ctl(Of Button)(f, "btnPackingAdd").PerformClick()
                                             TestRoot.Press(f, "ctlToolBer", 0)
                                             '同じ直納先をもう一度選び、二つ目の最終納品先を梱包する（仮確定で消えた直納先は選び直せる）
                                             answer.Steps("FrmNonPackNoCreate") = Sub(n)
                                                                                       Ctl(Of TextBox)(n, "txtPackageNo").Text = "PK7005"
                                                                                       Ctl(Of Button)(n, "btnInsert").PerformClick()
                                                                                       TestRoot.Press(n, "ToolBar2", 0)
                                                                                   End Sub
                                             Ctl(Of ComboBox)(f, "cboDirectDelv").SelectedIndex = 1
                                             ' FindString selects the entry for store 0102.
                                             Ctl(Of ComboBox)(f, "cboFinalDelv").SelectedIndex = Ctl(Of ComboBox)(f, "cboFinalDelv").FindString("0102")
                                             Ctl(Of CheckBox)(f, "chkColA1").Checked = True
                                             Ctl(Of Button)(f, "btnPackingAdd").PerformClick()
                                             TestRoot.Press(f, "ctlToolBer", 0)
                                             TestRoot.Press(f, "ToolBar2", 0)
                                         End Sub
        ' Used in the first packaging round, and replaced inside the pre-confirmation step for the
        ' second round.
        answer.Steps("FrmNonPackNoCreate") = Sub(f)
                                          captions.Add(Ctl(Of GroupBox)(f, "grpTarget").Text & "/" & Ctl(Of GroupBox)(f, "grpPackage").Text)
                                          '2つ足して2行目を押し、取消 で戻す。4つ足し、4行目、2行目を押して 削除 する
                                          For Each no As String In {"PK7008", "PK7009", "PK7001", "PK7002", "PK7003", "PK7004"}
                                              Ctl(Of TextBox)(f, "txtPackageNo").Text = no
                                              Ctl(Of Button)(f, "btnInsert").PerformClick()
                                              If no = "PK7009" Then TestRoot.ClickRow(f, "dgdPackageList", 1) : TestRoot.Press(f, "ToolBar1", 0)
                                          Next
                                          ' Deleting row 3 first keeps row 1 on PK7002; deleting
                                          ' row 1 first would move PK7004 up to row 2. PK7001 and
                                          ' PK7003 remain.
                                          For Each r As Integer In {3, 1}
                                              TestRoot.ClickRow(f, "dgdPackageList", r)
                                              Ctl(Of Button)(f, "btnDelete").PerformClick()
                                          Next
                                          TestRoot.Press(f, "ToolBar2", 0)
                                      End Sub
        ' Records the caption and confirms with ctlToolBer button 0.
        answer.Steps("FrmNonPackFixation") = Sub(f)
                                                 captions.Add(Ctl(Of GroupBox)(f, "grpShipmentTarget").Text)
                                                 TestRoot.Press(f, "ctlToolBer", 0)
                                             End Sub
        Dim s As New FrmNonPackSelect(New clsShareInfo(root, V6, USR))
        s.Show()
        captions.Add(Ctl(Of GroupBox)(s, "grpProcDate").Text & "/" & Ctl(Of GroupBox)(s, "grpSellerInfo").Text)
        ' Index 1 because the first entry is empty.
        Ctl(Of ComboBox)(s, "cboTargetDate").SelectedIndex = 1   ' 納品日 (先頭は空)
        Ctl(Of Button)(s, "btnNew").PerformClick()
        s.Close()
        Assert.Contains("確定しました", said)
        Assert.Equal({"処理日/取引先情報", "対象/梱包情報", "出荷対象"}, captions.ToArray)
        Assert.Equal({"", "", "選択:False:True", "直接納品先名称:True", "最終納品先名称:True"}, heads.ToArray)
        ' T000000007 has PK7001 and PK7003, and T000000008 has PK7005. T000000009 was not
        ' confirmed.
        Assert.Equal("T000000007:PK7001,T000000007:PK7003,T000000008:PK7005", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_TRADE_NUMBER, ':', NP_PACKAGE_NO) ORDER BY NP_PACKAGE_NO) FROM ORDERSHIP_LIST INNER JOIN NONPACK_INFO ON NP_PACKING_INDEX = OL_PACKING_INDEX AND NP_USER_CD = OL_USER_CD WHERE OL_USER_CD = 'SHPTEST' AND OL_FIX_DATE IS NOT NULL"))
    End Sub

    <Theory>
    <InlineData("rdbNomal", "3SHPTEST00101A00010")>
    <InlineData("rdbLaw", "SHPTEST010101A10001")>
    Public Sub NonPackSendUnder19001NumbersThePackagesByTheDelivery(ByVal series As String, ByVal packNo As String)
        ' 19001：常温（初期値）・低温 を選べ（自動採番の欄は使わないので出ない）、一覧の行から選んだ系列の梱包No の元
        '（常温 3＋ユーザー＋0＋最終納品先＋便、低温 ユーザー＋インショップ＋最終納品先＋便＋サービス）を作り、行を足すと連番が入り、2 伝票がそのファイルで送られる
        StartServer()
        ' Chain mode 19001 for this user.
        UserSetting(root, USR, V7, "<CHAIN_MODE>19001</CHAIN_MODE>")
        ' Both seeded slips are confirmed and their lines ship the ordered quantities.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'SHPTEST'")
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = OD_ORDER_QUANT WHERE OD_USER_CD = 'SHPTEST'")
        Dim f As New FrmV7NonPackShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim list As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRSendDataList")
        Dim pick As GrapeCity.Win.MultiRow.Cell = list.Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(c) TypeOf c Is GrapeCity.Win.MultiRow.ButtonCell)
        ' Selects the row the same way as in the auto-number test.
        TestRoot.Fire(list, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, pick.CellIndex, pick.Name, GrapeCity.Win.MultiRow.CellScope.Row))
        Ctl(Of TextBox)(f, "txtListCol1").Text = "20261217"
        ' Text, visibility and checked state of the two series buttons; the first is checked at
        ' start.
        Assert.Equal({"常温:True:True", "低温:True:False"}, {"rdbNomal", "rdbLaw"}.Select(Function(n) Ctl(Of RadioButton)(f, n)).Select(Function(r) r.Text & ":" & r.Visible & ":" & r.Checked))
        Assert.False(Ctl(Of CheckBox)(f, "chkPackNoAuto").Visible)
        ' Selects the series under test by clicking, then adds one package row.
        Ctl(Of RadioButton)(f, series).PerformClick()
        Ctl(Of Button)(f, "btnAddRow").PerformClick()
        Ctl(Of CheckBox)(f, "chkAgree").Checked = True
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("出荷梱包紐付無データ送信が完了しました", said)
        Dim l() As String = Sent("NPA", "NonPackingTrans.dat")
        ' Three D records: I1's two lines and I2's one.
        Assert.Equal("H,A,B,C,D,D,D", String.Join(",", l.Select(Function(s) s.Split(","c)(0).Trim(""""c))))
        ' The C record's third field is the package number built for the chosen series.
        Assert.StartsWith("""C"","""",""" & packNo & """,""A""", l(3))
        Assert.Equal("2", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

    ' CHAIN_MODE 25001・30001 は直接納品先、18001 は最終納品日を画面を開いた時に選んでいる：その値を選び、その伝票だけを送る
    <Theory>
    <InlineData(25001, "cboWhere1", "0002")>
    <InlineData(30001, "cboWhere1", "0002")>
    <InlineData(18001, "cboWhere2", "20261219")>
    Public Sub ChainShipmentSendSendsTheChosenSlips(ByVal chainMode As Integer, ByVal combo As String, ByVal chosen As String)
        ' R6001 has direct delivery 0001 and the earlier final date; R6002 has direct delivery
        ' 0002 and the later final date.
        server = TestRoot.ReceiveOrders(root, answer, V7, USR, "R6001,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,2,100,200,150", "R6002,20261215,0002,西センター,20261217,0102,二号店,20261219,S01,1,4901234567900,ぶどう,3,100,300,150")
        ' Both slips are confirmed with category, tax type and rate, so neither is refused for
        ' missing fields.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW(), OL_MAJOR_CATEG = '0101', OL_TAXTYPE_CD = '1', OL_TAX_RATE = 10 WHERE OL_USER_CD = 'SHPTEST' AND OL_TRADE_NUMBER LIKE 'R600_'")
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        Dim f As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim c As ComboBox = Ctl(Of ComboBox)(f, combo)
        ' The chosen value matches only R6002.
        c.SelectedItem = chosen
        Ctl(Of CheckBox)(f, "chkRpt1").Checked = False
        Ctl(Of Button)(f, "btnTrans").PerformClick()
        Assert.Contains("送信が完了しました", said)
        ' The combo is still shown after the send.
        Assert.True(c.Visible)
        f.Close()
        Dim l As String = String.Join(vbLf, Sent("SHI", "ShipTrans.dat"))
        ' The joined text is passed as the failure message, so a wrong file shows its content.
        Assert.True(l.Contains("R6002") And Not l.Contains("R6001"), l)
        Assert.Equal("R6002", Scalar(root, "SELECT GROUP_CONCAT(OL_TRADE_NUMBER) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'SHPTEST' AND OL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

    <Theory>
    <InlineData("20261217,PK01,T000000001,1,12,|20261217,PK02,T000000001,2,12,", "C:PK01,D:T000000001:01,C:PK02,D:T000000001:02")>
    <InlineData("20261217,PK02,T000000001,2,12,", "C:PK02,D:T000000001:02")>
    Public Sub PickPackingSendUnder16001SendsThePackagesOfThePickList(ByVal packing As String, ByVal packages As String)
        ' 16001・出荷方式 2・CHAIN_SEND_TYPE_PACKING 2：検品システム連携入力で集計表に梱包を入れ、続けて開く集計表出荷梱包送信で送る。
        ' 梱包の無い明細（検品ファイルに無い明細 1）は、伝票の梱包送信と同じく送らない
        StartServer()
        TestRoot.Sql(root, "DELETE FROM PICKING_ORDERSHIP_DETAILS WHERE POD_INDEX = 'P1' AND COALESCE(POD_USER_CD, '') <> 'SHPTEST'")
        ' Both P1 lines ship 0 until the inspection file sets them.
        Pick("P1", "T000000001", 0, 0)
        UserSetting(root, USR, V7, "<USER_SHIPTYPE>2</USER_SHIPTYPE><CHAIN_SEND_TYPE_PACKING>2</CHAIN_SEND_TYPE_PACKING><CHAIN_MODE>16001</CHAIN_MODE>")
        Dim dir As String = Path.Combine(root, "Pellelio", V7)
        Directory.CreateDirectory(dir)
        ' "|" separates the lines of the packing data.
        File.Copy(Csv(packing.Split("|"c)), Path.Combine(dir, "PSD.0001"))
        Dim title As String = Nothing
        ' Records the send form's title, sends and closes it.
        answer.Steps("FrmV7ShipTrans") = Sub(t)
                                             title = t.Text
                                             Ctl(Of Button)(t, "btnTrans").PerformClick()
                                             t.Close()
                                         End Sub
        RunFromPickInspectionMenu("Button16", "FrmV7PickPellelioDataInput")
        Assert.Equal("集計表出荷梱包送信", title)
        Assert.Contains("送信が完了しました", said)
        ' 発注者コード・GLN の無い集計表（電話受注の集計表は GLN を持たない）も、梱包ごとに C とその明細の D を持つ。A の出荷日は梱包ファイルの出荷日
        Dim l()() As String = Sent("PAC", "PackingTrans.dat").Select(Function(s) s.Replace("""", "").Split(","c)).ToArray
        ' C is tagged with its package (v(2)) and D with trade number and line (v(1), v(2)).
        Assert.Equal("H,A,B," & packages, String.Join(",", l.Select(Function(v) If(v(0) = "C", "C:" & v(2), If(v(0) = "D", "D:" & v(1) & ":" & v(2), v(0))))))
        ' Field 21 of A is the shipping date from the packing file.
        Assert.Equal("20261217", l(1)(20))
        Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'SHPTEST' AND POL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

End Class
