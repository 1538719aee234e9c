Imports System.IO
Imports System.Reflection
Imports CyveVex
Imports IT2ShareInfo
Imports Xunit

''' <summary>
''' マスタメンテ（006_CyveVex）。画面はメニュー（V6 は ClsITX000、V7 は BMS メニュー）が作るとおりに作り、一覧から開く画面は一覧と同じ引数で作る。
''' ツールバーのボタンを押して保存し、表と汎用XMLを読み返す。MsgBox は TestRoot の Answerer が答える。
''' </summary>
Public Class MasterTests
    Implements IDisposable

    ''' <summary>
    ''' The two chain codes keep rows written through the BMS (V7) screens apart from rows written
    ''' through the non-BMS (V6) screens. USR is the user code every share info carries, and the
    ''' assertions expect it in RM_USER_CD, IM_USER_CD, SM_USER_CD and AT_USER_CD or AT_CLAIM_CD.
    ''' </summary>
    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "MSTTEST"
    ''' <summary>
    ''' Every SQL call, XML path and share info below is built from this root, which
    ''' TestRoot.Lay("master") gives each instance.
    ''' </summary>
    Private ReadOnly root As String = TestRoot.Lay("master")
    Private ReadOnly answer As New Answerer
    ''' <summary>
    ''' Open adds every screen it shows to this list, so Dispose releases forms a test replaced by
    ''' reassigning f.
    ''' </summary>
    Private ReadOnly forms As New List(Of Form)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It empties both
    ''' chains' rows from the five tables the tests write, so assertions that read a whole chain see
    ''' only the current test's saves.
    ''' </summary>
    Public Sub New()
        For Each t As String In {"RECEIVER_MASTER WHERE RM", "ITEM_MASTER WHERE IM", "SELLER_MASTER WHERE SM", "AUTO_TRADENUMBER WHERE AT", "PACKING_AUTONUM_MASTER WHERE PAM"}
            ' Each list entry ends with its column prefix, and "_CHAIN_CD" completes the column
            ' name. For example, "RECEIVER_MASTER WHERE RM" becomes DELETE FROM RECEIVER_MASTER
            ' WHERE RM_CHAIN_CD IN ('4540000000002', '4540000000001').
            TestRoot.Sql(root, "DELETE FROM " & t & "_CHAIN_CD IN ('" & V7 & "', '" & V6 & "')")
        Next
    End Sub

    ''' <summary>
    ''' Runs after each test: every form opened through Open is disposed, and then the answerer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In forms
            f.Dispose()
        Next
        answer.Dispose()
    End Sub

    Private Function Open(ByVal f As Form) As Form
        ' The form is registered before Show, so it is still disposed if Show throws.
        forms.Add(f)
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Each call builds a fresh clsShareInfo for root and USR. The chain defaults to V7, and the V6
    ''' screens pass V6.
    ''' </summary>
    Private Function Info(Optional ByVal chain As String = V7) As clsShareInfo
        Return New clsShareInfo(root, chain, USR)
    End Function

    ''' BMS メニュー（マスタメンテナンス）の項目の画面
    Private Function Menu(ByVal key As String) As Form
        ' Info is called here with no argument, so every menu screen is built for the V7 chain.
        Return Open(IT2BmsMenu.BmsMenu.CreateScreen(key, Info, Nothing))
    End Function

    ''' 非BMSチェーンのメインメニューの機能（TARGET）の画面
    Private Function MenuV6(ByVal target As String) As Form
        ' The V6 screens are created through ClsITX000 with a share info for the V6 chain.
        Return Open(New ITXP.ClsITX000(Nothing).CreateScreen(target, Info(V6)))
    End Function

    Private Function C(ByVal f As Form, ByVal name As String) As Control
        ' The True argument searches nested containers too. Taking element 0 of an empty result
        ' throws, so a missing or renamed control fails at the lookup.
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' pairs alternates control name and text, so an odd count throws on pairs(i + 1). Enabled and
    ''' Visible are asserted before writing Text, so a screen that hides or locks a field fails
    ''' instead of silently taking the value.
    ''' </summary>
    Private Sub Type(ByVal f As Form, ByVal ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Assert.True(C(f, pairs(i)).Enabled AndAlso C(f, pairs(i)).Visible, pairs(i) & " は入力できない")
            C(f, pairs(i)).Text = pairs(i + 1)
        Next
    End Sub

    ''' ツールバー ctlToolBar のボタン (tbbNew, tbbCommit ...) を押す
    Private Sub Press(ByVal f As Form, ByVal button As String)
        TestRoot.Press(f, "ctlToolBar", button)
    End Sub

    Private Function Scalar(ByVal sql As String) As String
        ' Flattens a query result: fields are joined by "," and rows by "|". Concatenating with ""
        ' turns DBNull into an empty field, as in "200001,4920000000001," below. A query with no
        ' rows gives "".
        Return String.Join("|", TestRoot.Sql(root, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) v & ""))))
    End Function

    Private Function Gn(ByVal chain As String, ByVal file As String) As String
        ' Reads the raw text of a chain's general XML file under root\xml\<chain>.
        Return IO.File.ReadAllText(Path.Combine(root, "xml", chain, file))
    End Function

    Private Sub Tick(ByVal f As Form, ByVal ParamArray rows() As Integer)
        Dim g As GrapeCity.Win.MultiRow.GcMultiRow = CType(C(f, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow)
        For Each r As Integer In rows
            ' Row numbers are zero-based list positions. Setting EditingCellFormattedValue marks
            ' the row's Chk_Cell1 check box as ticked before the toolbar delete.
            CType(g.Rows(r).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = True
        Next
    End Sub

    Private Function Rows(ByVal f As Form) As Integer
        Return CType(C(f, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow).RowCount
    End Function

    ''' 一覧の 全プレビュー を押し、開いたプレビューの行数を返す（プレビューは閉じる）
    Private Function Preview(ByVal f As Form) As Integer
        ' n starts at -1, so if the PreviewForm step never runs, the returned -1 fails any count
        ' assertion.
        Dim n As Integer = -1
        answer.Steps("PreviewForm") = Sub(p)
                                          ' Single throws unless the preview holds exactly one
                                          ' DataGridView. The preview is closed after its rows are
                                          ' counted.
                                          n = p.Controls.OfType(Of DataGridView).Single.RowCount
                                          p.Close()
                                      End Sub
        ' n holds the preview's count only after this press returns, because the step registered
        ' above sets it.
        TestRoot.Press(f, "ctl_ToolBar_Print", 1)
        Return n
    End Function

    ''' 納品先マスタ（一覧の 新規/変更 で開く画面）で店舗を登録する
    Private Sub NewStore(ByVal cd As String, ByVal gln As String, ByVal name As String)
        ' A new screen is opened for each store. The keys must be typed before tbbNew. Type index
        ' 1 is what later reads back as RM_DELV_TYPE 1 and "1:センター".
        Dim f As Form = Open(New FrmV7StoreMaster(Info))
        Type(f, "cmbStoreCd", cd, "cmbGLNCd", gln)
        Press(f, "tbbNew")
        CType(C(f, "cmbTypeCd"), ComboBox).SelectedIndex = 1
        Type(f, "txtStoreNM", name)
        Press(f, "tbbCommit")
    End Sub

    ''' <summary>
    ''' Covers one store screen and one store list: two saves, a lookup and rename, two refusals,
    ''' then a delete and preview from the list.
    ''' </summary>
    <Fact>
    Public Sub StoreMasterAndListKeepChangeDeleteAndPreviewStores()
        NewStore("1001", "4500000000011", "東センター") : NewStore("1002", "4500000000028", "西センター")
        ' Rows come back ordered by store code, and the type is stored as 1 for both stores.
        Assert.Equal("1001,4500000000011,1,東センター|1002,4500000000028,1,西センター", Scalar("SELECT RM_DELV_CD, RM_DELV_GLN, RM_DELV_TYPE, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "' ORDER BY 1"))
        Dim f As Form = Open(New FrmV7StoreMaster(Info))
        Type(f, "cmbStoreCd", "1001", "cmbGLNCd", "4500000000011")
        Press(f, "tbbUpdate")
        Assert.Equal("東センター 1:センター", C(f, "txtStoreNM").Text & " " & C(f, "cmbTypeCd").Text)
        Type(f, "txtStoreNM", "東DC")
        Press(f, "tbbCommit")
        Assert.Equal("東DC", Scalar("SELECT RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_DELV_CD = '1001'"))
        '登録済みのコードと、名称のない登録は断る
        Type(f, "cmbStoreCd", "1002", "cmbGLNCd", "4500000000035")
        ' The GLN typed here differs from the one saved for 1002, yet the new entry is refused, so
        ' the duplicate check is on the store code.
        Press(f, "tbbNew")
        Assert.Equal("店舗／センターコード[1002]は既に登録済みです", answer.Said.Last)
        ' The same screen is reused, and only the code changes, so GLN ...035 is still in its box.
        Type(f, "cmbStoreCd", "1003")
        Press(f, "tbbNew")
        CType(C(f, "cmbTypeCd"), ComboBox).SelectedIndex = 0
        Press(f, "tbbCommit")
        Assert.Equal("店舗／センター名（漢字）は必須入力です", answer.Said.Last)
        ' f now points to the list. The store screen stays in forms until Dispose.
        f = Menu("FrmV7StoreMasterList")
        Assert.Equal(2, Rows(f))
        ' Row 0 is store 1001, which was renamed above. Deleting it leaves only 1002, so the query
        ' returns one value with no "|".
        Tick(f, 0)
        TestRoot.Press(f, "ctl_ToolBar_InsDel", 1)
        Assert.Equal("1002", Scalar("SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
        Assert.Equal(1, Rows(f))
        Assert.Equal(1, Preview(f))
    End Sub

    ''' <summary>
    ''' A store code containing a letter is saved as typed.
    ''' </summary>
    <Fact>
    Public Sub StoreMasterSavesAStoreCodeWithLetters()
        NewStore("A101", "4500000000011", "東センター")
        Assert.Equal("A101,東センター", Scalar("SELECT RM_DELV_CD, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    ''' <summary>
    ''' Covers the item screen and item list: two items, one of each measure kind, a lookup of each,
    ''' a duplicate refusal, and a delete from the list.
    ''' </summary>
    <Fact>
    Public Sub ItemMasterSavesAnItemForAllBuyersAndItsListDeletes()
        Dim f As Form = Open(New FrmV7ItemMaster(Info))
        Dim measure As ComboBox = CType(C(f, "cmbMeasureCd"), ComboBox)
        Assert.Equal(CType(C(f, "cmbWeightCd"), ComboBox).ItemHeight, measure.ItemHeight)   '不定貫区分の一覧の行は、ほかのコンボと同じく文字の高さ
        'りんごは新規の既定の定貫のまま、みかんは不定貫にして単価登録単位と商品重量を入れる
        For Each it As String() In {New String() {"1001", "4901234567894", "りんご", ""}, New String() {"1002", "4901234567900", "みかん", "01:不定貫"}}
            Type(f, "cmbOrd_Itmcd", it(0), "cmbGtin", it(1))
            Press(f, "tbbNew")
            ' Both passes assert "00:定貫" right after tbbNew, so a new entry starts as 定貫 even
            ' after the previous item was saved as 不定貫.
            Assert.Equal("00:定貫", measure.Text)
            Type(f, "txtItemNM", it(2), "txtOrgnlPrice", "120")
            CType(C(f, "cmbItem_Cdtype"), ComboBox).SelectedIndex = 0 : CType(C(f, "cmbUnitCD"), ComboBox).SelectedIndex = 0
            If it(3) <> "" Then
                measure.SelectedItem = it(3)
                Type(f, "txtItemWeight", "2.5")
                CType(C(f, "cmbWeightCd"), ComboBox).SelectedItem = "02:重量"
            End If
            Press(f, "tbbCommit")
        Next
        ' The price 120 comes back as 120.00 and the weight 2.5 as 2.500. りんご keeps weight code 01
        ' with an empty weight.
        Assert.Equal("0,0,1001,4901234567894,りんご,120.00,00,01,|0,0,1002,4901234567900,みかん,120.00,01,02,2.500", Scalar("SELECT IM_DATA_CD, IM_ORD_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_NAME, IM_ORIGNL_PRICE, IM_VAR_MEASURE, IM_WEIGHT_CD, IM_ITEM_WEIGHT FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "' ORDER BY 3"))
        Type(f, "cmbOrd_Itmcd", "1002", "cmbGtin", "4901234567900")
        Press(f, "tbbUpdate")
        ' Val reads the weight box as the number 2.5, so the assertion does not depend on how the
        ' box formats decimals.
        Assert.Equal("01:不定貫 2.5", measure.Text & " " & Val(C(f, "txtItemWeight").Text))
        Assert.True(C(f, "txtItemWeight").Enabled)
        Press(f, "tbbHome")
        Type(f, "cmbOrd_Itmcd", "1001", "cmbGtin", "4901234567894")
        Press(f, "tbbUpdate")
        Assert.Equal("りんご", C(f, "txtItemNM").Text)
        Press(f, "tbbHome")
        ' The item code 1001 with a GTIN not used before is still refused, so the duplicate check
        ' is on the orderer item code.
        Type(f, "cmbOrd_Itmcd", "1001", "cmbGtin", "4901234567999")
        Press(f, "tbbNew")
        ' Single requires that exactly one message was shown during the whole test. Only the last
        ' line after splitting on line feeds is compared.
        Assert.Equal("発注者商品コード[1001]は既に登録済みです", answer.Said.Single.Split(ControlChars.Lf).Last)
        f = Menu("FrmV7ItemMasterList")
        ' Row 1 of the list is item 1002, so deleting it leaves 1001.
        Tick(f, 1)
        TestRoot.Press(f, "ctl_ToolBar_InsDel", 1)
        Assert.Equal("1001", Scalar("SELECT IM_ITEM_CD FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    ''' <summary>
    ''' An item code containing a letter is saved as typed.
    ''' </summary>
    <Fact>
    Public Sub ItemMasterSavesAnItemCodeWithLetters()
        Dim f As Form = Open(New FrmV7ItemMaster(Info))
        Type(f, "cmbOrd_Itmcd", "A1001", "cmbGtin", "4901234567894")
        Press(f, "tbbNew")
        Type(f, "txtItemNM", "りんご", "txtOrgnlPrice", "120")
        CType(C(f, "cmbItem_Cdtype"), ComboBox).SelectedIndex = 0 : CType(C(f, "cmbUnitCD"), ComboBox).SelectedIndex = 0
        Press(f, "tbbCommit")
        Assert.Equal("A1001,りんご", Scalar("SELECT IM_ITEM_CD, IM_ITEM_NAME FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    ''' 複数取引先コード設定の表の、行 row の列 col (Column2 ...) のセル
    Private Function Cell(ByVal d As Form, ByVal row As Integer, ByVal col As String) As GrapeCity.Win.MultiRow.Cell
        ' Cells are found by DataField rather than by name. First throws when no cell in the row
        ' is bound to col.
        Return CType(C(d, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow).Rows(row).Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(x) x.DataField = col)
    End Function

    ''' <summary>
    ''' Covers the seller screen's sub-dialog for extra seller codes: adding a second code,
    ''' reopening, cancelling and re-saving, and changing fields without opening the dialog.
    ''' </summary>
    <Fact>
    Public Sub SellerMasterSavesTheCompanyAndItsSellerCodes()
        Dim f As Form = Menu("FrmV7SellerMaster")
        Type(f, "cmbSellerCd", "100001", "cmbGLNCd", "4912345000001")
        Press(f, "tbbNew")
        Type(f, "txtSellerNM", "卸A", "txtSellerKANA", "ｵﾛｼA")
        '複数取引先コード設定で2つ目の取引先を足す
        answer.Steps("FrmV7TwoOrMoreSellerMaster") = Sub(d)
                                                         ' The step runs on the dialog that btnSellerSet
                                                         ' opens. It fills row 1 with a second seller, and
                                                         ' row 0 is left as the dialog fills it.
                                                         Cell(d, 1, "Column2").Value = "100002" : Cell(d, 1, "Column3").Value = "4912345000002" : Cell(d, 1, "Column4").Value = "卸B"
                                                         CType(C(d, "btnSetting"), Button).PerformClick()
                                                     End Sub
        CType(C(f, "btnSellerSet"), Button).PerformClick()
        Press(f, "tbbCommit")
        ' Both rows carry the company's user code, claim code, GLN and name, and differ only in
        ' SM_SELLER_CD.
        Assert.Equal("100001,100001,4912345000001,卸A,100001|100001,100001,4912345000001,卸A,100002", Scalar("SELECT SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_GLN, SM_CLAIM_NAME, SM_SELLER_CD FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "' ORDER BY SM_SELLER_CD"))
        '開き直し、取引先が2つある請求取引先のコードをコンボで選ぶと GLN が、GLN を選ぶとコードが入り、変更が保存される
        f = Menu("FrmV7SellerMaster")
        ' Choosing the code fills the GLN box, and choosing the GLN fills the code box, for a
        ' claim code that has two sellers saved.
        CType(C(f, "cmbSellerCd"), ComboBox).SelectedItem = "100001"
        Assert.Equal("4912345000001", C(f, "cmbGLNCd").Text)
        CType(C(f, "cmbGLNCd"), ComboBox).SelectedItem = "4912345000001"
        Assert.Equal("100001", C(f, "cmbSellerCd").Text)
        Press(f, "tbbUpdate")
        Assert.Equal("卸A", C(f, "txtSellerNM").Text)
        '取消してから開き直しても、保存した取引先に空白行は1行だけ付き、設定で保存できる
        answer.Steps("FrmV7TwoOrMoreSellerMaster") = Sub(d) CType(C(d, "btnCancel"), Button).PerformClick()
        ' The dialog is opened once and cancelled, so the next opening shows whether cancelling
        ' left extra rows behind.
        CType(C(f, "btnSellerSet"), Button).PerformClick()
        ' said records the message count before the second opening. The step closes the dialog
        ' itself only if btnSetting produced a new message, so a refused setting does not leave
        ' the dialog open.
        Dim codes As String = Nothing, said As Integer = answer.Said.Count
        answer.Steps("FrmV7TwoOrMoreSellerMaster") = Sub(d)
                                                         Dim g As GrapeCity.Win.MultiRow.GcMultiRow = CType(C(d, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow)
                                                         ' Each row's Column2 value is read, with Nothing
                                                         ' becoming "". The expected "100001|100002|" means
                                                         ' the two saved codes plus exactly one empty row.
                                                         codes = String.Join("|", g.Rows.Cast(Of GrapeCity.Win.MultiRow.Row).Select(Function(r) r.Cells.Cast(Of GrapeCity.Win.MultiRow.Cell).First(Function(x) x.DataField = "Column2").Value & ""))
                                                         Cell(d, 1, "Column4").Value = "卸B2"
                                                         CType(C(d, "btnSetting"), Button).PerformClick()
                                                         If answer.Said.Count > said Then d.Close() '設定が断られたら閉じる
                                                     End Sub
        CType(C(f, "btnSellerSet"), Button).PerformClick()
        Assert.Equal("100001|100002|", codes)
        Type(f, "txtSellerNM", "卸A2")
        Press(f, "tbbCommit")
        ' The company name 卸A2 is written to both rows, while each row keeps its own seller name,
        ' 卸A and 卸B2.
        Assert.Equal("卸A2,卸A,100001|卸A2,卸B2,100002", Scalar("SELECT SM_CLAIM_NAME, SM_SELLER_NAME, SM_SELLER_CD FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "' ORDER BY SM_SELLER_CD"))
        '複数取引先コード設定を開かずにカナだけ変更しても、取引先それぞれの名前は変わらない
        f = Menu("FrmV7SellerMaster")
        CType(C(f, "cmbSellerCd"), ComboBox).SelectedItem = "100001"
        Press(f, "tbbUpdate")
        Type(f, "txtSellerKANA", "ｵﾛｼA2")
        Press(f, "tbbCommit")
        ' The kana change reaches both rows without disturbing either seller name.
        Assert.Equal("ｵﾛｼA2,卸A,100001|ｵﾛｼA2,卸B2,100002", Scalar("SELECT SM_CLAIM_KANA, SM_SELLER_NAME, SM_SELLER_CD FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "' ORDER BY SM_SELLER_CD"))
    End Sub

    ' 新規の保存が桁を求める欄 (17001 の宛先コード = 住所欄、18001 の共通取引先コード・ステーションアドレス、25001 の住所欄) は見えて入力でき、
    ' 桁が違えば断られ、合えば電話番号とともに保存される。住所・電話番号・2つの欄とその見出しは他の部品に重ならない
    <Theory>
    <InlineData(17001, "100001", "txtJusho", "SM_CLAIM_ADDRESS", "1234567", "12345678", "宛先コードは8桁の数字を入力してください")>
    <InlineData(18001, "100001", "txtOP1", "SM_OP1", "12345", "123456", "共通取引先コードは6桁の数字を入力してください")>
    <InlineData(25001, "1000001", "txtJusho", "SM_CLAIM_ADDRESS", "12345", "123456", "住所は6桁の数字を入力してください")>
    Public Sub SellerMasterNewTakesTheBoxItsChainModeRequires(ByVal mode As Integer, ByVal cd As String, ByVal box As String, ByVal col As String, ByVal wrong As String, ByVal right As String, ByVal said As String)
        ' The chain mode is set before Menu, so the seller screen is created under that mode.
        UserSetting(root, USR, V7, "<CHAIN_MODE>" & mode & "</CHAIN_MODE>")
        Dim f As Form = Menu("FrmV7SellerMaster")
        Type(f, "cmbSellerCd", cd, "cmbGLNCd", "4912345000001")
        Press(f, "tbbNew")
        ' The mode's box is typed last with a value of the wrong length. For mode 18001 that is
        ' "12345", five digits against the six required. For mode 25001 the seller code is seven
        ' digits.
        Type(f, "txtSellerNM", "卸A", "txtSellerKANA", "ｵﾛｼA", "txtTel", "022-333-4444", "txtOP2", "01", box, wrong)
        Press(f, "tbbCommit")
        ' The refusal is the last message, and the box still holds the wrong value until the next
        ' line.
        Assert.Equal(said, answer.Said.Last)
        Type(f, box, right)
        Press(f, "tbbCommit")
        ' One row is expected for the chain, for example "123456,022-333-4444" for mode 18001.
        Assert.Equal(right & ",022-333-4444", Scalar("SELECT " & col & ", SM_CLAIM_TEL FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "'"))
        Dim all As Control() = C(f, "ctlDataPanel").Controls.Cast(Of Control).ToArray
        ' Pairs each of the eight named labels and boxes with every other control on ctlDataPanel.
        ' A pair is reported when their bounds intersect or when the named control is not wholly
        ' inside the panel's client area. An empty result means no overlaps and nothing outside.
        Assert.Empty(From a In all Where {"lblJusho", "txtJusho", "lblTel", "txtTel", "lblOP1", "txtOP1", "lblOP2", "txtOP2"}.Contains(a.Name) From b In all
                     Where b IsNot a AndAlso (a.Bounds.IntersectsWith(b.Bounds) OrElse Not C(f, "ctlDataPanel").ClientRectangle.Contains(a.Bounds)) Select a.Name & "/" & b.Name)
    End Sub

    ''' <summary>
    ''' The payer and buyer screens are checked through the general XML and a fresh lookup rather
    ''' than a table.
    ''' </summary>
    <Fact>
    Public Sub PayerAndBuyerMastersKeepTheirEntriesInTheGeneralXml()
        Dim f As Form = Menu("FrmV7PayerMaster")
        Type(f, "cmbPayerCd", "2001", "cmbPayerGLN", "4922222000001")
        Press(f, "tbbNew")
        ' The claim days are typed as 99 then 20, and the saved CLAIM_DAY is expected to read
        ' "20,99".
        Type(f, "txtPayerName", "支払本部", "txtClaimDay1", "99", "txtClaimDay2", "20")
        Press(f, "tbbCommit")
        Dim x As New IT2CommonLib.clsGeneralXml(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"))
        ' initReadXml runs before getValue. Values are keyed by item name, payer code and GLN.
        x.initReadXml()
        Assert.Equal("支払本部 20,99", x.getValue("PAYER_NAME", "2001", "4922222000001") & " " & x.getValue("CLAIM_DAY", "2001", "4922222000001"))
        f = Menu("FrmV7BuyerMaster")
        Type(f, "cmbBuyerCd", "3001", "cmbBuyerGLN", "4933333000001")
        Press(f, "tbbNew")
        Type(f, "txtBuyerName", "発注本部", "txtBuyerKANA", "ﾊｯﾁｭｳ")
        Press(f, "tbbCommit")
        ' The buyer screen is opened again, so the name is read back from what was saved, not from
        ' the screen that saved it.
        f = Menu("FrmV7BuyerMaster")
        Type(f, "cmbBuyerCd", "3001", "cmbBuyerGLN", "4933333000001")
        Press(f, "tbbUpdate")
        Assert.Equal("発注本部", C(f, "txtBuyerName").Text)
    End Sub

    <Fact>
    Public Sub AutoNumberIsSavedAndDrawsTheNextNumberWrappingAtTheMaximum()
        Dim f As Form = Menu("FrmV7AutoNumberingMaster")
        Type(f, "txtMin", "1", "txtMax", "9999", "txtNextNum", "5", "txtFormat", "0000")
        Press(f, "tbbCommit")
        Assert.Equal("5,1,9999,0000", Scalar("SELECT AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM, AT_FORMAT FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V7 & "' AND AT_USER_CD = '" & USR & "'"))
        ' The saved next number 5 is formatted with "0000" and becomes "0005".
        Assert.Equal("0005", New FrmV7AutoNumberingMaster(Info).GetNextTradeNumber())
        TestRoot.Sql(root, "UPDATE AUTO_TRADENUMBER SET AT_NXT_TRADENUM = 10000 WHERE AT_USER_CD = '" & USR & "'")
        ' With the next number set to 10000, past the maximum 9999, the draw is the minimum 1
        ' formatted as "0001".
        Assert.Equal("0001", New FrmV7AutoNumberingMaster(Info).GetNextTradeNumber())
    End Sub

    <Fact>
    Public Sub PackNumberIsSavedThenDrawnCommittedAndWrapped()
        Dim f As Form = Menu("FrmV7PackAutoNumberingMaster")
        Type(f, "txtMin", "1", "txtMax", "12", "txtNextNum", "11", "txtFormat", "00000")
        Press(f, "tbbCommit")
        ' Single means the save confirmation is the only message shown.
        Assert.Equal("保存しました", answer.Said.Single)
        Dim n As New FrmV7PackAutoNumberingMaster(Info)
        ' The setting must be loaded, and return True, before drawing numbers on this instance.
        Assert.True(n.GetAutoNumSetting())
        ' The three draws are made on one instance, in order: 11, then 12 at the maximum, then
        ' past 12 the number wraps to the minimum 1, giving "00011 00012 00001".
        Assert.Equal("00011 00012 00001", String.Join(" ", n.GetNextTradeNumber(), n.GetNextTradeNumber(), n.GetNextTradeNumber()))
        n.CommitAutoNumber()
        ' After drawing 1, the next number is 2, and the commit stores it.
        Assert.Equal("2", Scalar("SELECT PAM_NXT_TRADENUM FROM PACKING_AUTONUM_MASTER WHERE PAM_USER_CD = '" & USR & "'"))
    End Sub

    <Fact>
    Public Sub CoopItemMasterSavesAndItsListPreviewsAndDeletes()
        Dim f As Form = Open(New FrmV7CoopItemMaster(Info))
        For Each cd As String In {"800001", "800002"}
            Type(f, "cmbKeyCode", cd)
            Press(f, "tbbNew")
            ' Substring(2) of "800001" is "0001", giving the 14-digit GTIN "04901234560001". The
            ' kana text goes to IM_ITEM_KANA.
            Type(f, "txtItemInfo1", "0490123456" & cd.Substring(2), "txtItemInfo4", "ﾘﾝｺﾞ" & cd)
            Press(f, "tbbCommit")
        Next
        Assert.Equal("0,800001,04901234560001,ﾘﾝｺﾞ800001|0,800002,04901234560002,ﾘﾝｺﾞ800002", Scalar("SELECT IM_DATA_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_KANA FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "' ORDER BY 2"))
        f = Menu("FrmV7CoopItemMasterList")
        ' Both items are previewed before row 0, item 800001, is deleted.
        Assert.Equal(2, Preview(f))
        Tick(f, 0)
        TestRoot.Press(f, "ctl_ToolBar_InsDel", 1)
        Assert.Equal("800002", Scalar("SELECT IM_ITEM_CD FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub CoopStoreListShowsPreviewsAndDeletesStores()
        ' The stores saved through the V7 store screen also appear in this list, two rows before
        ' the delete.
        NewStore("1001", "4500000000011", "東店") : NewStore("1002", "4500000000028", "西店")
        Dim f As Form = Menu("FrmV7CoopStoreMasterList")
        Assert.Equal(2, Rows(f))
        Assert.Equal(2, Preview(f))
        Tick(f, 0)
        TestRoot.Press(f, "ctl_ToolBar_InsDel", 1)
        Assert.Equal("1002", Scalar("SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub CoopSellerMasterSavesTheUsingCompany()
        Dim f As Form = Menu("FrmV7CoopSellerMaster")
        Type(f, "cmbUserCode", "4500000003001")
        Press(f, "tbbNew")
        Type(f, "txtSellerCode", "700001", "txtAccountCode", "800001", "txtClaimCode", "900001", "txtUserName", "生協取引先")
        Press(f, "tbbCommit")
        ' The seller code, account code and claim code boxes are expected in SM_SELLER_CD, SM_OP1
        ' and SM_OP2.
        Assert.Equal("4500000003001,700001,800001,900001,生協取引先", Scalar("SELECT SM_USER_CD, SM_SELLER_CD, SM_OP1, SM_OP2, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    ''' <summary>
    ''' Each of these screens saves a code and a name into its own general XML file, and only the
    ''' name box differs between them.
    ''' </summary>
    <Theory>
    <InlineData("FrmV7CoopOrderCoopMaster", "txtKeyName", "GN_OrderCoopManage.xml")>
    <InlineData("FrmV7CoopOrderOfficeMaster", "txtKeyName", "GN_OrderOfficeManage.xml")>
    <InlineData("FrmV7CoopPostBranchMaster", "txtKeyName", "GN_PostBranchManage.xml")>
    <InlineData("FrmV7CoopTransportShopMaster", "txtContents", "GN_TransportShopManage.xml")>
    Public Sub CoopCodeMastersSaveCodeAndName(ByVal form As String, ByVal text As String, ByVal file As String)
        Dim f As Form = Menu(form)
        Type(f, "cmbKeyCode", "01")
        Press(f, "tbbNew")
        Type(f, text, "名称01")
        Press(f, "tbbCommit")
        Assert.Contains("<VALUE>名称01</VALUE>", Gn(V7, file))
        ' No message at all may have been shown during the save.
        Assert.Empty(answer.Said)
    End Sub

    <Fact>
    Public Sub V6StoreAndItemMastersSaveForTheVendor()
        ' On the V6 store screen only the store code is a key. The GLN is typed after tbbNew and
        ' is not checked in the table.
        Dim f As Form = MenuV6("FrmStoreMaster")
        Type(f, "cmbStoreCd", "2001")
        Press(f, "tbbNew")
        Type(f, "txtStoreGLN", "4500000000042", "txtStoreNM", "北店")
        Press(f, "tbbCommit")
        ' The V6 save writes USR as RM_USER_CD and type 0.
        Assert.Equal(USR & ",2001,0,北店", Scalar("SELECT RM_USER_CD, RM_DELV_CD, RM_DELV_TYPE, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V6 & "'"))
        f = MenuV6("FrmItemMaster")
        ' On the V6 item screen the GTIN is the key, and the item code is typed after tbbNew.
        Type(f, "cmbGtin", "4901234567894")
        Press(f, "tbbNew")
        Type(f, "txtOrd_Itmcd", "1001", "txtItemNM", "みかん")
        CType(C(f, "cmbItemKind"), ComboBox).SelectedIndex = 0
        Press(f, "tbbCommit")
        Assert.Equal(USR & ",1001,みかん", Scalar("SELECT IM_USER_CD, IM_ITEM_CD, IM_ITEM_NAME FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V6 & "'"))
        Type(f, "cmbGtin", "4901234567894")
        Press(f, "tbbUpdate")
        Assert.Equal("みかん", C(f, "txtItemNM").Text)
    End Sub

    Private Function Sellers() As String
        ' Rows are ordered by claim code and then seller code, which gives the tests below a fixed
        ' order.
        Return Scalar("SELECT SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_NAME, SM_SELLER_CD FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V6 & "' ORDER BY 2, 4")
    End Function

    ''' <summary>
    ''' Covers the V6 seller screen's partner list: add four rows, delete two, rename one, save a
    ''' second claim code, then change one claim and delete the other.
    ''' </summary>
    <Fact>
    Public Sub V6SellerMasterCreatesChangesAndDeletesClaimCodesWithTheirPartners()
        Dim f As Form = MenuV6("FrmSellerMaster")
        Type(f, "cmbClaimCd", "100001")
        Press(f, "tbbNew")
        Type(f, "txtClaimGln", "4910000000001", "txtClaimNAME", "卸A")
        CType(C(f, "chbMultiFlg"), CheckBox).Checked = True
        For Each cd As String In {"200001", "200002", "200008", "200009"}
            ' Substring(1) of "200001" is "00001", giving the 13-digit GLN "4920000000001".
            Type(f, "txtTrdCd", cd, "txtTrdGln", "49200000" & cd.Substring(1))
            CType(C(f, "btnInsert"), Button).PerformClick()
        Next
        '一覧で4行目、3行目を押して 削除 し、2行目を押して 変更データを選択 で名前を変える
        For Each r As Integer In {3, 2}
            ' Row 3 is deleted before row 2, so index 2 still points at the third partner added
            ' (200008) after the fourth is gone.
            ClickRow(f, "dgdTrdCd", r)
            CType(C(f, "btnDelete"), Button).PerformClick()
        Next
        ' Row 1 is 200002. The first btnUpdate takes that row for editing, and the second writes
        ' the typed name back to it.
        ClickRow(f, "dgdTrdCd", 1)
        CType(C(f, "btnUpdate"), Button).PerformClick()
        Type(f, "txtTrdNAME", "卸A支店")
        CType(C(f, "btnUpdate"), Button).PerformClick()
        Press(f, "tbbCommit")
        ' 200001 was never given a name, so its name field comes back empty.
        Assert.Equal("200001,4920000000001,|200002,4920000000002,卸A支店", Scalar("SELECT SM_SELLER_CD, SM_SELLER_GLN, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V6 & "' ORDER BY 1"))
        Type(f, "cmbClaimCd", "100002")
        Press(f, "tbbNew")
        Type(f, "txtClaimGln", "4910000000002", "txtClaimNAME", "卸B", "txtTrdCd", "200003", "txtTrdGln", "4920000000003")
        '次の請求取引先でも一覧に足した行を押せる
        CType(C(f, "chbMultiFlg"), CheckBox).Checked = True
        CType(C(f, "btnInsert"), Button).PerformClick()
        ' Clicking row 0 of the second claim's list must not stop the save.
        ClickRow(f, "dgdTrdCd", 0)
        Press(f, "tbbCommit")
        Assert.Equal(USR & ",100001,卸A,200001|" & USR & ",100001,卸A,200002|" & USR & ",100002,卸B,200003", Sellers())
        '開き直すと (先頭の空に続いて) 両方の請求取引先コードがあり、変更は取引先の行ごと書き直す
        f = MenuV6("FrmSellerMaster")
        Assert.Equal(3, CType(C(f, "cmbClaimCd"), ComboBox).Items.Count)
        Type(f, "cmbClaimCd", "100001")
        Press(f, "tbbUpdate")
        ' The DataGrid's source is a DataSet, and its first table holds the two partner rows saved
        ' for 100001.
        Assert.Equal(2, CType(CType(C(f, "dgdTrdCd"), DataGrid).DataSource, DataSet).Tables(0).Rows.Count)
        Type(f, "txtClaimNAME", "卸A2")
        Press(f, "tbbCommit")
        Type(f, "cmbClaimCd", "100002")
        ' Deleting the claim code reaches the table only after tbbCommit.
        Press(f, "tbbDelete")
        Press(f, "tbbCommit")
        Assert.Equal(USR & ",100001,卸A2,200001|" & USR & ",100001,卸A2,200002", Sellers())
    End Sub

    <Fact>
    Public Sub V6SellerMasterSavesItsOnlyPartnerRowAsChangedInTheList()
        Dim f As Form = MenuV6("FrmSellerMaster")
        Type(f, "cmbClaimCd", "100001")
        Press(f, "tbbNew")
        Type(f, "txtClaimGln", "4910000000001", "txtClaimNAME", "卸A", "txtTrdCd", "200001", "txtTrdGln", "4920000000001")
        CType(C(f, "chbMultiFlg"), CheckBox).Checked = True
        CType(C(f, "btnInsert"), Button).PerformClick()
        '一覧の1行だけを 変更データを選択 で名前を変えると、入力欄は空になり、保存されるのは一覧の行
        ClickRow(f, "dgdTrdCd", 0)
        CType(C(f, "btnUpdate"), Button).PerformClick()
        Type(f, "txtTrdNAME", "卸A支店")
        CType(C(f, "btnUpdate"), Button).PerformClick()
        Press(f, "tbbCommit")
        ' The only row saved carries the name set through the list edit.
        Assert.Equal("200001,4920000000001,卸A支店", Scalar("SELECT SM_SELLER_CD, SM_SELLER_GLN, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V6 & "'"))
    End Sub

    ''' <summary>
    ''' The simple seller screen saves one row per claim code, with the seller code equal to the
    ''' claim code.
    ''' </summary>
    <Fact>
    Public Sub V6SimpleSellerMasterCreatesChangesAndDeletesUsingCompanies()
        Dim f As Form = MenuV6("FrmSimpleSellerMaster")
        For Each cd As String In {"100003", "100004"}
            Type(f, "cmbClaimCd", cd)
            Press(f, "tbbNew")
            Type(f, "txtClaimName", "卸" & cd, "txtClaimKANA", "ｵﾛｼ")
            Press(f, "tbbCommit")
        Next
        f = MenuV6("FrmSimpleSellerMaster")
        Type(f, "cmbClaimCd", "100003")
        Press(f, "tbbUpdate")
        Assert.Equal("卸100003", C(f, "txtClaimName").Text)
        Type(f, "txtClaimName", "卸C")
        Press(f, "tbbCommit")
        Type(f, "cmbClaimCd", "100004")
        Press(f, "tbbDelete")
        Press(f, "tbbCommit")
        ' Only 100003 remains, and its renamed name is kept.
        Assert.Equal(USR & ",100003,卸C,100003", Sellers())
    End Sub

    <Fact>
    Public Sub V6ChainAndAutoNumberMastersSave()
        Dim f As Form = MenuV6("FrmChainManage")
        Type(f, "cmbPayerCd", "P01")
        Press(f, "tbbNew")
        Type(f, "txtPayerGln", "4900000000001", "txtPayerNAME", "支払法人")
        ' btn clicks a button by name. For each buyer code, add types the code, a GLN and a name,
        ' then presses btnInsert. For B01, the GLN "49000000001" & "01" is the 13 digits
        ' "4900000000101".
        Dim btn As Action(Of String) = Sub(b) CType(C(f, b), Button).PerformClick()
        Dim add As Action(Of String()) = Sub(cds)
                                             For Each cd As String In cds
                                                 Type(f, "txtBuyerCd", cd, "txtBuyerGln", "49000000001" & cd.Substring(1), "txtBuyerNAME", "発注者" & cd)
                                                 btn("btnInsert")
                                             Next
                                         End Sub
        '一覧に足した4行目を押して 削除 し、3行目を押して 変更データを選択 で名前を変える
        add({"B01", "B02", "B03", "B04"})
        ' Row 3 is B04, which is deleted. Row 2 is B03, which is renamed to 発注者C by the second
        ' btnUpdate.
        ClickRow(f, "dgdBuyerCd", 3) : btn("btnDelete")
        ClickRow(f, "dgdBuyerCd", 2) : btn("btnUpdate")
        Type(f, "txtBuyerNAME", "発注者C") : btn("btnUpdate")
        Press(f, "tbbCommit")
        '次の支払法人でも2行目を押して 削除 する
        Type(f, "cmbPayerCd", "P02")
        Press(f, "tbbNew")
        Type(f, "txtPayerGln", "4900000000002", "txtPayerNAME", "支払法人2")
        add({"B05", "B06", "B07"})
        ' Row 1 of the second payer's list is B06, so only B05 and B07 are kept for P02.
        ClickRow(f, "dgdBuyerCd", 1) : btn("btnDelete")
        Press(f, "tbbCommit")
        Dim ds As New DataSet : ds.ReadXml(Path.Combine(root, "xml", V6, "GN_ChainManage.xml"))
        ' In the file, KEY3 holds the payer code and KEY2 the buyer code. Sorting by KEY3 and then
        ' KEY2 gives the fixed order of the expected string.
        Assert.Equal("P01:B01:発注者B01,P01:B02:発注者B02,P01:B03:発注者C,P02:B05:発注者B05,P02:B07:発注者B07", String.Join(",", ds.Tables(0).Select("KEY1 = 'BUYER_NAME'", "KEY3, KEY2").Select(Function(r) r("KEY3") & ":" & r("KEY2") & ":" & r("VALUE"))))
        Assert.Contains("<VALUE>支払法人</VALUE>", Gn(V6, "GN_ChainManage.xml"))
        f = MenuV6("FrmAutoNumberingMaster")
        Type(f, "txtMin", "1", "txtMax", "999", "txtNextNum", "7", "txtFormat", "000")
        Press(f, "tbbCommit")
        ' The V6 numbering row is found by AT_CLAIM_CD = USR, not by AT_USER_CD as on the V7
        ' screen.
        Assert.Equal("7,1,999", Scalar("SELECT AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V6 & "' AND AT_CLAIM_CD = '" & USR & "'"))
        ' The next number 7 formatted with "000" becomes "007".
        Assert.Equal("007", New FrmAutoNumberingMaster(Info(V6)).GetNextTradeNumber())
    End Sub

End Class
