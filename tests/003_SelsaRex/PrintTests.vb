Imports System.IO
Imports Xunit

''' <summary>帳票印刷 (SelsaRex)：V7 の印刷画面、プリンタ設定、clsPrintOutProc の規則、チェーン帳票の組立</summary>
Public Class PrintTests
    Implements IDisposable

    Private Const CHAIN As String = "4540000000002"
    Private ReadOnly root As String = TestRoot.Lay("print")
    Private ReadOnly info As New IT2ShareInfo.clsShareInfo(root, CHAIN, "0001")
    Private ReadOnly answer As New Answerer

    Public Sub New()
        ' Seeds a fresh data set for each test: user 0001 has orders I1 and I3 for destination 101
        ' on the first and third delivery days and I2 for destination 102 on the second, and I9
        ' belongs to user 0009. Each filter on day, destination and user therefore has a row to
        ' exclude. I1 has two detail lines and the other orders have one each.
        TestRoot.Sql(root, "DELETE FROM ORDERSHIP_LIST; DELETE FROM ORDERSHIP_DETAILS;" &
            "INSERT INTO ORDERSHIP_LIST (OL_CHAIN_CD,OL_USER_CD,OL_INDEX,OL_TRADE_NUMBER,OL_FINL_DELV_DATE,OL_FINL_DELV_CD,OL_FINL_DELV_NAME) VALUES" &
            " ('" & CHAIN & "','0001','I1','1000001','2026-12-20','101','東店'),('" & CHAIN & "','0001','I2','1000002','2026-12-21','102','西店')," &
            " ('" & CHAIN & "','0001','I3','1000003','2026-12-22','101','東店'),('" & CHAIN & "','0009','I9','9000001','2026-12-20','101','東店');" &
            "INSERT INTO ORDERSHIP_DETAILS (OD_CHAIN_CD,OD_USER_CD,OD_INDEX,OD_LINE_NO,OD_ITEM_NAME,OD_ORDER_QUANT) VALUES" &
            " ('" & CHAIN & "','0001','I1','1','りんご',12),('" & CHAIN & "','0001','I1','2','緑茶',24),('" & CHAIN & "','0001','I2','1','鮭',30)," &
            " ('" & CHAIN & "','0001','I3','1','りんご',6),('" & CHAIN & "','0009','I9','1','他社',1)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the ORDERSHIP database engine reached through info before the answerer is
        ' disposed.
        info.DBECTL.getEngine("ORDERSHIP").engineStop()
        answer.Dispose()
    End Sub

    ' 受注プルーフの画面 (納品日 20～21日、納品先 101、未発行)
    Private Function Proof(ByRef p As SelsaRex.clsPrintOutProc, Optional ByVal delvTo As String = "2026/12/21") As JaldaTo.FrmV7PrintOutProof
        ' With the default delvTo, the conditions are the first two delivery days and destination
        ' 101 to 101, so only I1 matches. I2 goes to 102, I3 falls after the range, and I9 belongs
        ' to another user. The caller owns the returned form and must dispose it.
        Dim f As New JaldaTo.FrmV7PrintOutProof(info)
        f.Show()
        f.cboWhere1.Text = "2026/12/20" : f.cboWhere2.Text = delvTo
        f.cboWhere3.Text = "101:東店" : f.cboWhere4.Text = "101:東店"
        ' p is ByRef so the caller keeps this processor after the form is gone, for example to
        ' call PrintUpDate. initPrint must succeed before makePrintDataSet can fill the form's
        ' data from it.
        p = New SelsaRex.clsPrintOutProc(info)
        Assert.True(p.initPrint(f.SelectReportID.ToUpper), p.ERR_MSG)
        Assert.True(f.makePrintDataSet(p))
        Return f
    End Function

    <Fact>
    Public Sub ProofScreenPrintsTheRowsOfItsConditions()
        Using f As New JaldaTo.FrmV7PrintOutProof(info)
            f.Show()
            f.cboWhere1.Text = "2026/12/20" : f.cboWhere2.Text = "2026/12/21"
            f.cboWhere3.Text = "101:東店" : f.cboWhere4.Text = "101:東店"
            ' The day list also offers I3's delivery day, although that day lies outside the range
            ' chosen below.
            Assert.Contains("2026/12/22", f.cboWhere1.Items.Cast(Of Object).Select(Function(o) o.ToString))
            ' プリンタ設定で保存したプリンタ (ここには無いもの) へ、プレビューの印刷も送る
            Dim gn As New IT2CommonLib.clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, "GN_PRINT_SETTING.xml"))
            ' initWriteXml, setEditValue and xmlFileMake run in that order to write
            ' GN_PRINT_SETTING.xml before the preview's print step reads it.
            gn.initWriteXml() : gn.setEditValue("ORDER_PROOF", "PRINTER", "保存プリンタ") : gn.xmlFileMake()
            Dim t As DataTable = Nothing, blank() As String = Nothing
            ' Runs while the preview is open: it keeps the grid's table and TestRoot.Blank's
            ' result for the asserts, then presses btnPrint and closes the preview so the toolbar
            ' press returns.
            answer.Steps("PreviewForm") = Sub(p As Form)
                                              t = CType(p.Controls.OfType(Of DataGridView).First.DataSource, DataTable)
                                              blank = TestRoot.Blank(p)
                                              TestRoot.Ctl(Of Button)(p, "btnPrint").PerformClick()
                                              p.Close()
                                          End Sub
            TestRoot.Press(f, "ctlToolBar", 1)   ' プレビュー
            ' The failed print is reported with a message that starts with 印刷できませんでした and names
            ' the saved printer.
            Assert.Contains(answer.Said, Function(s) s.StartsWith("印刷できませんでした") AndAlso s.Contains("保存プリンタ"))
            ' Worked case: only I1 matches, so its two lines reach the preview in line order, りんご
            ' then 緑茶.
            Assert.Equal({"りんご", "緑茶"}, t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("OD_ITEM_NAME"))).ToArray)
            Assert.Equal("1000001", CStr(t.Rows(0)("OL_TRADE_NUMBER")))
            Assert.Empty(blank)
        End Using
    End Sub

    <Fact>
    Public Sub PrintedDateIsWrittenBackAndNotReprintedAsNew()
        Dim p As SelsaRex.clsPrintOutProc = Nothing
        Using Proof(p)
            ' Using Proof(p) with no variable still disposes the form, and p stays usable inside
            ' the block.
            Assert.True(p.PrintUpDate(), p.ERR_MSG)
        End Using
        Dim stamped = TestRoot.Sql(root, "SELECT OL_INDEX FROM ORDERSHIP_LIST WHERE OL_PRINT_ORDER_DATE IS NOT NULL")
        ' PrintUpDate stamps only the order that was printed, so I1 is the single row with
        ' OL_PRINT_ORDER_DATE set.
        Assert.Equal({"I1"}, stamped.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray)
        Using f = Proof(p)
            ' The same conditions now find nothing, because I1 is stamped and the screen asks for
            ' unprinted orders.
            Assert.Equal(0, f.ParentDs.Tables(0).Rows.Count)
            f.rdoRe.Checked = True
            ' With the reprint option (rdoRe) the data set must be rebuilt; the stamped order then
            ' comes back as two rows.
            Assert.True(f.makePrintDataSet(p))
            Assert.Equal(2, f.ParentDs.Tables(0).Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ReportWithoutRowsHasNothingToPrint()
        Dim p As SelsaRex.clsPrintOutProc = Nothing
        ' An end day one day before the start day leaves an empty range, so no order matches.
        Using f = Proof(p, "2026/12/19")
            Assert.Equal(0, f.ParentDs.Tables(0).Rows.Count)   ' 画面は「該当データは存在しません」
        End Using
    End Sub

    <Fact>
    Public Sub PrintSetListsReportsAndOpensTheSettingsOfTheChosenOne()
        Using f As New SelsaRex.frmPrintSet(info)
            f.Show()
            Dim lst = CType(f.Controls.Find("listReport", True)(0), ListBox)
            Assert.Contains("受注プルーフリスト", lst.Items.Cast(Of Object).Select(Function(o) o.ToString))
            lst.SelectedItem = "受注プルーフリスト"
            Dim opened As String = Nothing
            answer.Steps("ClsPrintSub") = Sub(x As Form)
                                              ' Accepts the settings dialog unchanged; opened
                                              ' keeps its title so the assert can check which
                                              ' report it was opened for.
                                              opened = x.Text : x.DialogResult = DialogResult.OK
                                          End Sub
            CType(f.Controls.Find("Button1", True)(0), Button).PerformClick()
            Assert.Equal("ORDER_PROOF 印刷設定", opened)
            Dim gn As New IT2CommonLib.clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, "GN_PRINT_SETTING.xml"))
            Assert.True(gn.initReadXml())
            ' Accepting the dialog without edits is expected to write a copies value of "1" for
            ' ORDER_PROOF.
            Assert.Equal("1", gn.getValue("ORDER_PROOF", "COPIES"))
        End Using
    End Sub

    <Fact>
    Public Sub ReportIdMustBeDefinedExactlyOnce()
        Dim p As New SelsaRex.clsPrintOutProc(info)
        ' An ID with no REPORT entry in SYSCONF fails with a message containing 設定されていない.
        Assert.False(p.initPrint("NO_SUCH_REPORT"))
        Assert.Contains("設定されていない", p.ERR_MSG)
        Dim sc = Path.Combine(info.DIR_CHAIN_XML, "SYSCONF.xml")
        ' Appends a second REPORT element with REPORT_ID ORDER_PROOF to SYSCONF.xml, so that ID is
        ' now defined twice and initPrint must refuse it with 複数.
        File.WriteAllText(sc, File.ReadAllText(sc).Replace("</SYSCONF>", "<REPORT><REPORT_ID>ORDER_PROOF</REPORT_ID><REPORT_NAME>二重</REPORT_NAME><REPORT_SET_FILE>RPT_ORDER_PROOF.xml</REPORT_SET_FILE></REPORT></SYSCONF>"))
        Assert.False(p.initPrint("ORDER_PROOF"))
        Assert.Contains("複数", p.ERR_MSG)
    End Sub

    ''' <summary>
    ''' Builds a one-table DataSet named T. Columns added by name get the default String type, and
    ''' each object array fills one row in column order, with DBNull kept as null.
    ''' </summary>
    Private Shared Function Table(ByVal cols As String, ParamArray rows()() As Object) As DataSet
        Dim ds As New DataSet, t = ds.Tables.Add("T")
        For Each c In cols.Split(","c) : t.Columns.Add(c) : Next
        For Each r In rows : t.Rows.Add(r) : Next
        Return ds
    End Function

    <Fact>
    Public Sub XsdDataFromOneDataSetTakesTheMappedColumns()
        Dim p As New SelsaRex.clsPrintOutProc(info)
        Assert.True(p.initPrint("ORDER_PROOF"))
        Dim ds = Table("OL_TRADE_NUMBER,OL_FINL_DELV_DATE,OL_FINL_DELV_CD,OL_FINL_DELV_NAME,OD_LINE_NO,OD_ORDER_ITEM_CD,OD_ITEM_NAME,OD_ORDER_QUANT,OD_SHIP_QUANT,OD_ORIGNL_PRICE,OD_AMOUNT_ORIGNL_PRICE,PRINT_TAX_RATE,OL_INDEX",
                       New Object() {"1000001", "2026/12/20", "101", "東店", "1", "49", "りんご", "12", DBNull.Value, "98", "1176", "8.0", "I1"})
        ' Columns are matched to the report schema by name: the item name copies across, the
        ' DBNull ship quantity stays DBNull, and OL_INDEX, which is not in the schema, is dropped.
        Assert.True(p.setXsdDsFromSimgleDs(ds), p.ERR_MSG)
        Dim r = p.printDs.Tables(0).Rows(0)
        Assert.Equal("りんご", r("OD_ITEM_NAME"))
        Assert.True(IsDBNull(r("OD_SHIP_QUANT")))
        Assert.False(p.printDs.Tables(0).Columns.Contains("OL_INDEX"))
        ' 組み立て済みのスキーマのデータはそのまま印刷データになる
        Dim built As DataSet = p.printDs.Copy
        ' A data set that already has the schema's shape is taken as is: printDs becomes the very
        ' instance passed in.
        Assert.True(p.setXsdDsFromXsdDs(built))
        Assert.Same(built, p.printDs)
    End Sub

    <Fact>
    Public Sub XsdDataFromRelatedDataSetsJoinsEachChildToItsParent()
        Dim p As New SelsaRex.clsPrintOutProc(info)
        Assert.True(p.initPrint("ORDER_PROOF"))
        Dim parent = Table("OL_INDEX,OL_TRADE_NUMBER,OL_FINL_DELV_DATE,OL_FINL_DELV_CD,OL_FINL_DELV_NAME,PRINT_TAX_RATE",
                           New Object() {"I1", "1000001", "2026/12/20", "101", "東店", "8.0"}, New Object() {"I2", "1000002", "2026/12/21", "102", "西店", "0.0"})
        Dim child = Table("OD_INDEX,OD_LINE_NO,OD_ORDER_ITEM_CD,OD_ITEM_NAME,OD_ORDER_QUANT,OD_SHIP_QUANT,OD_ORIGNL_PRICE,OD_AMOUNT_ORIGNL_PRICE",
                          New Object() {"I1", "1", "49", "りんご", "12", "12", "98", "1176"}, New Object() {"I1", "2", "48", "緑茶", "24", "20", "80", "1600"})
        ' Parents join to children on OL_INDEX = OD_INDEX. Worked case: I1 has two children and
        ' gives two rows, while I2 has none and still gives one row with DBNull item fields, three
        ' rows in all.
        Assert.True(p.setXsdDsFromRelationDs("OL_INDEX", parent, "OD_INDEX", child), p.ERR_MSG)
        Dim got = p.printDs.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("OL_TRADE_NUMBER") & ":" & If(IsDBNull(r("OD_ITEM_NAME")), "", r("OD_ITEM_NAME")))
        Assert.Equal({"1000001:りんご", "1000001:緑茶", "1000002:"}, got.ToArray)
    End Sub

    <Fact>
    Public Sub UpdateFollowsWhatWasPrinted()
        Dim p As SelsaRex.clsPrintOutProc = Nothing
        Using f = Proof(p)
            TestRoot.Press(f, "ctlToolBar", 0)   ' 印刷 (既定のプリンタがなければ印刷できず、印刷日も書かない)
        End Using
        Dim n = TestRoot.Scalar(root, "SELECT COUNT(*) FROM ORDERSHIP_LIST WHERE OL_PRINT_ORDER_DATE IS NOT NULL")
        ' The expected count is worked out from whether this machine has a valid default printer,
        ' so the test holds either way.
        Assert.Equal(If(New Drawing.Printing.PrinterSettings().IsValid, "1", "0"), n)
    End Sub

    <Fact>
    Public Sub NorritroDeliveryListRepeatsEveryLineForEachCopy()
        Dim p As New SelsaRex.clsPrintOutProc(info)
        Assert.True(p.initPrint("NORRITRO_DELIVERY_LIST"))
        Dim src As DataSet = Nothing
        ' Reads the report's source rows from the database with an empty condition table. I9 is
        ' not among them, because only user 0001's rows come back.
        Assert.True(p.getDBdata(src, True, True, New IT2CommonLib.IT2EXHashTable), p.ERR_MSG)
        Dim out As DataSet = Nothing
        ' The last argument asks for two copies.
        Dim ok = New SelsaRex.clsNorritroDeliveryListXsd(p.strRptDefFile).setXsd(src, p.strXsdFile, out, 2)   ' 組立の失敗は MsgBox
        Assert.True(ok)
        Dim got = out.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("NO_OF_COPY") & ":" & r("OL_TRADE_NUMBER") & "-" & r("OD_LINE_NO"))
        ' Worked case: each copy lists all four lines grouped by destination, 101 (I1's two lines,
        ' then I3's) before 102 (I2). Copy 1 comes first, then copy 2, for eight rows.
        Assert.Equal({"1:1000001-1", "1:1000001-2", "1:1000003-1", "1:1000002-1", "2:1000001-1", "2:1000001-2", "2:1000003-1", "2:1000002-1"}, got.ToArray)   ' 納品先順
    End Sub

End Class
