Imports System.IO
Imports System.Reflection
Imports IT2ShareInfo
Imports Xunit

''' <summary>起動と振り分け（004_quateRen、BMS対応メニュー IT2BmsMenu）、ライセンス画面（001_PriroTia）</summary>
Public Class LauncherTests
    Implements IDisposable

    Private Const V6 As String = "4540000000001", V7 As String = "4540000000002"
    Private ReadOnly root As String = TestRoot.Lay("launcher")
    Private ReadOnly ans As New Answerer
    ''' <summary>
    ''' Lets reflection reach instance fields of any visibility, such as the private intInMode read
    ''' in the seller-master test.
    ''' </summary>
    Private Const FL As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Public Sub Dispose() Implements IDisposable.Dispose
        ans.Dispose()
    End Sub

    'ランチャーの共通情報（設定とDBはテスト用ルート）
    Friend Shared Function Launcher(ByVal root As String) As ITZP.ClsITZ99Z
        ' Builds the launcher's shared object against the test root's conf folder. ClsITZ09C is
        ' built from the ClsITZ09E set just before it, and GetConfFile is called only after all
        ' four parts are in place.
        Dim blnErr As Boolean
        Dim z As New ITZP.ClsITZ99Z(blnErr)
        z.p_ITZ09E = New ITZP.ClsITZ09E(z, Path.Combine(root, "conf"))
        z.p_ITZ09C = New ITZP.ClsITZ09C(z.p_ITZ09E)
        z.p_ITZ09D = New ITZP.ClsITZ09D(Path.Combine(root, "conf"))
        z.p_ITZ09F = New ITZP.ClsITZ09F(z)
        z.p_ITZ09E.GetConfFile()
        Return z
    End Function

    <Fact>
    Public Sub MainMenuButtonOpensItsConfiguredScreen()
        Dim itx As New ITXP.ClsITX000(Launcher(root))
        Dim Info As New clsShareInfo(root, V6, "V001")
        ' CreateFromButton maps a menu name and a button name to the screen the settings give for
        ' them.
        Using f As Form = itx.CreateFromButton("quateRenGM", "Button2", Info)
            Assert.IsType(Of BrariLio.frmReceive)(f)
        End Using
        Using f As Form = itx.CreateFromButton("quateRenTM", "Button2", Info)
            Assert.IsType(Of MelvoDex.FrmInvoiceDataSend)(f)
        End Using
        '業務メニュー：設定の行ごとに１ボタン、ボタンは設定の画面を開く
        Using f As Form = itx.CreateFromButton("quateRenGM", "Button8", Info)
            Assert.IsType(Of ITXP.ClsITX010)(f)
            ' Worked case: the settings for this menu produce eleven controls whose names begin
            ' with "Button".
            Assert.Equal(11, f.Controls.OfType(Of Button).Count(Function(b) b.Name.StartsWith("Button")))
            Assert.Equal("請求・支払業務", f.Text)
            Assert.Equal("請求ファイル入力", f.Controls("Button2").Text)
            ' A menu's own name, here MENU_INVOICEPAYMENT, is accepted as the menu key for its
            ' buttons.
            Assert.IsType(Of MelvoDex.FrmInvoiceFixDataInput)(itx.CreateFromButton("MENU_INVOICEPAYMENT", "Button2", Info))
        End Using
        ' A button with no configured screen, an unknown screen name and an unknown MENU_ name
        ' each give Nothing rather than an error.
        Assert.Null(itx.CreateFromButton("quateRenGM", "Button3", Info))
        Assert.Null(itx.CreateScreen("FrmNoSuchScreen", Info))
        Assert.Null(itx.CreateScreen("MENU_NOSUCH", Info))
    End Sub

    <Fact>
    Public Sub ChainListFromItmbstWithoutLicenceDialog()
        ' INSERT IGNORE lets a rerun pass if rows were left behind. The three chains cover a live
        ' non-BMS row (BST_FIL_NUM2 0), a live row with BST_FIL_NUM2 2, and a deleted row
        ' (BST_DEL_F 1). The Finally block removes all three with one LIKE pattern.
        TestRoot.Sql(root, "INSERT IGNORE INTO ITMBST (BST_SYA_CD, BST_BST_NM, BST_DATA_KBN, BST_FIL_NUM2, BST_DEL_F) VALUES " &
                     "('4549999999901', 'テスト非BMS', '0', 0, 0), ('4549999999902', 'テストBMS', '0', 2, 0), ('4549999999903', '削除済', '0', 0, 1)")
        Try
            ' The shared launcher must be set before quateRenGM is created, because the form is
            ' built against it.
            quateRen.quateRen.ITZ99Z = Launcher(root)
            '登録のないチェーンで起動すると先頭（非BMSの見出し）を選び、ライセンス画面は出ない
            Using gm As New quateRen.quateRenGM("TITLE")
                ' Runs the load handler without showing the form.
                TestRoot.Fire(gm, "OnLoad", EventArgs.Empty)
                Dim cbo As ComboBox = CType(gm.Controls.Find("cboChain", True)(0), ComboBox)
                Dim items As List(Of String) = cbo.Items.Cast(Of String).ToList
                ' The ◇◇◇ heading splits the list: entries before it are non-BMS and entries from
                ' it on are BMS, so the asserts use Take and Skip on iBms.
                Dim iBms As Integer = items.FindIndex(Function(s) s.Contains("◇◇◇"))
                Assert.Equal(0, cbo.SelectedIndex)
                Assert.Contains("◆◆◆", items(0))
                Assert.Contains("4540000000001:サンプルストア", items.Take(iBms)) 'スキーマ (db/schema) から読み込んだ名前
                Assert.Contains("4549999999901:テスト非BMS", items.Take(iBms))
                Assert.Contains("4549999999902:テストBMS  [BMS対応システム]", items.Skip(iBms))
                Assert.DoesNotContain(items, Function(s) s.StartsWith("4549999999903"))
                ' Nothing said means neither the license dialog nor any message box appeared.
                Assert.Empty(ans.Said)
            End Using
        Finally
            TestRoot.Sql(root, "DELETE FROM ITMBST WHERE BST_SYA_CD LIKE '454999999990%'")
        End Try
    End Sub

    <Fact>
    Public Sub ChainLicenceDialogOnceAfterInitialSetting()
        quateRen.quateRen.ITZ99Z = Launcher(root)
        Dim shown As Integer = 0
        Dim title As Integer = 0, cut As String = ""
        Dim trial As Action(Of Form) = Sub(f)
                                           ' The handler registers itself again, so a second
                                           ' appearance of the dialog is also answered and
                                           ' counted.
                                           shown += 1 : ans.Steps("frmChainLicenseInput") = trial
                                           '案内の行（ラベルに1行）は字が丸ごと入る
                                           Dim k As Label = TestRoot.Ctl(Of Label)(f, "Label1")
                                           ' A label text that measures wider than its label in
                                           ' the label's own font is clipped, and cut keeps it.
                                           If TextRenderer.MeasureText(k.Text, k.Font).Width > k.Width Then cut = k.Text
                                           '見出し（太字、ラベルは行より低い）が描かれている
                                           Dim l As Label = TestRoot.Ctl(Of Label)(f, "Label2")
                                           ' Forces a paint before drawing to a bitmap, then
                                           ' counts pixels darker than brightness 0.3 as drawn
                                           ' ink. The assert below needs more than 50 such pixels.
                                           l.Invalidate() : Application.DoEvents()
                                           Using b As New Bitmap(l.Width, l.Height)
                                               l.DrawToBitmap(b, New Rectangle(Point.Empty, l.Size))
                                               For x As Integer = 0 To b.Width - 1 : For y As Integer = 0 To b.Height - 1
                                                   If b.GetPixel(x, y).GetBrightness < 0.3 Then title += 1
                                               Next : Next
                                           End Using
                                           TestRoot.Ctl(Of Button)(f, "btnClose").PerformClick()
                                       End Sub
        ans.Steps("frmChainLicenseInput") = trial
        Using gm As New quateRen.quateRenGM(V6)
            ' Showing the form for this chain opens the license dialog once, so shown is 1 here.
            gm.Show()
            Assert.Equal(1, shown)
            Assert.True(title > 50, "見出しの字の点 " & title)
            Assert.Equal("", cut)
            '初期設定を閉じると、作り直したチェーン一覧の選択でライセンス画面が一度出る
            ans.Steps("ClsITX091") = Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "閉じる").PerformClick()
            TestRoot.Press(gm, "ctlToolBar", 3)
            ' Closing the initial setting rebuilds the chain list, and the dialog appears exactly
            ' once more, for a total of 2.
            Assert.Equal(2, shown)
        End Using
    End Sub

    <Fact>
    Public Sub ProcessStartCodes()
        Dim ctl As New IT2ProcessCtl.clsProcessCtl
        ' The marker for process number 9 is IT9.pid in a wk folder one level above the test
        ' binaries.
        Dim marker As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "wk", "IT9.pid"))
        Directory.CreateDirectory(Path.GetDirectoryName(marker))
        File.Delete(marker)
        ' With no marker the start code is 0, and quateRenEndProc must delete the marker it
        ' leaves.
        Assert.Equal(0, ctl.quateRenStartProc(9, False, False))
        ctl.quateRenEndProc(9)
        Assert.False(File.Exists(marker))
        ' The marker text is id,flag,start-time ticks. A marker naming this recorded id gives code
        ' 20.
        File.WriteAllText(marker, "99999999,0,0")
        Assert.Equal(20, ctl.quateRenStartProc(9, False, False))
        '書き始めの（または書けずに残った）空の印：起動側の前面化も起動確認も、印なしと同じ
        File.WriteAllText(marker, "")
        ctl.setProcessActive("IT9")
        Assert.Equal(0, ctl.quateRenStartProc(9, False, False))
        ' A real sleep process supplies an id and start time that match a live process. It is
        ' killed in Finally so it does not outlive the test.
        Using other As Process = Process.Start("sleep", "30")
            Try
                File.WriteAllText(marker, other.Id & ",0," & other.StartTime.Ticks)
                ' Against the live process, the code is 5 with flag 0 and 90 with flag 1 in the
                ' marker.
                Assert.Equal(5, ctl.quateRenStartProc(9, True, False))
                File.WriteAllText(marker, other.Id & ",1," & other.StartTime.Ticks)
                Assert.Equal(90, ctl.quateRenStartProc(9, True, False))
            Finally
                other.Kill()
            End Try
        End Using
        File.Delete(marker)
    End Sub

    <Fact>
    Public Sub BmsMenuOpensTheOrderShipMenuTheChainPicks()
        '初期設定で名前を付けて登録した取引先：25001 の受注・出荷業務メニューの見出しは「コード：名前」
        Dim z As ITZP.ClsITZ99Z = Launcher(root)
        z.p_strChainCD = V7
        Using d As New ITXP.ClsITX091(z)
            d.Show()
            Dim t() As TextBox = d.Controls.OfType(Of TextBox).ToArray
            ' Fills the vendor code and name in the first two text boxes and registers them
            ' through the 登録 button.
            t(0).Text = "V001" : t(1).Text = "山田商事"
            d.Controls.OfType(Of Button).First(Function(b) b.Text = "登録").PerformClick()
        End Using
        Dim ci As String = Path.Combine(root, "xml", V7, "CHAIN_INFO.xml")
        ' Switches this chain to mode 25001 by plain text replacement, so the file must hold
        ' exactly <CHAIN_MODE>0<.
        File.WriteAllText(ci, File.ReadAllText(ci).Replace("<CHAIN_MODE>0<", "<CHAIN_MODE>25001<"))
        Dim Info As New clsShareInfo(root, V7, "V001")
        Dim scr As New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, V7, "V001")
        scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmMenuV7.xml"))
        Using f As Form = IT2BmsMenu.BmsMenu.CreateScreen("ORDERSHIP", Info, scr)
            Assert.IsType(Of JaldaTo.FrmV7SubMenuSHI)(f)
            f.Show()
            ' The menu heading is the registered code and name joined by a full-width colon.
            Assert.Equal("V001：山田商事", f.Controls.Find("lblMsg", True)(0).Text)
        End Using
        ' With the vendor row removed, the MASTER menu still opens, as FrmMenuV7 with a
        ' FrmV7CoopSellerMaster control.
        z.p_ITZ09D.ExecuteSQL("DELETE FROM ITMTRI WHERE TRI_SYA_CD = @p0 AND TRI_TRI_CD = 'V001'", V7)
        Using f As Form = IT2BmsMenu.BmsMenu.CreateScreen("MASTER", Info, scr)
            Assert.IsType(Of IT2BmsMenu.FrmMenuV7)(f)
            Assert.True(f.Controls.ContainsKey("FrmV7CoopSellerMaster"))
        End Using
        ' A screen's form name is accepted directly, menu keys give their menus, and an unknown
        ' name gives Nothing.
        Assert.IsType(Of CyveVex.FrmV7PackAutoNumberingMaster)(IT2BmsMenu.BmsMenu.CreateScreen("FrmV7PackAutoNumberingMaster", Info, scr))
        Assert.IsType(Of MelvoDex.FrmV7SubMenu)(IT2BmsMenu.BmsMenu.CreateScreen("INVOICEPAYMENT", Info, scr))
        Assert.Null(IT2BmsMenu.BmsMenu.CreateScreen("NOSUCH", Info, scr))
    End Sub

    <Fact>
    Public Sub SellerMasterOpensInInputModeUntilTheVendorHasItsRow()
        Dim Info As New clsShareInfo(root, V7, "V009")
        Dim scr As New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, V7, "V009")
        ' Each call creates a new screen, so the mode reflects the SELLER_MASTER table at that
        ' moment: 2 with no row for V009, 0 once a row exists.
        Dim mode = Function() CInt(GetType(CyveVex.FrmV7SellerMaster).GetField("intInMode", FL).GetValue(IT2BmsMenu.BmsMenu.CreateScreen("FrmV7SellerMaster", Info, scr)))
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "' AND SM_USER_CD = 'V009'")
        Assert.Equal(2, mode())
        TestRoot.Sql(root, "INSERT INTO SELLER_MASTER (SM_CHAIN_CD, SM_USER_CD) VALUES ('" & V7 & "', 'V009')")
        Assert.Equal(0, mode())
        TestRoot.Sql(root, "DELETE FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "' AND SM_USER_CD = 'V009'")
    End Sub

    <Theory>
    <InlineData(0, "", "", "FrmV7SubMenuSHI")>
    <InlineData(1, "", "", "FrmV7SubMenuNPA")>
    <InlineData(2, "", "", "FrmV7SubMenuPAC")>
    <InlineData(0, "", "PELLELIO", "FrmV7SubMenuSHIPELLELIO")>
    <InlineData(0, "", "GENBARYOKU", "FrmV7SubMenuSHIGENBARYOKU")>
    <InlineData(0, "PICK", "", "FrmV7SubMenuSHO")>
    <InlineData(2, "PICK", "", "FrmV7SubMenuSHP")>
    <InlineData(2, "PICK", "PELLELIO", "FrmV7SubMenuSHPPELLELIO")>
    <InlineData(0, "PICK", "GENBARYOKU", "FrmV7SubMenuSHPGENBARYOKU")>
    <InlineData(1, "BOTH", "", "FrmV7SubMenuSHIandSHP")>
    Public Sub OrderShipMenuBySettings(ByVal shipType As Integer, ByVal kind As String, ByVal link As String, ByVal menu As String)
        ' Worked cases: ship type 0, 1 or 2 chooses SHI, NPA or PAC. PICK with type 0 gives SHO
        ' and with type 2 gives SHP, but PICK with type 0 and GENBARYOKU gives SHPGENBARYOKU. BOTH
        ' with type 1 gives SHIandSHP, and a link name is appended as a suffix.
        Assert.Equal(menu, IT2BmsMenu.BmsMenu.PickOrderShipMenu(shipType, kind, link))
    End Sub

    <Fact>
    Public Sub BmsChainWithoutVendorHasNoUser()
        Dim db As New ITZP.ClsITZ09D(Path.Combine(root, "conf"))
        db.ExecuteSQL("DELETE FROM ITMTRI WHERE TRI_SYA_CD = @p0", V7)
        Assert.Equal(String.Empty, IT2BmsMenu.BmsMenu.FirstVendor(db, V7))
        db.ExecuteSQL("INSERT INTO ITMTRI (TRI_SYA_CD, TRI_TRI_CD, TRI_TRI_NM, TRI_DEL_F) VALUES (@p0, 'V002', 'B', 0), (@p0, 'V001', 'A', 1), (@p0, 'V003', 'C', 0)", V7)
        ' The deleted V001 is skipped, and V002 is chosen over V003; V002 comes first both by code
        ' and by insertion order.
        Assert.Equal("V002", IT2BmsMenu.BmsMenu.FirstVendor(db, V7))
        db.ExecuteSQL("DELETE FROM ITMTRI WHERE TRI_SYA_CD = @p0", V7)
    End Sub

    <Fact>
    Public Sub BmsLicenceDialogRefusesKeys()
        Using f As New PriroTia.frmBmsLicenseInput
            f.Show()
            Dim btn As Button = CType(f.Controls.Find("btnInPut", True)(0), Button)
            ' An empty key and then a malformed key must each give their message, in that order.
            ' The form stays open and no BMS license is recorded.
            btn.PerformClick()
            f.Controls.Find("txtLicenseKey", True)(0).Text = "ABCD-EFGH-1234"
            btn.PerformClick()
            Assert.Equal({"ライセンスキーが入力されていません", "入力されたライセンスキーが正しくありません"}, ans.Said.ToArray)
            Assert.True(f.Visible)
            Assert.False((New PriroTia.clsLicenseCheck).checkBmsLicense)
        End Using
    End Sub

End Class
