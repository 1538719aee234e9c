Imports System.IO
Imports IT2CommonLib
Imports JaldaTo
Imports Xunit

''' <summary>帳票の画面（005_JaldaTo）：帳票を選び、ツールバーの [プレビュー] で出た表（帳票の代替のプレビュー）を見て閉じる。</summary>
Public Class PrintListTests
    Implements IDisposable

    ''' <summary>
    ''' V7 and V6 are the chain codes written into every seeded row (the V7 forms get V7, the older
    ''' forms get V6). USR is the user code on all of those rows, so the constructor can clear
    ''' exactly this test's data.
    ''' </summary>
    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "PRTTEST"
    ''' <summary>
    ''' Info reads each chain's CHAIN_INFO.xml under root\xml\&lt;chain&gt;. Preview and the tests
    ''' also read and write report layouts and definition files below this root.
    ''' </summary>
    Private ReadOnly root As String = TestRoot.Lay("printlist")
    ''' <summary>
    ''' Press registers handlers in answer.Steps for forms that pop up. The tests assert on the
    ''' messages gathered in answer.Said and may add to answer.Expected. Dispose disposes it.
    ''' </summary>
    Private ReadOnly answer As New Answerer
    ''' <summary>
    ''' Receive or StartEdiServer sets this to a helper process. Dispose kills it if it is still
    ''' running.
    ''' </summary>
    Private server As Process

    ''' <summary>
    ''' Runs once, before the first instance is built, so every form created in these tests gets the
    ''' same toolbar fitting.
    ''' </summary>
    Shared Sub New()
        IT2CommonLib.clsToolBarFit.Use()   ' 起動時と同じく、ツールバーのボタンをツールバーに収める
    End Sub

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this constructor reseeds the database before
    ''' every test. It first deletes this user's rows from six tables, then inserts a fixed data
    ''' set.
    ''' </summary>
    Public Sub New()
        ' Each entry is a table name, then " WHERE ", then that table's column prefix. Appending
        ' "_USER_CD = 'PRTTEST'" produces, for example, DELETE FROM ORDERSHIP_LIST WHERE
        ' OL_USER_CD = 'PRTTEST'. Only this user's rows are removed, in both chains.
        For Each t As String In {"ORDERSHIP_LIST WHERE OL", "ORDERSHIP_DETAILS WHERE OD", "PICKING_ORDERSHIP_LIST WHERE POL", "PICKING_ORDERSHIP_DETAILS WHERE POD", "PACKING_INFO WHERE PI", "PACKING_DETAIL_RELATION WHERE PR"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
        ' For each chain this seeds two slips, T1 and T2, indexed chain&"1" and chain&"2", each
        ' with one apple line. T1 has order 10, ship 10, order cost 1000 and ship cost 900. T2 has
        ' 3, 3, 300 and 300. OL_EXTRA_TEXT1 repeats the index, which is the value the non-linked
        ' send matches on.
        For Each c In {V7, V6}
            TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_LIST (OL_CHAIN_CD, OL_USER_CD, OL_INDEX, OL_TRADE_NUMBER, OL_SELLER_CD, OL_FINL_DELV_DATE, OL_DIRCT_DELV_CD, OL_FINL_DELV_CD, OL_FINL_DELV_NAME, OL_DISP_SPACE_CD, OL_EXTRA_TEXT1) VALUES " &
                "('{0}', '{1}', '{0}1', 'T1', 'S01', '2026-12-15', 'D1', 'F1', '一号店', '01', '{0}1'), ('{0}', '{1}', '{0}2', 'T2', 'S01', '2026-12-15', 'D1', 'F2', '二号店', '05', '{0}2');" &
                "INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD, OD_USER_CD, OD_INDEX, OD_INDEX_CHILD, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_GTIN, OD_ITEM_NAME, OD_ORDER_QUANT, OD_SHIP_QUANT, OD_STOCKOUT_QUANT, OD_AMOUNT_ORIGNL_PRICE, OD_SHIP_AMOUNT_ORIGNL_PRICE) VALUES " &
                "('{0}', '{1}', '{0}1', '1', '1', '4901234567894', '4901234567894', 'りんご', 10, 10, 0, 1000, 900), ('{0}', '{1}', '{0}2', '1', '1', '4901234567894', '4901234567894', 'りんご', 3, 3, 0, 300, 300)", c, USR))
        Next
        ' Only V7 gets picking and packing data. Picking slip K1 has two lines, store F1 shipping
        ' 6 and store F2 shipping 4. Package PK1 (manager no 101) is linked to T1's line with
        ' quantity 10, so T1 is the only packed slip until a test links T2.
        TestRoot.Sql(root, String.Format("INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_ADD_TRADE_NUMBER, POL_SELLER_CD, POL_FINL_DELV_DATE) VALUES ('{0}', '{1}', 'PP1', 'K1', '07', 'S01', '2026-12-15');" &
            "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_DELV_LINE_NO, POD_ORDER_ITEM_CD, POD_GTIN, POD_ITEM_NAME, POD_ITEM_KANA, POD_FINL_DELV_CD, POD_DELV_ORDER_QUANT, POD_DELV_SHIP_QUANT) VALUES " &
            "('{0}', '{1}', 'PP1', '1', '1', '1', '4901234567894', '4901234567894', 'りんご', 'ﾘﾝｺﾞ', 'F1', 6, 6), ('{0}', '{1}', 'PP1', '2', '1', '2', '4901234567894', '4901234567894', 'りんご', 'ﾘﾝｺﾞ', 'F2', 4, 4);" &
            "INSERT INTO PACKING_INFO (PI_CHAIN_CD, PI_USER_CD, PI_PACKING_MGR_NO, PI_PACKAGE_NUMBER, PI_SHIP_DATE) VALUES ('{0}', '{1}', '101', 'PK1', '2026-12-14');" &
            "INSERT INTO PACKING_DETAIL_RELATION (PR_CHAIN_CD, PR_USER_CD, PR_OL_INDEX, PR_OD_INDEX_CHILD, PR_PI_PACKING_MGR_NO, PR_QUANT) VALUES ('{0}', '{1}', '{0}1', '1', '101', 10)", V7, USR))
    End Sub

    ''' <summary>
    ''' Runs after each test. It stops any server process the test started, then releases the
    ''' answerer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If server IsNot Nothing AndAlso Not server.HasExited Then server.Kill()
        answer.Dispose()
    End Sub

    ''' <summary>
    ''' Builds the share info for a chain and this user. When a mode is given, the CHAIN_MODE
    ''' element in that chain's CHAIN_INFO.xml is rewritten on disk first. The rewrite stays, so a
    ''' later Info(chain) call without a mode keeps the last mode written.
    ''' </summary>
    Private Function Info(ByVal chain As String, Optional ByVal chainMode As String = Nothing) As IT2ShareInfo.clsShareInfo
        If chainMode IsNot Nothing Then
            Dim ci = Path.Combine(root, "xml", chain, "CHAIN_INFO.xml")
            ' The regex replaces the whole element text. If the file has no CHAIN_MODE element,
            ' the text is written back unchanged.
            File.WriteAllText(ci, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(ci), "<CHAIN_MODE>.*</CHAIN_MODE>", "<CHAIN_MODE>" & chainMode & "</CHAIN_MODE>"))
        End If
        Return New IT2ShareInfo.clsShareInfo(root, chain, USR)
    End Function

    ' 帳票 n を選び、ツールバーのボタン (0 印刷 / 1 プレビュー) を押す。プレビューに出た表を返す
    Private Function Press(ByVal f As Form, ByVal n As Integer, ByVal button As Integer) As DataTable
        ' Stays Nothing when no preview form appears, for example when button 0 prints. Callers
        ' that need a table check for this.
        Dim shown As DataTable = Nothing
        ' The form must be shown first, because a control's Visible reads False while its form is
        ' hidden, and the next assertion depends on it.
        f.Show()
        Assert.True(TestRoot.Ctl(Of RadioButton)(f, "rdoRpt" & n).Visible)   ' 利用者が選べる帳票
        TestRoot.Ctl(Of RadioButton)(f, "rdoRpt" & n).Checked = True
        TestRoot.Ctl(Of RadioButton)(f, "rdoAll").Checked = True   ' 未発行・再発行の両方
        ' Handler for a form named PreviewForm. It keeps the DataSource table of the form's first
        ' DataGridView, then closes the form so the toolbar press can return.
        answer.Steps("PreviewForm") = Sub(p As Form)
                                          shown = CType(p.Controls.OfType(Of DataGridView).First.DataSource, DataTable)
                                          p.Close()
                                      End Sub
        ' Button index 0 prints and index 1 previews.
        TestRoot.Press(f, "ctlToolBar", button)
        ' Removed so a later press on the same answerer cannot capture a stale preview.
        answer.Steps.Remove("PreviewForm")
        Return shown
    End Function

    ' 帳票 n のプレビューの表。その帳票のレイアウトが、帳票のデータが値を入れる列をすべて見せることも確かめる
    ' （レイアウトを題名だけにすると代替はデータの列をすべて出す。その値のある列と、レイアウトで出た列を比べる）
    Private Function Preview(ByVal f As Form, ByVal n As Integer) As DataTable
        ' Shown so the radio buttons and report selection behave as they do for a user.
        f.Show()
        TestRoot.Ctl(Of RadioButton)(f, "rdoRpt" & n).Checked = True
        ' Declaring the form As Object makes o.Info and o.SelectReportID late-bound, so any of the
        ' print forms can be passed. initPrint then resolves the layout file for the selected
        ' report ID.
        Dim o As Object = f, p As New SelsaRex.clsPrintOutProc(o.Info)
        Assert.True(p.initPrint(o.SelectReportID.ToUpper), p.ERR_MSG)
        ' The original layout text is kept so it can be restored after the title-only run.
        Dim layout = File.ReadAllText(p.strRptFile)
        File.WriteAllText(p.strRptFile, "題名だけ" & vbCrLf)
        ' With the title-only layout, per the comment above, this press returns every data column
        ' of the report.
        Dim all = Press(f, n, 1)
        ' The layout is restored before the second press so that press returns the columns the
        ' real layout shows.
        File.WriteAllText(p.strRptFile, layout)
        Dim shown = Press(f, n, 1)
        ' The message names whatever the answerer heard, for example an error dialog that stopped
        ' the preview.
        Assert.True(shown IsNot Nothing, String.Join(" / ", answer.Said))
        ' A column counts as filled when at least one row's value is non-empty text; DBNull gives
        ' an empty string. A column that is null in every row is therefore not required in the
        ' layout.
        Dim filled = all.Columns.Cast(Of DataColumn).Where(Function(c) all.Rows.Cast(Of DataRow).Any(Function(r) r(c).ToString <> "")).Select(Function(c) c.ColumnName)
        ' Both name lists are sorted and compared as whole sequences. The layout must show exactly
        ' the filled columns, no more and no fewer.
        Assert.Equal(filled.OrderBy(Function(c) c), shown.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).OrderBy(Function(c) c))
        ' Like "*_*" matches any name containing an underscore. A caption equal to such a name
        ' means the layout gave the column no heading.
        Assert.DoesNotContain(shown.Columns.Cast(Of DataColumn), Function(c) c.Caption = c.ColumnName AndAlso c.ColumnName Like "*_*")   ' 見出しは生の列名でない
        ' Catches date values turned into text with a midnight time, such as a date string ending
        ' in " 0:00:00".
        Assert.DoesNotContain(shown.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray), Function(v) TypeOf v Is String AndAlso CStr(v) Like "*/*/* 0:00:00")   ' 日付は時刻を付けない
        f.Close()
        Return shown
    End Function

    ' データ受信の画面の [受信] で、EDI サーバー代替の発注ファイル（R4001 りんご 12・ぶどう 5、R4002 なし 3）を受ける
    Private Sub Receive(ByVal chain As String)
        ' Stores the returned process in server, so Dispose can stop it. The three CSV lines are
        ' the orders listed in the comment above.
        server = TestRoot.ReceiveOrders(root, answer, chain, USR, "R4001,20261215,0001,センター,20261217,0101,本店,20261218,S01,1,4901234567894,りんご,12,100,1200,150", "R4001,20261215,0001,センター,20261217,0101,本店,20261218,S01,2,4901234567900,ぶどう,5,100,500,150",
                                        "R4002,20261215,0001,センター,20261217,0102,二号店,20261218,S01,1,4901234567917,なし,3,100,300,150")
    End Sub

    ' 帳票の行の 取引番号:出荷数:原価金額（見出し「原価金額」の列。T1 は出荷の原価金額 900、発注の 1000 でない）
    Private Shared Function Shipped(ByVal t As DataTable) As String()
        ' The cost column is found by its heading, because its column name differs between
        ' reports. First throws when no column has that caption, so the layout's headings are
        ' checked too.
        Dim cost As String = t.Columns.Cast(Of DataColumn).First(Function(c) c.Caption = "原価金額").ColumnName
        ' In VB, & turns DBNull into empty text, so a missing value gives an empty field instead
        ' of an error. T1 yields "T1:10.000:900".
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("OL_TRADE_NUMBER") & ":" & r("OD_SHIP_QUANT") & ":" & r(cost))).ToArray
    End Function

    Private Shared Function Col(ByVal t As DataTable, ByVal name As String) As String()
        ' Returns the column's values as text, in row order, with DBNull as "".
        Return t.Rows.Cast(Of DataRow).Select(Function(r As DataRow) CStr(r(name) & "")).ToArray
    End Function

    <Fact>
    Public Sub PickingListInBothLayouts()
        ' Report 1 has one row per seeded slip.
        Dim t = Preview(New FrmV7PrintOutOrderPick(Info(V7)), 1)
        Assert.Equal({"T1", "T2"}, Col(t, "OL_TRADE_NUMBER"))
        Dim f As New FrmV7PrintOutOrderPick(Info(V7))
        Press(f, 1, 0)   ' 印刷 (既定のプリンタがなければ印刷できず、印刷日も書かない)
        f.Close()
        ' Printing succeeds only with a valid default printer, and only then are the two slips
        ' stamped with a pick print date. Scalar returns text, hence "2" or "0".
        Assert.Equal(If(New Drawing.Printing.PrinterSettings().IsValid, "2", "0"), TestRoot.Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_PRINT_PICK_DATE IS NOT NULL AND OL_USER_CD = '" & USR & "'"))
        t = Preview(New FrmV7PrintOutOrderPick(Info(V7)), 2)   ' 商品ごとに店舗を横に並べる
        ' Both slips carry the same item, so they collapse into one row. The stores F1 and F2 sit
        ' in numbered columns, and the total is 10 + 3 = 13.
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal({"F1", "F2", "13.000"}, {t.Rows(0)("OL_FINL_DELV_CD_1") & "", t.Rows(0)("OL_FINL_DELV_CD_2") & "", t.Rows(0)("ITEM_TOTAL_QUANT") & ""})
        ' The newer picking form groups the same way and also gives one row.
        Assert.Equal(1, Preview(New FrmV7PrintOutOrderPickNeo(Info(V7)), 1).Rows.Count)
        Receive(V7)   ' 受信した発注の商品は、それぞれの行に立つ
        t = Preview(New FrmV7PrintOutOrderPick(Info(V7)), 2)
        ' The received apple (12) gets a row of its own instead of joining the seeded apple total
        ' of 13. The order of the four rows is asserted as well.
        Assert.Equal({"りんご 13.000", "りんご 12.000", "ぶどう 5.000", "なし 3.000"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OD_ITEM_NAME") & " " & r("ITEM_TOTAL_QUANT")))
        ' The newer form shows the same four item rows.
        Assert.Equal(4, Preview(New FrmV7PrintOutOrderPickNeo(Info(V7)), 1).Rows.Count)
    End Sub

    ' OBVINO様 ピッキングリスト (rdoRpt3)：取引先・訂正直接納品日・商品ごとに 1 行、店舗 (最終納品先) を横に並べてその出荷数を、商品の合計数量・原価金額・売価金額を載せる
    <Fact>
    Public Sub ObvinoPickingListPutsTheStoresOfEachItemSideBySide()
        ' Sets the corrected direct delivery date, and a store kana made of a prefix plus the
        ' store code. The sell price becomes ship quantity × 150. Then a grape line (ship 4, cost
        ' 400, sell 600) is added to T2.
        TestRoot.Sql(root, String.Format("UPDATE ORDERSHIP_LIST SET OL_CORRECT_DIRCT_DELV_DATE = '2026-12-14', OL_FINL_DELV_KANA = CONCAT('ﾃﾝ', OL_FINL_DELV_CD) WHERE OL_USER_CD = '{1}';" &
            "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_AMOUNT_SELL_PRICE = OD_SHIP_QUANT * 150 WHERE OD_USER_CD = '{1}';" &
            "INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD, OD_USER_CD, OD_INDEX, OD_INDEX_CHILD, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_SHIP_QUANT, OD_SHIP_AMOUNT_ORIGNL_PRICE, OD_SHIP_AMOUNT_SELL_PRICE) VALUES " &
            "('{0}', '{1}', '{0}2', '2', '2', '4901234567900', 'ぶどう', 5, 4, 400, 600)", V7, USR))
        Dim t = Preview(New FrmV7PrintOutOrderPick(Info(V7)), 3)
        ' For apple, 10 + 3 = 13, cost 900 + 300 = 1200 and sell 1500 + 450 = 1950. Grape ships
        ' only to F2, so its second store slot is empty, which leaves the run of spaces before
        ' 4.000.
        Assert.Equal({"S01 2026/12/14 4901234567894 F1 ﾃﾝF1 10.000 F2 ﾃﾝF2 3.000 13.000 1200 1950", "S01 2026/12/14 4901234567900 F2 ﾃﾝF2 4.000    4.000 400 600"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"RA044_TRI_CD", "RA044_NOU_DT", "RA044_SHO_CD", "RA044_MSE_CD1", "RA044_MSE_NM1", "RA044_SU1", "RA044_MSE_CD2", "RA044_MSE_NM2", "RA044_SU2", "RA044_SUM_SU", "RA044_GEN_GAK", "RA044_BAI_GAK"}.Select(Function(c) r(c) & ""))))
    End Sub

    <Fact>
    Public Sub DeliveryListAndItsEan13BarcodeList()
        ' Report 1 lists each slip's final delivery store name.
        Assert.Equal({"一号店", "二号店"}, Col(Preview(New FrmV7PrintOutDelvList(Info(V7)), 1), "OL_FINL_DELV_NAME"))
        Dim t = Preview(New FrmV7PrintOutDelvList(Info(V7)), 2)
        ' The column holds the code, two spaces, then a name. The values are sorted because row
        ' order is not pinned here.
        Assert.Equal({"01  青果", "05  日配"}, Col(t, "OL_DISP_SPACE_CD").OrderBy(Function(s) s).ToArray)
        ' The cost shown is the ship cost (900), not the order cost (1000).
        Assert.Equal({"T1:10.000:900", "T2:3.000:300"}, Shipped(t).OrderBy(Function(s) s))
        Dim img = CType(t.Rows(0)("BARCODE_IMAGE"), Byte())
        ' The barcode column holds image bytes that start with the BMP file signature "BM".
        Assert.Equal("BM", System.Text.Encoding.ASCII.GetString(img, 0, 2))
    End Sub

    ' 25001 の納品リスト：初めて開いても「店舗納品時自動検品ＯＫ」の定義ファイルを破損と言わず、付けたチェックは次に開いたときも付いている
    <Fact>
    Public Sub DeliveryListOfChain25001KeepsItsTick()
        ' The 25001 mode is written into CHAIN_INFO.xml before the first open, so the option
        ' checkbox starts unticked.
        Dim f As New FrmV7PrintOutDelvList(Info(V7, "25001"))
        f.Show()
        Assert.False(TestRoot.Ctl(Of CheckBox)(f, "chkOption").Checked)
        TestRoot.Ctl(Of CheckBox)(f, "chkOption").Checked = True
        f.Close()
        f = New FrmV7PrintOutDelvList(Info(V7))
        f.Show()
        Assert.True(TestRoot.Ctl(Of CheckBox)(f, "chkOption").Checked)
        f.Close()
        ' An empty Said means no message box appeared while opening or closing either form.
        Assert.Empty(answer.Said)
    End Sub

    ' 25001 の仕入伝票 (TALNEZA_TA) と帳票 4 の BELREVIK_TA は、発注日 12/10・納品日を yyyyMMdd の文字から切り出し、取引先 S01 の名称・電話番号を取引先マスタから載せる。
    ' COOP_TA (テストの定義の写しで帳票 5) も日付を同じく切り出す。その伝票は生協の用途 (5～11 桁が訂正前発注数量)・入数・規格カナ (供給単価・四捨五入区分) を要る
    <Theory>
    <InlineData("25001", 1, "HATYU_DATE NOHIN_DATE TORI_NAME_UNDER", "261210 261214 022-111-2222")>
    <InlineData("0", 4, "COL_ORDER_DATE_Y COL_ORDER_DATE_M COL_ORDER_DATE_D COL_DELV_DATE COL_DELV_DATE_Y COL_DELV_DATE_M COL_DELV_DATE_D COL_TORI_NAME_2 COL_TORI_NAME_3", "26 12 10 20261215 26 12 15 卸商事 022-111-2222")>
    <InlineData("0", 5, "COL_ORDER_DATE_Y COL_ORDER_DATE_M COL_ORDER_DATE_D COL_DELV_DATE COL_DELV_DATE_Y COL_DELV_DATE_M COL_DELV_DATE_D", "26 12 10 20261215 26 12 15")>
    Public Sub PurchaseSlipsCutTheirDatesAndPrintTheSeller(ByVal mode As String, ByVal n As Integer, ByVal cols As String, ByVal values As String)
        Dim d = Path.Combine(root, "xml", V7, "DISP_RptV7PrintOutDelvList.xml")
        ' The report ID is replaced together with its quotes, so only that exact value changes.
        ' The definition slot that held it now points to COOP_TA.
        File.WriteAllText(d, File.ReadAllText(d).Replace("""NEW_TORLEREN_DELIVERY_LIST""", """COOP_TA"""))
        ' Sets the detail fields the coop slip needs, gives both slips order and direct delivery
        ' dates and a claim code, and replaces this user's seller master with one S01 row carrying
        ' a name and phone.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_USE = 1000000010, OD_ORDER_UNIT = '1', OD_ITEM_SPEC_KANA = '00000100000' WHERE OD_USER_CD = '" & USR & "';" &
            "UPDATE ORDERSHIP_LIST SET OL_ORDER_DATE = '2026-12-10', OL_DIRCT_DELV_DATE = '2026-12-14', OL_CLAIM_CD = '800000' WHERE OL_USER_CD = '" & USR & "';" &
            "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = '" & USR & "'; INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_SELLER_CD, SM_SELLER_NAME, SM_TEL) VALUES ('" & V7 & "', '" & USR & "', 'S01', '卸商事', '022-111-2222')")
        Dim t = Preview(New FrmV7PrintOutDelvList(Info(V7, mode)), n)
        ' Both slips share the same dates and seller, so each row must end with the same value
        ' string. Year, month and day come out as two-character pieces cut from the date text.
        Assert.Equal({"T1 " & values, "T2 " & values}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & " " & String.Join(" ", cols.Split(" "c).Select(Function(c) r(c)))))
    End Sub

    ' 最終納品日の無い伝票 K2 (電話受注で空のまま) も伝票になり、納品日を空で載せる。どの伝票も利用会社マスタの住所・電話番号を載せる
    <Fact>
    Public Sub DeliverySlipOfChain16001()
        ' One seller row carrying a claim address and phone. The assertion at the end expects them
        ' on every slip row.
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_USER_CD = '" & USR & "'; INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_ADDRESS, SM_CLAIM_TEL, SM_SELLER_CD) VALUES ('" & V7 & "', '" & USR & "', '800000', '仙台市青葉区1-1', '022-333-4444', 'S01')")
        ' Adds picking slip K2 with no final delivery date, and one grape line for store F3 with
        ' quantity 2.
        TestRoot.Sql(root, String.Format("INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_ADD_TRADE_NUMBER, POL_SELLER_CD) VALUES ('{0}', '{1}', 'PP2', 'K2', '07', 'S01');" &
            "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_DELV_LINE_NO, POD_ORDER_ITEM_CD, POD_GTIN, POD_ITEM_NAME, POD_ITEM_KANA, POD_FINL_DELV_CD, POD_DELV_ORDER_QUANT, POD_DELV_SHIP_QUANT) VALUES " &
            "('{0}', '{1}', 'PP2', '1', '1', '1', '4901234567900', '4901234567900', 'ぶどう', 'ﾌﾞﾄﾞｳ', 'F3', 2, 2)", V7, USR))
        Dim t = Preview(New FrmV7PrintOutDelvListForAlvofen(Info(V7, "16001")), 3)
        Assert.Equal({"F1", "F2", "F3"}, Col(t, "POD_FINL_DELV_CD"))
        Assert.Equal({"ﾘﾝｺﾞ", "ﾘﾝｺﾞ", "ﾌﾞﾄﾞｳ"}, Col(t, "SHO_NM_A_1"))
        ' K1's two rows carry a real Date value, while K2's row carries DBNull instead of a
        ' default date.
        Assert.Equal(New Object() {#12/15/2026#, #12/15/2026#, DBNull.Value}, t.Rows.Cast(Of DataRow).Select(Function(r) r("POL_FINL_DELV_DATE")).ToArray)
        Assert.Equal(Enumerable.Repeat("仙台市青葉区1-1 022-333-4444", 3), t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("TORI_NAME_M") & " " & r("TORI_NAME_D"))))
    End Sub

    ' 16001 のチェーンの集計表プルーフリスト・集計表ピッキングリストは、直接納品先・訂正直接納品日・便・追加伝票番号の別に商品を集計し、それを載せる
    <Fact>
    Public Sub PickingListsOfChain16001()
        ' Fills the direct delivery code, corrected date and service code on this user's picking
        ' slips, which here is only K1.
        TestRoot.Sql(root, "UPDATE PICKING_ORDERSHIP_LIST SET POL_DIRCT_DELV_CD = 'D1', POL_CORRECT_DIRCT_DELV_DATE = '2026-12-16', POL_DELV_SERVICE_CD = '1' WHERE POL_USER_CD = '" & USR & "'")
        For Each f As Form In {New FrmV7PrintOutPickProof(Info(V7, "16001")), New FrmV7PrintOutPickList(Info(V7, "16001"))}
            Dim r = Preview(f, 1).Rows(0)
            ' Store columns 1 and 2 come from K1's two lines, and the item total is 6 + 4 = 10.
            Assert.Equal(New Object() {"D1", #12/16/2026#, "07", "F1", "F2", "10.000"}, {r("POL_DIRCT_DELV_CD"), r("POL_CORRECT_DIRCT_DELV_DATE"), r("POL_ADD_TRADE_NUMBER"), r("POD_FINL_DELV_CD_1"), r("POD_FINL_DELV_CD_2"), r("ITEM_TOTAL_QUANT")})
            ' Only the leading code of the service column is pinned.
            Assert.StartsWith("1", CStr(r("POL_DELV_SERVICE_CD")))
        Next
    End Sub

    <Fact>
    Public Sub ProofsAndPickingLists()
        Assert.Equal(2, Preview(New FrmV7PrintOutProof(Info(V7)), 1).Rows.Count)
        Assert.Equal({"PK1"}, Col(Preview(New FrmV7PrintOutPackingProof(Info(V7)), 1), "PI_PACKAGE_NUMBER"))
        ' 未発行の印刷の印刷日 (印刷できたとき startPrintOut が呼ぶ PrintUpDate) は載せた梱包済みの T1 だけに付き、後で梱包した T2 が次の未発行に出る
        Dim pac As New FrmV7PrintOutPackingProof(Info(V7)), p As New SelsaRex.clsPrintOutProc(Info(V7))
        pac.Show()
        ' AndAlso stops at the first failing step, and ERR_MSG explains which one failed.
        Assert.True(p.initPrint("PACKING_PROOF") AndAlso pac.makePrintDataSet(p) AndAlso p.PrintUpDate(), p.ERR_MSG)
        ' Only T1 is packed, so only T1 receives the ship proof print date.
        Assert.Equal("T1", TestRoot.Scalar(root, "SELECT GROUP_CONCAT(OL_TRADE_NUMBER) FROM ORDERSHIP_LIST WHERE OL_PRINT_SHIP_PROOF_DATE IS NOT NULL AND OL_USER_CD = '" & USR & "'"))
        ' Links T2 to the same package, so T2 now counts as packed.
        TestRoot.Sql(root, String.Format("INSERT INTO PACKING_DETAIL_RELATION (PR_CHAIN_CD, PR_USER_CD, PR_OL_INDEX, PR_OD_INDEX_CHILD, PR_PI_PACKING_MGR_NO, PR_QUANT) VALUES ('{0}', '{1}', '{0}2', '1', '101', 3)", V7, USR))
        Assert.True(pac.makePrintDataSet(p))
        ' Rebuilding the unprinted data set drops T1, which now has its date, and leaves only T2.
        Assert.Equal({"T2"}, Col(pac.ParentDs.Tables(0), "OL_TRADE_NUMBER"))
        pac.Close()
        Dim np = Preview(New FrmV7PrintOutNonPackingProof(Info(V7)), 1)
        ' The non-packing proof list still shows the package and T1's shipped line.
        Assert.Contains("PK1", Col(np, "PI_PACKAGE_NUMBER"))
        Assert.Contains("T1:10.000:900", Shipped(np))
        For Each f As Form In {New FrmV7PrintOutPickProof(Info(V7)), New FrmV7PrintOutPickList(Info(V7))}   ' 集計表：店舗を横に並べる
            Dim r = Preview(f, 1).Rows(0)
            ' Both summary forms spread the two stores across numbered columns of one row.
            Assert.Equal({"F1", "F2"}, {r("POD_FINL_DELV_CD_1") & "", r("POD_FINL_DELV_CD_2") & ""})
        Next
    End Sub

    ' 受注プルーフリストは伝票の税率を載せ、税率の無い伝票 (T2) には、14003 の画面の注記のとおり "0.0"。その注記はツールバーの [プレビュー] に重ならない
    <Fact>
    Public Sub OrderProofPrintsTheTaxRateOfItsSlips()
        ' Only T1 (index chain&"1") gets a tax rate. T2's rate stays unset.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_TAX_RATE = 8 WHERE OL_INDEX = '" & V7 & "1'")
        Dim f As New FrmV7PrintOutProof(Info(V7, "14003"))
        f.Show()
        Dim msg = TestRoot.Ctl(Of Label)(f, "lblMsg"), bar = TestRoot.Ctl(Of ToolBar)(f, "ctlToolBar")
        Assert.Contains("""0.0""と印字されます", msg.Text)
        ' Lets pending layout and paint messages run, so toolbar fitting has placed the buttons
        ' before they are measured.
        For i = 1 To 5 : Application.DoEvents() : Next
        Dim r = bar.Buttons(1).Rectangle   ' [プレビュー] の、画面の座標での位置
        ' A toolbar button's Rectangle is relative to the toolbar. Offsetting it by the toolbar's
        ' Location puts it in the parent's coordinates, the same space as the label's Bounds.
        r.Offset(bar.Location)
        Assert.False(r.IntersectsWith(msg.Bounds), bar.Buttons(1).Text & " " & r.ToString & " / " & msg.Bounds.ToString)
        ' Rates are printed with one decimal, and the missing rate prints as "0.0".
        Assert.Equal({"8.0", "0.0"}, Col(Preview(f, 1), "OL_TAX_RATE"))
    End Sub

    ' 出荷(梱包なし)プルーフリスト：T1 は 10 のうち 6 出荷・欠品 4 (理由 01)、T2 は全欠品。一部欠品の行は出荷の行 (DUMMY) と欠品の行の 2 行になり、
    ' 出荷の行は欠品を、欠品の行は出荷数・出荷単位数・梱包番号を載せない（行:梱包番号:出荷数:出荷単位数:欠品数:欠品理由）
    <Fact>
    Public Sub NonPackingProofSplitsAPartShippedLine()
        ' OD_INDEX LIKE '%1' picks T1's line: ship 6, ship units 3, stockout 4. T2 ships 0 with 3
        ' stocked out. Both get stockout reason 01. The update touches this user's rows in both
        ' chains.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SHIP_QUANT = IF(OD_INDEX LIKE '%1', 6, 0), OD_SHIP_UNIT_QUANT = IF(OD_INDEX LIKE '%1', 3, 0), OD_STOCKOUT_QUANT = IF(OD_INDEX LIKE '%1', 4, 3), OD_STOCKOUT_CD = '01' WHERE OD_USER_CD = '" & USR & "'")
        Dim t = Preview(New FrmV7PrintOutNonPackingProof(Info(V7)), 1)
        ' Rows without a line number are skipped, so only detail rows are compared. T1 splits into
        ' a shipped row and a stockout row.
        Assert.Equal({"T1:DUMMY:6.000:3.000::", "T1::::4.000:01", "T2::::3.000:01"}, t.Rows.Cast(Of DataRow).Where(Function(r) r("OD_LINE_NO") & "" <> "").Select(Function(r) String.Join(":", {"OL_TRADE_NUMBER", "PI_PACKAGE_NUMBER", "OD_SHIP_QUANT", "OD_SHIP_UNIT_QUANT", "OD_STOCKOUT_QUANT", "OD_STOCKOUT_CD"}.Select(Function(c) r(c) & ""))))
    End Sub

    <Fact>
    Public Sub V6PickingDeliveryAndProofLists()
        ' The older forms see the two V6 slips. The summary report 2 folds them into one item row.
        Assert.Equal(2, Preview(New frmPrintOutOrderPick(Info(V6)), 1).Rows.Count)
        Assert.Equal(1, Preview(New frmPrintOutOrderPick(Info(V6)), 2).Rows.Count)
        Assert.Equal({"T1", "T2"}, Col(Preview(New frmPrintOutDelvList(Info(V6)), 1), "OL_TRADE_NUMBER"))
        Assert.Equal(2, Preview(New frmPrintOutProof(Info(V6)), 1).Rows.Count)
        Receive(V6)   ' 受信した発注の商品は、それぞれの行に立つ
        ' 出荷確定ファイル入力で R4002 のなしを 3 のうち 2 出荷：出荷単位数は 出荷数量 ÷ 入数 1 で 2
        answer.Expected.Add("ファイル入力が完了しました")   ' 件数の一覧に「エラー件数」がある
        Dim csv As String = Path.Combine(root, "wk", "ship.csv")
        ' Written in Shift_JIS, with one line for order R4002.
        File.WriteAllLines(csv, {"R4002,1,2,1,"}, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim f As New frmShipmentDataInput(Info(V6))
        f.Show()
        TestRoot.Ctl(Of TextBox)(f, "txtInFile").Text = csv
        ' Button1 runs the file input for the path placed in txtInFile.
        TestRoot.Ctl(Of Button)(f, "Button1").PerformClick()
        f.Close()
        Dim t = Preview(New frmPrintOutOrderPick(Info(V6)), 2)
        ' Only the pear row shows its unit quantity: 2 shipped ÷ 1 per unit = 2.
        Assert.Equal({"りんご", "りんご", "ぶどう", "なし 2.000"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OD_ITEM_NAME") & If(r("OD_ITEM_NAME").Equals("なし"), " " & r("ITEM_TOTAL_UNIT_QUANT"), "")))
    End Sub

    ' V6 の納品リストのターンアラウンド伝票 (帳票 2) と納品伝票(タイプ1) (帳票 3)：伝票ごとに 1 行、明細は行番号の順に商品の欄 1, 2 へ。納品日は時刻の無い日付
    <Fact>
    Public Sub V6TurnaroundAndTypeOneSlips()
        TestRoot.Sql(root, String.Format("INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD, OD_USER_CD, OD_INDEX, OD_INDEX_CHILD, OD_LINE_NO, OD_ORDER_ITEM_CD, OD_ITEM_NAME, OD_ORDER_QUANT, OD_SHIP_QUANT, OD_AMOUNT_ORIGNL_PRICE) VALUES ('{0}', '{1}', '{0}1', '2', '2', '4901234567900', 'ぶどう', 5, 4, 500)", V6, USR))
        For Each n As Integer In {2, 3}
            Dim t = Preview(New frmPrintOutDelvList(Info(V6)), n)
            ' Reports 2 and 3 must give the same fields. Trim removes the trailing spaces left by
            ' T2's empty second slot.
            Assert.Equal({"T1 2026/12/15 りんご 10.000 10.000 1000 ぶどう 5.000 4.000 500", "T2 2026/12/15 りんご 3.000 3.000 300"},
                         t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & " " & Format(r("OL_FINL_DELV_DATE"), "yyyy/MM/dd") & " " & String.Join(" ", {"SHO_NM_A_1", "SU_1", "TEI_SU_1", "GEN_GAK_1", "SHO_NM_A_2", "SU_2", "TEI_SU_2", "GEN_GAK_2"}.Select(Function(c) r(c) & "")).Trim))
        Next
    End Sub

    ' 印刷条件は帳票の種別 (KEY) ごとの列で WHERE 句になり、未発行/再発行は状態列の NULL / NOT NULL になる
    <Fact>
    Public Sub ConditionsBecomeTheWhereClauseOfTheReport()
        ' The form's makeSQLWhere fills h, which starts as Nothing, with the conditions.
        ' clsSQLEdit then turns h into the WHERE text.
        Dim sql As New IT2DBEngine.clsSQLEdit, h As IT2EXHashTable = Nothing
        Using f As New FrmV7PrintOutOrderPick(Info(V7))
            f.Show()
            ' Only the code before the colon reaches the condition. The trade number gives a lower
            ' bound only.
            f.cboWhere1.Text = "S01:本社" : f.cboWhere2.Text = "S01:本社" : f.txtWhere7.Text = "T1"
            Assert.True(f.makeSQLWhere(h))
            ' The default selection, unprinted only, adds the print-date IS NULL condition.
            Assert.Equal(" WHERE OL_SELLER_CD >= 'S01' AND OL_SELLER_CD  <= 'S01' AND OL_TRADE_NUMBER >= 'T1' AND OL_PRINT_PICK_DATE IS NULL", sql.makeSQLWhere(h))
            ' Reprint switches the condition to NOT NULL. Clearing the trade number drops its
            ' condition.
            f.rdoRe.Checked = True : f.txtWhere7.Text = ""
            Assert.True(f.makeSQLWhere(h))
            Assert.EndsWith("OL_PRINT_PICK_DATE IS NOT NULL", sql.makeSQLWhere(h))
            f.rdoAll.Checked = True
            Assert.True(f.makeSQLWhere(h))
            ' With both kinds selected, no print-date condition remains.
            Assert.DoesNotContain("PRINT", sql.makeSQLWhere(h))
        End Using
        Using f As New FrmV7PrintOutPickProof(Info(V7))   ' 集計表プルーフリストは集計表リストと別の印刷日で未発行を見る
            f.Show()
            Assert.True(f.makeSQLWhere(h))
            Assert.EndsWith("POL_PRINT_PROOF_DATE IS NULL", sql.makeSQLWhere(h))
        End Using
        Using f As New FrmV7PrintOutDelvListForAlvofen(Info(V7, "16001"))
            f.Show()
            f.rdoRpt3.Checked = True
            ' cboWhere11 is found by name through a search of all child controls, then set
            ' alongside the date range.
            f.cboWhere3.Text = "2026/12/15" : f.Controls.Find("cboWhere11", True)(0).Text = "07"
            Assert.True(f.makeSQLWhere(h))
            ' A single date fills both ends of the range. The trade-number field becomes an
            ' equality condition after the print-date condition.
            Assert.Equal(" WHERE POL_FINL_DELV_DATE >= '2026/12/15' AND POL_FINL_DELV_DATE  <= '2026/12/15' AND POL_PRINT_DELV_DATE IS NULL AND POL_ADD_TRADE_NUMBER = '07'", sql.makeSQLWhere(h))
        End Using
    End Sub

    ' TORLEREN様の納品一覧 (20001 の定義の 2・冷 3・箱別 4) は伝票をｾﾝﾀｰ納品書番号 (OL_DELV_SHIP_NUMBER) ごとの頁にし、頁の最終納品先・合計頁を載せ、日付は時刻なしの文字。
    ' 納品明細書(新) (帳票 5) は明細ごとにその番号 (チェックNO) を載せる
    <Theory>
    <InlineData("20001", 2, "OL_DELV_SHIP_NUMBER OL_DIRCT_DELV_DATE OL_DIRCT_DELV_CD FINL_DELV_CODE_1 FINL_DELV_NAME_1 PAGE TOTAL_PAGE", "T1 0001000101 2026/12/14 D1 F1 一号店 1 1|T2 0001000102 2026/12/14 D1 F2 二号店 1 1")>
    <InlineData("20001", 3, "OL_DELV_SHIP_NUMBER OL_FINL_DELV_DATE OL_DELV_CD FINL_DELV_CODE_1 CATEG_NAME1_1 TOTAL_PAGE", "T1 0001000101 2026/12/15 01 F1 青果 1|T2 0001000102 2026/12/15 01 F2 青果 1")>
    <InlineData("20001", 4, "OL_DELV_SHIP_NUMBER PI_SHIP_DATE PI_PERSON OL_DIRCT_DELV_DATE FINL_DELV_CODE_1 TOTAL_PAGE", "T1 0001000101 2026/12/14  2026/12/14 F1 1|T2 0001000102 2026/12/14 山田 2026/12/14 F2 1")>
    <InlineData("0", 5, "OL_DELV_SHIP_NUMBER OD_SHIP_QUANT", "T1 0001000101 10.000|T2 0001000102 3.000")>
    Public Sub TorlerenDeliveryLists(ByVal mode As String, ByVal n As Integer, ByVal cols As String, ByVal values As String)
        ' The ship number is '000100010' plus the last character of the index, so T1 gets ...0101
        ' and T2 gets ...0102. A second package, PK2 with a person, is linked to T2 with quantity
        ' 3.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_SELLER_CD = '100001', OL_DELV_SHIP_NUMBER = CONCAT('000100010', RIGHT(OL_INDEX, 1)), OL_DIRCT_DELV_DATE = '2026-12-14', OL_DELV_SERVICE_CD = '1', OL_DELV_CD = '01', OL_CATEG_NAME1 = '青果' WHERE OL_USER_CD = '" & USR & "';" &
            String.Format("INSERT INTO PACKING_INFO (PI_CHAIN_CD, PI_USER_CD, PI_PACKING_MGR_NO, PI_PACKAGE_NUMBER, PI_SHIP_DATE, PI_PERSON) VALUES ('{0}', '{1}', '102', 'PK2', '2026-12-14', '山田');" &
            "INSERT INTO PACKING_DETAIL_RELATION (PR_CHAIN_CD, PR_USER_CD, PR_OL_INDEX, PR_OD_INDEX_CHILD, PR_PI_PACKING_MGR_NO, PR_QUANT) VALUES ('{0}', '{1}', '{0}2', '1', '102', 3)", V7, USR))
        Dim t = Preview(New FrmV7PrintOutDelvList(Info(V7, mode)), n)
        ' The rows are joined with "|". An empty field such as T1's person leaves two spaces in a
        ' row.
        Assert.Equal(values, String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & " " & String.Join(" ", cols.Split(" "c).Select(Function(c) r(c))))))
    End Sub

    ' 箱別納品一覧は紐付けなしの出荷送信 (FrmV7NonPackShipTrans) の梱包も読む（その送信は伝票の OL_EXTRA_TEXT1 と梱包の PR_OL_INDEX に同じ値を入れる）：
    ' T1 は紐付けありの梱包 PK1、T2 は出荷日・担当者を入れ梱包 2 つで送った
    <Fact>
    Public Sub TorlerenBoxListOfANonLinkedSend()
        ' Sets the seller, ship number and direct date on both slips. The fix date is set on T2
        ' only; T1's is cleared.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_LIST SET OL_SELLER_CD = '100001', OL_DELV_SHIP_NUMBER = CONCAT('000100010', RIGHT(OL_INDEX, 1)), OL_DIRCT_DELV_DATE = '2026-12-14', OL_FIX_DATE = IF(OL_TRADE_NUMBER = 'T2', NOW(), NULL) WHERE OL_USER_CD = '" & USR & "'")
        Dim port As Integer = TestRoot.FreePort()
        ' The EDI server runs on a free port and is stored in server, so Dispose stops it. PointAt
        ' aims this chain's settings at that port.
        server = TestRoot.StartEdiServer(Path.Combine(root, "edi"), port)
        TestRoot.PointAt(root, port, V7)
        Dim f As New FrmV7NonPackShipTrans(Info(V7, "20001"))
        f.Show()
        Dim list = TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRSendDataList"), pack = TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRInputPackNoData")
        Dim pick = list.Rows(0).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(c) TypeOf c Is GrapeCity.Win.MultiRow.ButtonCell)
        ' Raises the content click on the first button cell of the first list row, through
        ' TestRoot.Fire, to pick that slip for input.
        TestRoot.Fire(list, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, pick.CellIndex, pick.Name, GrapeCity.Win.MultiRow.CellScope.Row))
        ' The ship date is typed as yyyyMMdd text, followed by the person.
        TestRoot.Ctl(Of TextBox)(f, "txtListCol1").Text = "20261216"
        TestRoot.Ctl(Of TextBox)(f, "txtListCol3").Text = "佐藤"
        For Each no In {"PK21", "PK22"}
            TestRoot.Ctl(Of Button)(f, "btnAddRow").PerformClick()
            ' Each added row receives one package number in its Txt_Cell2 cell.
            pack.SetValue(pack.RowCount - 1, "Txt_Cell2", no)
        Next
        TestRoot.Ctl(Of CheckBox)(f, "chkAgree").Checked = True
        ' The agreement box must be ticked before sending.
        TestRoot.Ctl(Of Button)(f, "btnTrans").PerformClick()
        f.Close()
        Assert.Contains("出荷梱包紐付無データ送信が完了しました", answer.Said)
        Dim t = Preview(New FrmV7PrintOutDelvList(Info(V7)), 4)
        Assert.Equal({"T1", "T2"}, Col(t, "OL_TRADE_NUMBER"))
        ' T1 keeps PK1's ship date with no person, and T2 shows the date and person typed in the
        ' send.
        Assert.Equal({"T1 2026/12/14  1", "T2 2026/12/16 佐藤 1"}, t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"OL_TRADE_NUMBER", "PI_SHIP_DATE", "PI_PERSON", "TOTAL_PAGE"}.Select(Function(c) r(c) & ""))))
    End Sub

    ' 16001 の 22 行伝票 (ALVOFEN_22_LINE)：伝票ごとに合計の行 (****) と納品先ごとの行。どの行も商品の欄と伝票の原価金額計 (TOTAL_ORIGNL_PRICE) を、日付を yyyyMMdd で載せ、
    ' 合計の行は納品先を足した数量。検収伝票番号 (POD_LABEL_FREE_NAME) の無い伝票 K2 (電話受注の店別) も商品を載せる
    <Fact>
    Public Sub TwentyTwoLineSlipOfChain16001()
        ' K1's lines get cost 100 and accept number 5001. K2 has no accept number, cost 50 and
        ' quantity 2. K3 gets five lines numbered 6 to 10 (Range(6, 5)) with kana L6 to L10 for
        ' store F4.
        TestRoot.Sql(root, String.Format("UPDATE PICKING_ORDERSHIP_DETAILS SET POD_ORIGNL_PRICE = 100, POD_LABEL_FREE_NAME = '5001' WHERE POD_USER_CD = '{1}';" &
            "INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_ADD_TRADE_NUMBER, POL_SELLER_CD, POL_FINL_DELV_DATE) VALUES ('{0}', '{1}', 'PP2', 'K2', '07', 'S01', '2026-12-16');" &
            "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_ORDER_ITEM_CD, POD_ITEM_KANA, POD_FINL_DELV_CD, POD_ORIGNL_PRICE, POD_DELV_ORDER_QUANT, POD_DELV_SHIP_QUANT) VALUES " &
            "('{0}', '{1}', 'PP2', '1', '1', '4901234567900', 'ﾌﾞﾄﾞｳ', 'F3', 50, 2, 2);" &
            "INSERT INTO PICKING_ORDERSHIP_LIST (POL_CHAIN_CD, POL_USER_CD, POL_INDEX, POL_TRADE_NUMBER, POL_SELLER_CD, POL_FINL_DELV_DATE) VALUES ('{0}', '{1}', 'PP3', 'K3', 'S01', '2026-12-17');" &
            "INSERT INTO PICKING_ORDERSHIP_DETAILS (POD_CHAIN_CD, POD_USER_CD, POD_INDEX, POD_INDEX_CHILD, POD_LINE_NO, POD_ITEM_KANA, POD_FINL_DELV_CD) VALUES " &
            String.Join(", ", Enumerable.Range(6, 5).Select(Function(n) "('{0}', '{1}', 'PP3', '" & n & "', " & n & ", 'L" & n & "', 'F4')")), V7, USR))
        Dim t = Preview(New FrmV7PrintOutDelvListForAlvofen(Info(V7, "16001")), 2)
        ' K1's total row adds 6 + 4 = 10. The slip cost total matches cost × quantity, 100 × 10 =
        ' 1000, and K2's is 50 × 2 = 100. K3 is left out here and checked below.
        Assert.Equal({"K1 5001 20261215 **** ﾘﾝｺﾞ 10.000 1000", "K1 5001 20261215 F1 ﾘﾝｺﾞ 6.000 1000", "K1 5001 20261215 F2 ﾘﾝｺﾞ 4.000 1000", "K2  20261216 **** ﾌﾞﾄﾞｳ 2.000 100", "K2  20261216 F3 ﾌﾞﾄﾞｳ 2.000 100"},
                     t.Rows.Cast(Of DataRow).Where(Function(r) r("PO_NO") & "" <> "K3").Select(Function(r) String.Join(" ", {"PO_NO", "ACCEPT_NO", "FINL_DELV_DATE", "FINL_DELV_CD", "ITEM_NAME_1", "QUANT_1", "TOTAL_ORIGNL_PRICE"}.Select(Function(c) r(c) & ""))))
        ' 行 6–10 の伝票は商品の欄を行番号の順 (10 は 9 の後) に埋める
        Assert.Equal("L6 L7 L8 L9 L10", String.Join(" ", Enumerable.Range(1, 5).Select(Function(n) t.Select("PO_NO = 'K3'")(0)("ITEM_NAME_" & n) & "")))
    End Sub

    ' 18001 のターンアラウンド伝票 (ORDER_TURNAROUND1)：伝票ごとに 1 行、商品の欄にその方式の色 (サイズ・小分類)・単位 (発注単位コードの名称)・小分類・出荷原価金額を、伝票に軽減税率 (2019/10/01 以降の納品日で税率 8) と OL_FREE の 3 つを載せる
    <Fact>
    Public Sub TurnaroundSlipOfChain18001()
        ' Sets size, minor category and unit code CS on the lines, tax 8 and three free values on
        ' the slips, and moves T2's final delivery date to an earlier day.
        TestRoot.Sql(root, "UPDATE ORDERSHIP_DETAILS SET OD_SIZE_KANA = 'M', OD_MINOR_CATEG = '12', OD_ORDER_UNIT_CD = 'CS' WHERE OD_USER_CD = '" & USR & "'; UPDATE ORDERSHIP_LIST SET OL_TAX_RATE = 8, OL_FREE = 'A,B,C' WHERE OL_USER_CD = '" & USR & "'; UPDATE ORDERSHIP_LIST SET OL_FINL_DELV_DATE = '2019-12-18' WHERE OL_TRADE_NUMBER = 'T2' AND OL_USER_CD = '" & USR & "'")
        Dim t = Preview(New FrmV7PrintOutDelvList(Info(V7, "18001")), 3)
        ' The rows come T2 first, matching its earlier date. The ship cost is 300 for T2 and 900
        ' for T1, and the free text A,B,C splits into three columns.
        Assert.Equal({"T2 りんご M 12 ケース 12 300 軽減税率 A B C", "T1 りんご M 12 ケース 12 900 軽減税率 A B C"},   ' 単位は発注単位コードの名称 (CODE_EDIBasicMessage.xml)
                     t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", {"OL_TRADE_NUMBER", "SHO_NM_A_1", "COLOR_1", "TANI_1", "OD_MINOR_CATEG_1", "SHIP_GEN_KEI_1", "D_M", "OL_FREE1", "OL_FREE2", "OL_FREE3"}.Select(Function(c) r(c) & ""))))
        ' 14003 は同じ印を半角で G_3 に
        t = Preview(New FrmV7PrintOutDelvList(Info(V7, "14003")), 3)
        ' Under 14003 the same reduced-tax mark appears in half-width kana in G_3.
        Assert.Equal({"T2 ｹｲｹﾞﾝｾﾞｲﾘﾂ", "T1 ｹｲｹﾞﾝｾﾞｲﾘﾂ"}, t.Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & " " & r("G_3")))
    End Sub

    ' 納品リスト出力の帳票 3：共用の定義で TORLEREN様 納品明細書 (TORLEREN_DELV_DETAILS_LIST)、16001 で集計表の ALVOFEN様 発注伝票 (ORDER_ALVOFEN_TA2)、23001 で部数を付ける NORRITRO様 納品明細書
    <Theory>
    <InlineData("0", "OL_TRADE_NUMBER OL_FINL_DELV_CD OD_ITEM_NAME OD_SHIP_QUANT TOTAL_SHIP_SUM", "T1 F1 りんご 10.000 10.000|T2 F2 りんご 3.000 3.000")>
    <InlineData("16001", "POL_TRADE_NUMBER POD_FINL_DELV_CD SHO_NM_A_1 SU_1", "K1 F1 ﾘﾝｺﾞ 6.000|K1 F2 ﾘﾝｺﾞ 4.000")>
    <InlineData("23001", "OL_TRADE_NUMBER OL_FINL_DELV_NAME OD_ITEM_NAME OD_SHIP_QUANT NO_OF_COPY", "T1 一号店 りんご 10.000 1|T2 二号店 りんご 3.000 1|T1 一号店 りんご 10.000 2|T2 二号店 りんご 3.000 2")>
    Public Sub DeliveryListOffersTheChainsSlips(ByVal mode As String, ByVal cols As String, ByVal values As String)
        Dim f As New FrmV7PrintOutDelvList(Info(V7, mode))
        ' The copies control is set only for 23001, the only mode that shows it.
        If mode = "23001" Then TestRoot.Ctl(Of NumericUpDown)(f, "npdPrintCopies").Value = 2   ' その方式だけが見せる部数
        Dim t = Preview(f, 3)
        ' With 2 copies, the whole set of slip rows repeats, first numbered 1 and then 2.
        Assert.Equal(values, String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", cols.Split(" "c).Select(Function(c) r(c))))))
    End Sub

    ' 16001 の納品リスト出力 (ForAlvofen)：帳票 1 は集計表の納品伝票(FA) (伝票区分 07)、帳票 4 は受注の納品伝票(タイプ1)
    <Theory>
    <InlineData(1, "POL_TRADE_NUMBER POD_FINL_DELV_CD SHO_NM_A_1 SU_1", "K1 F1 ﾘﾝｺﾞ 6.000|K1 F2 ﾘﾝｺﾞ 4.000")>
    <InlineData(4, "OL_TRADE_NUMBER SHO_NM_A_1 SU_1 GEN_GAK_1", "T1 りんご 10.000 1000|T2 りんご 3.000 300")>
    Public Sub DeliveryListOfChain16001OffersTheFaAndType1Slips(ByVal n As Integer, ByVal cols As String, ByVal values As String)
        Dim t = Preview(New FrmV7PrintOutDelvListForAlvofen(Info(V7, "16001")), n)
        ' Report 1 lists picking slip K1 per store, and report 4 lists the order slips T1 and T2.
        Assert.Equal(values, String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", cols.Split(" "c).Select(Function(c) r(c))))))
    End Sub

End Class
