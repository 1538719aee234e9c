Imports System.IO
Imports System.Reflection
Imports System.Text
Imports IT2ShareInfo
Imports JaldaTo
Imports Xunit

''' <summary>受注と訂正（005_JaldaTo）。MsgBox は Answerer が既定のボタンで答えて文言を said に残し、開いた画面で利用者がすることは answer.Steps に置く。</summary>
Public Class OrdersTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "ORDTEST"
    Private ReadOnly root As String = TestRoot.Lay("orders")
    Private ReadOnly answer As New Answerer, said As List(Of String) = answer.Said, opened As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new OrdersTests for every Fact and for every InlineData row of a Theory, so
    ''' this constructor runs before each test. It first removes every row this user owns in the
    ''' order, pick-slip and auto-number tables, then seeds the same two V7 slips. Each test
    ''' therefore starts from the same data, whatever the tests before it saved or deleted.
    ''' </summary>
    Public Sub New()
        ' Each entry ends with its table's column prefix (OL, OD, POL, POD, AT). Appending
        ' "_USER_CD = 'ORDTEST'" in the loop finishes the condition, so the first entry becomes
        ' "DELETE FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST'". A new table added here must
        ' follow the same "TABLE WHERE PREFIX" shape, or the statement will not parse.
        For Each t As String In {"ORDERSHIP_LIST WHERE OL", "ORDERSHIP_DETAILS WHERE OD", "PICKING_ORDERSHIP_LIST WHERE POL", "PICKING_ORDERSHIP_DETAILS WHERE POD", "AUTO_TRADENUMBER WHERE AT"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
        Order(V7, "OT1", "0000000101", 10, 5) : Order(V7, "OT2", "0000000102", 4)
    End Sub

    ''' <summary>
    ''' xUnit calls Dispose on the same instance after each test body, so whatever the Answerer set
    ''' up for this test is disposed before the test ends. Forms are closed by the tests themselves.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        answer.Dispose()
    End Sub

    ' 受注 1 伝票（外税10%、明細の発注数量を quants の順に、出荷は発注どおり、原単価100 売単価150。出荷単価は受信と同じく発注の単価：訂正は出荷単価で計算する）
    Private Sub Order(ByVal chain As String, ByVal idx As String, ByVal no As String, ByVal ParamArray quants() As Integer)
        ' The list row's ship total is the sum of the line quantities, so Order(V7, "OT1",
        ' "0000000101", 10, 5) stores 15. The chain, index and number are pasted into the SQL text
        ' unquoted, so they must not contain a single quote. The dates, stores, buyer and seller
        ' are fixed, so every slip made here shares one direct delivery date, which the list and
        ' summary searches rely on.
        TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_LIST (OL_CHAIN_CD, OL_USER_CD, OL_INDEX, OL_TRADE_NUMBER, OL_ORDER_DATE, OL_DIRCT_DELV_CD, OL_DIRCT_DELV_NAME, OL_DIRCT_DELV_DATE, OL_FINL_DELV_CD, OL_FINL_DELV_NAME, OL_FINL_DELV_DATE, OL_BUYER_CD, OL_BUYER_NAME, OL_SELLER_CD, OL_TAXTYPE_CD, OL_TAX_RATE, OL_SHIP_QUANT_TOTAL, OL_ADD_DATE) VALUES ('{0}', '{1}', '{2}', '{3}', '2026-12-15', '100', '東センター', '2026-12-18', '201', '青山店', '2026-12-18', '0001', '本部', 'S01', '02', 10, {4}, NOW())", chain, USR, idx, no, quants.Sum()))
        ' One detail row per quantity, in ParamArray order. Line numbers are i + 1 written without
        ' padding ('1', '2'), which is why later queries match OD_LINE_NO = '1' and '2', while
        ' slips saved by the phone-order screens use '01'.
        For i As Integer = 0 To quants.Length - 1
            TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD, OD_USER_CD, OD_INDEX, OD_INDEX_CHILD, OD_TRADE_NUMBER, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_ORDER_UNIT_QUANT, OD_ORDER_UNIT, OD_ORIGNL_PRICE, OD_SELL_PRICE, OD_SHIP_QUANT, OD_SHIP_UNIT_QUANT, OD_SHIP_ORDER_UNIT, OD_SHIP_ORIGNL_PRICE, OD_SHIP_SELL_PRICE, OD_SHIP_AMOUNT_ORIGNL_PRICE, OD_SHIP_AMOUNT_SELL_PRICE, OD_SHIP_ITEM_TAX) VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{3}', '490100000000{3}', '品{3}', {5}, {5}, 1, 100, 150, {5}, {5}, 1, 100, 150, {5}00, {5} * 150, {5}0)", chain, USR, idx, i + 1, no, quants(i)))
        Next
    End Sub

    ' 一覧のボタンセルを押す（グリッドの CellContentClick を起こす）
    Friend Shared Sub ClickCell(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal row As Integer, ByVal name As String)
        ' Looks up the named cell in the given row to get its CellIndex and name, which the event
        ' args must carry for the screen's handler to tell which button or link was hit.
        Dim cell As GrapeCity.Win.MultiRow.Cell = grid.Rows(row).Cells(name)
        ' The grid's protected OnCellContentClick is reached through TestRoot.Fire with row-scoped
        ' args, so the screen's CellContentClick handler runs as it would for a click on the cell
        ' content. Any dialog that handler opens is then dealt with by the Steps registered for it
        ' beforehand.
        TestRoot.Fire(grid, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(row, cell.CellIndex, cell.Name, GrapeCity.Win.MultiRow.CellScope.Row))
    End Sub

    ' 一覧の見える見出しのうち文字の無いもの（名前を並べる。集計表の納品先の枠 HeaderReceiverCell は納品先の無い枠が空のまま）
    Friend Shared Function Headless(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow) As String
        ' Looks only at the first column header section of the grid's template. It keeps the cells
        ' that are visible, whose name matches HeaderCell*, and whose value is empty; `& ""` turns
        ' a Nothing value into "" so unset headers count too. A cell named HeaderReceiverCell does
        ' not match the pattern and is never reported. An empty return string means every visible
        ' header cell has a caption, which is what the callers assert.
        Return String.Join(",", grid.Template.ColumnHeaders(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).Where(Function(h) h.Visible AndAlso h.Name Like "HeaderCell*" AndAlso h.Value & "" = "").Select(Function(h) h.Name))
    End Function

    ' 次に開く荷姿情報入力で、行を足してロット番号と荷姿数を入れ保存する
    Private Sub PackOnce(ByVal lot As String, ByVal quant As String)
        ' This only registers a handler; nothing opens yet. The screen that next shows
        ' FrmV7ShipPackStyleInfoInput gets one added row with the lot number in Txt_Cell1 and the
        ' pack quantity in Txt_Cell3, then the first button of its ToolBar1 is pressed. Steps is
        ' keyed by form name, so a later assignment for the same name replaces this one. The
        ' package-dialog test reads it back to wrap it.
        answer.Steps("FrmV7ShipPackStyleInfoInput") = Sub(d)
                                                          Ctl(Of Button)(d, "btnRowAdd").PerformClick()
                                                          ' The row is added before the grid is read, and
                                                          ' Type_ writes into row 0 by default, so the values
                                                          ' land in the first row. This relies on the dialog
                                                          ' opening with no rows, as the tests that use it
                                                          ' arrange.
                                                          Dim g As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")
                                                          Type_(g, "Txt_Cell1", lot)
                                                          Type_(g, "Txt_Cell3", quant)
                                                          TestRoot.Press(d, "ToolBar1", 0)
                                                      End Sub
    End Sub

    ' 開いた画面 name の題名と取引番号を opened に控えて閉じる
    Private Sub Note(ByVal name As String, ByVal keyBox As String)
        ' Like PackOnce, this only registers what happens when the named form appears. The record
        ' is "title:key", where the key is the Text of the first control found anywhere under the
        ' form with the name keyBox. If no control has that name, Find returns an empty array and
        ' the (0) index throws inside the step.
        answer.Steps(name) = Sub(d)
                                 ' The form's title plus its key box is what the list test
                                 ' compares against, so an entry shows both which correction
                                 ' screen opened and which slip it opened on.
                                 opened.Add(d.Text & ":" & d.Controls.Find(keyBox, True)(0).Text)
                                 ' Closing here hands control straight back to the screen that
                                 ' opened the dialog, so the test can go on once the click that
                                 ' opened it returns.
                                 d.Close()
                             End Sub
    End Sub

    <Fact>
    Public Sub OrderListSearchesByDeliveryDateAndOpensTheChosenSlipsDetail()
        Dim f As New FrmV7OrderShipList(New clsShareInfo(root, V7, USR))
        f.Show()
        ' Only the from-date is filled. Both seeded slips share the direct delivery date that
        ' Order writes, so the search returns exactly the two of them.
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Two rows means only OT1 and OT2 matched. Row 0 shows status "0:未確定" because Order never
        ' sets OL_FIX_DATE.
        Assert.Equal(2, grid.RowCount)
        Assert.Equal("0:未確定", grid.Rows(0).Cells("Txt_Cell2").Value)
        ' Registered before the click so that the correction screen the click opens is recorded
        ' and closed instead of waiting for input.
        Note("FrmV7TradeCorrect", "txtKeyNo")
        ' Row index 1 is the second listed slip. The final assertion shows it is 0000000102, so
        ' the list puts OT1 first.
        ClickCell(grid, 1, "Txt_Cell1")
        f.Close()
        ' DETAIL_SCREEN_SELECT 1 (と取引情報番号を渡す設定) では伝票訂正がその伝票で開く
        Dim def As String = Path.Combine(root, "xml", V7, "DISP_FrmV7OrderShipList.xml")
        ' Two textual swaps in the list's display definition: the key value passed to the detail
        ' becomes OL_INDEX instead of OL_TRADE_NUMBER, and DETAIL_SCREEN_SELECT goes from 0 to 1.
        ' The Replace calls match exact attribute text; if the laid-out XML formats these
        ' differently nothing changes and the second half of the test opens the wrong screen.
        File.WriteAllText(def, File.ReadAllText(def).Replace("VALUE=""OL_TRADE_NUMBER""", "VALUE=""OL_INDEX""").Replace("""DETAIL_SCREEN_SELECT"" VALUE=""0""", """DETAIL_SCREEN_SELECT"" VALUE=""1"""))
        ' A new list form is built after the file is rewritten, and the search is repeated so the
        ' grid has rows again.
        f = New FrmV7OrderShipList(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' FrmV7OrderDataCorrect keeps its slip number in txtKeyItem1, so that box is what gets
        ' recorded for this detail screen.
        Note("FrmV7OrderDataCorrect", "txtKeyItem1")
        ClickCell(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), 1, "Txt_Cell1")
        ' After the detail screen has opened and closed, the list form must be enabled again, so a
        ' user could go on working with it.
        Assert.True(f.Enabled)
        f.Close()
        ' Each screen is recorded with its own title and the trade number shown in its key box.
        ' The order of the array is the order in which the two screens opened.
        Assert.Equal({"取引番号別数量訂正:0000000102", "受注データ訂正:0000000102"}, opened.ToArray)
    End Sub

    <Fact>
    Public Sub TradeCorrectionPricesTheShipQuantityAtTheOrderPriceAndSaves()
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_ORDER_ITEM_WEIGHT = 1.5, OD_ORDER_WEIGHT = 15 WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = 'OT1' AND OD_INDEX_CHILD = '1'")
        Dim f As New FrmV7TradeCorrect(New clsShareInfo(root, V7, USR), "0000000101")
        f.Show()
        ' Layout check: the trade-number caption lblListCol1 must end at or above the top of the
        ' order-date caption lblListCol2, so the two labels are stacked and do not overlap.
        Assert.True(Ctl(Of Label)(f, "lblListCol1").Bottom <= Ctl(Of Label)(f, "lblListCol2").Top) '取引番号の名札が発注日の上
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Txt_Cell12 and Txt_Cell13 show the line's ship cost and sell prices as written by Order,
        ' displayed with three decimals.
        Assert.Equal("100.000/150.000", grid.Rows(0).Cells("Txt_Cell12").Value & "/" & grid.Rows(0).Cells("Txt_Cell13").Value)
        Type_(grid, "Txt_Cell9", "9") '重量 1.5 の商品：出荷重量 9 → 出荷数量・出荷単位数 6
        ' Typing weight 9 on a line whose item weighs 1.5 sets the ship quantity to 9 / 1.5 = 6.
        ' The ship unit count is also 6, since Order sets the ship order unit to 1.
        Assert.Equal("6/6", CDec(grid.Rows(0).Cells("Txt_Cell8").Value).ToString("0") & "/" & CDec(grid.Rows(0).Cells("Txt_Cell11").Value).ToString("0"))
        ' Typing the quantity back drives the opposite conversion: 8 × 1.5 gives the weight 12.000
        ' checked next.
        Type_(grid, "Txt_Cell8", "8")
        Assert.Equal("12.000", grid.Rows(0).Cells("Txt_Cell9").DisplayText)
        ' With the order at 10 and the ship quantity at 8: stockout is 10 − 8 = 2, cost amount is
        ' 8 × 100 = 800, and tax is 10% of 800 = 80.
        Assert.Equal("2/800/80", CDec(grid.Rows(0).Cells("Txt_Cell14").Value).ToString("0") & "/" & CDec(grid.Rows(0).Cells("Txt_Cell18").Value).ToString("0") & "/" & grid.Rows(0).Cells("Txt_Cell17").DisplayText)
        Assert.Equal("13/1300", Ctl(Of TextBox)(f, "txtTotal1").Text & "/" & Ctl(Of TextBox)(f, "txtTotal2").Text)
        ' Pressing button 0 of toolbtnRec saves. The only message expected from it is the
        ' completion text.
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal({"保存が完了しました"}, said.ToArray)
        Assert.Equal("8.000/2.000/800", Scalar(root, "SELECT CONCAT(OD_SHIP_QUANT, '/', OD_STOCKOUT_QUANT, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = 'OT1' AND OD_INDEX_CHILD = '1'"))
        Assert.Equal("13/1300/130", Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, '/', OL_SHIP_TAX_TOTAL) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
    End Sub

    <Fact>
    Public Sub TradeCorrectionRefusesAShipQuantityOverTheOrder()
        ' UserSetting writes this setting for the user and chain before the form is built, so the
        ' form starts with the over-order rule in force.
        UserSetting(root, USR, V7, "<CHAIN_OVER_ORDER>2</CHAIN_OVER_ORDER>")
        ' Slip 0000000102 is OT2, whose only line was ordered 4.
        Dim f As New FrmV7TradeCorrect(New clsShareInfo(root, V7, USR), "0000000102")
        f.Show()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' 9 is above the order of 4, so the correction refuses it.
        Type_(grid, "Txt_Cell8", "9")
        ' The value is read before the form is closed, so the assertion sees what the grid held
        ' once the edit had been refused.
        Dim shown As String = CStr(grid.Rows(0).Cells("Txt_Cell8").Value)
        f.Close()
        ' The cell shows the order quantity 4.000, not the typed 9.
        Assert.Equal("4.000", shown)
        ' The first recorded message is the over-order refusal, both lines of it joined by CRLF.
        Assert.Equal("出荷数量が発注数量を超過しました" & vbCrLf & "数量の超過は禁止されています", said(0))
    End Sub

    ' 出荷確定済の伝票で文字の明細（欠品区分）だけを変えて確定解除に「はい」と答えて保存すると、伝票の確定日も消える
    <Fact>
    Public Sub TradeCorrectionOfAFixedTradeWithOnlyATextCellEditedReleasesTheFix()
        ' Marks OT1 as ship-fixed, so saving a change to it must first release that fix.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = '2026-12-16 09:00:00' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'")
        Dim f As New FrmV7TradeCorrect(New clsShareInfo(root, V7, USR), "0000000101")
        f.Show()
        ' Only the text cell Txt_Cell15 (the stockout class) is changed; no quantity is touched.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell15", "01")
        ' Saving a fixed slip asks whether to release the fix. The Answerer's default button is
        ' the answer that lets the save complete and clear the fix date.
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        Assert.Equal("01/-", Scalar(root, "SELECT CONCAT(d.OD_STOCKOUT_CD, '/', COALESCE(l.OL_FIX_DATE, '-')) FROM ORDERSHIP_LIST l JOIN ORDERSHIP_DETAILS d ON d.OD_USER_CD = l.OL_USER_CD AND d.OD_INDEX = l.OL_INDEX WHERE l.OL_USER_CD = 'ORDTEST' AND l.OL_INDEX = 'OT1' AND d.OD_INDEX_CHILD = '1'"))
    End Sub

    <Fact>
    Public Sub GoodsCorrectionBulkShortageClassZeroesTheItemAcrossSlips()
        Dim f As New FrmV7TradeGoodsCorrect(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyNo").SelectedItem = "4901000000001"
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Two rows, and the first shows the ship cost price 100.000 written by Order.
        Assert.Equal("2/100.000", grid.RowCount & "/" & grid.Rows(0).Cells("Txt_Cell12").Value)
        Ctl(Of ComboBox)(f, "cboAllChange").SelectedItem = "01:品切れ"
        ' Applies the selected class 01 to every listed row at once.
        Ctl(Of Button)(f, "btnAllChange").PerformClick()
        ' With both lines of the item zeroed, the screen's ship total for the listed lines is 0.
        Assert.Equal("0", Ctl(Of TextBox)(f, "txtTotal1").Text)
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        Assert.Equal("0.000/10.000/01,5.000//", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OD_SHIP_QUANT, '/', COALESCE(OD_STOCKOUT_QUANT, ''), '/', COALESCE(OD_STOCKOUT_CD, '')) ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = 'OT1'"))
        Assert.Equal("5/500", Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
    End Sub

    <Fact>
    Public Sub OrderFileOutputAndInputCarryTheOrderLines()
        ' The input's completion text is registered with answer.Expected before the input runs.
        answer.Expected.Add("ファイル入力が完了しました")
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_USE = '000100024.000120006' WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = 'OT1' AND OD_INDEX_CHILD = '1'")   ' 生協の用途（17項目め）
        Dim f As New FrmV7OrderDataOutput(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim out As String = Path.Combine(root, "wk", "ord.csv")
        Ctl(Of TextBox)(f, "txtOutPath").Text = out
        ' From- and to-trade number are the same, so only OT1 (0000000101) is output.
        Ctl(Of TextBox)(f, "txtWhere21").Text = "0000000101"
        Ctl(Of TextBox)(f, "txtWhere22").Text = "0000000101"
        Ctl(Of Button)(f, "Button1").PerformClick()
        ' 固定長は各項目を定義の START / LENGTH（Shift_JIS のバイト）に置く：文字と空の数値は空白、数値は 0 で埋める
        Ctl(Of RadioButton)(f, "rdoFix").Checked = True
        Ctl(Of TextBox)(f, "txtOutPath").Text = out & ".txt"
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' The first record is re-encoded to Shift_JIS bytes, because the definition's START and
        ' LENGTH count bytes: a full-width character such as 東 takes two bytes.
        Dim fx() As Byte = Encoding.GetEncoding("shift_jis").GetBytes(File.ReadAllLines(out & ".txt", Encoding.GetEncoding("shift_jis"))(0))
        ' at(s, n) returns n bytes from the 1-based byte position s, decoded as Shift_JIS, or "?"
        ' when the record is shorter than s − 1 + n bytes, so a short record shows up as "?"
        ' instead of throwing.
        Dim at As Func(Of Integer, Integer, String) = Function(s, n) If(fx.Length >= s - 1 + n, Encoding.GetEncoding("shift_jis").GetString(fx, s - 1, n), "?")
        ' The record is 277 bytes long, and the slices are fixed offsets into it. For example, the
        ' direct delivery code 100 fills 3 of its 13 bytes and the rest is spaces; 東センター takes 10
        ' of its 40 bytes; quantity 10 is zero-filled to 8 digits; and the 19-byte use field ends
        ' at byte 277 (259 + 19 − 1).
        Assert.Equal("277|0000000101|100          |東センター                              |0001|4901000000001 |00000010|000000000100|0000000150|000100024.000120006", String.Join("|", {fx.Length.ToString, at(1, 10), at(19, 13), at(32, 40), at(161, 4), at(165, 14), at(219, 8), at(227, 12), at(249, 10), at(259, 19)}))
        Assert.EndsWith("0000000150" & Space(19) & vbCrLf, File.ReadAllText(out & ".txt", Encoding.GetEncoding("shift_jis")))   ' 行末は CRLF
        Dim l() As String = File.ReadAllLines(out, Encoding.GetEncoding("shift_jis"))
        Assert.Equal({"0000000101,20261215,100,東センター,20261218,201,青山店,20261218,S01,1,4901000000001,品1,10,100,,150,000100024.000120006", "0000000101,20261215,100,東センター,20261218,201,青山店,20261218,S01,2,4901000000002,品2,5,100,,150,"}, l)
        ' The CSV is rewritten with trade number 0000000301 so the import creates a new slip
        ' instead of meeting OT1's number.
        File.WriteAllLines(out, l.Select(Function(s) s.Replace("0000000101", "0000000301")), Encoding.GetEncoding("shift_jis"))
        ' 26001 で開き 25001 で入れる：赤い注意書きは行がみな入り、閉じるのツールバーにも入力の枠にも重ならない
        Dim clear As Func(Of Form, String) = Function(x)
                                                 Dim m As Label = Ctl(Of Label)(x, "lblMsg")
                                                 ' The expected "True/False/False" means the notice
                                                 ' shows every line and touches neither ToolBar1 nor
                                                 ' Panel1.
                                                 Return (m.Visible AndAlso m.GetPreferredSize(New Size(m.Width, 0)).Height <= m.Height) & "/" & m.Bounds.IntersectsWith(Ctl(Of ToolBar)(x, "ToolBar1").Bounds) & "/" & m.Bounds.IntersectsWith(Ctl(Of Panel)(x, "Panel1").Bounds)
                                             End Function
        ' The input form is first opened under CHAIN_MODE 26001. The Using block disposes it once
        ' the layout is checked.
        UserSetting(root, USR, V7, "<CHAIN_MODE>26001</CHAIN_MODE>")
        Using g6 As New FrmV7OrderDataInput(New clsShareInfo(root, V7, USR))
            g6.Show()
            Assert.Equal("True/False/False", clear(g6))
        End Using
        Dim ci As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' The chain mode is switched to 25001 by editing the same CHAIN_INFO.xml text in place,
        ' replacing the number between its tags.
        File.WriteAllText(ci, File.ReadAllText(ci).Replace(">26001<", ">25001<"))
        Dim g As New FrmV7OrderDataInput(New clsShareInfo(root, V7, USR))
        g.Show()
        Assert.Equal("True/False/False", clear(g))
        Ctl(Of TextBox)(g, "txtInFile").Text = out
        ' The CSV input runs under 25001 with the rewritten file, creating slip 0000000301.
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        ' 入れた行は出荷を発注どおりに持つ（売価金額は 出荷数量×売単価）。伝票は制作元区分 2（ファイル入力データ）
        Assert.Equal("1500/000100024.000120006,750/", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OD_SHIP_AMOUNT_SELL_PRICE, '/', COALESCE(OD_USE, '')) ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_TRADE_NUMBER = '0000000301'"))
        ' OL_MAKING_ORIGIN 2 is what the file input writes for the slip it created.
        Assert.Equal("2", Scalar(root, "SELECT OL_MAKING_ORIGIN FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000301'"))
        ' 固定長：受注ファイル出力が固定長で書いた行は CSV と同じ値で入り、誤った値（発注日）の行は CSV と同じ文言で退ける
        Dim fl() As String = File.ReadAllLines(out & ".txt", Encoding.GetEncoding("shift_jis"))
        ' Writes every fixed-length record back as 0000000302, then appends a copy of record 1 as
        ' 0000000303 whose order date has a letter in place of its last digit, so the file has
        ' three records and only the third is bad.
        File.WriteAllLines(out & ".txt", fl.Select(Function(s) s.Replace("0000000101", "0000000302")).Concat({fl(0).Replace("0000000101", "0000000303").Replace("20261215", "2026121X")}), Encoding.GetEncoding("shift_jis"))
        g = New FrmV7OrderDataInput(New clsShareInfo(root, V7, USR))
        g.Show()
        Ctl(Of TextBox)(g, "txtInFile").Text = out & ".txt"
        ' The input is switched to fixed-length before Button1 runs, so the records are read by
        ' byte position.
        Ctl(Of RadioButton)(g, "RdoFix").Checked = True
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        ' stored(no) joins the header and line values of one slip into one string per line, in
        ' line order. Two slips imported from the same data give equal strings whatever the file
        ' format. A slip that does not exist yields "", since GROUP_CONCAT over no rows returns
        ' NULL.
        Dim stored As Func(Of String, String) = Function(no) Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS('/', OL_ORDER_DATE, OL_DIRCT_DELV_CD, OL_DIRCT_DELV_NAME, OL_FINL_DELV_DATE, OL_SELLER_CD, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_ORIGNL_PRICE, OD_AMOUNT_ORIGNL_PRICE, OD_SELL_PRICE, OD_SHIP_AMOUNT_SELL_PRICE, OL_MAKING_ORIGIN, OD_USE) ORDER BY OD_LINE_NO) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '" & no & "'")
        ' The fixed-length import of 0000000302 must store exactly what the CSV import of
        ' 0000000301 stored.
        Assert.Equal(stored("0000000301"), stored("0000000302"))
        ' The last message reports record 3 by its line number, with the order-date text the CSV
        ' input uses.
        Assert.Contains("3行目:発注日の入力日付が正しくありません", said.Last)
        ' Nothing was stored under 0000000303, so the bad record was refused as a whole.
        Assert.Equal("", stored("0000000303"))
    End Sub

    <Fact>
    Public Sub PickDifferenceListMarksTheLinesWhoseInspectionDiffers()
        ' Clears this user's acceptance rows first; the constructor does not touch these tables.
        TestRoot.Sql(root, "DELETE FROM ACCEPT_LIST WHERE AL_USER_CD = 'ORDTEST'") : TestRoot.Sql(root, "DELETE FROM ACCEPT_DETAILS WHERE AD_USER_CD = 'ORDTEST'")
        ' An acceptance header for trade number 0000000101 links the acceptance to OT1 only.
        TestRoot.Sql(root, "INSERT INTO ACCEPT_LIST (AL_CHAIN_CD, AL_USER_CD, AL_INDEX, AL_TRADE_NUMBER) VALUES ('" & V7 & "', 'ORDTEST', 'OA1', '0000000101')")
        TestRoot.Sql(root, "INSERT INTO ACCEPT_DETAILS (AD_CHAIN_CD, AD_USER_CD, AD_INDEX, AD_LINE_NO, AD_ACCEPT_QUANT, AD_ORIGNL_PRICE) VALUES ('" & V7 & "', 'ORDTEST', 'OA1', '1', 9, 100), ('" & V7 & "', 'ORDTEST', 'OA1', '2', 5, 100)")
        Dim f As New FrmV7PickDiffOrderShipList(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Joins the state cell Txt_Cell1 of every row in grid order.
        Dim names As String = String.Join(",", Enumerable.Range(0, grid.RowCount).Select(Function(i) CStr(grid.Rows(i).Cells("Txt_Cell1").Value)))
        ' The colour is read from row 0, the row whose quantities differ, before the form is
        ' closed.
        Dim red As Color = grid.Rows(0).Cells("Txt_Cell12").Style.ForeColor
        f.Close()
        Assert.Equal("9:差異あり,0:差異なし,2:検収なし", names)
        Assert.Equal(Color.Red, red)
    End Sub

    <Fact>
    Public Sub OrderSummaryTotalsTheItemsAndPrintsThem()
        Dim f As New frmV7OrderSummary(New clsShareInfo(root, V7, USR))
        f.Show()
        ' The summary's date filter is a ComboBox and is set through its Text before btnWhere runs
        ' the search.
        Ctl(Of ComboBox)(f, "cboWhere1").Text = "20261218"
        Ctl(Of Button)(f, "btnWhere").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Two items across the seeded slips give two rows.
        Assert.Equal(2, grid.RowCount)
        ' Row 0 is item 4901000000001: it appears on 2 slips and its quantities add to 10 + 4 =
        ' 14.
        Assert.Equal("2/14", grid.Rows(0).Cells("Txt_Cell5").Value & "/" & CDec(grid.Rows(0).Cells("Txt_Cell6").Value).ToString("0"))
        ' Records the preview's title and closes it, so the print button returns.
        answer.Steps("PreviewForm") = Sub(d)
                                          opened.Add(d.Text)
                                          d.Close()
                                      End Sub
        TestRoot.Press(f, "ToolBar2", 0)
        f.Close()
        ' Exactly one preview opened, titled for the order summary.
        Assert.Equal({"印刷プレビュー - 受注サマリー"}, opened.ToArray)
    End Sub

    <Fact>
    Public Sub PickOrderListSearchesTheSummarySlips()
        ' A bare pick slip header for this user with its own trade number and the seeded delivery
        ' date.
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_DIRCT_DELV_DATE, POL_SHIP_QUANT_TOTAL) VALUES ('" & V7 & "', 'ORDTEST', 'OP1', '0000000901', '2026-12-18', 7)")
        Dim f As New FrmV7PickOrderShipList(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' The form title is checked, and row 0 shows the inserted pick slip's number.
        Assert.Equal("集計表一覧", f.Text)
        Assert.Equal("0000000901", grid.Rows(0).Cells("Txt_Cell4").Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub V6OrderFileOutputAndInputCarryTheOrderLines()
        answer.Expected.Add("ファイル入力が完了しました")
        ' A separate V6 slip 0000000801 with lines of 3 and 2.
        Order(V6, "OT7", "0000000801", 3, 2)
        ' Sets the order cost amount to quantity × 100 (3 → 300, 2 → 200), which Order leaves
        ' empty, so the amount appears in the output and in the compared values.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_AMOUNT_ORIGNL_PRICE = OD_ORDER_QUANT * 100 WHERE OD_INDEX = 'OT7'")
        Dim f As New frmOrderDataOutput(New clsShareInfo(root, V6, USR))
        f.Show()
        Dim out As String = Path.Combine(root, "wk", "ord6.csv")
        Ctl(Of TextBox)(f, "txtWhere21").Text = "0000000801"
        Ctl(Of TextBox)(f, "txtWhere22").Text = "0000000801"
        ' The loop runs CSV first, then fixed-length, each to its own file name, with the
        ' trade-number range kept from before.
        For Each fix As Boolean In {False, True}   ' 同じ伝票を CSV と固定長（ord6.csv.txt）で書く
            Ctl(Of RadioButton)(f, If(fix, "rdoFix", "rdoCsv")).Checked = True
            Ctl(Of TextBox)(f, "txtOutPath").Text = out & If(fix, ".txt", "")
            Ctl(Of Button)(f, "Button1").PerformClick()
        Next
        f.Close()
        ' The CSV holds one row per line, so 2 rows.
        Assert.Equal(2, File.ReadAllLines(out, Encoding.GetEncoding("shift_jis")).Length)
        ' 受注ファイル入力で取引番号 no として取り込む（date は 2 行目の発注日）
        Dim input As Action(Of String, Boolean, String) = Sub(no, fix, date_)
                                                              Dim l() As String = File.ReadAllLines(out & If(fix, ".txt", ""), Encoding.GetEncoding("shift_jis"))
                                                              ' Only record index 1 (the second line) gets the new
                                                              ' date, so a bad value affects just that line.
                                                              l(1) = l(1).Replace("20261215", date_)
                                                              File.WriteAllLines(out & ".in", l.Select(Function(x) x.Replace("0000000801", no)), Encoding.GetEncoding("shift_jis"))
                                                              Dim g As New frmOrderDataInput(New clsShareInfo(root, V6, USR))
                                                              g.Show()
                                                              Ctl(Of RadioButton)(g, If(fix, "RdoFix", "RdoCsv")).Checked = True
                                                              Ctl(Of TextBox)(g, "txtInFile").Text = out & ".in"
                                                              Ctl(Of Button)(g, "Button1").PerformClick()
                                                              g.Close()
                                                          End Sub
        ' slip(no) is one string per line of a V6 slip, in line order, with its header values, so
        ' CSV and fixed-length imports of the same data can be compared directly.
        Dim slip As Func(Of String, String) = Function(no) Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS('|', OL_ORDER_DATE, OL_DIRCT_DELV_CD, OL_DIRCT_DELV_NAME, OL_DIRCT_DELV_DATE, OL_FINL_DELV_CD, OL_FINL_DELV_NAME, OL_FINL_DELV_DATE, OL_SELLER_CD, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_ORIGNL_PRICE, OD_AMOUNT_ORIGNL_PRICE, OD_SELL_PRICE) ORDER BY OD_LINE_NO) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_CHAIN_CD = '" & V6 & "' AND OL_TRADE_NUMBER = '" & no & "'")
        ' CSV import with an unchanged date.
        input("0000000802", False, "20261215")
        ' The line quantities arrive intact: 3 and 2.
        Assert.Equal("3.000,2.000", Scalar(root, "SELECT GROUP_CONCAT(OD_ORDER_QUANT ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_CHAIN_CD = '" & V6 & "' AND OD_TRADE_NUMBER = '0000000802'"))
        ' 固定長のファイルも CSV と同じ値で入り、誤った値の行は CSV と同じ文言でその行だけ退ける
        input("0000000803", True, "20261215")
        ' Fixed-length import of the same data stores the same slip as the CSV import.
        Assert.Equal(slip("0000000802"), slip("0000000803"))
        input("0000000804", False, "2026121X")
        input("0000000805", True, "2026121X")
        Assert.Equal(slip("0000000804"), slip("0000000805"))
        ' One completion message per input call, in call order: indexes 0 and 1 are the good CSV
        ' and fixed imports, and 2 and 3 the bad ones.
        Dim ends() As String = said.Where(Function(s) s.StartsWith("ファイル入力が完了しました")).ToArray
        ' Compares CSV with fixed for each pair at once: ends(0) = ends(1) and ends(2) = ends(3).
        Assert.Equal({ends(0), ends(2)}, {ends(1), ends(3)})
        Assert.Contains("2行目:発注日の入力日付が正しくありません", ends(3))
    End Sub

    <Fact>
    Public Sub V6SummaryDataFileOutputAndInputCarryThePickLines()
        answer.Expected.Add("ファイル入力が完了しました")
        Dim f As New frmDsDataOutput(New clsShareInfo(root, V6, USR))
        f.Show()
        ' The local variable is called file, and VB names are case-insensitive, so within this
        ' method File means this variable; file operations are written IO.File for that reason.
        Dim file As String = Path.Combine(root, "wk", "ds.csv")
        ' Two CSV rows for one item on one slip, for stores 201 (quantity 6) and 202 (quantity 4).
        IO.File.WriteAllLines(file, {"0000000701,20261215,100,東センター,20261218,S01,01,4901000000001,品1,201,青山店,01,6,100,150", "0000000701,20261215,100,東センター,20261218,S01,01,4901000000001,品1,202,赤坂店,02,4,100,150"}, Encoding.GetEncoding("shift_jis"))
        ' The output form f stays open while the input form runs, because it is used again below.
        Dim g As New frmDsDataInput(New clsShareInfo(root, V6, USR))
        g.Show()
        Ctl(Of TextBox)(g, "txtInFile").Text = file
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        ' Each store row becomes one pick detail with its own delivery quantity, in delivery line
        ' order: 6.000 and 4.000.
        Assert.Equal("6.000,4.000", Scalar(root, "SELECT GROUP_CONCAT(POD_DELV_ORDER_QUANT ORDER BY POD_DELV_LINE_NO) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST'"))
        Ctl(Of TextBox)(f, "txtOutPath").Text = Path.Combine(root, "wk", "ds_out.csv")
        Ctl(Of Button)(f, "Button1").PerformClick()
        ' The CSV output must be line for line the same as the file that was imported.
        Assert.Equal(IO.File.ReadAllLines(file, Encoding.GetEncoding("shift_jis")), IO.File.ReadAllLines(Path.Combine(root, "wk", "ds_out.csv"), Encoding.GetEncoding("shift_jis")))
        ' 固定長で書いた集計表を取引番号 0000000702 として固定長で取り込むと、CSV で取り込んだものと同じ行になる
        Ctl(Of RadioButton)(f, "rdoFix").Checked = True
        Ctl(Of TextBox)(f, "txtOutPath").Text = Path.Combine(root, "wk", "ds_out.txt")
        Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        ' The fixed-length output becomes the new input file, renumbered to 0000000702.
        IO.File.WriteAllLines(file, IO.File.ReadAllLines(Path.Combine(root, "wk", "ds_out.txt"), Encoding.GetEncoding("shift_jis")).Select(Function(x) x.Replace("0000000701", "0000000702")), Encoding.GetEncoding("shift_jis"))
        g = New frmDsDataInput(New clsShareInfo(root, V6, USR))
        g.Show()
        ' Format chosen before the file path and the import button.
        Ctl(Of RadioButton)(g, "RdoFix").Checked = True
        Ctl(Of TextBox)(g, "txtInFile").Text = file
        Ctl(Of Button)(g, "Button1").PerformClick()
        g.Close()
        ' pick(no) is one string per pick detail, in delivery line order, with header and detail
        ' values joined by "|".
        Dim pick As Func(Of String, String) = Function(no) Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS('|', POL_ORDER_DATE, POL_DIRCT_DELV_CD, POL_DIRCT_DELV_NAME, POL_DIRCT_DELV_DATE, POL_SELLER_CD, POD_LINE_NO, POD_ORDER_ITEM_CD, POD_ITEM_NAME, POD_FINL_DELV_CD, POD_FINL_DELV_NAME, POD_DELV_LINE_NO, POD_DELV_ORDER_QUANT, POD_ORIGNL_PRICE, POD_SELL_PRICE) ORDER BY POD_DELV_LINE_NO) FROM PICKING_ORDERSHIP_LIST INNER JOIN PICKING_ORDERSHIP_DETAILS ON POD_INDEX = POL_INDEX WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '" & no & "'")
        ' The fixed-length round trip stores the same pick slip as the CSV import.
        Assert.Equal(pick("0000000701"), pick("0000000702"))
    End Sub

    <Fact>
    Public Sub PickTradeCorrectionSplitsTheShipQuantityByStoreAtTheOrderPrice()
        ' 店舗の列はチェーンの納品先マスタの順（ここでは空：伝票の店舗 201, 202 が列 1, 2）
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'")
        ' Pick slip OP2 (0000000902) on the seeded delivery date, with no totals set.
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_DIRCT_DELV_DATE) VALUES ('" & V7 & "', 'ORDTEST', 'OP2', '0000000902', '2026-12-18')")
        ' One item line with two store rows: store 201 ordered and shipped 7, store 202 ordered
        ' and shipped 5, against line totals of 12 and 12.
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_TRADE_NUMBER, POD_LINE_NO, POD_DELV_LINE_NO, POD_ORDER_UNIT, POD_ORDER_QUANT, POD_SHIP_QUANT, POD_ORIGNL_PRICE, POD_SELL_PRICE, POD_FINL_DELV_CD, POD_DELV_ORDER_QUANT, POD_DELV_SHIP_QUANT) VALUES ('" & V7 & "', 'ORDTEST', 'OP2', '1', '0000000902', '1', '1', 1, 12, 12, 100, 150, '201', 7, 7), ('" & V7 & "', 'ORDTEST', 'OP2', '2', '0000000902', '1', '2', 1, 12, 12, 100, 150, '202', 5, 5)")
        Dim f As New FrmV7PickTradeCorrect(New clsShareInfo(root, V7, USR), "0000000902")
        f.Show()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Headless is read once in the first view here, and once more after the switch to the
        ' second page below.
        Dim heads As New List(Of String) From {Headless(grid)}
        ' Txt_Cell17 is store 201's quantity column; 201 goes from 7 to 5.
        Type_(grid, "Txt_Cell17", "5")
        ' Line order 12 stays. Ship becomes 5 + 5 = 10, and the order unit is 1, so the unit count
        ' is also 10.
        Assert.Equal("12/10/100", String.Join("/", {"Txt_Cell5", "Txt_Cell7", "Txt_Cell9"}.Select(Function(c) CDec(grid.Rows(0).Cells(c).Value).ToString("0"))))
        TestRoot.Press(f, "toolbtnRec", 0)
        ' 明細切替の 2 ページ目は原価金額・売価金額（店別の集計表は店ごとの単位数・売価金額を持たない：電話受注の店別と同じ）
        Ctl(Of Button)(f, "btnSwitch").PerformClick()
        ' On the second page the amounts are 10 × 100 = 1000 cost and 10 × 150 = 1500 sell.
        Assert.Equal("1000/1500", CDec(grid.Rows(0).Cells("Txt_Cell6").Value).ToString("0") & "/" & CDec(grid.Rows(0).Cells("Txt_Cell7").Value).ToString("0"))
        heads.Add(Headless(grid))
        f.Close()
        Assert.Equal({"", ""}, heads.ToArray)   'どちらの表示でも見える列には見出しがある
        ' The only message is the save completion.
        Assert.Equal({"保存が完了しました"}, said.ToArray)
        ' The list totals hold 10 units, 1000 and 1500.
        Assert.Equal("10/1000/1500", Scalar(root, "SELECT CONCAT(POL_SHIP_UNITQUANT_TOTAL, '/', POL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, '/', POL_SHIP_AMOUNT_SELL_PRICE_TOTAL) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'ORDTEST' AND POL_INDEX = 'OP2'"))
        ' Per store, as stored: 201 shipped 5 with stockout 7 − 5 = 2; 202 shipped 5 with stockout
        ' 0.
        Assert.Equal("201:5.000/2.000,202:5.000/0.000", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(POD_FINL_DELV_CD, ':', POD_DELV_SHIP_QUANT, '/', COALESCE(POD_DELV_STOCKOUT_QUANT, 0)) ORDER BY POD_FINL_DELV_CD) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_INDEX = 'OP2'"))
        ' DISTINCT returns one row, proving both store rows carry the same line values: order 12,
        ' ship 10, cost amount 1000.
        Assert.Equal("12.000/10.000/1000", Scalar(root, "SELECT DISTINCT CONCAT(POD_ORDER_QUANT, '/', POD_SHIP_QUANT, '/', CAST(POD_SHIP_AMOUNT_ORIGNL_PRICE AS SIGNED)) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_INDEX = 'OP2'"))
    End Sub

    <Fact>
    Public Sub PickTradeCorrectionSavesAClearedStoreCellAsZeroOnF4()
        ' 店の出荷数量を消して（空は 0）、セルを出ないまま F4 で保存する：誤りの知らせは無く、その店は 0 で保存される
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'")
        ' Pick slip OP3 with a single store row 201 ordered and shipped 7.
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_DIRCT_DELV_DATE) VALUES ('" & V7 & "', 'ORDTEST', 'OP3', '0000000903', '2026-12-18')")
        TestRoot.Sql(root, "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_TRADE_NUMBER, POD_LINE_NO, POD_DELV_LINE_NO, POD_ORDER_UNIT, POD_ORDER_QUANT, POD_SHIP_QUANT, POD_ORIGNL_PRICE, POD_SELL_PRICE, POD_FINL_DELV_CD, POD_DELV_ORDER_QUANT, POD_DELV_SHIP_QUANT) VALUES ('" & V7 & "', 'ORDTEST', 'OP3', '1', '0000000903', '1', '1', 1, 7, 7, 100, 150, '201', 7, 7)")
        Dim f As New FrmV7PickTradeCorrect(New clsShareInfo(root, V7, USR), "0000000903")
        f.Show()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' The grid's non-public BeginEdit method and its private editor field _tb are reached by
        ' reflection, the same route Type_ uses. The names are those of the grid library's
        ' internal members, so the code depends on them existing there.
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance, gt As Type = GetType(GrapeCity.Win.MultiRow.GcMultiRow)
        ' Makes store 201's column the current cell, so BeginEdit opens the editor on it.
        grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(0, grid.Rows(0).Cells("Txt_Cell17").CellIndex)
        gt.GetMethod("BeginEdit", fl).Invoke(grid, New Object() {True})
        ' The editor's text is cleared but EndEdit is not called, so the cell is still being
        ' edited when the save runs.
        CType(gt.GetField("_tb", fl).GetValue(grid), Control).Text = ""
        ' KEY_F4_Press is invoked directly on the form, as the F4 key would.
        f.KEY_F4_Press()
        f.Close()
        Assert.Equal({"保存が完了しました"}, said.ToArray)
        ' Store 201 saved with a ship quantity of 0.000.
        Assert.Equal("201:0.000", Scalar(root, "SELECT CONCAT(POD_FINL_DELV_CD, ':', POD_DELV_SHIP_QUANT) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_INDEX = 'OP3'"))
    End Sub

    ' 利用者が書ける箱（見えて、使えて、読み取り専用でない）に書く
    Private Sub Edit(ByVal box As TextBoxBase, ByVal text As String)
        ' Fails the test with the box's name when the screen would not let a user type there:
        ' hidden, disabled or read-only. This keeps the tests from writing into boxes the screen
        ' has closed off. Direct Text assignments elsewhere skip this check.
        Assert.True(box.Visible AndAlso box.Enabled AndAlso Not box.ReadOnly, box.Name & " は入力できない")
        box.Text = text
    End Sub

    ' 明細 row 行目（既定は 1 行目）のセルを編集して確定する（利用者の入力と同じ経路）
    Friend Shared Sub Type_(ByVal grid As GrapeCity.Win.MultiRow.GcMultiRow, ByVal cell As String, ByVal text As String, Optional ByVal row As Integer = 0)
        ' The grid's non-public BeginEdit and its private editor fields are used so that typed
        ' values go through the grid's own edit and commit path (the cell's value checks and the
        ' screen's edit events) instead of being written to the cell's Value.
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance, gt As Type = GetType(GrapeCity.Win.MultiRow.GcMultiRow)
        ' Moving the current cell first matters: BeginEdit opens the editor on whichever cell is
        ' current.
        grid.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(row, grid.Rows(row).Cells(cell).CellIndex)
        gt.GetMethod("BeginEdit", fl).Invoke(grid, New Object() {True})
        ' Cells whose name starts with "Cbo" edit through the combo editor field _cb; all others
        ' through the text editor field _tb.
        Dim ed As Control = CType(gt.GetField(If(cell.StartsWith("Cbo"), "_cb", "_tb"), fl).GetValue(grid), Control)
        ' A DropDownList combo cannot take free text, so the exact matching item is selected.
        ' FindStringExact returns −1 for text not in the list, which leaves nothing selected. Any
        ' other editor, including a combo that allows typing, just gets the text.
        If TypeOf ed Is ComboBox AndAlso CType(ed, ComboBox).DropDownStyle = ComboBoxStyle.DropDownList Then CType(ed, ComboBox).SelectedIndex = CType(ed, ComboBox).FindStringExact(text) Else ed.Text = text
        ' EndEdit commits the editor's value to the cell, running the checks that a user leaving
        ' the cell would trigger.
        grid.EndEdit()
    End Sub

    ' 発注者マスタ GN_BuyerManage.xml を発注者マスタメンテが書く形で 1 件書く（KEY1 項目・KEY2 発注者コード・KEY3 GLN 4500000000099・VALUE 値。items は 項目:値）
    Private Sub BuyerMaster(ByVal code As String, ByVal ParamArray items() As String)
        ' The whole GN_BuyerManage.xml is overwritten, so each call leaves only this one buyer.
        ' Each "KEY:VALUE" item becomes a DATA element. Split(":")(1) keeps only the text between
        ' the first and second colon, so a value that itself holds a colon would be cut short.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_BuyerManage.xml"), "<GENERAL_XML>" & String.Concat(items.Select(Function(k) "<DATA><KEY1>" & k.Split(":"c)(0) & "</KEY1><KEY2>" & code & "</KEY2><KEY3>4500000000099</KEY3><VALUE>" & k.Split(":"c)(1) & "</VALUE></DATA>")) & "</GENERAL_XML>")
    End Sub

    ' 電話受注の前提: 納品先 201、商品 4901000000011 入数 2（利用者と同じく V7 の納品先マスタ・商品マスタ画面で登録する）、自動採番は 500 から
    Private Sub Masters()
        ' These deletes are scoped by the V7 chain code rather than the user code, unlike the
        ' constructor's.
        For Each t As String In {"RECEIVER_MASTER WHERE RM", "ITEM_MASTER WHERE IM"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_CHAIN_CD = '" & V7 & "'")
        Next
        Dim info As New clsShareInfo(root, V7, USR)
        ' Store 201 is registered through the store master screen itself: code and GLN are set,
        ' then the toolbar's new and commit buttons are pressed. The master row is therefore
        ' shaped exactly as that screen writes it.
        Using m As New CyveVex.FrmV7StoreMaster(info)
            m.Show()
            Ctl(Of Control)(m, "cmbStoreCd").Text = "201" : Ctl(Of Control)(m, "cmbGLNCd").Text = "4500000000011"
            TestRoot.Press(m, "ctlToolBar", "tbbNew")
            ' The type combo's index 1 and the store name are set only after tbbNew, which
            ' prepares the new entry.
            Ctl(Of ComboBox)(m, "cmbTypeCd").SelectedIndex = 1 : Ctl(Of Control)(m, "txtStoreNM").Text = "青山店"
            TestRoot.Press(m, "ctlToolBar", "tbbCommit")
        End Using
        Using m As New CyveVex.FrmV7ItemMaster(info)
            m.Show()
            Ctl(Of Control)(m, "cmbOrd_Itmcd").Text = "4901000000011" : Ctl(Of Control)(m, "cmbGtin").Text = "4901234567894"
            TestRoot.Press(m, "ctlToolBar", "tbbNew")
            ' Item 4901000000011 gets cost price 100 and entry quantity 2. Later tests derive unit
            ' counts from that 2, rounding up: 6 → 3, 5 → 3, 1 → 1.
            Ctl(Of Control)(m, "txtItemNM").Text = "りんごジュース" : Ctl(Of Control)(m, "txtOrgnlPrice").Text = "100" : Ctl(Of Control)(m, "txtUnitNumber").Text = "2"
            Ctl(Of ComboBox)(m, "cmbItem_Cdtype").SelectedIndex = 0 : Ctl(Of ComboBox)(m, "cmbUnitCD").SelectedIndex = 0
            TestRoot.Press(m, "ctlToolBar", "tbbCommit")
        End Using
        ' The auto-number row starts at 500 with a ten-zero format, so the first phone slip number
        ' is 0000000500; the tests that save a slip then see 501 or 0000000501 next.
        TestRoot.Sql(root, "INSERT INTO AUTO_TRADENUMBER (AT_CHAIN_CD, AT_USER_CD, AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM, AT_FORMAT) VALUES ('" & V7 & "', 'ORDTEST', 500, 1, 9999999999, '0000000000')")
    End Sub

    ' CHAIN_MODE 24001 の伝票訂正は伝票の経路（OL_ROUTE_CD 02 はセンター、他は店別）の一覧と保存の項目で開く
    <Theory>
    <InlineData(0, "")>
    <InlineData(24001, "")>
    <InlineData(24001, "02")>
    Public Sub SlipCorrectionRecalculatesTheTotalsAndRefusesAnUnknownSlip(ByVal chainMode As Integer, ByVal route As String)
        ' Row 0 keeps the chain's own mode; the other rows set CHAIN_MODE 24001 for the user
        ' before the form exists.
        If chainMode <> 0 Then UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' Every ORDTEST slip gets the row's route code; an empty route and 02 exercise the two
        ' 24001 layouts.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_ROUTE_CD = '" & route & "' WHERE OL_USER_CD = 'ORDTEST'")
        ' OT2's direct delivery date is moved one day later, so the date filter below can separate
        ' it from OT1.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_DIRCT_DELV_DATE = '2026-12-19' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT2'")
        ' The second argument 0 opens the form as slip correction; the phone-order tests pass 1.
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        f.Show()
        ' 伝票訂正は伝票番号を一覧から選んで開く（変更ボタンは出ない）。一覧を作った後に消された伝票は断る
        Dim key As ComboBox = Ctl(Of ComboBox)(f, "cboKeyItem1")
        ' ToolBar3, the change button, is hidden in slip correction.
        Assert.False(Ctl(Of ToolBar)(f, "ToolBar3").Visible)
        ' 伝票番号絞込条件の 直接納品日・直接納品先 は見出し付きで出て、選んだ値の伝票だけを伝票番号の一覧に残す
        Dim whereDate As ComboBox = Ctl(Of ComboBox)(f, "cboWhere1")
        ' Both filter captions show with their texts. The store filter combo is visible and holds
        ' 2 items; with both slips at store 100 that is most likely a blank entry plus 100, but
        ' only the count is checked.
        Assert.Equal("直接納品日:True/直接納品先:True/True:2", Ctl(Of Label)(f, "lblWhere1").Text & ":" & Ctl(Of Label)(f, "lblWhere1").Visible & "/" & Ctl(Of Label)(f, "lblWhere2").Text & ":" & Ctl(Of Label)(f, "lblWhere2").Visible & "/" & Ctl(Of ComboBox)(f, "cboWhere2").Visible & ":" & Ctl(Of ComboBox)(f, "cboWhere2").Items.Count)
        ' Picking OT2's new date leaves only 0000000102 in the slip list.
        whereDate.SelectedItem = "20261219"
        ' Blank entries in the key combo are ignored when the remaining numbers are compared.
        Assert.Equal({"0000000102"}, key.Items.Cast(Of Object).Select(Function(i) CStr(i)).Where(Function(s) s <> "").ToArray)
        ' Index 0 brings back both slips, so 2 non-blank numbers.
        whereDate.SelectedIndex = 0
        Assert.Equal(2, key.Items.Cast(Of Object).Count(Function(i) CStr(i) <> ""))
        ' OT2 is deleted after the list was built, so the combo still offers it.
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT2'")
        ' Choosing the deleted slip is refused with "not found", and that is the only message so
        ' far.
        key.SelectedItem = "0000000102"
        Assert.Equal({"選択された伝票データは存在しません"}, said.ToArray)
        key.SelectedItem = "0000000101"
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' An empty Headless result means every visible detail column has a caption.
        Assert.Equal("", Headless(grid))   '明細の見える列には見出しがある
        ' 1行目の出荷数量を 8 に、2行目の売単価を 140 に：合計は明細の計（8×100 + 5×100、8×150 + 5×140）、その売単価を出荷の売単価（送信が書くもの）として保存する
        Type_(grid, "Txt_Cell12", "8", 0)
        Type_(grid, "Txt_Cell9", "140", 1)
        ' Totals: 8 + 5 = 13 units; 8 × 100 + 5 × 100 = 1300; 8 × 150 + 5 × 140 = 1200 + 700 =
        ' 1900.
        Assert.Equal("13/1300/1900", Ctl(Of TextBox)(f, "txtTotal1").Text & "/" & Ctl(Of TextBox)(f, "txtTotal2").Text & "/" & Ctl(Of TextBox)(f, "txtTotal3").Text)
        ' ありえない発注日は画面の日付の文言で断られ、何も保存されない
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261399")
        TestRoot.Press(f, "ToolBar5", 0)
        ' The refusal uses the screen's own date-format text.
        Assert.StartsWith("日付の入力形式が正しくありません", said.Last)
        ' OT1's stored ship total is still the seeded 15, so nothing was saved by the refused
        ' attempt.
        Assert.Equal("15", Scalar(root, "SELECT OL_SHIP_QUANT_TOTAL FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        Assert.Equal("13/1300/1900/140.000:700", Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, '/', OL_SHIP_AMOUNT_SELL_PRICE_TOTAL, '/', OD_SHIP_SELL_PRICE, ':', OD_SHIP_AMOUNT_SELL_PRICE) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_USER_CD = OL_USER_CD AND OD_INDEX = OL_INDEX AND OD_LINE_NO = '2' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
        ' 商品別数量訂正で 2 行目の商品を 5 から 3 に：訂正した売単価 140 で 3 × 140
        Dim g As New FrmV7TradeGoodsCorrect(New clsShareInfo(root, V7, USR))
        g.Show()
        Ctl(Of ComboBox)(g, "cboKeyNo").SelectedItem = "4901000000002"
        Dim lines As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(g, "GcMultiRow1")
        ' The goods correction already shows the corrected ship sell price 140.
        Assert.Equal("140.000", CStr(lines.Rows(0).Cells("Txt_Cell13").Value))
        ' Txt_Cell25 is the line's ship quantity: 5 → 3.
        Type_(lines, "Txt_Cell25", "3")
        TestRoot.Press(g, "toolbtnRec", 0)
        g.Close()
        Assert.Equal("300:420/1100/1620", Scalar(root, "SELECT CONCAT(OD_SHIP_AMOUNT_ORIGNL_PRICE, ':', OD_SHIP_AMOUNT_SELL_PRICE, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, '/', OL_SHIP_AMOUNT_SELL_PRICE_TOTAL) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_USER_CD = OL_USER_CD AND OD_INDEX = OL_INDEX AND OD_LINE_NO = '2' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
    End Sub

    ' CHAIN_MODE 22001・25001 の伝票訂正は選んだ伝票を開いて訂正・保存し、一覧の行の OL_EXTRA_DATE1（訂正で写した出荷送信日）があれば送信済として開く
    <Theory>
    <InlineData(22001)>
    <InlineData(25001)>
    Public Sub ChainSlipCorrectionOpensTheChosenSlipAndSavesIt(ByVal chainMode As Integer)
        ' The mode is set before the form is built, for each InlineData row.
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' OT2 gets a value in OL_EXTRA_DATE1 and a major category, which the correction reads as a
        ' slip already sent.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_EXTRA_DATE1 = NOW(), OL_MAJOR_CATEG = '0101' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT2'")
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem1").SelectedItem = "0000000101"
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell12", "8", 0)
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        ' The saved ship total is 8 + 5 = 13.
        Assert.Equal("13", Scalar(root, "SELECT OL_SHIP_QUANT_TOTAL FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
        Dim sent As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        sent.Show()
        ' Opening OT2 produces the already-sent message, checked next.
        Ctl(Of ComboBox)(sent, "cboKeyItem1").SelectedItem = "0000000102"
        Assert.Equal("該当データは出荷送信済データです", said.Last)
        ' 送信済の伝票の削除（「削除を実行しますか？」に「はい」）は伝票を消し、その履歴を書く（削除ボタンは電話受注入力の画面が出す。保存の処理は同じなのでここでは ToolBar4 を直に押す）
        TestRoot.Press(sent, "ToolBar4", 0)
        TestRoot.Press(sent, "ToolBar5", 0)
        sent.Close()
        Assert.Contains("削除が完了しました", said)
        ' OT2's header is gone after the delete.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT2'"))
    End Sub

    ' 出荷確定済の伝票を伝票訂正で直し、確定解除の問いに「はい」と答えると確定を解いて保存する（22001 の送信済は未送信に戻り、送信日は OL_EXTRA_DATE1 に残る）
    <Theory>
    <InlineData(0, "出荷確定解除を行い、変更を保存しますか？")>
    <InlineData(22001, "出荷確定解除及び出荷未送信の状態に戻す必要があります")>
    Public Sub SlipCorrectionOfAFixedSlipReleasesTheFixOnSave(ByVal chainMode As Integer, ByVal asked As String)
        ' Row 0 keeps the chain's own mode; row 22001 sets it for the user.
        If chainMode <> 0 Then UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' Fixes OT1. Under 22001 it is also marked as sent (OL_SHIPTRANS_DATE), so the question
        ' asked differs between the rows.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = '2026-12-16 09:00:00'" & If(chainMode = 0, "", ", OL_SHIPTRANS_DATE = '2026-12-16 10:00:00'") & " WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'")
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem1").SelectedItem = "0000000101"
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell12", "8", 0)
        ' The Answerer's default answer to the release question lets the save go on.
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        ' The question text given for this row appears somewhere among the recorded messages.
        Assert.Contains(said, Function(m) m.Contains(asked))
        Assert.Contains("保存が完了しました", said)
        ' After the save the fix and send dates are cleared. Only the 22001 row had a send date,
        ' and it now sits in OL_EXTRA_DATE1. CONCAT_WS and COALESCE print every missing date as
        ' "-".
        Assert.Equal("13/-/-/" & If(chainMode = 0, "-", "2026-12-16 10:00:00"), Scalar(root, "SELECT CONCAT_WS('/', OL_SHIP_QUANT_TOTAL, COALESCE(OL_FIX_DATE, '-'), COALESCE(OL_SHIPTRANS_DATE, '-'), COALESCE(OL_EXTRA_DATE1, '-')) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
    End Sub

    ' 伝票訂正で消した出荷数量は 0 として計算し保存する
    <Fact>
    Public Sub SlipCorrectionTakesAClearedShipQuantityAsZero()
        ' Opens in slip correction with no mode setting.
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem1").SelectedItem = "0000000101"
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell12", "", 1)
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        Assert.Equal({"保存が完了しました"}, said.ToArray)
        ' The emptied line is stored as 0.000, so the ship total becomes 10 + 0 = 10.
        Assert.Equal("10:0.000", Scalar(root, "SELECT CONCAT(OL_SHIP_QUANT_TOTAL, ':', OD_SHIP_QUANT) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_USER_CD = OL_USER_CD AND OD_INDEX = OL_INDEX AND OD_LINE_NO = '2' WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OT1'"))
    End Sub

    ' 電話受注入力で打った伝票が出荷確定済（集計表も確定済）のとき、変更して確定解除の問いに「はい」と答えると伝票も集計表も確定を解いて保存する
    <Fact>
    Public Sub PhoneOrderChangeOfAFixedSlipReleasesTheFixOnSave()
        ' Store 201 and item 4901000000011 are registered, and auto-numbering starts at 500.
        Masters()
        ' 新規の請求先 GLN は利用会社マスタメンテで登録した自社の請求取引先 GLN
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = 'ORDTEST'")
        ' The claim code and GLN a new phone slip takes from the seller master.
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_GLN) VALUES ('" & V7 & "', 'ORDTEST', 'ORDTEST', '4512345000017')")
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 1)
        f.Show()
        ' The store key is filled before ToolBar1 (new), which takes auto number 0000000500.
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar1", 0)
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        ' Item then ordered quantity 6 in row 0, both through the grid's edit path.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell6", "6")
        TestRoot.Press(f, "ToolBar5", 0)
        ' The seller master row is deleted right after the save, so the claim values read below
        ' must have been copied into the slip.
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = 'ORDTEST'")
        Assert.Equal("ORDTEST 4512345000017", Scalar(root, "SELECT CONCAT(OL_CLAIM_CD, ' ', OL_CLAIM_GLN) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' Both the slip and its pick slip are fixed directly in the database.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = '2026-12-16 09:00:00' WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'; UPDATE PICKING_ORDERSHIP_LIST SET POL_FIX_DATE = '2026-12-16 09:00:00' WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '0000000500'")
        Ctl(Of ComboBox)(f, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        ' ToolBar3 opens slip 0000000500 for change, using the two keys just set.
        TestRoot.Press(f, "ToolBar3", 0)
        ' Ship quantity changed to 5 on the fixed slip.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell12", "5")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        ' The release question is asked with both of its lines, and the default answer goes ahead.
        Assert.Contains("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", said)
        ' The slip keeps ship 5 with no fix or send date, and its pick slip's fix date is cleared
        ' too.
        Assert.Equal("5/-/-:-", Scalar(root, "SELECT CONCAT(CONCAT_WS('/', OL_SHIP_QUANT_TOTAL, COALESCE(OL_FIX_DATE, '-'), COALESCE(OL_SHIPTRANS_DATE, '-')), ':', (SELECT COALESCE(MAX(POL_FIX_DATE), '-') FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '0000000500')) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
    End Sub

    ' 25001・26001 の電話受注: 新規は発注者・直接納品先のキー項目をマスタで調べ、部門コード（25001）と項目30の税率を画面で打って保存する。変更も同じキーで開く。
    ' 18001 の電話受注・伝票訂正は出荷データ作成・出荷送信が伝票を選ぶ最終納品日と、出荷データ作成が選ぶ発注者名を画面の必須の文言で求める
    <Fact>
    Public Sub PhoneOrderUnder25001And26001IsTypedWithTheBuyerAndStoreKeysItsChecksReadAndUnder18001AsksForTheFinalDeliveryDate()
        ' Store 201 and item 4901000000011 exist; the buyer master is written next.
        Masters()
        ' 発注者マスタ（発注者マスタメンテが書く形: 発注者コード・GLN ごとの名称・カナ）
        BuyerMaster("0001", "BUYER_CD:0001", "BUYER_NAME:本部", "BUYER_KANA:ﾎﾝﾌﾞ")
        UserSetting(root, USR, V7, "<CHAIN_MODE>25001</CHAIN_MODE>")
        ' The form opens as phone order (argument 1) under 25001.
        Dim f As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 1)
        f.Show()
        ' キー項目2は発注者マスタの発注者、3は納品先マスタの直接納品先（新規・自動採番のマスタチェックが読む項目）
        Assert.Equal("発注者:True:True/直接納品先:True:True", String.Join("/", {"2:0001:本部", "3:201:青山店"}.Select(Function(k) Ctl(Of Label)(f, "lblKeyItem" & k(0)).Text & ":" & Ctl(Of ComboBox)(f, "cboKeyItem" & k(0)).Visible & ":" & Ctl(Of ComboBox)(f, "cboKeyItem" & k(0)).Items.Contains(k.Substring(2)))))
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "0001:本部"
        Ctl(Of ComboBox)(f, "cboKeyItem1").Text = "0000000700"
        ' 999 is not in the receiver master.
        Ctl(Of ComboBox)(f, "cboKeyItem3").Text = "999"
        ' ToolBar2 creates the new slip and is refused for the unknown direct delivery store.
        TestRoot.Press(f, "ToolBar2", 0)
        Assert.StartsWith("直接納品先で選択されたコードは納品先マスタに登録されていないコードのため新規データの作成はできません", said.Last)
        ' With a registered store the same ToolBar2 goes through.
        Ctl(Of ComboBox)(f, "cboKeyItem3").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar2", 0)
        ' The slip number is the one typed in key item 1, not an auto number.
        Dim no As String = "0000000700"
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        ' Box 16 holds the department code under 25001.
        Edit(Ctl(Of TextBox)(f, "txtListCol16"), "0101")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell6", "6")
        ' 税率は項目30（項目10は隠れる）。範囲外は画面の文言で断られる
        Assert.Equal("税率:部門コード:False", Ctl(Of Label)(f, "lblListCol30").Text & ":" & Ctl(Of Label)(f, "lblListCol16").Text & ":" & Ctl(Of TextBox)(f, "txtListCol10").Visible)
        Edit(Ctl(Of TextBox)(f, "txtListCol30"), "100")
        TestRoot.Press(f, "ToolBar5", 0)
        ' 100 is outside the allowed 0 to 99.9, so the save is refused with that text.
        Assert.Equal("「税率」は0～99.9の間で設定してください。", said.Last)
        Edit(Ctl(Of TextBox)(f, "txtListCol30"), "8")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The header holds the buyer, store, name, department, tax 8.0 and making origin 1.
        Assert.Equal("0001/201/青山店/0101/8.0/1", Scalar(root, "SELECT CONCAT_WS('/', OL_BUYER_CD, OL_DIRCT_DELV_CD, OL_DIRCT_DELV_NAME, OL_MAJOR_CATEG, OL_TAX_RATE, OL_MAKING_ORIGIN) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '" & no & "'"))
        ' 変更は同じキーで開き、項目30の税率を直して保存する（制作元区分は伝票のまま）
        Dim g As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 1)
        g.Show()
        Ctl(Of ComboBox)(g, "cboKeyItem1").Text = no
        Ctl(Of ComboBox)(g, "cboKeyItem2").Text = "0001:本部"
        Ctl(Of ComboBox)(g, "cboKeyItem3").Text = "201:青山店"
        ' ToolBar3 opens the saved slip for change with all three keys.
        TestRoot.Press(g, "ToolBar3", 0)
        Edit(Ctl(Of TextBox)(g, "txtListCol30"), "10")
        TestRoot.Press(g, "ToolBar5", 0)
        g.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The tax rate becomes 10.0 and the making origin stays 1.
        Assert.Equal("10.0/1", Scalar(root, "SELECT CONCAT_WS('/', OL_TAX_RATE, OL_MAKING_ORIGIN) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '" & no & "'"))
        ' 26001 は発注者も発注者マスタで調べ、無いコードは断る。有れば作ってカナをマスタから入れる
        Dim ci As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' The chain file is switched to 26001 by exact text replacement, which assumes the file
        ' currently holds the 25001 tag written above.
        File.WriteAllText(ci, File.ReadAllText(ci).Replace("<CHAIN_MODE>25001</CHAIN_MODE>", "<CHAIN_MODE>26001</CHAIN_MODE>"))
        Dim h As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 1)
        h.Show()
        Ctl(Of ComboBox)(h, "cboKeyItem1").Text = "0000000701"
        ' 0002 is not in the buyer master, which holds only 0001.
        Ctl(Of ComboBox)(h, "cboKeyItem2").Text = "0002"
        Ctl(Of ComboBox)(h, "cboKeyItem3").Text = "201:青山店"
        TestRoot.Press(h, "ToolBar2", 0)
        ' Under 26001 the buyer is also checked against the master, and the new slip is refused.
        Assert.StartsWith("発注者で選択されたコードは発注者マスタに登録されていないコードのため新規データの作成はできません", said.Last)
        Ctl(Of ComboBox)(h, "cboKeyItem2").Text = "0001:本部"
        TestRoot.Press(h, "ToolBar2", 0)
        Dim no2 As String = "0000000701"
        Edit(Ctl(Of TextBox)(h, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(h, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(h, "txtListCol6"), "青山店")
        Edit(Ctl(Of TextBox)(h, "txtListCol30"), "10")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(h, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(h, "GcMultiRow1"), "Txt_Cell6", "4")
        TestRoot.Press(h, "ToolBar5", 0)
        h.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The buyer kana comes from the master, since no kana box was filled on screen.
        Assert.Equal("0001/ﾎﾝﾌﾞ/201", Scalar(root, "SELECT CONCAT_WS('/', OL_BUYER_CD, OL_BUYER_KANA, OL_DIRCT_DELV_CD) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '" & no2 & "'"))
        ' 18001: 最終納品日の無い伝票はどの出荷画面にも出ないので、保存は最終納品日を求め、何も保存しない
        File.WriteAllText(ci, File.ReadAllText(ci).Replace("<CHAIN_MODE>26001</CHAIN_MODE>", "<CHAIN_MODE>18001</CHAIN_MODE>"))
        Dim t As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 1)
        t.Show()
        Ctl(Of ComboBox)(t, "cboKeyItem1").Text = "0000000702"
        ' Under 18001 key item 2 takes the store.
        Ctl(Of ComboBox)(t, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(t, "ToolBar2", 0)
        Edit(Ctl(Of TextBox)(t, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(t, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(t, "txtListCol6"), "青山店")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(t, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(t, "GcMultiRow1"), "Txt_Cell6", "3")
        ' 発注者名の無い伝票は出荷データ作成の新規が「[発注者]が未選択です」で断るので、保存が発注者名も求める
        TestRoot.Press(t, "ToolBar5", 0)
        Assert.Equal("発注者名は必須入力です", said.Last)
        Edit(Ctl(Of TextBox)(t, "txtListCol5"), "本部")
        TestRoot.Press(t, "ToolBar5", 0)
        ' With a buyer name present, the missing final delivery date is reported next.
        Assert.Equal("最終納品日は必須入力です", said.Last)
        ' Neither refused save stored anything.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000702'"))
        ' Box 3 holds the final delivery date, set to the day after the direct delivery date.
        Edit(Ctl(Of TextBox)(t, "txtListCol3"), "20261219")
        TestRoot.Press(t, "ToolBar5", 0)
        t.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The final delivery date was saved as typed.
        Assert.Equal("20261219", Scalar(root, "SELECT DATE_FORMAT(OL_FINL_DELV_DATE, '%Y%m%d') FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000702'"))
        ' 18001 の伝票訂正も最終納品日を消して保存させない
        Dim u As New FrmV7OrderDataCorrect(New clsShareInfo(root, V7, USR), 0)
        u.Show()
        Ctl(Of ComboBox)(u, "cboKeyItem1").SelectedItem = "0000000702"
        ' Emptying the final delivery date is refused.
        Edit(Ctl(Of TextBox)(u, "txtListCol3"), "")
        TestRoot.Press(u, "ToolBar5", 0)
        Assert.Equal("最終納品日は必須入力です", said.Last)
        Edit(Ctl(Of TextBox)(u, "txtListCol3"), "20261219")
        ' Restoring the date but emptying the buyer name is refused too.
        Edit(Ctl(Of TextBox)(u, "txtListCol5"), "")
        TestRoot.Press(u, "ToolBar5", 0)
        Assert.Equal("発注者名は必須入力です", said.Last)
        u.Close()
        ' Neither refusal changed the stored date or buyer name.
        Assert.Equal("20261219/本部", Scalar(root, "SELECT CONCAT_WS('/', DATE_FORMAT(OL_FINL_DELV_DATE, '%Y%m%d'), OL_BUYER_NAME) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000702'"))
    End Sub

    <Fact>
    Public Sub PhoneOrderEntrySavesChangesAndDeletesASlipWithItsStoresAndPackages()
        Masters()
        Dim info As New clsShareInfo(root, V7, USR)
        ' 受信した伝票（集計表なし）の変更は画面自身の文言で断られる
        answer.Expected.Add("該当データと紐づく集計表データが存在しません")
        Dim recv As New FrmV7OrderDataCorrect(info, 1)
        recv.Show()
        ' 0000000101 is OT1, seeded by Order, which has no pick slip.
        Ctl(Of ComboBox)(recv, "cboKeyItem1").Text = "0000000101"
        Ctl(Of ComboBox)(recv, "cboKeyItem2").Text = "100:東センター"
        TestRoot.Press(recv, "ToolBar3", 0)
        ' Single throws unless exactly one message was recorded, and that message is the
        ' no-pick-slip refusal.
        Assert.EndsWith("該当データと紐づく集計表データが存在しません", said.Single)
        ' A payer master with code P01 and the name 本部支払, read by the payer combo.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>PAYER_CD</KEY1><KEY2>P01</KEY2><VALUE>P01</VALUE></DATA><DATA><KEY1>PAYER_NAME</KEY1><KEY2>P01</KEY2><VALUE>本部支払</VALUE></DATA></GENERAL_XML>")
        Dim f As New FrmV7OrderDataCorrect(info, 1)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar1", 0)
        ' The new slip takes the auto number 0000000500.
        Assert.Equal("0000000500", Ctl(Of ComboBox)(f, "cboKeyItem1").Text)
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        ' 請求の支払法人 (支払法人マスタの一覧、名称も付く)・得意先 (店の一覧、名称も付く)・計上日
        Ctl(Of ComboBox)(f, "cboListCol11").SelectedItem = "P01"
        ' The customer is typed as a bare code; the name is not typed.
        Ctl(Of ComboBox)(f, "cboListCol13").Text = "201" '得意先はコードを打つ
        Edit(Ctl(Of TextBox)(f, "txtListCol15"), "20261218")
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell1", "4901000000011")
        Type_(grid, "Txt_Cell6", "6")
        ' Row 0's sell price becomes 150, and later pick values are priced from it.
        Type_(grid, "Txt_Cell9", "150")
        TestRoot.Press(f, "ToolBar5", 0)
        ' The first save is refused for the missing direct delivery store name.
        Assert.Contains("直接納品先名", said.Last)
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        ' The store dialog splits the line: store 201 orders 6 and ships 4, then its ToolBar1
        ' confirms.
        answer.Steps("FrmV7StoreInfoInput") = Sub(d)
                                                  Dim g As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")
                                                  Type_(g, "Cbo_Cell2", "201")
                                                  Type_(g, "Txt_Cell4", "6")
                                                  Type_(g, "Txt_Cell5", "4")
                                                  TestRoot.Press(d, "ToolBar1", 0)
                                              End Sub
        ' Btn_Cell18 opens the store dialog handled above.
        ClickCell(grid, 0, "Btn_Cell18")
        ' The line's ship quantity now shows the stores' total ship, 4.
        Assert.Equal("4", CDec(grid.Rows(0).Cells("Txt_Cell12").Value).ToString("0"))
        PackOnce("L1", "4")
        ' Btn_Cell19 opens the packaging dialog, which PackOnce fills with lot L1 and 4 packs.
        ClickCell(grid, 0, "Btn_Cell19")
        ' ありえない計上日は画面の日付の文言で断られ、何も保存されない
        Edit(Ctl(Of TextBox)(f, "txtListCol15"), "20261340")
        TestRoot.Press(f, "ToolBar5", 0)
        Assert.StartsWith("日付の入力形式が正しくありません", said.Last)
        ' Nothing has been saved for 0000000500 yet.
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        Edit(Ctl(Of TextBox)(f, "txtListCol15"), "20261218")
        TestRoot.Press(f, "ToolBar5", 0)
        ' 次の伝票: 新規では支払法人も空になり、同じ支払法人を選び直すと名称も付く。触らない発注者コードは受信と同じく空文字。制作元区分は 1（電話受注入力データ）
        Ctl(Of ComboBox)(f, "cboKeyItem1").Text = "0000000501"
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        ' ToolBar1 starts the new slip with the typed number.
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of ComboBox)(f, "cboListCol11").SelectedItem = "P01"
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        Type_(grid, "Cbo_Cell1", "4901000000011")
        ' The second slip orders 2 of the same item, with no store split.
        Type_(grid, "Txt_Cell6", "2")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        ' Both phone slips (OL_TEL_DATE set) hold payer P01 with its name, an empty buyer code,
        ' and making origin 1.
        Assert.Equal("0000000500:P01/本部支払//1,0000000501:P01/本部支払//1", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OL_TRADE_NUMBER, ':', CONCAT_WS('/', OL_PAYER_CD, OL_PAYER_NAME, OL_BUYER_CD, OL_MAKING_ORIGIN)) ORDER BY OL_TRADE_NUMBER) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TEL_DATE IS NOT NULL"))
        ' The counter reads 501 after both saves, one past the number drawn for the first slip.
        Assert.Equal("501", Scalar(root, "SELECT AT_NXT_TRADENUM FROM AUTO_TRADENUMBER WHERE AT_USER_CD = 'ORDTEST'"))
        ' The first slip takes its ship location from store 201 and its transfer-of-ownership date
        ' from the booking date.
        Assert.Equal("P01/本部支払/201/青山店/20261218", Scalar(root, "SELECT CONCAT_WS('/', OL_PAYER_CD, OL_PAYER_NAME, OL_SHIPLOC_CD, OL_SHIPLOC_NAME, DATE_FORMAT(OL_TRANS_OWNERSHIP_DATE, '%Y%m%d')) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' Order 6, ship 4 (the stores' total). Entry quantity 2 gives 3 order units and 2 ship
        ' units.
        Assert.Equal("201/青山店/20261218/6.000/4.000/3.000/2.000", Scalar(root, "SELECT CONCAT(OL_DIRCT_DELV_CD, '/', OL_DIRCT_DELV_NAME, '/', DATE_FORMAT(OL_DIRCT_DELV_DATE, '%Y%m%d'), '/', OD_ORDER_QUANT, '/', OD_SHIP_QUANT, '/', OD_ORDER_UNIT_QUANT, '/', OD_SHIP_UNIT_QUANT) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX AND OD_TRADE_NUMBER = OL_TRADE_NUMBER WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500' AND OL_TEL_DATE IS NOT NULL"))
        ' 店の売単価は明細の売単価、納品売価金額・出荷売価金額は店の発注・出荷数量 × それ
        Assert.Equal("0000000500/青山店/201:6.000/4.000/2/100.000/150.000/150.000/900/600", Scalar(root, "SELECT CONCAT_WS('/', CONCAT(POL_TRADE_NUMBER, '/', POL_DIRCT_DELV_NAME, '/', POD_FINL_DELV_CD, ':', POD_DELV_ORDER_QUANT, '/', POD_DELV_SHIP_QUANT), POD_SHIP_ORDER_UNIT, POD_SHIP_ORIGNL_PRICE, POD_SHIP_SELL_PRICE, POD_DELV_SELL_PRICE, POD_DELV_AMOUNT_SELL_PRICE, POD_DELV_SHIP_AMOUNT_SELL_PRICE) FROM PICKING_ORDERSHIP_LIST INNER JOIN PICKING_ORDERSHIP_DETAILS ON POD_INDEX = POL_INDEX WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '0000000500'"))
        ' 受注一覧の明細（取引番号別数量訂正）で入数 2 の 0000000501 を 2 → 1：出荷単位数は 1 ÷ 2 の切り上げ、伝票の単位数合計も 1
        Dim trade As New FrmV7TradeCorrect(info, "0000000501")
        trade.Show()
        ' 0000000501's ship quantity goes from 2 to 1.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(trade, "GcMultiRow1"), "Txt_Cell8", "1")
        TestRoot.Press(trade, "toolbtnRec", 0)
        trade.Close()
        ' With entry quantity 2, 1 unit ships as 1 unit after rounding up, and the slip's unit
        ' total is 1.
        Assert.Equal("1.000/1", Scalar(root, "SELECT CONCAT(OD_SHIP_UNIT_QUANT, '/', OL_SHIP_UNITQUANT_TOTAL) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000501'"))
        ' One packaging row for the first slip: lot L1 with 4 packs.
        Assert.Equal("L1/4", Scalar(root, "SELECT CONCAT(SP_LOT_NUMBER, '/', CAST(SP_SHIP_PACK_QUANT AS SIGNED)) FROM SHIP_PACKAGE_STYLE INNER JOIN ORDERSHIP_LIST ON OL_INDEX = SP_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' 変更: 店別を持ったまま開き、原単価・売単価・出荷数量を直して保存しても集計表は増えない（制作元区分は伝票のまま）
        Dim again As New FrmV7OrderDataCorrect(info, 1)
        again.Show()
        Ctl(Of ComboBox)(again, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(again, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(again, "ToolBar3", 0)
        ' Row 0's Txt_Cell8 is the cost price (now 120), Txt_Cell9 the sell price (now 160), and
        ' Txt_Cell12 the ship quantity (now 5).
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(again, "GcMultiRow1"), "Txt_Cell8", "120")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(again, "GcMultiRow1"), "Txt_Cell9", "160")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(again, "GcMultiRow1"), "Txt_Cell12", "5")
        TestRoot.Press(again, "ToolBar5", 0)
        again.Close()
        ' Still one pick slip with one detail row. The store still ships 4, the line cost price is
        ' 120, and the making origin stays 1.
        Assert.Equal("1/1/4.000/120.000/1", Scalar(root, "SELECT CONCAT((SELECT COUNT(*) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '0000000500'), '/', COUNT(*), '/', MAX(POD_DELV_SHIP_QUANT), '/', (SELECT OD_ORIGNL_PRICE FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_TRADE_NUMBER = '0000000500'), '/', (SELECT OL_MAKING_ORIGIN FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500')) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_TRADE_NUMBER = '0000000500'"))
        ' 店別を開き直さなくても、集計表の行は明細の今の出荷数量・単価・金額、店の売単価は 160、金額は店の発注 6・出荷 4 × 160
        Assert.Equal("5.000/3.000/120.000/160.000/600/800:160.000/160.000/960/640", Scalar(root, "SELECT CONCAT(CONCAT_WS('/', POD_SHIP_QUANT, POD_SHIP_UNIT_QUANT, POD_SHIP_ORIGNL_PRICE, POD_SHIP_SELL_PRICE, POD_SHIP_AMOUNT_ORIGNL_PRICE, POD_SHIP_AMOUNT_SELL_PRICE), ':', CONCAT_WS('/', POD_DELV_SELL_PRICE, POD_DELV_SHIP_SELL_PRICE, POD_DELV_AMOUNT_SELL_PRICE, POD_DELV_SHIP_AMOUNT_SELL_PRICE)) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_TRADE_NUMBER = '0000000500'"))
        ' 入力した単価は出荷の単価でもあり、伝票訂正で出荷数量を 3 にすると 3 × 120、3 × 160
        Dim fix As New FrmV7OrderDataCorrect(info, 0)
        fix.Show()
        Ctl(Of ComboBox)(fix, "cboKeyItem1").SelectedItem = "0000000500"
        ' In slip correction the ship quantity goes from 5 to 3.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(fix, "GcMultiRow1"), "Txt_Cell12", "3")
        TestRoot.Press(fix, "ToolBar5", 0)
        fix.Close()
        ' Ship prices stay 120 and 160, and the amounts become 3 × 120 = 360 and 3 × 160 = 480.
        Assert.Equal("120.000/160.000/360/480", Scalar(root, "SELECT CONCAT_WS('/', OD_SHIP_ORIGNL_PRICE, OD_SHIP_SELL_PRICE, OD_SHIP_AMOUNT_ORIGNL_PRICE, OD_SHIP_AMOUNT_SELL_PRICE) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_TRADE_NUMBER = '0000000500'"))
        ' The internal index is read before the delete, because packaging rows are found by
        ' SP_INDEX, not by trade number.
        Dim slip As String = Scalar(root, "SELECT OL_INDEX FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'")
        Dim gone As New FrmV7OrderDataCorrect(info, 1)
        gone.Show()
        Ctl(Of ComboBox)(gone, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(gone, "cboKeyItem2").Text = "201:青山店"
        ' ToolBar4 then ToolBar5 deletes slip 0000000500.
        TestRoot.Press(gone, "ToolBar4", 0)
        TestRoot.Press(gone, "ToolBar5", 0)
        ' The slip, its packaging rows, its pick slip and its pick details are all gone.
        Assert.Equal("0/0/0/0", Scalar(root, "SELECT CONCAT((SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'), '/', (SELECT COUNT(*) FROM SHIP_PACKAGE_STYLE WHERE SP_INDEX = '" & slip & "'), '/', (SELECT COUNT(*) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'ORDTEST' AND POL_TRADE_NUMBER = '0000000500'), '/', (SELECT COUNT(*) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST' AND POD_TRADE_NUMBER = '0000000500'))"))
        ' 削除の後も同じ画面の自動採番で次の伝票を打てる：支払法人・得意先はコンボ、発注日・直接納品先名・計上日は書ける
        Ctl(Of ComboBox)(gone, "cboKeyItem2").Text = "201:青山店"
        ' A new slip on the same form draws 0000000502, and the payer and customer combos are
        ' visible.
        TestRoot.Press(gone, "ToolBar1", 0)
        Assert.Equal("0000000502/True/True", Ctl(Of ComboBox)(gone, "cboKeyItem1").Text & "/" & Ctl(Of ComboBox)(gone, "cboListCol11").Visible & "/" & Ctl(Of ComboBox)(gone, "cboListCol13").Visible)
        Ctl(Of ComboBox)(gone, "cboListCol11").SelectedItem = "P01"
        Edit(Ctl(Of TextBox)(gone, "txtListCol1"), "20261216")
        Edit(Ctl(Of TextBox)(gone, "txtListCol2"), "20261219")
        Edit(Ctl(Of TextBox)(gone, "txtListCol6"), "青山店")
        Edit(Ctl(Of TextBox)(gone, "txtListCol15"), "20261219")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(gone, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(gone, "GcMultiRow1"), "Txt_Cell6", "3")
        TestRoot.Press(gone, "ToolBar5", 0)
        gone.Close()
        ' The new slip stores the payer, both dates and quantity 3.
        Assert.Equal("P01/20261216/20261219/3.000", Scalar(root, "SELECT CONCAT_WS('/', OL_PAYER_CD, DATE_FORMAT(OL_ORDER_DATE, '%Y%m%d'), DATE_FORMAT(OL_TRANS_OWNERSHIP_DATE, '%Y%m%d'), OD_ORDER_QUANT) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000502'"))
    End Sub

    <Fact>
    Public Sub V7PhoneOrderAutoNumberCarriesTheCheckDigitOfTheAutoNumberMaster()
        Masters()
        Dim info As New clsShareInfo(root, V7, USR)
        ' 自動採番マスタで次回 15・フォーマット 00000・チェックデジットあり：マスタの規則では 15 の後ろに 15 を 7 で割った余り 1
        Using m As New CyveVex.FrmV7AutoNumberingMaster(info)
            m.Show()
            Ctl(Of Control)(m, "txtNextNum").Text = "15" : Ctl(Of Control)(m, "txtFormat").Text = "00000"
            Ctl(Of ComboBox)(m, "cmbCheckDigit").SelectedIndex = 1
            TestRoot.Press(m, "ctlToolBar", "tbbCommit")
        End Using
        Dim f As New FrmV7OrderDataCorrect(info, 1)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        ' ToolBar1 (new) draws the next number.
        TestRoot.Press(f, "ToolBar1", 0)
        ' The slip gets 000151, and a new master form still returns 000151 as the next number.
        Assert.Equal("000151/000151", Ctl(Of ComboBox)(f, "cboKeyItem1").Text & "/" & New CyveVex.FrmV7AutoNumberingMaster(info).GetNextTradeNumber())
        f.Close()
    End Sub

    <Fact>
    Public Sub V7PhoneOrderStoreAddedOnChangeTakesADetailNumberNoOtherRowHolds()
        Masters()
        ' Stores 202 and 203 are copied from 201's row with new codes, GLNs and names.
        TestRoot.Sql(root, "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_GLN, RM_DELV_TYPE, RM_DELV_NAME) SELECT RM_CHAIN_CD, RM_USER_CD, '202', '4500000000028', RM_DELV_TYPE, '赤坂店' FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "' AND RM_DELV_CD = '201';" &
                       "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_GLN, RM_DELV_TYPE, RM_DELV_NAME) SELECT RM_CHAIN_CD, RM_USER_CD, '203', '4500000000035', RM_DELV_TYPE, '渋谷店' FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "' AND RM_DELV_CD = '201';" &
                       "CREATE TEMPORARY TABLE IM2 SELECT * FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "';" &
                       "UPDATE IM2 SET IM_ITEM_CD = '4901000000028', IM_GTIN = '4901234567801', IM_ITEM_NAME = 'ほうじ茶'; INSERT INTO ITEM_MASTER SELECT * FROM IM2")
        Dim info As New clsShareInfo(root, V7, USR)
        ' 店別: 1 行目は 201・202、2 行目は 201 (明細番号 00001・00002・00003)
        Dim stores As Action(Of String()) = Sub(codes) answer.Steps("FrmV7StoreInfoInput") = Sub(d)
                                                                                                 Dim g As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")
                                                                                                 For Each cd As String In codes
                                                                                                     ' The first code goes into the dialog's existing
                                                                                                     ' empty row; a row is only added when the last row
                                                                                                     ' is already filled.
                                                                                                     If g.RowCount > 0 AndAlso CStr(g.Rows(g.RowCount - 1).Cells("Cbo_Cell2").Value & "") <> "" Then Ctl(Of Button)(d, "btnRowAdd").PerformClick()
                                                                                                     Type_(g, "Cbo_Cell2", cd, g.RowCount - 1)
                                                                                                     Type_(g, "Txt_Cell4", "2", g.RowCount - 1)
                                                                                                     Type_(g, "Txt_Cell5", "2", g.RowCount - 1)
                                                                                                 Next
                                                                                                 TestRoot.Press(d, "ToolBar1", 0)
                                                                                             End Sub
        Dim f As New FrmV7OrderDataCorrect(info, 1)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar1", 0)
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell1", "4901000000011")
        Type_(grid, "Txt_Cell6", "4")
        stores({"201", "202"})
        ClickCell(grid, 0, "Btn_Cell18")
        Ctl(Of Button)(f, "btnRowAdd").PerformClick()
        Type_(grid, "Cbo_Cell1", "4901000000028", 1)
        Type_(grid, "Txt_Cell6", "2", 1)
        stores({"201"})
        ClickCell(grid, 1, "Btn_Cell18")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        ' 変更で 1 行目に 203 を足す：足した行は伝票のどの行も持たない番号、前からの行は自分の番号のまま
        Dim again As New FrmV7OrderDataCorrect(info, 1)
        again.Show()
        Ctl(Of ComboBox)(again, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(again, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(again, "ToolBar3", 0)
        stores({"203"})
        ClickCell(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(again, "GcMultiRow1"), 0, "Btn_Cell18")
        TestRoot.Press(again, "ToolBar5", 0)
        again.Close()
        ' Detail numbers 00001 to 00003 stay on their rows, and the added 203 takes 00004, after
        ' the highest existing number.
        Assert.Equal("00001:4901000000011/201,00002:4901000000011/202,00003:4901000000028/201,00004:4901000000011/203", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(POD_INDEX_CHILD, ':', POD_ORDER_ITEM_CD, '/', POD_FINL_DELV_CD) ORDER BY POD_INDEX_CHILD, POD_FINL_DELV_CD) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST'"))
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(22001)>
    Public Sub V7PhoneOrderLineWithoutStoresGoesToTheSlipsFinalStoreThroughThePickFlow(ByVal chainMode As Integer)
        Masters()
        ' CHAIN_MODE 22001 の電話受注は明細を TEL_DATA_GRID で出し、伝票の 22001 の列（OL_EXTRA_DATE1 など）を読む
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        Dim info As New clsShareInfo(root, V7, USR)
        ' 0000000500 は店別の無い 1 行（最終納品先 201）、0000000501 は 1 行目が店別 201 の 4、2 行目が店別なしの 2（最終納品先 202）。出荷数量は発注どおり
        Dim f As New FrmV7OrderDataCorrect(info, 1)
        f.Show()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Each array is trade number, final store code, final store name, then one ship quantity
        ' per line: 0000000500 has one line of 6, and 0000000501 two lines of 4 and 2.
        For Each slip As String() In {New String() {"0000000500", "201", "青山店", "6"}, New String() {"0000000501", "202", "赤坂店", "4", "2"}}
            Ctl(Of ComboBox)(f, "cboKeyItem1").Text = slip(0)
            Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
            TestRoot.Press(f, "ToolBar1", 0)
            Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
            Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
            Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
            ' Boxes 7 and 8 take the slip's final delivery store code and name.
            Edit(Ctl(Of TextBox)(f, "txtListCol7"), slip(1))
            Edit(Ctl(Of TextBox)(f, "txtListCol8"), slip(2))
            For l As Integer = 0 To slip.Length - 4
                If l > 0 Then Ctl(Of Button)(f, "btnRowAdd").PerformClick()
                Type_(grid, "Cbo_Cell1", "4901000000011", l)
                Type_(grid, "Txt_Cell6", slip(l + 3), l)
                ' The ship quantity is typed equal to the order quantity.
                Type_(grid, "Txt_Cell12", slip(l + 3), l)
            Next
            If slip.Length > 4 Then
                answer.Steps("FrmV7StoreInfoInput") = Sub(d)
                                                          Dim g As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")
                                                          Type_(g, "Cbo_Cell2", "201")
                                                          Type_(g, "Txt_Cell4", "4")
                                                          Type_(g, "Txt_Cell5", "4")
                                                          TestRoot.Press(d, "ToolBar1", 0)
                                                      End Sub
                ClickCell(grid, 0, "Btn_Cell18")
            End If
            TestRoot.Press(f, "ToolBar5", 0)
        Next
        ' 変更で 0000000500 を開くと店別には何も打たれていない。明細を 8 にして保存すると店の行も 8
        Ctl(Of ComboBox)(f, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar3", 0)
        ' Records every store code in the dialog, then cancels with ToolBar4.
        Dim typed As String = Nothing
        answer.Steps("FrmV7StoreInfoInput") = Sub(d)
                                                  typed = String.Join(",", Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1").Rows.Select(Function(r) CStr(r.Cells("Cbo_Cell2").Value & "")))
                                                  TestRoot.Press(d, "ToolBar4", 0)
                                              End Sub
        ClickCell(grid, 0, "Btn_Cell18")
        ' The dialog shows no typed store for the line without a split.
        Assert.Equal("", typed)
        Type_(grid, "Txt_Cell6", "8")
        ' Order and ship both become 8.
        Type_(grid, "Txt_Cell12", "8")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        ' 店別の無い明細は伝票の最終納品先の店の行として集計表に載る（店の数量は明細の数量）
        Assert.Equal("0000000500:01:201:8.000/8.000,0000000501:01:201:4.000/4.000,0000000501:02:202:2.000/2.000", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(':', POD_TRADE_NUMBER, POD_LINE_NO, POD_FINL_DELV_CD, CONCAT(POD_DELV_ORDER_QUANT, '/', POD_DELV_SHIP_QUANT)) ORDER BY POD_TRADE_NUMBER, POD_LINE_NO) FROM PICKING_ORDERSHIP_DETAILS WHERE POD_USER_CD = 'ORDTEST'"))
        ' 集計表の取引番号別数量訂正で 0000000500 の店 201（納品先マスタの 1 列目）の出荷を 8 → 5
        Dim trade As New FrmV7PickTradeCorrect(info, "0000000500")
        trade.Show()
        ' Txt_Cell17 is store 201, the first receiver master column; it goes from 8 to 5.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(trade, "GcMultiRow1"), "Txt_Cell17", "5")
        TestRoot.Press(trade, "toolbtnRec", 0)
        trade.Close()
        ' 変更で発注日だけ変えて保存：明細がそのままなら店の行は訂正のまま (出荷 5・欠品 3)
        Dim again As New FrmV7OrderDataCorrect(info, 1)
        again.Show()
        Ctl(Of ComboBox)(again, "cboKeyItem1").Text = "0000000500"
        Ctl(Of ComboBox)(again, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(again, "ToolBar3", 0)
        ' Only the order date changes.
        Edit(Ctl(Of TextBox)(again, "txtListCol1"), "20261216")
        TestRoot.Press(again, "ToolBar5", 0)
        again.Close()
        ' The store row keeps the correction: order 8, ship 5, stockout 3.
        Assert.Equal("20261216:201:8.000/5.000/3.000", Scalar(root, "SELECT CONCAT(DATE_FORMAT(OL_ORDER_DATE, '%Y%m%d'), ':', POD_FINL_DELV_CD, ':', POD_DELV_ORDER_QUANT, '/', POD_DELV_SHIP_QUANT, '/', POD_DELV_STOCKOUT_QUANT) FROM ORDERSHIP_LIST INNER JOIN PICKING_ORDERSHIP_DETAILS ON POD_USER_CD = OL_USER_CD AND POD_TRADE_NUMBER = OL_TRADE_NUMBER WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' 集計表の合計（集計表一覧・集計表出荷送信の B）も訂正の明細の合計（出荷 5・単位 3・原価 500）、店の行を作った 0000000501 は伝票の明細の合計
        Assert.Equal("0000000500:5/3/500,0000000501:6/3/600", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(POL_TRADE_NUMBER, ':', CONCAT_WS('/', POL_SHIP_QUANT_TOTAL, POL_SHIP_UNITQUANT_TOTAL, POL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL)) ORDER BY POL_TRADE_NUMBER) FROM PICKING_ORDERSHIP_LIST WHERE POL_USER_CD = 'ORDTEST'"))
        ' 集計表 出荷確定で両方を確定：出荷伝票の明細は集計表の出荷数量 × 原単価 100
        Dim fix As New FrmV7PickShipmentFixation(info)
        fix.Show()
        Ctl(Of Button)(fix, "btnSearch").PerformClick()
        Dim list As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(fix, "GcMultiRow1")
        ' The fixation list shows each pick slip's ship total: 5 and 6.
        Assert.Equal("5,6", String.Join(",", list.Rows.Select(Function(r) CDec(r.Cells("Txt_Cell8").Value).ToString("0"))))
        For Each r As GrapeCity.Win.MultiRow.Row In list.Rows : r.Cells("Chk_Cell1").Value = True : Next
        ' Button 0 of ctlToolBer runs the fixation for the checked rows.
        TestRoot.Press(fix, "ctlToolBer", 0)
        ' answer.Button is changed only after the fixation has run, so messages raised during it
        ' were answered with the button in use before.
        answer.Button = 1
        fix.Close()
        Assert.Contains("確定しました", said)
        ' Fixed order lines take the pick ship quantities at cost 100: 500, 400 and 200.
        Assert.Equal("0000000500:01:5.000:500,0000000501:01:4.000:400,0000000501:02:2.000:200", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(':', OL_TRADE_NUMBER, OD_LINE_NO, OD_SHIP_QUANT, CAST(OD_SHIP_AMOUNT_ORIGNL_PRICE AS SIGNED)) ORDER BY OL_TRADE_NUMBER, OD_LINE_NO) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_FIX_DATE IS NOT NULL"))
    End Sub

    <Fact>
    Public Sub V7PhoneOrderLineWithoutStoresOnASlipWithoutFinalStoreIsCorrectedThroughThePickFlow()
        Masters()
        Dim info As New clsShareInfo(root, V7, USR)
        ' 最終納品先コードを空けた 0000000500、店別の無い 1 行 2：店の行のコードは伝票と同じく空文字
        Dim f As New FrmV7OrderDataCorrect(info, 1)
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyItem2").Text = "201:青山店"
        TestRoot.Press(f, "ToolBar1", 0)
        Edit(Ctl(Of TextBox)(f, "txtListCol1"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), "20261218")
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "青山店")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Cbo_Cell1", "4901000000011")
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1"), "Txt_Cell6", "2")
        TestRoot.Press(f, "ToolBar5", 0)
        f.Close()
        ' QUOTE shows both codes as an empty string, not NULL.
        Assert.Equal("''/''", Scalar(root, "SELECT CONCAT(QUOTE(OL_FINL_DELV_CD), '/', QUOTE(POD_FINL_DELV_CD)) FROM ORDERSHIP_LIST INNER JOIN PICKING_ORDERSHIP_DETAILS ON POD_USER_CD = OL_USER_CD AND POD_TRADE_NUMBER = OL_TRADE_NUMBER WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' 集計表取引番号別数量訂正で空の店（納品先マスタの 201 の次の列）を 2 → 1、集計表 出荷確定で明細も 1
        Dim trade As New FrmV7PickTradeCorrect(info, "0000000500")
        trade.Show()
        ' Txt_Cell20 is the column after store 201, the one for the empty store; it goes from 2 to
        ' 1.
        Type_(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(trade, "GcMultiRow1"), "Txt_Cell20", "1")
        TestRoot.Press(trade, "toolbtnRec", 0)
        trade.Close()
        Dim fix As New FrmV7PickShipmentFixation(info)
        fix.Show()
        Ctl(Of Button)(fix, "btnSearch").PerformClick()
        Dim list As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(fix, "GcMultiRow1")
        For Each r As GrapeCity.Win.MultiRow.Row In list.Rows : r.Cells("Chk_Cell1").Value = True : Next
        TestRoot.Press(fix, "ctlToolBer", 0)
        answer.Button = 1
        fix.Close()
        ' The pick store row and the fixed order line both ship 1.
        Assert.Equal("1.000/1.000", Scalar(root, "SELECT CONCAT(POD_DELV_SHIP_QUANT, '/', OD_SHIP_QUANT) FROM PICKING_ORDERSHIP_DETAILS INNER JOIN ORDERSHIP_DETAILS ON OD_USER_CD = POD_USER_CD AND OD_TRADE_NUMBER = POD_TRADE_NUMBER WHERE POD_USER_CD = 'ORDTEST'"))
    End Sub

    <Fact>
    Public Sub V7PhoneOrderScreenSavesChangesAndDeletesASlipUnderTheNextAutoNumber()
        Masters()
        ' The payer master's code entry has no KEY2; the name entry is keyed P01.
        File.WriteAllText(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"), "<GENERAL_XML><DATA><KEY1>PAYER_CD</KEY1><VALUE>P01</VALUE></DATA><DATA><KEY1>PAYER_NAME</KEY1><KEY2>P01</KEY2><VALUE>本部支払</VALUE></DATA></GENERAL_XML>")
        Dim f As New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
        f.Show()
        ' The final-store caption must sit above the final-store name caption.
        Assert.True(Ctl(Of Label)(f, "lblListColA").Bottom <= Ctl(Of Label)(f, "lblListColB").Top) '最終納品先の名札が最終納品先名の上
        Dim booked As Label = Ctl(Of Label)(f, "lblListColW") '計上日の名札はほかの部品に重ならない
        ' No other visible sibling of the booking-date caption may overlap it.
        Assert.Empty(booked.Parent.Controls.Cast(Of Control).Where(Function(c) c IsNot booked AndAlso c.Visible AndAlso c.Bounds.IntersectsWith(booked.Bounds)).Select(Function(c) c.Name))
        TestRoot.Press(f, "ToolBar1", 1)
        ' Button 1 and then button 0 of ToolBar1 are pressed; the slip key shows 0000000500
        ' afterwards.
        TestRoot.Press(f, "ToolBar1", 0)
        Assert.Equal("0000000500", Ctl(Of ComboBox)(f, "cboKeyNo").Text)
        ' 直接納品先・最終納品先・得意先 (店舗の一覧) はコードを打って抜ける：名称が付く
        For Each store As ComboBox In {Ctl(Of ComboBox)(f, "cboListColC"), Ctl(Of ComboBox)(f, "cboListColA"), Ctl(Of ComboBox)(f, "cboListColE")}
            store.Text = "201"
            ' Firing OnLeave after the code is typed fills in the store name, as leaving the box
            ' would.
            TestRoot.Fire(store, "OnLeave", EventArgs.Empty)
        Next
        Assert.Equal("青山店/青山店/青山店", String.Join("/", {"txtListColD", "txtListColB", "txtListColF"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text)))
        Ctl(Of TextBox)(f, "txtListColU").Text = "20261218"
        ' 請求の支払者 (支払法人マスタの一覧)・計上日 (ありえない日は画面の日付の文言で断られ、何も保存されない)
        Ctl(Of ComboBox)(f, "cboListColM").SelectedItem = "P01"
        ' An impossible booking date is written.
        Ctl(Of TextBox)(f, "txtListColW").Text = "20261340"
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        TestRoot.Press(f, "toolbtnRec", 0)
        ' Both the input switch and the save refuse it, so there are two date messages.
        Assert.Equal(2, said.Where(Function(m) m.StartsWith("日付の入力形式が正しくありません")).Count)
        Assert.Equal("0", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        Ctl(Of TextBox)(f, "txtListColW").Text = "20261218"
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Assert.Equal(1, grid.RowCount)
        Type_(grid, "Cbo_Cell1", "4901000000011")
        Type_(grid, "Txt_Cell6", "6")
        ' Txt_Cell16 is the ship quantity; ordered 6, shipped 5.
        Type_(grid, "Txt_Cell16", "5")
        ' 商品マスタの原単価 100 で出荷数量を計算する
        Assert.Equal("100/500/500", CDec(grid.Rows(0).Cells("Txt_Cell12").Value).ToString("0") & "/" & CDec(grid.Rows(0).Cells("Txt_Cell18").Value).ToString("0") & "/" & Ctl(Of TextBox)(f, "txtTotal2").Text)
        TestRoot.Press(f, "toolbtnRec", 0)
        Assert.Contains("保存が完了しました", said)
        ' 選ばない発注者は受信と同じく空文字。制作元区分は 1（電話受注入力データ）
        Assert.Equal("P01/本部支払/201/青山店/20261218/201/青山店//1", Scalar(root, "SELECT CONCAT_WS('/', OL_PAYER_CD, OL_PAYER_NAME, OL_SHIPLOC_CD, OL_SHIPLOC_NAME, DATE_FORMAT(OL_TRANS_OWNERSHIP_DATE, '%Y%m%d'), OL_FINL_DELV_CD, OL_FINL_DELV_NAME, OL_BUYER_CD, OL_MAKING_ORIGIN) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        Assert.Equal("201/青山店/20261218/6.000/5.000/100.000/500/500", Scalar(root, "SELECT CONCAT(OL_DIRCT_DELV_CD, '/', OL_DIRCT_DELV_NAME, '/', DATE_FORMAT(OL_DIRCT_DELV_DATE, '%Y%m%d'), '/', OD_ORDER_QUANT, '/', OD_SHIP_QUANT, '/', OD_ORIGNL_PRICE, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE, '/', OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000500"
        ' Button 2 of ToolBar1 opens the typed slip for change.
        TestRoot.Press(f, "ToolBar1", 2)
        Type_(grid, "Txt_Cell16", "4")
        TestRoot.Press(f, "toolbtnRec", 0)
        ' Still one line, now shipping 4.
        Assert.Equal("1/4.000", Scalar(root, "SELECT CONCAT(COUNT(*), '/', MAX(OD_SHIP_QUANT)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000500"
        ' Button 3 opens the slip for deletion, and the save carries it out.
        TestRoot.Press(f, "ToolBar1", 3)
        TestRoot.Press(f, "toolbtnRec", 0)
        ' The three messages before these are skipped; then come two saves and the delete.
        Assert.Equal({"保存が完了しました", "保存が完了しました", "削除が完了しました"}, said.Skip(3).ToArray)
        ' 削除の後も同じ画面の自動採番で次の伝票の取引情報を書ける
        TestRoot.Press(f, "ToolBar1", 0)
        Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261219")
        f.Close()
        ' No detail of 0000000500 is left; the 3 detail rows of OT1 and OT2 remain.
        Assert.Equal("0/3", Scalar(root, "SELECT CONCAT(SUM(OD_TRADE_NUMBER = '0000000500'), '/', COUNT(*)) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST'"))
    End Sub

    ' 電話受注入力 (V7) を開き、自動採番の新しい伝票に直接納品先 201 と直接納品日 20261218 を打つ
    Private Function NewV7PhoneSlip() As FrmV7TradeTelephone
        ' The helper leaves the form open with a new auto-numbered slip (0000000500) and its
        ' direct store and date filled. The caller finishes and closes it.
        Dim f As New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        Dim store As ComboBox = Ctl(Of ComboBox)(f, "cboListColC")
        store.Text = "201"
        ' OnLeave fills the store name from the typed code.
        TestRoot.Fire(store, "OnLeave", EventArgs.Empty)
        Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261218")
        Return f
    End Function

    ' 商品コードのコンボは打てる（一覧に無いコードも）：商品マスタに無いコードの明細も、伝票訂正と同じく打ったコードのまま保存される
    <Fact>
    Public Sub V7PhoneOrderSavesALineWhoseTypedItemCodeIsNotInTheItemMaster()
        Masters()
        ' The item master is emptied after Masters, so no code can match.
        TestRoot.Sql(root, "DELETE FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'")
        Dim f As FrmV7TradeTelephone = NewV7PhoneSlip()
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell1", "4901234567894")
        Type_(grid, "Txt_Cell6", "5")
        ' Txt_Cell12 is the cost price, typed here as 100 because there is no master price.
        Type_(grid, "Txt_Cell12", "100")
        Type_(grid, "Txt_Cell16", "5")
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The code, ship 5 and amount 5 × 100 = 500 are stored. The LEFT JOIN keeps the slip row
        ' even if it has no details.
        Assert.Equal("4901234567894/5.000/500", Scalar(root, "SELECT CONCAT_WS('/', OD_ORDER_ITEM_CD, OD_SHIP_QUANT, OD_SHIP_AMOUNT_ORIGNL_PRICE) FROM ORDERSHIP_LIST LEFT JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
    End Sub

    ' 電話受注入力の明細の削除ボタン（Btn_Cell20）はその行を消し（残る行は 1 から振り直す）、最後の 1 行は消させない。保存した伝票は消した行を持たない
    <Fact>
    Public Sub V7PhoneOrderLineDeleteButtonRemovesTheLineAndTheSlipIsSavedWithoutIt()
        Masters()
        Dim f As FrmV7TradeTelephone = NewV7PhoneSlip()
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        For row As Integer = 0 To 1
            If row = 1 Then Ctl(Of Button)(f, "btnRowAdd").PerformClick()
            Type_(grid, "Cbo_Cell1", "4901000000011", row)
            Type_(grid, "Txt_Cell6", "6", row)
            ' Row 0 ships 5 and row 1 ships 3 (5 − row × 2).
            Type_(grid, "Txt_Cell16", CStr(5 - row * 2), row)
        Next
        ClickCell(grid, 0, "Btn_Cell20")
        ' After deleting row 0, one row remains, showing the old row 1's ship of 3.
        Assert.Equal("1:3", grid.RowCount & ":" & CDec(grid.Rows(0).Cells("Txt_Cell16").Value).ToString("0"))
        ClickCell(grid, 0, "Btn_Cell20")
        ' Deleting the last row is refused.
        Assert.Equal("全ての行を削除することはできません", said.Last)
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' One saved line numbered 1 (OD_LINE_NO + 0 compares the number as a number), shipping 3.
        Assert.Equal("1/1/3.000", Scalar(root, "SELECT CONCAT_WS('/', COUNT(*), MAX(OD_LINE_NO + 0), MAX(OD_SHIP_QUANT)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
    End Sub

    ' 14003 の電話受注入力は税率を項目R（txtListColR）で表示・入力チェック・保存する：画面定義が隠していても税率の所で打て（伝票を閉じた後もそこにある）、その税率と制作元区分 1 で保存される
    <Fact>
    Public Sub V7PhoneOrderUnder14003SavesTheTaxRateTypedInItsBox()
        Masters()
        UserSetting(root, USR, V7, "<CHAIN_MODE>14003</CHAIN_MODE>")
        Dim f As FrmV7TradeTelephone = NewV7PhoneSlip()
        Dim tax As TextBox = Ctl(Of TextBox)(f, "txtListColR")
        ' 100 is outside 0 to 99.9.
        Edit(tax, "100")
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        Assert.Equal("「税率」は0～99.9の間で設定してください。", said.Last)
        Edit(tax, "10")
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell1", "4901000000011")
        Type_(grid, "Txt_Cell6", "6")
        Type_(grid, "Txt_Cell16", "5")
        TestRoot.Press(f, "toolbtnRec", 0)
        ' Box R sits at 532,110 and is visible, while box 2 is hidden.
        Assert.Equal("532,110:True:False", tax.Left & "," & tax.Top & ":" & tax.Visible & ":" & Ctl(Of TextBox)(f, "txtListCol2").Visible) '保存して伝票を閉じた後も税率の所
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The tax rate 10.0 and making origin 1 are saved.
        Assert.Equal("10.0/1", Scalar(root, "SELECT CONCAT(OL_TAX_RATE, '/', OL_MAKING_ORIGIN) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
        ' 変更：保存した税率のまま通り、税率を打ち直して税額を計算し直しても発注数量・発注単位数は残る
        f = New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000500"
        TestRoot.Press(f, "ToolBar1", 2)
        Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261219")
        ' A change that only edits the date saves with the stored tax rate.
        TestRoot.Press(f, "toolbtnRec", 0)
        Assert.Equal("保存が完了しました", said.Last)
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000500"
        TestRoot.Press(f, "ToolBar1", 2)
        Edit(Ctl(Of TextBox)(f, "txtListColR"), "8")
        ' The tax rate becomes 8.
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' Tax 8.0; order 6 and order units 3 (6 ÷ 2) remain; ship 5.
        Assert.Equal("8.0/6.000/3.000/5.000", Scalar(root, "SELECT CONCAT(OL_TAX_RATE, '/', OD_ORDER_QUANT, '/', OD_ORDER_UNIT_QUANT, '/', OD_SHIP_QUANT) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000500'"))
    End Sub

    ' 17001・18001・21001 の電話受注入力は保存でそのモードの値を書く（setListData / setDetailsData のチェーン別の処理）：17001 は出荷場所を最終納品先から、取引種別 00・フリー欄カナ DE、
    ' 明細の品名コード体系 999・発注単位コード 00。18001 は一覧から選ぶ発注者（名称が要る）を 3006 にし、伝票種類 22 で取引番号 0（採番した番号は出荷管理番号）、発注数量は出荷数量。21001 は空の税率を空のまま
    <Theory>
    <InlineData(17001, "10", "0000000500/-/-/3001/本部/201/00/DE/10.0:999/00/6.000")>
    <InlineData(18001, "8", "0/0000000500/22/3006/本部/-/-/-/8.0:-/-/5.000")>
    <InlineData(21001, "", "0000000500/-/-/3001/本部/-/-/-/-:-/-/6.000")>
    Public Sub V7PhoneOrderUnderAChainModeSavesTheSlipWithThatModesValues(ByVal chainMode As Integer, ByVal rate As String, ByVal saved As String)
        Masters()
        ' Buyer 3001 with a GLN and name, selectable in combo K.
        BuyerMaster("3001", "BUYER_CD:3001", "BUYER_GLN:4500000000099", "BUYER_NAME:本部")
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        Dim f As New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
        f.Show()
        TestRoot.Press(f, "ToolBar1", 0)
        ' Both the direct store (C) and the final store (A) are 201.
        For Each store As ComboBox In {Ctl(Of ComboBox)(f, "cboListColC"), Ctl(Of ComboBox)(f, "cboListColA")}
            store.Text = "201"
            TestRoot.Fire(store, "OnLeave", EventArgs.Empty)
        Next
        Ctl(Of ComboBox)(f, "cboListColK").SelectedItem = "3001:本部"
        Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261218")
        ' The 21001 row types an empty rate.
        Edit(Ctl(Of TextBox)(f, "txtListCol2"), rate)
        Ctl(Of Button)(f, "btnInputChange").PerformClick()
        ' 18001 の出荷データ作成・出荷送信は最終納品日で伝票を選ぶ：18001 では最終納品日が無いと明細入力に進まない
        If chainMode = 18001 Then
            Assert.Equal("最終納品日は必須入力です", said.LastOrDefault)
            Edit(Ctl(Of TextBox)(f, "txtListColV"), "20261218")
            Ctl(Of Button)(f, "btnInputChange").PerformClick()
        End If
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell1", "4901000000011")
        Type_(grid, "Txt_Cell6", "6")
        Type_(grid, "Txt_Cell16", "5")
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal("保存が完了しました", said.Last)
        ' The MAKING_ORIGIN = '1' filter picks the slip this screen saved; the seeded OT slips are
        ' not among the rows this query can match.
        Assert.Equal(saved, Scalar(root, "SELECT CONCAT(CONCAT_WS('/', OL_TRADE_NUMBER, COALESCE(OL_SHIP_NUMBER, '-'), COALESCE(OL_TRADE_NUMBER_CD, '-'), OL_BUYER_CD, OL_BUYER_NAME, COALESCE(NULLIF(OL_SHIPLOC_CD, ''), '-'), COALESCE(OL_TRADETYPE_CD, '-'), COALESCE(OL_FREE_KANA, '-'), COALESCE(OL_TAX_RATE, '-')), ':', CONCAT_WS('/', COALESCE(OD_ITEM_CD_TYPE, '-'), COALESCE(OD_ORDER_UNIT_CD, '-'), OD_ORDER_QUANT)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'"))
        ' 発注者の GLN はマスタの GLN（18001 は 0）、コードの無い支払者は null
        Assert.Equal(If(chainMode = 18001, "0", "4500000000099") & "/-", Scalar(root, "SELECT CONCAT(OL_BUYER_GLN, '/', COALESCE(OL_PAYER_GLN, '-')) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'"))
    End Sub

    ' 18001 の電話受注入力のキーは出荷管理番号：打った番号で伝票ごとに保存され（同じ番号の新規は断られる）、変更・削除はその番号の伝票を開く。
    ' 送信は伝票種類 22 の伝票番号 0（B 行の伝票番号 0・C 行の品名コード体系 999、送信後の取引番号 0）を書き、出荷者管理番号にその番号を書く
    <Fact>
    Public Sub V7PhoneSlipsUnder18001OpenByTheirOwnNumbersAndAreSentAsSlipType22()
        Masters()
        BuyerMaster("3001", "BUYER_CD:3001", "BUYER_GLN:4500000000099", "BUYER_NAME:本部")
        UserSetting(root, USR, V7, "<CHAIN_MODE>18001</CHAIN_MODE>")
        Dim f As New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
        f.Show()
        Dim key As ComboBox = Ctl(Of ComboBox)(f, "cboKeyNo"), grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        ' Three slips whose ship quantity is the last digit of their number: 1, 2 and 3.
        For Each no As String In {"1000001", "1000002", "1000003"}
            key.Text = no
            ' Button 1 of ToolBar1 creates a new slip with the typed number.
            TestRoot.Press(f, "ToolBar1", 1)
            For Each store As ComboBox In {Ctl(Of ComboBox)(f, "cboListColC"), Ctl(Of ComboBox)(f, "cboListColA")}
                store.Text = "201"
                TestRoot.Fire(store, "OnLeave", EventArgs.Empty)
            Next
            Ctl(Of ComboBox)(f, "cboListColK").SelectedItem = "3001:本部"
            Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261218")
            Edit(Ctl(Of TextBox)(f, "txtListColV"), "20261218")
            Edit(Ctl(Of TextBox)(f, "txtListCol2"), "8")
            ' The tax type is chosen with 01.
            Ctl(Of ComboBox)(f, "cboListCol4").SelectedItem = "01:内税"
            Ctl(Of Button)(f, "btnInputChange").PerformClick()
            Type_(grid, "Cbo_Cell1", "4901000000011")
            Type_(grid, "Txt_Cell6", "6")
            Type_(grid, "Txt_Cell16", no.Substring(6))
            TestRoot.Press(f, "toolbtnRec", 0)
            Assert.Equal("保存が完了しました", said.Last)
        Next
        ' The key combo lists the three numbers; blank entries are ignored.
        Assert.Equal("1000001,1000002,1000003", String.Join(",", key.Items.Cast(Of String).Where(Function(k) k <> "")))
        key.Text = "1000001"
        TestRoot.Press(f, "ToolBar1", 1)
        ' A new slip with an existing number is refused.
        Assert.StartsWith("既に存在する取引番号です", said.Last)
        key.Text = "1000002"
        TestRoot.Press(f, "ToolBar1", 2)
        ' Change on 1000002 shows ship 2 before it is set to 4.
        Assert.Equal("2", CDec(grid.Rows(0).Cells("Txt_Cell16").Value).ToString("0"))
        Type_(grid, "Txt_Cell16", "4")
        TestRoot.Press(f, "toolbtnRec", 0)
        key.Text = "1000001"
        TestRoot.Press(f, "ToolBar1", 3)
        ' Delete on 1000001 shows its ship 1, and the save deletes it.
        Assert.Equal("1", CDec(grid.Rows(0).Cells("Txt_Cell16").Value).ToString("0"))
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal("削除が完了しました", said.Last)
        ' Stored rows: shipment number, trade number 0, type 22, ship quantity, and detail trade
        ' number 0.
        Assert.Equal("1000002:0:22:4.000:0,1000003:0:22:3.000:0", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS(':', OL_SHIP_NUMBER, OL_TRADE_NUMBER, OL_TRADE_NUMBER_CD, OD_SHIP_QUANT, OD_TRADE_NUMBER) ORDER BY OL_SHIP_NUMBER) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'"))
        ' 出荷確定の後、最終納品日を選んで送る
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'")
        ' A local EDI server is started on a free port and the chain is pointed at it.
        Dim edi As String = Path.Combine(root, "edi"), port As Integer = TestRoot.FreePort()
        Dim server As Process = TestRoot.StartEdiServer(edi, port)
        Try
            TestRoot.PointAt(root, port, V7)
            Dim s As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
            s.Show()
            ' chkRpt1 is unchecked before sending.
            Ctl(Of CheckBox)(s, "chkRpt1").Checked = False
            Ctl(Of ComboBox)(s, "cboWhere2").SelectedItem = "20261218"
            Ctl(Of Button)(s, "btnTrans").PerformClick()
            s.Close()
        Finally
            ' Kill runs in Finally, so the server stops even if sending throws.
            server.Kill()
        End Try
        Assert.Contains("送信が完了しました", said)
        ' Each record is split on commas after its quotes are removed. Field indexes below count
        ' from 0.
        Dim l()() As String = File.ReadAllLines(Path.Combine(edi, "inbox", "SHI", "ShipTrans.dat"), Encoding.GetEncoding("shift_jis")).Select(Function(x) x.Replace("""", "").Split(","c)).ToArray
        ' B records carry fields 1, 3 and 62, and C records field 16: trade 0, the shipment number
        ' and type 22, then item code type 999.
        Assert.Equal("B:0:1000002:22,C:999,B:0:1000003:22,C:999", String.Join(",", l.Where(Function(v) v(0) = "B" Or v(0) = "C").Select(Function(v) v(0) & ":" & If(v(0) = "B", v(1) & ":" & v(3) & ":" & v(62), v(16)))))
        ' Both sent slips keep trade number 0 and now have a send date.
        Assert.Equal("1000002/0/0,1000003/0/0", Scalar(root, "SELECT GROUP_CONCAT(CONCAT_WS('/', OL_SHIP_NUMBER, OL_TRADE_NUMBER, OD_TRADE_NUMBER) ORDER BY OL_SHIP_NUMBER) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1' AND OL_SHIPTRANS_DATE IS NOT NULL"))
    End Sub

    ' 14003・18001 の出荷送信が電話受注の伝票に求める陳列場所コード・発注区分（14003）と税区分は電話受注入力で打てる（打った行の発注重量・出荷重量・発注単位数はすぐ表に出る：重量 1.5、発注 6・出荷 5、入数 2）：税区分の無い伝票は送信の税区分チェックで断られ、
    ' 変更で税区分を選ぶと明細の税額がそれで計算し直されて表の税額欄に出（500 円 税率 10：02 外税 → 50、01 内税 → 45）、確定した伝票が送られる
    <Theory>
    <InlineData(14003, "取引番号[1490001]の[税区分]が未設定です。")>
    <InlineData(18001, "出荷管理番号[1490001]の[税区分]が未設定です。")>
    Public Sub V7PhoneOrderUnder14003And18001IsSentWithTheItemsItsSendAsksFor(ByVal chainMode As Integer, ByVal refused As String)
        Masters()
        ' Store code changed to 1201 in the receiver master.
        TestRoot.Sql(root, "UPDATE RECEIVER_MASTER SET RM_DELV_CD = '1201' WHERE RM_CHAIN_CD = '" & V7 & "'")
        ' Item weight 1.5 for the weight cells.
        TestRoot.Sql(root, "UPDATE ITEM_MASTER SET IM_ITEM_WEIGHT = 1.5 WHERE IM_CHAIN_CD = '" & V7 & "'")
        BuyerMaster("3001", "BUYER_CD:3001", "BUYER_GLN:4500000000099", "BUYER_NAME:本部")
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>")
        ' The server starts before the Try, and Finally kills it.
        Dim port As Integer = TestRoot.FreePort(), server As Process = TestRoot.StartEdiServer(Path.Combine(root, "edi"), port)
        TestRoot.PointAt(root, port, V7)
        Try
            Dim f As New FrmV7TradeTelephone(New clsShareInfo(root, V7, USR))
            f.Show()
            Ctl(Of ComboBox)(f, "cboKeyNo").Text = "1490001"
            TestRoot.Press(f, "ToolBar1", 1)
            Dim store As ComboBox = Ctl(Of ComboBox)(f, "cboListColC")
            store.Text = "1201"
            TestRoot.Fire(store, "OnLeave", EventArgs.Empty)
            Ctl(Of ComboBox)(f, "cboListColK").SelectedItem = "3001:本部"
            Edit(Ctl(Of TextBox)(f, "txtListColU"), "20261218")
            Edit(Ctl(Of TextBox)(f, "txtListColV"), "20261218")
            ' Box 5 holds the display place code, 1001.
            Edit(Ctl(Of TextBox)(f, "txtListCol5"), "1001")
            Ctl(Of ComboBox)(f, "cboListCol3").SelectedItem = "01:定番"
            Ctl(Of Button)(f, "btnInputChange").PerformClick()
            Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
            Type_(grid, "Cbo_Cell1", "4901000000011")
            Type_(grid, "Txt_Cell6", "6")
            Type_(grid, "Txt_Cell16", "5")
            ' Order weight 6 × 1.5 = 9.000, ship weight 5 × 1.5 = 7.500, order units 6 ÷ 2 = 3.
            Assert.Equal("9.000/7.500/3", String.Join("/", {8, 9, 10}.Select(Function(c) grid.Rows(0).Cells("Txt_Cell" & c).DisplayText)))
            TestRoot.Press(f, "toolbtnRec", 0)
            Assert.Equal("保存が完了しました", said.Last)
            Dim send As Action = Sub()
                                     ' send() fixes the phone slip, then runs the ship
                                     ' transmission. Under 18001 it picks the last date in the
                                     ' filter combo.
                                     TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'")
                                     Dim t As New FrmV7ShipTrans(New clsShareInfo(root, V7, USR))
                                     t.Show()
                                     Ctl(Of CheckBox)(t, "chkRpt1").Checked = False
                                     If chainMode = 18001 Then Ctl(Of ComboBox)(t, "cboWhere2").SelectedIndex = Ctl(Of ComboBox)(t, "cboWhere2").Items.Count - 1
                                     Ctl(Of Button)(t, "btnTrans").PerformClick()
                                     t.Close()
                                 End Sub
            send()
            ' The first send is refused for the unset tax type.
            Assert.StartsWith(refused, said.Last)
            Ctl(Of ComboBox)(f, "cboKeyNo").Text = "1490001"
            TestRoot.Press(f, "ToolBar1", 2)
            Ctl(Of ComboBox)(f, "cboListCol4").SelectedItem = "02:外税"
            Dim shown As String = grid.Rows(0).Cells("Txt_Cell17").DisplayText
            Ctl(Of ComboBox)(f, "cboListCol4").SelectedItem = "01:内税"
            ' External tax on 500 at 10% is 50. Internal tax is the part of 500 that is tax, 500 ×
            ' 10 ÷ 110 ≈ 45.45, shown as 45.
            Assert.Equal("50/45", shown & "/" & grid.Rows(0).Cells("Txt_Cell17").DisplayText)
            TestRoot.Press(f, "toolbtnRec", 0)
            f.Close()
            Assert.Equal("保存が完了しました", said.Last)
            ' Display place 1001, order class 01, tax type 01 and line tax 45 are saved.
            Assert.Equal("1001/01/01/45", Scalar(root, "SELECT CONCAT_WS('/', OL_DISP_SPACE_CD, OL_ORDER_CATEG_CD, OL_TAXTYPE_CD, OD_SHIP_ITEM_TAX) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1'"))
            send()
            Assert.Equal("送信が完了しました", said.Last)
            ' Exactly one phone slip now has a send date.
            Assert.Equal("1", Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_MAKING_ORIGIN = '1' AND OL_SHIPTRANS_DATE IS NOT NULL"))
        Finally
            server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub NorritroPhoneOrderSavesTheSlipWithItsRoute()
        Masters()
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = 'ORDTEST'")
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_SELLER_CD, SM_SELLER_NAME) VALUES ('" & V7 & "', 'ORDTEST', 'S01', '商事')")
        ' Item 4901000000011 is inserted directly, with cost 100.
        TestRoot.Sql(root, "INSERT INTO ITEM_MASTER (IM_CHAIN_CD, IM_USER_CD, IM_DATA_CD, IM_ITEM_CD, IM_ITEM_NAME, IM_ORIGNL_PRICE) VALUES ('" & V7 & "', 'ORDTEST', '0', '4901000011', 'みかん', 100)")
        Dim f As New FrmV7TradeTelephoneForNorritro(New clsShareInfo(root, V7, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "1234560"
        TestRoot.Press(f, "ToolBar1", 0)
        ' A wrong check digit is refused, and the message gives the accepted number.
        Assert.Equal({"チェックデジットが不正です" & vbCrLf & "正常な伝票番号：1234564"}, said.ToArray)
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "1234564"
        TestRoot.Press(f, "ToolBar1", 0)
        Ctl(Of ComboBox)(f, "cboListCol2").SelectedIndex = 0
        Ctl(Of ComboBox)(f, "cboListCol4").SelectedIndex = 0
        Dim tax As ComboBox = Ctl(Of ComboBox)(f, "cboListCol13") '外税は 02（税額の計算が外税とする区分）
        ' Picks the first tax item whose text ends in 外税.
        tax.SelectedItem = tax.Items.Cast(Of Object).First(Function(i) CStr(i).EndsWith("外税"))
        Edit(Ctl(Of TextBox)(f, "txtListCol6"), "20261215")
        Edit(Ctl(Of TextBox)(f, "txtListCol7"), "20261218")
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Type_(grid, "Cbo_Cell2", "4901000011")
        Type_(grid, "Txt_Cell5", "6")
        ' The list is cleared so only the save's messages are checked.
        said.Clear()
        TestRoot.Press(f, "ToolBar2", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        ' Store 201 with its name, route 01, ship amount 6 × 100 = 600, making origin 1, tax type
        ' 02.
        Assert.Equal("201/青山店/01/20261218/6.000/600/1/02", Scalar(root, "SELECT CONCAT(OL_DIRCT_DELV_CD, '/', OL_DIRCT_DELV_NAME, '/', OL_ROUTE_CD, '/', DATE_FORMAT(OL_DIRCT_DELV_DATE, '%Y%m%d'), '/', OD_ORDER_QUANT, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE, '/', OL_MAKING_ORIGIN, '/', OL_TAXTYPE_CD) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '1234564'"))
    End Sub

    <Fact>
    Public Sub V6PhoneOrderSavesChangesClearsAndDeletesItsOwnSlip()
        ' V6 slip 0000000601 must survive the delete of the phone slip.
        Order(V6, "OT6", "0000000601", 3)
        For Each t As String In {"RECEIVER_MASTER WHERE RM", "ITEM_MASTER WHERE IM", "SELLER_MASTER WHERE SM"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = 'ORDTEST'")
        Next
        TestRoot.Sql(root, "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_NAME, RM_DELV_KANA) VALUES ('" & V6 & "', 'ORDTEST', '201', '青山店', 'ｱｵﾔﾏ')")
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_SELLER_CD, SM_SELLER_NAME, SM_SELLER_KANA) VALUES ('" & V6 & "', 'ORDTEST', 'S01', '商事', 'ｼｮｳｼﾞ')")
        TestRoot.Sql(root, "INSERT INTO ITEM_MASTER (IM_CHAIN_CD, IM_USER_CD, IM_DATA_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_NAME, IM_ORIGNL_PRICE, IM_SELL_PRICE, IM_UNIT_QUANT) VALUES ('" & V6 & "', 'ORDTEST', '0', '4901000000011', '4912345000011', 'りんごジュース', 100, 150, 2), ('" & V6 & "', 'ORDTEST', '0', '4901000000012', '4912345000012', 'みかんジュース', 200, 300, 1)")
        ' The V6 auto number starts at 700, with a ten-zero format and no check digit.
        TestRoot.Sql(root, "INSERT INTO AUTO_TRADENUMBER (AT_CHAIN_CD, AT_USER_CD, AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM, AT_FORMAT, AT_CHECK_DISIT) VALUES ('" & V6 & "', 'ORDTEST', 700, 1, 9999999999, '0000000000', '0')")
        Dim f As New FrmTradeTelephone(New clsShareInfo(root, V6, USR))
        f.Show()
        Assert.True(Ctl(Of Label)(f, "lblListColA").Bottom <= Ctl(Of Label)(f, "lblListColB").Top) '取引先の名札が取引先名の上
        TestRoot.Press(f, "ToolBar1", 0)
        Assert.Equal("0000000700", Ctl(Of ComboBox)(f, "cboKeyNo").Text)
        Ctl(Of ComboBox)(f, "cboListColA").SelectedIndex = 0
        Ctl(Of ComboBox)(f, "cboListColK").SelectedIndex = 0
        Ctl(Of TextBox)(f, "txtListColU").Text = "2026/12/18"
        Ctl(Of TextBox)(f, "txtListColV").Text = "2026/12/18"
        ' 2行: 発注 10 と 6、出荷 6 と 5、入数 2 と 1（出荷の計は 11 / 1600 / 2400、発注の計は 16 / 2200 / 3300）
        For Each l As String() In {New String() {"1", "4901000000011", "10", "6"}, New String() {"2", "4901000000012", "6", "5"}}
            Dim item As ComboBox = Ctl(Of ComboBox)(f, "cboDetailA" & l(0))
            ' Selects the first combo item that starts with the code.
            item.SelectedItem = item.Items.Cast(Of Object).First(Function(i) CStr(i).StartsWith(l(1)))
            Ctl(Of TextBox)(f, "txtDetailK" & l(0)).Text = l(2)
            Ctl(Of TextBox)(f, "txtDetailL" & l(0)).Text = l(3)
        Next
        Dim totals As Func(Of String) = Function() String.Join("/", {"txtTotal1", "txtTotal2", "txtTotal3"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text))
        ' Ship totals: 6 + 5 = 11; 6 × 100 + 5 × 200 = 1600; 6 × 150 + 5 × 300 = 2400.
        Assert.Equal("11/1600/2400", totals())
        Assert.Equal("4912345000011/4912345000012", Ctl(Of TextBox)(f, "txtDetailB1").Text & "/" & Ctl(Of TextBox)(f, "txtDetailB2").Text) 'JAN は商品マスタの GTIN/JAN
        Dim b1 As TextBox = Ctl(Of TextBox)(f, "txtDetailB1") 'JAN は 13 桁とも欄に収まる
        ' The 13-digit JAN must fit within the box's client width.
        Assert.Equal("4912345000011:True", b1.Text & ":" & (TextRenderer.MeasureText(b1.Text, b1.Font).Width <= b1.ClientSize.Width))
        TestRoot.Press(f, "toolbtnRec", 0)
        Assert.Equal({"保存が完了しました"}, answer.Said.ToArray)
        ' The save clears the slip from the screen, totals included.
        Assert.Equal("//", totals()) '保存で伝票とともに計も消える
        Const SLIP As String = " FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '0000000700'"
        Assert.Equal("4912345000011,4912345000012", Scalar(root, "SELECT GROUP_CONCAT(OD_GTIN ORDER BY OD_LINE_NO)" & SLIP))
        Assert.Equal("S01/商事/201/青山店/20261218/6.000/600", Scalar(root, "SELECT CONCAT(OL_SELLER_CD, '/', OL_SELLER_NAME, '/', OL_FINL_DELV_CD, '/', OL_FINL_DELV_NAME, '/', DATE_FORMAT(OL_FINL_DELV_DATE, '%Y%m%d'), '/', OD_SHIP_QUANT, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE)" & SLIP & " AND OD_LINE_NO = '01'"))
        ' 見出しには画面の出荷の計、発注の計はその列に、行には行番号
        Assert.Equal("11/1600/2400/16/2200/3300/01,02", Scalar(root, "SELECT CONCAT_WS('/', OL_SHIP_QUANT_TOTAL, OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL, OL_SHIP_AMOUNT_SELL_PRICE_TOTAL, OL_ORDER_QUANT_TOTAL, OL_ORDER_AMOUNT_ORIGNL_PRICE_TOTAL, OL_ORDER_AMOUNT_SELL_PRICE_TOTAL, GROUP_CONCAT(OD_LINE_NO ORDER BY OD_LINE_NO))" & SLIP & " GROUP BY OL_INDEX"))
        ' 出荷単位数は 出荷数量÷入数（3 と 5、計 8）、欠品単位数は 発注単位数（5 と 6）からその差
        Assert.Equal("3.000:2.000,5.000:1.000/8", Scalar(root, "SELECT CONCAT(GROUP_CONCAT(OD_SHIP_UNIT_QUANT, ':', OD_STOCKOUT_UNIT_QUANT ORDER BY OD_LINE_NO), '/', MAX(OL_SHIP_UNITQUANT_TOTAL))" & SLIP))
        ' 移送数 (OD_EXTRA_NUM1) は保存した出荷数量 (CHAIN_MODE 15001 の伝票訂正が減りを比べる)
        Assert.Equal("6,5", Scalar(root, "SELECT GROUP_CONCAT(OD_EXTRA_NUM1 ORDER BY OD_LINE_NO)" & SLIP))
        ' The counter moved past 700.
        Assert.Equal("701", Scalar(root, "SELECT AT_NXT_TRADENUM FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V6 & "' AND AT_USER_CD = 'ORDTEST'"))
        ' 開き直した画面で最初に変更: 計はその伝票の計
        Dim f2 As New FrmTradeTelephone(New clsShareInfo(root, V6, USR))
        f2.Show()
        Ctl(Of ComboBox)(f2, "cboKeyNo").Text = "0000000700"
        ' A fresh form's first change shows the slip's totals.
        TestRoot.Press(f2, "ToolBar1", 1)
        Assert.Equal("11/1600/2400", String.Join("/", {"txtTotal1", "txtTotal2", "txtTotal3"}.Select(Function(n) Ctl(Of TextBox)(f2, n).Text)))
        f2.Close()
        ' 保存のあとの新規: 次の番号で空の伝票が開く
        TestRoot.Press(f, "ToolBar1", 0)
        Assert.Equal({"保存が完了しました"}, answer.Said.ToArray)
        ' The next new slip is 0000000701 with an empty row 1 and zero totals.
        Assert.Equal("0000000701//0/0/0", Ctl(Of ComboBox)(f, "cboKeyNo").Text & "/" & Ctl(Of ComboBox)(f, "cboDetailA1").Text & "/" & totals())
        TestRoot.Press(f, "toolbtnCancel", 0)
        ' 変更: その伝票の2行と、その計と欠品区分が出て、直した数量で保存される
        Dim shortage As Func(Of String) = Function() Ctl(Of ComboBox)(f, "cboDetailS1").Text & "/" & Ctl(Of ComboBox)(f, "cboDetailS2").Text
        Dim day As ComboBox = Ctl(Of ComboBox)(f, "cboWhere1") '直接納品日を選んでから（その日の伝票の見出しと行だけが出る）
        ' Picks the first date entry in the filter.
        day.SelectedIndex = day.FindString("2026")
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000700"
        TestRoot.Press(f, "ToolBar1", 1)
        Assert.Equal("2026/12/18", Ctl(Of TextBox)(f, "txtListColU").Text)
        Assert.Equal("4901000000011/4901000000012/", Ctl(Of ComboBox)(f, "cboDetailA1").Text.Split(":"c)(0) & "/" & Ctl(Of ComboBox)(f, "cboDetailA2").Text.Split(":"c)(0) & "/" & Ctl(Of ComboBox)(f, "cboDetailA3").Text)
        '商品コードは 13 桁とも欄（矢印の左）に収まる
        Dim a1 As ComboBox = Ctl(Of ComboBox)(f, "cboDetailA1")
        ' The code must fit left of the combo's drop-down arrow, measured as the client width
        ' minus the scroll-bar width.
        Assert.Equal("4901000000011:True", a1.Text & ":" & (TextRenderer.MeasureText(a1.Text, a1.Font).Width <= a1.ClientSize.Width - SystemInformation.VerticalScrollBarWidth))
        Assert.Equal("11/1600/2400", totals())
        Assert.Equal("00/00", shortage())
        ' 出荷数量は消してから打ち直す（空の間は 0 として明細に入る）。1行目は欠品区分 01
        For Each t As String In {"", "4"}
            Ctl(Of TextBox)(f, "txtDetailL1").Text = t
        Next
        ' Row 1's shortage class becomes index 1.
        Ctl(Of ComboBox)(f, "cboDetailS1").SelectedIndex = 1
        ' 3行目に商品コードを打つ: 打ちかけでは選ばれず、打ち終えるとその商品になる。それを消すと行は商品ごと消える
        Dim a3 As ComboBox = Ctl(Of ComboBox)(f, "cboDetailA3")
        For i As Integer = 1 To 13
            ' Each character is sent as a key press and the text grows by one character, so a
            ' partial code stays as typed.
            TestRoot.Fire(a3, "OnKeyPress", New KeyPressEventArgs("4901000000012"(i - 1)))
            a3.Text = "4901000000012".Substring(0, i)
            If i = 1 Then Assert.Equal("4", a3.Text)
        Next
        Assert.Equal("4901000000012", a3.Text)
        ' Clearing the code removes the row.
        a3.Text = ""
        Assert.Equal("", a3.Text)
        TestRoot.Press(f, "toolbtnRec", 0)
        Assert.Equal("2/9/1400/01:4.000:01,02:5.000:00", Scalar(root, "SELECT CONCAT_WS('/', COUNT(*), MAX(OL_SHIP_QUANT_TOTAL), MAX(OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL), GROUP_CONCAT(OD_LINE_NO, ':', OD_SHIP_QUANT, ':', OD_STOCKOUT_CD ORDER BY OD_LINE_NO))" & SLIP))
        ' 取消: 入れた値が画面から消える（もう一度の変更でも欠品区分はそのまま）
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000700"
        TestRoot.Press(f, "ToolBar1", 1)
        Assert.Equal("01/00", shortage())
        TestRoot.Press(f, "toolbtnCancel", 0)
        ' Cancel clears the key, detail boxes, date and totals.
        Assert.Equal("/False////", Ctl(Of ComboBox)(f, "cboKeyNo").Text & "/" & Ctl(Of TextBox)(f, "txtDetailL1").Visible & "/" & Ctl(Of TextBox)(f, "txtListColU").Text & "/" & totals())
        ' 商品訂正: 1行目の商品を欠品にしても、2行目はそのまま
        Dim g As New FrmTradeGoodsCorrect(New clsShareInfo(root, V6, USR))
        g.Show()
        Ctl(Of ComboBox)(g, "cboKeyNo").SelectedItem = "4901000000011"
        Ctl(Of Button)(g, "Button1").PerformClick()
        ' Row 1's shortage class in the goods correction.
        Ctl(Of ComboBox)(g, "cboZ1").SelectedIndex = 1
        TestRoot.Press(g, "toolbtnRec", 0)
        g.Close()
        Assert.Equal("5/1000/01:0.000,02:5.000", Scalar(root, "SELECT CONCAT_WS('/', MAX(OL_SHIP_QUANT_TOTAL), MAX(OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL), GROUP_CONCAT(OD_LINE_NO, ':', OD_SHIP_QUANT ORDER BY OD_LINE_NO))" & SLIP))
        ' 伝票訂正: 2行目の出荷数量を直すと、その行だけが変わる
        Dim c As New FrmTradeCorrect(New clsShareInfo(root, V6, USR), "0000000700")
        c.Show()
        Ctl(Of TextBox)(c, "txtDetailL2").Text = "3"
        TestRoot.Press(c, "toolbtnRec", 0)
        c.Close()
        ' Ship total 0 + 3 = 3.
        Assert.Equal("3/01:0.000,02:3.000", Scalar(root, "SELECT CONCAT_WS('/', MAX(OL_SHIP_QUANT_TOTAL), GROUP_CONCAT(OD_LINE_NO, ':', OD_SHIP_QUANT ORDER BY OD_LINE_NO))" & SLIP))
        ' 削除: その伝票だけが消える
        Ctl(Of ComboBox)(f, "cboKeyNo").Text = "0000000700"
        TestRoot.Press(f, "ToolBar1", 2)
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        ' Four saves and the delete, in order.
        Assert.Equal({"保存が完了しました", "保存が完了しました", "保存が完了しました", "保存が完了しました", "削除が完了しました"}, answer.Said.ToArray)
        ' Only the phone slip was deleted; 0000000601 stays.
        Assert.Equal("0/1", Scalar(root, "SELECT CONCAT(SUM(OD_TRADE_NUMBER = '0000000700'), '/', SUM(OD_TRADE_NUMBER = '0000000601')) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST'"))
    End Sub

    <Fact>
    Public Sub GoodsCorrectionPackageDialogSavesTheLinesPackagesThatTheTradeCorrectionShows()
        Dim def As String = Path.Combine(root, "xml", V7, "DISP_FrmV7TradeGoodsCorrect.xml")
        ' Turns PACKAGE_STYLE_USE on in the display definition.
        File.WriteAllText(def, File.ReadAllText(def).Replace("""PACKAGE_STYLE_USE"" VALUE=""FALSE""", """PACKAGE_STYLE_USE"" VALUE=""TRUE"""))
        TestRoot.Sql(root, "DELETE FROM SHIP_PACKAGE_STYLE WHERE SP_USER_CD = 'ORDTEST'")
        Dim g As New FrmV7TradeGoodsCorrect(New clsShareInfo(root, V7, USR))
        g.Show()
        Ctl(Of ComboBox)(g, "cboKeyNo").SelectedItem = "4901000000001"
        PackOnce("L1", "10")
        ' The handler PackOnce registered is read back, then wrapped so the dialog's headers are
        ' recorded before it runs.
        Dim pack As Action(Of Form) = answer.Steps("FrmV7ShipPackStyleInfoInput")
        answer.Steps("FrmV7ShipPackStyleInfoInput") = Sub(d)
                                                          opened.Add(Headless(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")))
                                                          pack(d)
                                                      End Sub
        ' Btn_Cell30 opens the package dialog.
        ClickCell(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(g, "GcMultiRow1"), 0, "Btn_Cell30")
        TestRoot.Press(g, "toolbtnRec", 0)
        g.Close()
        Assert.Equal({"保存が完了しました"}, said.ToArray)
        Assert.Equal("OT1/1/L1/10", Scalar(root, "SELECT CONCAT(SP_INDEX, '/', SP_INDEX_CHILD, '/', SP_LOT_NUMBER, '/', CAST(SP_SHIP_PACK_QUANT AS SIGNED)) FROM SHIP_PACKAGE_STYLE WHERE SP_USER_CD = 'ORDTEST'"))
        ' 取引番号別数量訂正: 荷姿のある行の荷姿ボタンで出荷梱包形態が開く
        Dim f As New FrmV7TradeCorrect(New clsShareInfo(root, V7, USR), "0000000101")
        f.Show()
        answer.Steps("FrmV7ShipPackageStyle") = Sub(d)
                                                    opened.Add(Ctl(Of TextBox)(d, "txtListColA").Text & "/" & Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1").RowCount & "/" & CDec(Ctl(Of TextBox)(d, "txtTotalQuant").Text).ToString("0"))
                                                    opened.Add(Headless(Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(d, "GcMultiRow1")))
                                                    d.Close()
                                                End Sub
        Dim grid As GrapeCity.Win.MultiRow.GcMultiRow = Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMultiRow1")
        Assert.False(grid.Rows(1).Cells("Btn_Cell20").Enabled)
        ClickCell(grid, 0, "Btn_Cell20")
        f.Close()
        '荷姿情報入力・荷姿情報の見える列には見出しがある
        Assert.Equal({"", "0000000101/1/10", ""}, opened.ToArray)
    End Sub

    <Fact>
    Public Sub V6OrderListOpensTheSlipsCorrectionWhichSetsTheShortageFromTheShipQuantity()
        ' OV1 has one line of 8. OV4 has ten lines: 2 then nine of 1, totalling 11.
        Order(V6, "OV1", "0000000611", 8) : Order(V6, "OV4", "0000000612", 2, 1, 1, 1, 1, 1, 1, 1, 1, 1)
        Dim f As New FrmOrderShipList(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        ' Row 1 shows OV1's number, status and ship 8.
        Assert.Equal({"0000000611", "未確定", "8"}, {"txtColA1", "txtColB1", "txtColH1"}.Select(Function(n) Ctl(Of TextBox)(f, n).Text).ToArray)
        ' 詳細で開く取引番号別数量訂正：出荷数量を 5 にして保存する
        answer.Steps("FrmTradeCorrect") = Sub(d)
                                              Dim q As TextBox = Ctl(Of TextBox)(d, "txtDetailL1")
                                              opened.Add(q.Text & "/" & (q.Visible AndAlso q.Enabled AndAlso Not q.ReadOnly))
                                              '1行の伝票：2行目の欄もスクロールバーも出ない
                                              opened.Add(Ctl(Of TextBox)(d, "txtDetailL2").Visible & "/" & Ctl(Of VScrollBar)(d, "ScrollBar").Visible)
                                              q.Text = "5"
                                              ' Ship 5 gives txtDetailO1 500 (5 × 100).
                                              opened.Add(Ctl(Of TextBox)(d, "txtDetailO1").Text)
                                              '商品コードは 13 桁とも欄に収まる
                                              Dim code As TextBox = Ctl(Of GroupBox)(d, "grpDetails").Controls.OfType(Of TextBox).Single(Function(t) t.Visible AndAlso t.Text = "4901000000001")
                                              opened.Add(code.Text & ":" & (TextRenderer.MeasureText(code.Text, code.Font).Width <= code.ClientSize.Width))
                                              TestRoot.Press(d, "toolbtnRec", 0)
                                              d.Close()
                                          End Sub
        ' 行の 詳細 は見えている（その真ん中をクリックすると、取引番号の欄でなくボタンに当たる）
        Dim detail As Button = Ctl(Of Button)(f, "btnColA1")
        ' A click at the button's centre hits the button, not the number box beneath it.
        Assert.Same(detail, detail.Parent.GetChildAtPoint(New Point(detail.Left + detail.Width \ 2, detail.Top + detail.Height \ 2)))
        ' 取引番号はボタンの左に全部見え、ボタンの 詳細 も幅に収まる
        Dim no As TextBox = Ctl(Of TextBox)(f, "txtColA1")
        ' The number must fit between the box's left edge and the button.
        Assert.InRange(TextRenderer.MeasureText(no.Text, no.Font).Width, 1, detail.Left - no.Left)
        Assert.InRange(TextRenderer.MeasureText(detail.Text, detail.Font).Width, 1, detail.Width)
        detail.PerformClick()
        ' Initial 8.000 and editable; no second row or scroll bar; 500; the code fits.
        Assert.Equal({"8.000/True", "False/False", "500", "4901000000001:True"}, opened.ToArray)
        ' 10行の伝票：1行目を 2 から 1 にした計は、スクロールしても次ページ（10行目だけ）へ送っても変わらず（開いたときも直した後も同じ書き方）、その計で保存される
        opened.Clear()
        answer.Steps("FrmTradeCorrect") = Sub(d)
                                              ' totals() records the three total boxes.
                                              Dim totals As Action = Sub() opened.Add(String.Join("/", {"txtTotal1", "txtTotal2", "txtTotal3"}.Select(Function(n) Ctl(Of TextBox)(d, n).Text)))
                                              totals()
                                              Ctl(Of TextBox)(d, "txtDetailL1").Text = "1"
                                              totals()
                                              Dim bar As VScrollBar = Ctl(Of VScrollBar)(d, "ScrollBar")
                                              ' shown() records the scroll value and row 1's item
                                              ' name.
                                              Dim shown As Action = Sub() opened.Add(bar.Value & ":" & Ctl(Of TextBox)(d, "txtDetailC1").Text)
                                              bar.Value = 2
                                              totals()
                                              ' スクロールバーは送った位置に留まり（▼ ▲ もつまみも）、▲ で1行目へ戻る；◀ ▶ はページの1行目から開く
                                              shown()
                                              bar.Value = 4 : shown()
                                              ' Scrolling back to 1 shows 品1.
                                              bar.Value = 3 : bar.Value = 1 : shown()
                                              bar.Value = 4
                                              TestRoot.Fire(Ctl(Of PictureBox)(d, "picNext"), "OnClick", EventArgs.Empty)
                                              totals()
                                              opened.Add(Ctl(Of TextBox)(d, "txtDetailL1").Visible & "/" & Ctl(Of TextBox)(d, "txtDetailL2").Visible)
                                              shown()
                                              TestRoot.Fire(Ctl(Of PictureBox)(d, "picBefore"), "OnClick", EventArgs.Empty)
                                              shown()
                                              TestRoot.Press(d, "toolbtnRec", 0)
                                              d.Close()
                                          End Sub
        Ctl(Of Button)(f, "btnColA2").PerformClick()
        f.Close()
        ' Totals stay 10/1000/1500 through scrolling and paging; the scroll value and rows follow
        ' the moves.
        Assert.Equal({"11/1100/1650", "10/1000/1500", "10/1000/1500", "2:品2", "4:品4", "1:品1", "10/1000/1500", "True/False", "1:品10", "1:品1"}, opened.ToArray)
        Assert.Equal({"保存が完了しました", "保存が完了しました"}, said.ToArray)
        ' OV1 stored ship 5, stockout 8 − 5 = 3, amount 500.
        Assert.Equal("5.000/3.000/500", Scalar(root, "SELECT CONCAT(OD_SHIP_QUANT, '/', OD_STOCKOUT_QUANT, '/', OD_SHIP_AMOUNT_ORIGNL_PRICE) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = 'OV1'"))
        ' OV4's total is saved as 10.
        Assert.Equal("10", Scalar(root, "SELECT OL_SHIP_QUANT_TOTAL FROM ORDERSHIP_LIST WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OV4'"))
    End Sub

    ' 状態で絞った一覧は、詳細を閉じて読み直しても同じ絞り込みのまま
    <Fact>
    Public Sub V6OrderListKeepsItsStatusFilterAfterTheDetailCloses()
        ' Two one-line V6 slips; OF2 is then fixed.
        Order(V6, "OF1", "0000000621", 1) : Order(V6, "OF2", "0000000622", 1)
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_FIX_DATE = NOW() WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OF2'")
        Dim f As New FrmOrderShipList(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of TextBox)(f, "txtDateFrom").Text = "20261218"
        Ctl(Of Button)(f, "btnSearch").PerformClick()
        Dim status As ComboBox = Ctl(Of ComboBox)(f, "cboWhere5")
        ' Selects the status entry starting with "1".
        status.SelectedIndex = status.FindString("1")
        ' rows() lists up to 15 visible rows as number:status.
        Dim rows As Func(Of String) = Function() String.Join(",", Enumerable.Range(1, 15).Where(Function(i) Ctl(Of TextBox)(f, "txtColA" & i).Visible).Select(Function(i) Ctl(Of TextBox)(f, "txtColA" & i).Text & ":" & Ctl(Of TextBox)(f, "txtColB" & i).Text))
        Dim before As String = rows()
        ' The detail screen just closes.
        answer.Steps("FrmTradeCorrect") = Sub(d) d.Close()
        Ctl(Of Button)(f, "btnColA1").PerformClick()
        Dim after As String = rows()
        f.Close()
        Assert.Contains("0000000622:確定済", before)
        Assert.DoesNotContain("未確定", before)
        ' The filtered rows are the same after the detail closes.
        Assert.Equal(before, after)
    End Sub

    ' CHAIN_MODE 15001 の伝票（移送数 OD_EXTRA_NUM1 は作られたときの出荷数量）と次回採番番号 900 の自動採番マスタ
    Private Sub Split15001(ByVal idx As String, ByVal no As String, ByVal ParamArray quants() As Integer)
        ' Sets 15001, seeds the slip, copies its ship quantity into OD_EXTRA_NUM1, and starts a
        ' nine-digit auto number at 900.
        UserSetting(root, USR, V6, "<CHAIN_MODE>15001</CHAIN_MODE>")
        Order(V6, idx, no, quants)
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_EXTRA_NUM1 = OD_SHIP_QUANT WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = '" & idx & "'")
        TestRoot.Sql(root, "INSERT INTO AUTO_TRADENUMBER (AT_CHAIN_CD, AT_USER_CD, AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM, AT_FORMAT, AT_CHECK_DISIT) VALUES ('" & V6 & "', 'ORDTEST', 900, 1, 999999999, '000000000', '0')")
    End Sub

    ' 分かれた伝票 000000900 の 出荷数量計/原価金額計/税額計/取引先/行番号:出荷数量:移送数:税額、元の伝票の行の 出荷数量:移送数、自動採番マスタの次回採番番号
    Private Function Split15001Result(ByVal idx As String) As String
        ' Three parts separated by spaces: the new slip 000000900's totals and lines, the original
        ' lines' ship:extra, and the next counter.
        Return Scalar(root, "SELECT CONCAT_WS('/', MAX(OL_SHIP_QUANT_TOTAL), MAX(OL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL), MAX(OL_SHIP_TAX_TOTAL), MAX(OL_SELLER_CD), GROUP_CONCAT(OD_LINE_NO, ':', OD_SHIP_QUANT, ':', OD_EXTRA_NUM1, ':', OD_SHIP_ITEM_TAX)) FROM ORDERSHIP_LIST INNER JOIN ORDERSHIP_DETAILS ON OD_INDEX = OL_INDEX WHERE OL_USER_CD = 'ORDTEST' AND OL_TRADE_NUMBER = '000000900'") & " " & _
            Scalar(root, "SELECT GROUP_CONCAT(OD_SHIP_QUANT, ':', OD_EXTRA_NUM1 ORDER BY OD_LINE_NO) FROM ORDERSHIP_DETAILS WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX = '" & idx & "'") & " " & _
            Scalar(root, "SELECT AT_NXT_TRADENUM FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V6 & "' AND AT_USER_CD = 'ORDTEST'")
    End Function

    ' CHAIN_MODE 15001 の伝票訂正：出荷数量を 10 から 7 に減らして「はい」なら、残りの 3 が次回採番番号の伝票分かれ伝票になり、元の伝票は 7、番号は進む。開き直して数量を戻しても分けない
    <Fact>
    Public Sub V6TradeCorrectionUnder15001MakesTheRemainderANewSlipUnderTheNextAutoNumber()
        Split15001("OS1", "0000000801", 10, 4)
        ' Clears the order date so the slip matches what the comment says phone orders store.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_ORDER_DATE = NULL WHERE OL_USER_CD = 'ORDTEST' AND OL_INDEX = 'OS1'") '電話受注は発注日なしで保存される（入力必須は直接納品日と最終納品日）
        ' The first pass types 7. The second types 8 then 7, ending at 7 again, which is no
        ' change, so it is not split.
        For Each typed As String() In {New String() {"7"}, New String() {"8", "7"}}
            Dim f As New FrmTradeCorrect(New clsShareInfo(root, V6, USR), "0000000801")
            f.Show()
            For Each t As String In typed
                Ctl(Of TextBox)(f, "txtDetailL1").Text = t
            Next
            TestRoot.Press(f, "toolbtnRec", 0)
            f.Close()
        Next
        ' Only the first line of each message is compared.
        Assert.Equal({"数量が変更されています。", "新しい伝票番号を「000000900」で作成します。", "保存が完了しました", "保存が完了しました"}, said.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None)(0)).ToArray)
        ' New slip: 3 units, 300, tax 30 (10%), seller S01. The original keeps 7 and 4, and the
        ' counter is at 901.
        Assert.Equal("3/300/30/S01/01:3.000:3:30 7.000:7,4.000:4 901", Split15001Result("OS1"))
    End Sub

    ' CHAIN_MODE 15001 の商品別数量訂正：行の出荷数量を 10 から 7 に減らして「はい」なら、残りの 3 が次回採番番号の伝票分かれ伝票になり、元の行は 7、番号は進む
    <Fact>
    Public Sub V6GoodsCorrectionUnder15001MakesTheLoweredLinesRemainderANewSlipUnderTheNextAutoNumber()
        ' One line of 10 under 15001.
        Split15001("OS2", "0000000811", 10)
        Dim f As New FrmTradeGoodsCorrect(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyNo").SelectedItem = "4901000000001"
        ' Row 1's ship quantity goes from 10 to 7.
        Ctl(Of TextBox)(f, "txtY1").Text = "7"
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Equal({"数量が変更されています。", "新しい伝票番号を「000000900」で作成します。", "保存が完了しました"}, said.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None)(0)).ToArray)
        ' The remainder 3 is split off, the original keeps 7, and the counter is at 901.
        Assert.Equal("3/300/30/S01/01:3.000:3:30 7.000:7 901", Split15001Result("OS2"))
    End Sub

    ' CHAIN_MODE 15001：出荷確定ファイル入力で 10 から 9 に減った電話受注の行は、その商品の商品別数量訂正の保存で1度だけ残り 1 の伝票分かれ伝票になり、次の保存では分けない
    <Fact>
    Public Sub V6GoodsCorrectionUnder15001SplitsALineLoweredByTheShipmentFileOnce()
        Split15001("OS3", "0000000821", 10)
        Order(V6, "OS4", "0000000822", 5)
        ' Both lines get line number 01, no child index, and extra = ship.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_LINE_NO = '01', OD_INDEX_CHILD = NULL, OD_EXTRA_NUM1 = OD_SHIP_QUANT WHERE OD_USER_CD = 'ORDTEST' AND OD_INDEX IN ('OS3', 'OS4')") '電話受注の行
        answer.Expected.Add("ファイル入力が完了しました")
        Dim csv As String = Path.Combine(root, "wk", "in.csv")
        File.WriteAllText(csv, "0000000821,1,9,," & vbCrLf, Encoding.GetEncoding("shift_jis"))
        Dim i As New frmShipmentDataInput(New clsShareInfo(root, V6, USR))
        i.Show()
        Ctl(Of TextBox)(i, "txtInFile").Text = csv
        Ctl(Of Button)(i, "Button1").PerformClick()
        i.Close()
        ' The file input's messages are cleared.
        said.Clear()
        For Each q As String In {"6", "7"}
            Dim f As New FrmTradeGoodsCorrect(New clsShareInfo(root, V6, USR))
            f.Show()
            Ctl(Of ComboBox)(f, "cboKeyNo").SelectedItem = "4901000000001"
            ' Row 2's quantity is saved as 6, then 7.
            Ctl(Of TextBox)(f, "txtY2").Text = q
            TestRoot.Press(f, "toolbtnRec", 0)
            f.Close()
        Next
        Assert.Equal({"数量が変更されています。", "新しい伝票番号を「000000900」で作成します。", "保存が完了しました", "保存が完了しました"}, said.Select(Function(m) m.Split({vbCrLf}, StringSplitOptions.None)(0)).ToArray)
        ' One split of 10 − 9 = 1 (100, tax 10). The original keeps 9, and the counter is at 901.
        Assert.Equal("1/100/10/S01/01:1.000:1:10 9.000:9 901", Split15001Result("OS3"))
    End Sub

    <Fact>
    Public Sub V6GoodsCorrectionZeroesTheItemWithAShortageClassAndSaves()
        Order(V6, "OV2", "0000000621", 8, 3) : Order(V6, "OV3", "0000000622", 6)
        Dim f As New FrmTradeGoodsCorrect(New clsShareInfo(root, V6, USR))
        f.Show()
        Ctl(Of ComboBox)(f, "cboKeyNo").SelectedItem = "4901000000001"
        ' Row 2 lists OV3's number.
        Assert.Equal("0000000622", Ctl(Of TextBox)(f, "txtK2").Text)
        Ctl(Of Button)(f, "Button1").PerformClick()
        Ctl(Of ComboBox)(f, "cboZ1").SelectedIndex = 1
        TestRoot.Press(f, "toolbtnRec", 0)
        f.Close()
        Assert.Contains("保存が完了しました", said)
        Assert.Equal("0.000/8.000/01/3,0.000/6.000//0", Scalar(root, "SELECT GROUP_CONCAT(CONCAT(OD_SHIP_QUANT, '/', OD_STOCKOUT_QUANT, '/', COALESCE(OD_STOCKOUT_CD, ''), '/', OL_SHIP_QUANT_TOTAL) ORDER BY OL_INDEX) FROM ORDERSHIP_DETAILS INNER JOIN ORDERSHIP_LIST ON OL_INDEX = OD_INDEX WHERE OD_USER_CD = 'ORDTEST' AND OD_LINE_NO = '1' AND OD_CHAIN_CD = '" & V6 & "'"))
    End Sub

End Class
