Imports System.IO
Imports System.Text
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports Xunit

Public Class FrameworkTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "FW01"
    ''' <summary>
    ''' xUnit builds a new instance for each test. Each test therefore gets a fresh copy of the
    ''' runtime folder from Lay and its own share info, MASTER engine and answerer, initialised in
    ''' field order.
    ''' </summary>
    Private ReadOnly root As String = TestRoot.Lay("fw")
    Private ReadOnly Info As New IT2ShareInfo.clsShareInfo(root, V7, USR)
    Private ReadOnly eng As clsBaseEngine = Info.DBECTL.getEngine("MASTER")
    Private ReadOnly ans As New Answerer

    Public Sub New()
        ' The test database persists between tests, so rows from earlier runs are removed before
        ' each one: both users' stores, the FWTR transaction rows, the user's credit-sale and
        ' invoice-source rows, and item 91200.
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_USER_CD IN ('FW01', 'FW02') OR RM_CHAIN_CD = 'FWTR'")
        For Each t As String In {"CREDITSALE_LIST WHERE CL", "INVOICE_SOURCE WHERE IS"}
            ' Each entry supplies the table and column prefix, giving for example DELETE FROM
            ' CREDITSALE_LIST WHERE CL_USER_CD = 'FW01'.
            TestRoot.Sql(root, "DELETE FROM " & t & "_USER_CD = '" & USR & "'")
        Next
        TestRoot.Sql(root, "DELETE FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "' AND IM_ITEM_CD = '91200'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The engine is stopped before the answerer's Dispose asserts, so it is stopped even when
        ' that assertion fails.
        eng.engineStop()
        ans.Dispose()
    End Sub

    Private Sub Store(ByVal user As String, ByVal code As String, ByVal name As String)
        ' executeSQL returns 0 on success. Quotes in the name are doubled so names like O'Neil
        ' stay inside the literal.
        Assert.Equal(0, eng.executeSQL(String.Format("INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_NAME) VALUES ('{0}', '{1}', '{2}', '{3}')", V7, user, code, name.Replace("'", "''"))))
    End Sub

    Private Function Names() As String()
        ' Returns code=name pairs for FW01 in code order, a compact form for comparing whole
        ' result sets.
        Return TestRoot.Sql(root, "SELECT RM_DELV_CD, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_USER_CD = 'FW01' ORDER BY RM_DELV_CD").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0) & "=" & r(1))).ToArray()
    End Function

    Private Shared Function Hash(ByVal ParamArray kvo() As Object) As IT2EXHashTable
        Dim h As New IT2EXHashTable
        ' Arguments come in triples of key, value and extra information, which is the comparison
        ' operator in where hashes. A count that is not a multiple of three fails with an index
        ' error.
        For i As Integer = 0 To kvo.Length - 1 Step 3
            h.Add(kvo(i), kvo(i + 1), False, CStr(kvo(i + 2)))
        Next
        Return h
    End Function

    ' ---- IT2DBEngine / IT2ShareInfo ----
    <Fact>
    Public Sub SqlIsBuiltFromHashesWithQuotesNullsAndDates()
        Dim ed As New clsSQLEdit, def As DataRow = Nothing
        ' Loads the INSERT_STORE definition into def, which gives the builders the table name
        ' RECEIVER_MASTER.
        eng.makeDataRowInsert(def, "INSERT_STORE")
        ' The values cover the three conversions checked below. A single quote is doubled, DBNull
        ' becomes NULL, and a Date becomes quoted yyyy-MM-dd HH:mm:ss text.
        Dim vals As IT2EXHashTable = Hash("RM_DELV_NAME", "O'Neil", "", "RM_DELV_KANA", DBNull.Value, "", "RM_ADD_DATE", #3/5/2024 2:30:00 PM#, "")
        ' The where entries show the operator rules. >= is used as given, DBNull with NOT becomes
        ' IS NOT NULL, and a value with NOT becomes <>. Conditions are joined with AND in hash
        ' order.
        Dim where As IT2EXHashTable = Hash("RM_DELV_CD", "001", ">=", "RM_DELV_TYPE", DBNull.Value, "NOT", "RM_DELV_GLN", "9", "NOT")
        Const v As String = "'O''Neil', NULL, '2024-03-05 14:30:00'"
        Const w As String = " WHERE RM_DELV_CD >= '001' AND RM_DELV_TYPE IS NOT NULL AND RM_DELV_GLN <> '9'"
        Assert.Equal("INSERT INTO RECEIVER_MASTER (RM_DELV_NAME, RM_DELV_KANA, RM_ADD_DATE) VALUES (" & v & ")", ed.makeSQLInsert(def, vals))
        Assert.Equal("UPDATE RECEIVER_MASTER SET RM_DELV_NAME='O''Neil', RM_DELV_KANA=NULL, RM_ADD_DATE='2024-03-05 14:30:00'" & w, ed.makeSQLUpdate(def, vals, where))
        ' An extra condition is appended in parentheses after the hash conditions.
        Assert.Equal(w & " AND (RM_USER_CD = 'X')", ed.makeSQLWhere(where, "RM_USER_CD = 'X'"))
        Dim ds As New DataSet
        ds.Tables.Add("RECEIVER_MASTER")
        ' The delete takes its table from the name of the data set's table.
        Assert.Equal("DELETE FROM RECEIVER_MASTER" & w, ed.makeSelectDs2DeleteSQL(ds, where))
        ' An empty hash yields an empty string, without the WHERE keyword.
        Assert.Equal("", ed.makeSQLWhere(New IT2EXHashTable))
    End Sub

    <Fact>
    Public Sub NamedSqlRunsWithItsWhereHash()
        ' Rows are stored out of code order, and one name has a quote and a backslash. FW02's row
        ' has to be kept out by the user condition.
        Store(USR, "003", "店C") : Store(USR, "001", "店A") : Store(USR, "002", "O'Neil\店") : Store("FW02", "004", "他社")
        Dim ds As New DataSet
        ' The first hash narrows by chain, user and codes from 002 upward. The second hash, with
        ' NOT, removes the O'Neil\店 row, so only 003 remains.
        Assert.True(eng.getDataDataSet(ds, "SELECT_STORE", Hash("RM_CHAIN_CD", V7, "", "RM_USER_CD", USR, "", "RM_DELV_CD", "002", ">="), Hash("RM_DELV_NAME", "O'Neil\店", "NOT")))
        Assert.Equal({"003"}, ds.Tables("RECEIVER_MASTER").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("RM_DELV_CD"))))
        ' The raw SQL form stores its result as table T and accepts a #yyyy/mm/dd# date literal.
        ' One matching row shows the stored name equals the literal and that Store left
        ' RM_ADD_DATE null.
        Assert.True(eng.getDataDataSet(ds, "T", "SELECT COUNT(*) FROM RECEIVER_MASTER WHERE RM_DELV_NAME = 'O''Neil\店' AND RM_ADD_DATE IS NULL AND #2024/03/05# < NOW()"))
        Assert.Equal(1L, CLng(ds.Tables("T").Rows(0)(0)))
        ' An unknown SQL id returns False and puts the id into ERR_MSG.
        Assert.False(eng.getDataDataSet(ds, "NO_SUCH_ID", New IT2EXHashTable))
        Assert.Contains("NO_SUCH_ID", eng.ERR_MSG)
    End Sub

    <Fact>
    Public Sub TransactionIsRolledBackOnErrorAndCommittedOtherwise()
        Const ins As String = "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_DELV_CD) VALUES ('FWTR', '{0}')"
        Assert.True(eng.engineTransStart())
        Assert.Equal(0, eng.executeSQL(String.Format(ins, "1")))
        ' A failing statement returns 2 instead of throwing, and the open transaction can still be
        ' rolled back.
        Assert.Equal(2, eng.executeSQL("INSERT INTO NO_SUCH_TABLE VALUES (1)"))
        Assert.True(eng.engineTransRollBack())
        Assert.True(eng.engineTransStart())
        Assert.Equal(0, eng.executeSQL(String.Format(ins, "2")))
        Assert.True(eng.engineTransCommit())
        ' Only the committed row remains. The constructor's FWTR cleanup makes the exact list
        ' checkable.
        Assert.Equal({"2"}, TestRoot.Sql(root, "SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = 'FWTR'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub SettingsComeFromSystemChainAndTheUsersEntry()
        Dim f As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' Two user entries are added. FW02's values must not leak into FW01's settings, and FW01's
        ' entry sets its own tax rate and ship type.
        File.WriteAllText(f, File.ReadAllText(f).Replace("</CHAIN_INFO>", "<USER><USER_CODE>FW02</USER_CODE><USER_SHIPTYPE>5</USER_SHIPTYPE></USER>" &
            "<USER><USER_CODE>" & USR & "</USER_CODE><CHAIN_TAX_RATE>8</CHAIN_TAX_RATE><USER_SHIPTYPE>2</USER_SHIPTYPE></USER></CHAIN_INFO>"))
        Dim s As New IT2ShareInfo.clsShareInfo(root, V7, USR)
        ' BMS system, the second tax rate and the detail maximum are not in the added entries. The
        ' tax rate 8 and ship type 2 come from FW01's USER entry.
        Assert.Equal(7, s.CHAIN_BMS_SYSTEM)
        Assert.Equal(8D, s.CHAIN_TAX_RATE)
        Assert.Equal(10D, s.CHAIN_TAX_RATE_TEL)
        Assert.Equal(2, s.USER_SHIPTYPE)
        Assert.Equal(99, s.DETAIL_MAX_COUNT)
        ' A user with no USER entry gets ship type 0.
        Assert.Equal(0, New IT2ShareInfo.clsShareInfo(root, V7, "FW03").USER_SHIPTYPE)
    End Sub

    ' ---- IT2CommonLib の入力コントロール ----
    Private Shared Function Refused(ByVal c As Control, ByVal ch As Char) As Boolean
        ' A key counts as refused when the control's OnKeyPress sets Handled.
        Return CType(TestRoot.Fire(c, "OnKeyPress", New KeyPressEventArgs(ch)), KeyPressEventArgs).Handled
    End Function

    <Fact>
    Public Sub TextBoxRefusesKeysOfOtherKindsAndRoundsNumbersOnLeave()
        ' Numeric mode with one decimal place, floor rounding and a grouped format, limited to 0
        ' through 99999.
        Dim num As New IT2EXCtextBox With {.TextMode = 1, .FractionMode = True, .DecimalPlace = 1, .FractionType = FRACTION_TYPE.FLOOR, .FormatText = "#,##0.0", .MinValue = 0, .MaxValue = 99999}
        Assert.True(Refused(num, "a"c))
        ' A full-width digit is refused in numeric mode, while backspace passes so the user can
        ' still delete.
        Assert.True(Refused(num, "５"c))
        Assert.False(Refused(num, "5"c))
        Assert.False(Refused(num, ChrW(8)))
        num.Text = "1234.56"
        ' Leaving the box applies the rules: 1234.56 floored to one place is 1234.5. It is shown
        ' as 1,234.5, while ValueText gives the number.
        TestRoot.Fire(num, "OnLeave", EventArgs.Empty)
        Assert.Equal("1,234.5", num.Text)
        Assert.Equal(1234.5D, num.ValueText)
        Dim code As New IT2EXCtextBox With {.AllowNumber = True, .AllowUpper = True}
        ' With only numbers and upper case allowed, a lower-case letter is refused.
        Assert.True(Refused(code, "a"c))
        Assert.False(Refused(code, "A"c))
        Dim kana As New IT2EXCtextBox With {.HankakuOnly = True}
        ' Half-width-only mode refuses full-width katakana and accepts half-width katakana.
        Assert.True(Refused(kana, "ア"c))
        Assert.False(Refused(kana, "ｱ"c))
        Dim dt As New IT2EXCtextBox With {.TextMode = 2}
        ' Date mode refuses the slash.
        Assert.True(Refused(dt, "/"c))
    End Sub

    <Fact>
    Public Sub SplitComboSelectsCodeAndNameFromATypedCode()
        ' Split mode 1 with code:name items; AllowNumber makes a letter key refused.
        Dim c As New IT2EXCcmbBox With {.SplitMode = 1, .AllowNumber = True}
        c.Items.AddRange({"01:個", "02:ケース", "10:箱"})
        Assert.True(Refused(c, "x"c))
        c.Text = "02"
        ' Leaving after a typed code selects the matching item, index 1, and the two halves are
        ' read on either side of the colon.
        TestRoot.Fire(c, "OnLeave", EventArgs.Empty)
        Assert.Equal(1, c.SelectedIndex)
        Assert.Equal("02", c.getSplitStringBf())
        Assert.Equal("ケース", c.getSplitStringAf())
        c.Text = "99"
        TestRoot.Fire(c, "OnLeave", EventArgs.Empty)
        ' A code with no matching item stays as typed rather than being cleared.
        Assert.Equal("99", c.Text)
    End Sub

    ' ---- IT2ScreenCtl ----
    Private Function Screen(ByVal grp As GroupBox) As clsScreenCtl
        ' The definition is written into the V7 chain folder of this test's runtime copy, so
        ' initScreen reads a fresh file for each test.
        Dim f As String = Path.Combine(root, "xml", V7, "DISP_FWTEST.xml")
        ' The definition sets a label caption, a required field with its Japanese name and length,
        ' and an extra key. It also defines a group bound to SELECT_STORE with chain and user
        ' filters and txtCode as key.
        File.WriteAllText(f, "<SCREEN><TITLE>店舗テスト</TITLE><OBJECT NAME=""lblCode"" TEXT=""店舗コード"" />" &
            "<OBJECT NAME=""txtName"" MUST=""TRUE"" JPNAME=""店舗名"" MAXLENGTH=""20"" /><EXTRA KEY=""UP_DATE"" VALUE=""RM_UP_DATE"" />" &
            "<GROUP NAME=""grpStore"" ENGINE=""MASTER"" SQLID=""SELECT_STORE"" TABLE=""RECEIVER_MASTER"" CHAIN=""TRUE"" USER=""TRUE"">" &
            "<BIND OBJECT=""txtCode"" COLUMN=""RM_DELV_CD"" TYPE=""0"" KEY=""TRUE"" /><BIND OBJECT=""txtName"" COLUMN=""RM_DELV_NAME"" TYPE=""0"" /></GROUP></SCREEN>")
        Dim scr As New clsScreenCtl(Info.DBECTL, V7, USR)
        scr.initScreen(f)
        grp.Name = "grpStore"
        ' txtName2 has no OBJECT or BIND entry of its own; the tests check how it is treated.
        For Each n As String In {"txtCode", "txtName", "txtName2"}
            grp.Controls.Add(New IT2EXCtextBox With {.Name = n})
        Next
        grp.Controls.Add(New Label With {.Name = "lblCode"})
        ' Applies the definition's attributes to the controls in the group, which must already be
        ' added and named.
        scr.setGroupBoxAllObjectProperty(grp)
        Return scr
    End Function

    <Fact>
    Public Sub ScreenDefinitionGivesTitleCaptionsChecksAndBindings()
        Dim grp As New GroupBox
        Dim scr As clsScreenCtl = Screen(grp)
        Assert.Equal("店舗テスト", scr.getMyTitle())
        Assert.Equal("店舗コード", grp.Controls("lblCode").Text)
        Dim name As IT2EXCtextBox = CType(grp.Controls("txtName"), IT2EXCtextBox)
        Assert.True(name.MustBe)
        Assert.Equal("店舗名", name.ObjectJpName)
        Assert.Equal(20, name.MaxLength)
        ' txtName2 resolves to the column bound to txtName.
        Assert.Equal("RM_DELV_NAME", scr.getGroupBindDBColumnName("txtName2"))
        Assert.Equal("MASTER", scr.getMainDBEngineName_G("grpStore"))
        Assert.Equal("RM_UP_DATE", scr.getExtraValue("UP_DATE"))
        ' An extra key that is not defined throws.
        Assert.Throws(Of Exception)(Function() scr.getExtraValue("NONE"))
    End Sub

    <Fact>
    Public Sub GroupLoadsRowsIntoControlsAndSavesTheEditBack()
        Store(USR, "001", "店A") : Store(USR, "002", "店B") : Store("FW02", "002", "他社")
        Dim grp As New GroupBox
        Dim scr As clsScreenCtl = Screen(grp)
        ' Only FW01's two rows load, because the group filters by chain and user.
        Assert.Equal(2, scr.setGroupDBData("grpStore"))
        ' Row index 1 is the 002 row. txtName2 is not filled by the row bind.
        scr.setGroupObjectDataBind("grpStore", 1)
        Assert.Equal("002", grp.Controls("txtCode").Text)
        Assert.Equal("", grp.Controls("txtName2").Text)
        grp.Controls("txtName").Text = "店B'改"
        Dim setHash As IT2EXHashTable = Nothing, where As New IT2EXHashTable, def As DataRow = Nothing
        ' The set hash is built from the group's controls and the where hash from the key value.
        ' The user code is then added, so the update cannot touch another user's 002.
        scr.setSingleUpdateSet(Nothing, grp, setHash)
        scr.setSingleBindDBWhere("grpStore", grp.Controls("txtCode").Text, where)
        scr.setDBWhereHashUserCode("RECEIVER_MASTER", where)
        ' UPDATE_STORE supplies the target table for the update builder.
        eng.makeDataRowUpdate(def, "UPDATE_STORE")
        Assert.Equal(0, eng.executeSQL(New clsSQLEdit().makeSQLUpdate(def, setHash, where)))
        ' Only 002 changes, and the quote in the new name is stored as typed.
        Assert.Equal({"001=店A", "002=店B'改"}, Names())
        ' FW02's row with the same code keeps its name, showing the user condition reached the
        ' WHERE.
        Assert.Equal("他社", TestRoot.Sql(root, "SELECT RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_USER_CD = 'FW02'").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DetailScreenSavesANumberOfFourDigitsAndShowsItAgain()
        ' Using disposes the form even when an assertion fails.
        Using f As New CyveVex.FrmV7ItemMaster(Info)
            f.Show()
            TestRoot.Ctl(Of ComboBox)(f, "cmbOrd_Itmcd").Text = "91200" : TestRoot.Ctl(Of ComboBox)(f, "cmbGtin").Text = "4901234591206"
            ' The codes are entered first, and toolbar button 1 is pressed before the name and
            ' price are filled.
            TestRoot.Press(f, "ctlToolBar", 1)
            TestRoot.Ctl(Of TextBox)(f, "txtItemNM").Text = "みかん"
            Dim price As IT2EXCtextBox = TestRoot.Ctl(Of IT2EXCtextBox)(f, "txtOrgnlPrice")
            price.Text = "1200"
            ' Leaving the box formats 1200 as 1,200.
            TestRoot.Fire(price, "OnLeave", EventArgs.Empty)
            Assert.Equal("1,200", price.Text)
            TestRoot.Ctl(Of ComboBox)(f, "cmbItem_Cdtype").SelectedIndex = 0 : TestRoot.Ctl(Of ComboBox)(f, "cmbUnitCD").SelectedIndex = 0
            ' After button 3 the row must be in ITEM_MASTER with the price stored as the number
            ' 1200, not the grouped text.
            TestRoot.Press(f, "ctlToolBar", 3)
            Assert.Equal("1200.00", TestRoot.Scalar(root, "SELECT IM_ORIGNL_PRICE FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "' AND IM_ITEM_CD = '91200'"))
            TestRoot.Ctl(Of ComboBox)(f, "cmbOrd_Itmcd").Text = "91200" : TestRoot.Ctl(Of ComboBox)(f, "cmbGtin").Text = "4901234591206"
            ' Re-entering the codes and pressing button 2 shows the stored price again in the same
            ' box.
            TestRoot.Press(f, "ctlToolBar", 2)
            Assert.Equal(1200D, price.ValueText)
        End Using
    End Sub

    ' 請求・支払業務のメニューで、請求ファイル入力（Button2）に EDI 外の新規 csv を入れ、次に一覧（Button1）を開く
    Private Sub InputThenList(ByVal menu As String, ByVal input As String, ByVal csv As String)
        ' Messages containing the completion text are left out of Unexpected.
        ans.Expected.Add("ファイル入力が完了しました")
        ' The menu step opens the file input first and the list second, then closes the menu. Each
        ' screen it opens is handled by its own step.
        ans.Steps(menu) = Sub(m)
                              TestRoot.Ctl(Of Button)(m, "Button2").PerformClick()
                              TestRoot.Ctl(Of Button)(m, "Button1").PerformClick()
                              m.Close()
                          End Sub
        ans.Steps(input) = Sub(f)
                               ' Chooses the new non-EDI input, points it at the csv and runs the
                               ' input.
                               TestRoot.Ctl(Of RadioButton)(f, "rdoNonEDINew").Checked = True
                               TestRoot.Ctl(Of TextBox)(f, "txtInFile").Text = csv
                               TestRoot.Ctl(Of Button)(f, "Button1").PerformClick()
                               f.Close()
                           End Sub
    End Sub

    ' 請求・支払業務：請求ファイル入力で売掛を作り、請求予定一覧で印刷の印を外し、詳細を開く。開いた画面が読込みに失敗しても、メインメニューは開いたまま
    <Fact>
    Public Sub InvoicePlanListTogglesTicksAndAFailingDetailLeavesTheMainMenuOpen()
        ' Last day of the previous month. The csv dates keep its year and month with days 10 and
        ' 12.
        Dim last As Date = New Date(Now.Year, Now.Month, 1).AddDays(-1)
        Dim csv As String = Path.Combine(root, "wk", "cl.csv")
        ' Two invoice lines for different stores, written in Shift_JIS.
        File.WriteAllLines(csv, {"P01,本部,S01,一号店,N1," & last.ToString("yyyyMM10") & ",8000,640,08,8", "P01,本部,S02,二号店,N2," & last.ToString("yyyyMM12") & ",1500,120,08,8"}, Encoding.GetEncoding("Shift_JIS"))
        ' Deleting the V6 chain's invoice-correct screen definition makes the detail screen fail
        ' to load, which the test expects.
        File.Delete(Path.Combine(root, "xml", V6, "DISP_FrmInvoiceCorrect.xml"))
        Dim v6Info As New IT2ShareInfo.clsShareInfo(root, V6, USR)
        Dim blnErr As Boolean
        ' The shared main object and its parts are built against this test's conf folder, so
        ' screens opened from the main menu read the copied settings.
        quateRen.quateRen.ITZ99Z = New ITZP.ClsITZ99Z(blnErr)
        With quateRen.quateRen.ITZ99Z
            .p_ITZ09E = New ITZP.ClsITZ09E(quateRen.quateRen.ITZ99Z, Path.Combine(root, "conf"))
            .p_ITZ09C = New ITZP.ClsITZ09C(.p_ITZ09E)
            .p_ITZ09D = New ITZP.ClsITZ09D(Path.Combine(root, "conf"))
            .p_ITZ09F = New ITZP.ClsITZ09F(quateRen.quateRen.ITZ99Z)
            .p_ITZ09E.GetConfFile()
        End With
        Dim ticks As New List(Of Boolean), menuOpen As Boolean, failure As String = Nothing, blank() As String = Nothing
        ' When the main menu appears, its Button8 screen is opened for chain V6. menuOpen records
        ' whether the menu is still visible once that returns, after the failing detail screen.
        ans.Steps("quateRenGM") = Sub(gm)
                                      ITXP.ClsITX000.ShowScreen(New ITXP.ClsITX000(quateRen.quateRen.ITZ99Z).CreateFromButton("quateRenGM", "Button8", v6Info))
                                      menuOpen = gm.Visible
                                      gm.Close()
                                  End Sub
        InputThenList("ClsITX010", "FrmInvoiceFixDataInput", csv)
        ans.Steps("FrmInvoiceList") = Sub(f)
                                          Try
                                              ' Search fills the list. Each tick box then gets
                                              ' mouse down and click as a user would give them,
                                              ' and its state afterwards is recorded.
                                              TestRoot.Ctl(Of Button)(f, "btnSearch").PerformClick()
                                              For Each n As String In {"chkColI1", "chkColI2"}
                                                  Dim chk As CheckBox = TestRoot.Ctl(Of CheckBox)(f, n)
                                                  TestRoot.Fire(chk, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                                  TestRoot.Fire(chk, "OnClick", EventArgs.Empty)
                                                  ticks.Add(chk.Checked)
                                              Next
                                              ' Pressing the first ToolBar2 button with the ticks
                                              ' removed brings the message checked at the end.
                                              TestRoot.Press(f, "ToolBar2", 0)
                                              Dim detail As Button = TestRoot.Ctl(Of Button)(f, "btnColA1")
                                              ' The detail button must show its caption and must
                                              ' not overlap the neighbouring text box.
                                              Assert.Equal("詳細", detail.Text)
                                              Assert.False(detail.Bounds.IntersectsWith(TestRoot.Ctl(Of TextBox)(f, "txtColA1").Bounds))
                                              ' 次の MsgBox は詳細画面の失敗の知らせ。終了の確認なら「いいえ」で答えて、メニューを残す
                                              ans.Steps("MessageBoxForm") = Sub(mb)
                                                                                Dim fl As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                                                                                failure = CStr(mb.GetType.GetField("msgbox_text", fl).GetValue(mb))
                                                                                blank = TestRoot.Blank(mb)
                                                                                ' Clicks the last button that exists in the box.
                                                                                CType(mb.GetType.GetField("buttons", fl).GetValue(mb), Button()).Last(Function(b) b IsNot Nothing).PerformClick()
                                                                            End Sub
                                              ' Opens the detail screen, whose failure message is
                                              ' answered by the step above.
                                              detail.PerformClick()
                                          Finally
                                              ' The list is closed even when an assertion in this
                                              ' step throws.
                                              f.Close()
                                          End Try
                                      End Sub
        ' Closes the detail screen if it opens after all.
        ans.Steps("FrmInvoiceCorrect") = Sub(f) f.Close()
        Using gm As New quateRen.quateRenGM("TITLE")
            ' ShowDialog runs the message loop that drives every step above. It returns when the
            ' step closes the main menu.
            gm.ShowDialog()
        End Using
        ' Both clicks must leave the boxes unticked.
        Assert.Equal({False, False}, ticks)
        Assert.StartsWith("画面の処理に失敗しました", failure)
        ' The failure box must draw all of its captions.
        Assert.Empty(blank)
        Assert.Contains("画面定義ファイルが存在しません", failure)
        Assert.True(menuOpen)
        Assert.Contains("印刷対象データが選択されていません", ans.Said)
    End Sub

    ' 請求予定データ作成：請求ファイル入力の支払法人コードは入れたとおりに出て、その法人を押すと計上部署が並ぶ
    <Fact>
    Public Sub InvoiceSchedulePayerShowsItsCodeAndDrillsDownToItsStores()
        ' Two lines for payer 100001 with stores 201 and 202, dated in the current month.
        Dim csv As String = Path.Combine(root, "wk", "is.csv")
        File.WriteAllLines(csv, {"100001,本部支払,201,一号店,N0000001," & Now.ToString("yyyyMM01") & ",8000,640,08,8", "100001,本部支払,202,二号店,N0000002," & Now.ToString("yyyyMM02") & ",5000,400,08,8"}, Encoding.GetEncoding("Shift_JIS"))
        Dim payer As String = Nothing, stores As Integer = -1, blank() As String = Nothing
        InputThenList("FrmV7SubMenu", "FrmV7InvoiceDataInput", csv)
        ans.Steps("frmV7InvoiceListGeneral") = Sub(f)
                                                   Dim g As GrapeCity.Win.MultiRow.GcMultiRow = TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRHojinList")
                                                   ' DisplayText is the text as shown, code and name
                                                   ' joined by a colon.
                                                   payer = g.Rows(0).Cells("Txt_Cell1").DisplayText
                                                   Dim btn As GrapeCity.Win.MultiRow.Cell = g.Rows(0).Cells("Btn_Cell4")
                                                   ' The content click on the row's Btn_Cell4 cell is
                                                   ' raised on the grid itself, and it fills
                                                   ' GcMRKeizyoList with that payer's stores.
                                                   TestRoot.Fire(g, "OnCellContentClick", New GrapeCity.Win.MultiRow.CellEventArgs(0, btn.CellIndex, btn.Name, GrapeCity.Win.MultiRow.CellScope.Row))
                                                   stores = TestRoot.Ctl(Of GrapeCity.Win.MultiRow.GcMultiRow)(f, "GcMRKeizyoList").RowCount
                                                   blank = TestRoot.Blank(f)
                                                   f.Close()
                                               End Sub
        ' The sub menu's modal loop drives the steps registered above.
        Using m As New MelvoDex.FrmV7SubMenu(Info)
            m.ShowDialog()
        End Using
        Assert.Equal("100001:本部支払", payer)
        Assert.Equal(2, stores)
        Assert.Empty(blank)
    End Sub

    ' 処理中表示：画面と同じく R\bin\IT2newDisp.exe を起こすと、wk\RunInOut がある間は出ていて、消えれば閉じる
    <Fact>
    Public Sub ProgressDisplayStaysWhileTheRunFileExists()
        ' The built IT2newDisp.exe is copied into the runtime bin folder and given a minimal
        ' NewDisplay.xml.
        File.Copy(Path.Combine(TestRoot.Built("IT2newDisp", "IT2newDisp"), "IT2newDisp.exe"), Path.Combine(root, "bin", "IT2newDisp.exe"), True)
        File.WriteAllText(Path.Combine(root, "xml", "NewDisplay.xml"), "<NewDisplay />")
        ' Scans /proc for a process whose command line contains both this test's root and the
        ' program name. Entries that vanish or cannot be read count as not matching, so this check
        ' works only on Linux.
        Dim running = Function() Directory.GetDirectories("/proc").Any(Function(d)
                                                                              Try
                                                                                  Dim cmd As String = File.ReadAllText(Path.Combine(d, "cmdline"))
                                                                                  Return cmd.Contains(root) AndAlso cmd.Contains("IT2newDisp.exe")
                                                                              Catch ex As Exception
                                                                                  Return False
                                                                              End Try
                                                                          End Function)
        Dim v6Info As New IT2ShareInfo.clsShareInfo(root, V6, USR)
        ' The start call must return Nothing.
        Assert.Null(IT2InOutCtl.clsThreadDisplay.StartFor(v6Info))
        ' Gives the process time to come up before checking.
        Threading.Thread.Sleep(2500)
        Assert.True(running())
        IT2InOutCtl.clsThreadDisplay.EndFor(v6Info, Nothing)
        Dim t As Date = Now.AddSeconds(5)
        ' Polls every 200 ms, for up to 5 seconds, for the display to exit after EndFor.
        While running() AndAlso Now < t : Threading.Thread.Sleep(200) : End While
        Assert.False(running())
    End Sub

    ' ---- IT2InOutCtl ----
    <Fact>
    Public Sub ImportRejectsTheBadRecordAndExportWritesTheRowsBack()
        Dim d As String = Path.Combine(root, "xml", "FWIO")
        Directory.CreateDirectory(d)
        ' Registers data id TST for process types 1 and 2 with one shared definition file.
        File.WriteAllText(Path.Combine(d, "INOUT_DEFINE.xml"), "<L><INOUT_DEFINE><DATA_ID>TST</DATA_ID><PROC_TYPE>1</PROC_TYPE><NO>1</NO><DEF_FILE>TST_DEF.xml</DEF_FILE></INOUT_DEFINE>" &
            "<INOUT_DEFINE><DATA_ID>TST</DATA_ID><PROC_TYPE>2</PROC_TYPE><NO>1</NO><DEF_FILE>TST_DEF.xml</DEF_FILE></INOUT_DEFINE></L>")
        ' The definition has three CSV columns. The code is required, with attribute 3 and at most
        ' 4 characters; the name is free; and the type is limited by TYPE to 1 or 2.
        File.WriteAllText(Path.Combine(d, "TST_DEF.xml"), "<DEF><BASIC_INFO><FILE_TYPE>CSV</FILE_TYPE><CSV_LENGTH>3</CSV_LENGTH><PARENT_DB_ENGINE>MASTER</PARENT_DB_ENGINE><PARENT_TABLE>RECEIVER_MASTER</PARENT_TABLE></BASIC_INFO>" &
            "<ITEM_INFO><CSV_NO>1</CSV_NO><ITEM_NAME>店舗コード</ITEM_NAME><DB_COLUMN>RM_DELV_CD</DB_COLUMN><ITEM_MUST>1</ITEM_MUST><ITEM_ATTRIBUTE>3</ITEM_ATTRIBUTE><ITEM_MAX_LENGTH>4</ITEM_MAX_LENGTH></ITEM_INFO>" &
            "<ITEM_INFO><CSV_NO>2</CSV_NO><ITEM_NAME>店舗名</ITEM_NAME><DB_COLUMN>RM_DELV_NAME</DB_COLUMN></ITEM_INFO>" &
            "<ITEM_INFO><CSV_NO>3</CSV_NO><ITEM_NAME>区分</ITEM_NAME><DB_COLUMN>RM_DELV_TYPE</DB_COLUMN><LIMIT_KEY>TYPE</LIMIT_KEY></ITEM_INFO>" &
            "<LIMIT_INFO><LIMIT_KEY>TYPE</LIMIT_KEY><LIMIT_TYPE>0</LIMIT_TYPE><LIMIT_VALUE>1,2</LIMIT_VALUE></LIMIT_INFO></DEF>")
        Dim sjis As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim inFile As String = Path.Combine(root, "wk", "in.csv"), outFile As String = Path.Combine(root, "wk", "out.csv")
        ' The first record has a quoted name containing a comma, the second an invalid type 3, and
        ' the third is valid.
        Dim lines() As String = {"0001,""店A, 本店"",1", "0002,店B,3", "0003,店C,2"}
        File.WriteAllLines(inFile, lines, sjis)
        Dim imp As New IT2InOutCtl.clsInputProcMain(Info.DBECTL, V7, USR, d, Nothing)
        ' The import as a whole still returns True: the bad record is counted and reported instead
        ' of stopping it.
        Assert.True(imp.DataInput("TST", Path.Combine(d, "TST_DEF.xml"), inFile, False))
        Assert.Equal(2, imp.insertParentCount)
        Assert.Equal(1, imp.errParentCount)
        ' The error message gives the record's row number, the item name and the rejected value.
        Assert.StartsWith("2行目:区分の値[3]は使用できません", imp.ErrMsg)
        ' The quotes are removed and the comma is kept in the stored name.
        Assert.Equal({"0001=店A, 本店", "0003=店C"}, Names())

        Dim ds As New DataSet
        Assert.True(eng.getDataDataSet(ds, "SELECT_STORE", Hash("RM_CHAIN_CD", V7, "", "RM_USER_CD", USR, "")))
        Dim out As New IT2InOutCtl.clsOutputProc(V7, USR, d, Nothing)
        Assert.True(out.initOutputProc("TST", 1, 1))
        Assert.True(out.OutputDS2CSV(ds, outFile, False))
        ' The output matches the two accepted input records exactly, so the name with a comma is
        ' quoted again and the other fields are not.
        Assert.Equal({lines(0), lines(2)}, File.ReadAllLines(outFile, sjis))
    End Sub

End Class
