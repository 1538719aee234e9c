Imports System.IO
Imports System.Reflection
Imports System.Text
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports Xunit

Public Class FrameworkTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", USR As String = "FW01"
    Private ReadOnly root As String = TestRoot.Lay("fw")
    Private ReadOnly Info As New IT2ShareInfo.clsShareInfo(root, V7, USR)
    Private ReadOnly eng As clsBaseEngine = Info.DBECTL.getEngine("MASTER")

    Public Sub New()
        TestRoot.Sql(root, "DELETE FROM RECEIVER_MASTER WHERE RM_USER_CD IN ('FW01', 'FW02') OR RM_CHAIN_CD = 'FWTR'")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        eng.engineStop()
    End Sub

    Private Sub Store(ByVal user As String, ByVal code As String, ByVal name As String)
        Assert.Equal(0, eng.executeSQL(String.Format("INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_USER_CD, RM_DELV_CD, RM_DELV_NAME) VALUES ('{0}', '{1}', '{2}', '{3}')", V7, user, code, name.Replace("'", "''"))))
    End Sub

    Private Function Names() As String()
        Return TestRoot.Sql(root, "SELECT RM_DELV_CD, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_USER_CD = 'FW01' ORDER BY RM_DELV_CD").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0) & "=" & r(1))).ToArray()
    End Function

    Private Shared Function Hash(ByVal ParamArray kvo() As Object) As IT2EXHashTable
        Dim h As New IT2EXHashTable
        For i As Integer = 0 To kvo.Length - 1 Step 3
            h.Add(kvo(i), kvo(i + 1), False, CStr(kvo(i + 2)))
        Next
        Return h
    End Function

    ' ---- IT2DBEngine / IT2ShareInfo ----
    <Fact>
    Public Sub SqlIsBuiltFromHashesWithQuotesNullsAndDates()
        Dim ed As New clsSQLEdit, def As DataRow = Nothing
        eng.makeDataRowInsert(def, "INSERT_STORE")
        Dim vals As IT2EXHashTable = Hash("RM_DELV_NAME", "O'Neil", "", "RM_DELV_KANA", DBNull.Value, "", "RM_ADD_DATE", #3/5/2024 2:30:00 PM#, "")
        Dim where As IT2EXHashTable = Hash("RM_DELV_CD", "001", ">=", "RM_DELV_TYPE", DBNull.Value, "NOT", "RM_DELV_GLN", "9", "NOT")
        Const v As String = "'O''Neil', NULL, '2024-03-05 14:30:00'"
        Const w As String = " WHERE RM_DELV_CD >= '001' AND RM_DELV_TYPE IS NOT NULL AND RM_DELV_GLN <> '9'"
        Assert.Equal("INSERT INTO RECEIVER_MASTER (RM_DELV_NAME, RM_DELV_KANA, RM_ADD_DATE) VALUES (" & v & ")", ed.makeSQLInsert(def, vals))
        Assert.Equal("UPDATE RECEIVER_MASTER SET RM_DELV_NAME = 'O''Neil', RM_DELV_KANA = NULL, RM_ADD_DATE = '2024-03-05 14:30:00'" & w, ed.makeSQLUpdate(def, vals, where))
        Assert.Equal(w & " AND (RM_USER_CD = 'X')", ed.makeSQLWhere(where, "RM_USER_CD = 'X'"))
        Dim ds As New DataSet
        ds.Tables.Add("RECEIVER_MASTER")
        Assert.Equal("DELETE FROM RECEIVER_MASTER" & w, ed.makeSelectDs2DeleteSQL(ds, where))
        Assert.Equal("", ed.makeSQLWhere(New IT2EXHashTable))
    End Sub

    <Fact>
    Public Sub NamedSqlRunsWithItsWhereHash()
        Store(USR, "003", "店C") : Store(USR, "001", "店A") : Store(USR, "002", "O'Neil\店") : Store("FW02", "004", "他社")
        Dim ds As New DataSet
        Assert.True(eng.getDataDataSet(ds, "SELECT_STORE", Hash("RM_CHAIN_CD", V7, "", "RM_USER_CD", USR, "", "RM_DELV_CD", "002", ">="), Hash("RM_DELV_NAME", "O'Neil\店", "NOT")))
        Assert.Equal({"003"}, ds.Tables("RECEIVER_MASTER").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("RM_DELV_CD"))))
        Assert.True(eng.getDataDataSet(ds, "T", "SELECT COUNT(*) FROM RECEIVER_MASTER WHERE RM_DELV_NAME = 'O''Neil\店' AND RM_ADD_DATE IS NULL AND #2024/03/05# < NOW()"))
        Assert.Equal(1L, CLng(ds.Tables("T").Rows(0)(0)))
        Assert.False(eng.getDataDataSet(ds, "NO_SUCH_ID", New IT2EXHashTable))
        Assert.Contains("NO_SUCH_ID", eng.ERR_MSG)
    End Sub

    <Fact>
    Public Sub TransactionIsRolledBackOnErrorAndCommittedOtherwise()
        Const ins As String = "INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_DELV_CD) VALUES ('FWTR', '{0}')"
        Assert.True(eng.engineTransStart())
        Assert.Equal(0, eng.executeSQL(String.Format(ins, "1")))
        Assert.Equal(2, eng.executeSQL("INSERT INTO NO_SUCH_TABLE VALUES (1)"))
        Assert.True(eng.engineTransRollBack())
        Assert.True(eng.engineTransStart())
        Assert.Equal(0, eng.executeSQL(String.Format(ins, "2")))
        Assert.True(eng.engineTransCommit())
        Assert.Equal({"2"}, TestRoot.Sql(root, "SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = 'FWTR'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub SettingsComeFromSystemChainAndTheUsersEntry()
        Dim f As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        File.WriteAllText(f, File.ReadAllText(f).Replace("</CHAIN_INFO>", "<USER><USER_CODE>FW02</USER_CODE><USER_SHIPTYPE>5</USER_SHIPTYPE></USER>" &
            "<USER><USER_CODE>" & USR & "</USER_CODE><CHAIN_TAX_RATE>8</CHAIN_TAX_RATE><USER_SHIPTYPE>2</USER_SHIPTYPE></USER></CHAIN_INFO>"))
        Dim s As New IT2ShareInfo.clsShareInfo(root, V7, USR)
        Assert.Equal(7, s.CHAIN_BMS_SYSTEM)
        Assert.Equal(8D, s.CHAIN_TAX_RATE)
        Assert.Equal(10D, s.CHAIN_TAX_RATE_TEL)
        Assert.Equal(2, s.USER_SHIPTYPE)
        Assert.Equal(99, s.DETAIL_MAX_COUNT)
        Assert.Equal(0, New IT2ShareInfo.clsShareInfo(root, V7, "FW03").USER_SHIPTYPE)
    End Sub

    ' ---- IT2CommonLib の入力コントロール ----
    Private Shared Function Fire(ByVal c As Control, ByVal name As String, ByVal e As EventArgs) As EventArgs
        GetType(Control).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
        Return e
    End Function

    Private Shared Function Refused(ByVal c As Control, ByVal ch As Char) As Boolean
        Return CType(Fire(c, "OnKeyPress", New KeyPressEventArgs(ch)), KeyPressEventArgs).Handled
    End Function

    <Fact>
    Public Sub TextBoxRefusesKeysOfOtherKindsAndRoundsNumbersOnLeave()
        Dim num As New IT2EXCtextBox With {.TextMode = 1, .FractionMode = True, .DecimalPlace = 1, .FractionType = FRACTION_TYPE.FLOOR, .FormatText = "#,##0.0", .MinValue = 0, .MaxValue = 99999}
        Assert.True(Refused(num, "a"c))
        Assert.True(Refused(num, "５"c))
        Assert.False(Refused(num, "5"c))
        Assert.False(Refused(num, ChrW(8)))
        num.Text = "1234.56"
        Fire(num, "OnLeave", EventArgs.Empty)
        Assert.Equal("1,234.5", num.Text)
        Assert.Equal(1234.5D, num.ValueText)
        Dim code As New IT2EXCtextBox With {.AllowNumber = True, .AllowUpper = True}
        Assert.True(Refused(code, "a"c))
        Assert.False(Refused(code, "A"c))
        Dim kana As New IT2EXCtextBox With {.HankakuOnly = True}
        Assert.True(Refused(kana, "ア"c))
        Assert.False(Refused(kana, "ｱ"c))
        Dim dt As New IT2EXCtextBox With {.TextMode = 2}
        Assert.True(Refused(dt, "/"c))
    End Sub

    <Fact>
    Public Sub SplitComboSelectsCodeAndNameFromATypedCode()
        Dim c As New IT2EXCcmbBox With {.SplitMode = 1, .AllowNumber = True}
        c.Items.AddRange({"01:個", "02:ケース", "10:箱"})
        Assert.True(Refused(c, "x"c))
        c.Text = "02"
        Fire(c, "OnLeave", EventArgs.Empty)
        Assert.Equal(1, c.SelectedIndex)
        Assert.Equal("02", c.getSplitStringBf())
        Assert.Equal("ケース", c.getSplitStringAf())
        c.Text = "99"
        Fire(c, "OnLeave", EventArgs.Empty)
        Assert.Equal("99", c.Text)
    End Sub

    ' ---- IT2ScreenCtl ----
    Private Function Screen(ByVal grp As GroupBox) As clsScreenCtl
        Dim f As String = Path.Combine(root, "xml", V7, "DISP_FWTEST.xml")
        File.WriteAllText(f, "<SCREEN><TITLE>店舗テスト</TITLE><OBJECT NAME=""lblCode"" TEXT=""店舗コード"" />" &
            "<OBJECT NAME=""txtName"" MUST=""TRUE"" JPNAME=""店舗名"" MAXLENGTH=""20"" /><EXTRA KEY=""UP_DATE"" VALUE=""RM_UP_DATE"" />" &
            "<GROUP NAME=""grpStore"" ENGINE=""MASTER"" SQLID=""SELECT_STORE"" TABLE=""RECEIVER_MASTER"" CHAIN=""TRUE"" USER=""TRUE"">" &
            "<BIND OBJECT=""txtCode"" COLUMN=""RM_DELV_CD"" TYPE=""0"" KEY=""TRUE"" /><BIND OBJECT=""txtName"" COLUMN=""RM_DELV_NAME"" TYPE=""0"" /></GROUP></SCREEN>")
        Dim scr As New clsScreenCtl(Info.DBECTL, V7, USR)
        scr.initScreen(f)
        grp.Name = "grpStore"
        For Each n As String In {"txtCode", "txtName", "txtName2"}
            grp.Controls.Add(New IT2EXCtextBox With {.Name = n})
        Next
        grp.Controls.Add(New Label With {.Name = "lblCode"})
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
        Assert.Equal("RM_DELV_NAME", scr.getGroupBindDBColumnName("txtName2"))
        Assert.Equal("MASTER", scr.getMainDBEngineName_G("grpStore"))
        Assert.Equal("RM_UP_DATE", scr.getExtraValue("UP_DATE"))
        Assert.Throws(Of Exception)(Function() scr.getExtraValue("NONE"))
    End Sub

    <Fact>
    Public Sub GroupLoadsRowsIntoControlsAndSavesTheEditBack()
        Store(USR, "001", "店A") : Store(USR, "002", "店B") : Store("FW02", "002", "他社")
        Dim grp As New GroupBox
        Dim scr As clsScreenCtl = Screen(grp)
        Assert.Equal(2, scr.setGroupDBData("grpStore"))
        scr.setGroupObjectDataBind("grpStore", 1)
        Assert.Equal("002", grp.Controls("txtCode").Text)
        Assert.Equal("", grp.Controls("txtName2").Text)
        grp.Controls("txtName").Text = "店B'改"
        Dim setHash As IT2EXHashTable = Nothing, where As New IT2EXHashTable, def As DataRow = Nothing
        scr.setSingleUpdateSet(Nothing, grp, setHash)
        scr.setSingleBindDBWhere("grpStore", grp.Controls("txtCode").Text, where)
        scr.setDBWhereHashUserCode("RECEIVER_MASTER", where)
        eng.makeDataRowUpdate(def, "UPDATE_STORE")
        Assert.Equal(0, eng.executeSQL(New clsSQLEdit().makeSQLUpdate(def, setHash, where)))
        Assert.Equal({"001=店A", "002=店B'改"}, Names())
        Assert.Equal("他社", TestRoot.Sql(root, "SELECT RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_USER_CD = 'FW02'").Rows(0)(0))
    End Sub

    ' ---- IT2InOutCtl ----
    <Fact>
    Public Sub ImportRejectsTheBadRecordAndExportWritesTheRowsBack()
        Dim d As String = Path.Combine(root, "xml", "FWIO")
        Directory.CreateDirectory(d)
        File.WriteAllText(Path.Combine(d, "INOUT_DEFINE.xml"), "<L><INOUT_DEFINE><DATA_ID>TST</DATA_ID><PROC_TYPE>1</PROC_TYPE><NO>1</NO><DEF_FILE>TST_DEF.xml</DEF_FILE></INOUT_DEFINE>" &
            "<INOUT_DEFINE><DATA_ID>TST</DATA_ID><PROC_TYPE>2</PROC_TYPE><NO>1</NO><DEF_FILE>TST_DEF.xml</DEF_FILE></INOUT_DEFINE></L>")
        File.WriteAllText(Path.Combine(d, "TST_DEF.xml"), "<DEF><BASIC_INFO><FILE_TYPE>CSV</FILE_TYPE><CSV_LENGTH>3</CSV_LENGTH><PARENT_DB_ENGINE>MASTER</PARENT_DB_ENGINE><PARENT_TABLE>RECEIVER_MASTER</PARENT_TABLE></BASIC_INFO>" &
            "<ITEM_INFO><CSV_NO>1</CSV_NO><ITEM_NAME>店舗コード</ITEM_NAME><DB_COLUMN>RM_DELV_CD</DB_COLUMN><ITEM_MUST>1</ITEM_MUST><ITEM_ATTRIBUTE>3</ITEM_ATTRIBUTE><ITEM_MAX_LENGTH>4</ITEM_MAX_LENGTH></ITEM_INFO>" &
            "<ITEM_INFO><CSV_NO>2</CSV_NO><ITEM_NAME>店舗名</ITEM_NAME><DB_COLUMN>RM_DELV_NAME</DB_COLUMN></ITEM_INFO>" &
            "<ITEM_INFO><CSV_NO>3</CSV_NO><ITEM_NAME>区分</ITEM_NAME><DB_COLUMN>RM_DELV_TYPE</DB_COLUMN><LIMIT_KEY>TYPE</LIMIT_KEY></ITEM_INFO>" &
            "<LIMIT_INFO><LIMIT_KEY>TYPE</LIMIT_KEY><LIMIT_TYPE>0</LIMIT_TYPE><LIMIT_VALUE>1,2</LIMIT_VALUE></LIMIT_INFO></DEF>")
        Dim sjis As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim inFile As String = Path.Combine(root, "wk", "in.csv"), outFile As String = Path.Combine(root, "wk", "out.csv")
        Dim lines() As String = {"0001,""店A, 本店"",1", "0002,店B,3", "0003,店C,2"}
        File.WriteAllLines(inFile, lines, sjis)
        Dim imp As New IT2InOutCtl.clsInputProcMain(Info.DBECTL, V7, USR, d, Nothing)
        Assert.True(imp.DataInput("TST", Path.Combine(d, "TST_DEF.xml"), inFile, False))
        Assert.Equal(2, imp.insertParentCount)
        Assert.Equal(1, imp.errParentCount)
        Assert.StartsWith("2行目:区分の値[3]は使用できません", imp.ErrMsg)
        Assert.Equal({"0001=店A, 本店", "0003=店C"}, Names())

        Dim ds As New DataSet
        Assert.True(eng.getDataDataSet(ds, "SELECT_STORE", Hash("RM_CHAIN_CD", V7, "", "RM_USER_CD", USR, "")))
        Dim out As New IT2InOutCtl.clsOutputProc(V7, USR, d, Nothing)
        Assert.True(out.initOutputProc("TST", 1, 1))
        Assert.True(out.OutputDS2CSV(ds, outFile, False))
        Assert.Equal({lines(0), lines(2)}, File.ReadAllLines(outFile, sjis))
    End Sub

End Class
