Imports System.IO
Imports System.Reflection
Imports CyveVex
Imports IT2ShareInfo
Imports Xunit

''' <summary>マスタメンテ（006_CyveVex）。ツールバーのボタンを押して保存し、表と汎用XMLを読み返す。MsgBox は既定のボタンで答え、文言を said に残す。</summary>
Public Class MasterTests
    Implements IDisposable

    Private Const V7 As String = "4540000000002", V6 As String = "4540000000001", USR As String = "MSTTEST"
    Private ReadOnly root As String = TestRoot.Lay("master")
    Private ReadOnly said As New List(Of String)
    Private ReadOnly forms As New List(Of Form)
    Private WithEvents answer As New Timer With {.Interval = 50, .Enabled = True}
    Private Const FL As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Public Sub New()
        For Each t As String In {"RECEIVER_MASTER WHERE RM", "ITEM_MASTER WHERE IM", "SELLER_MASTER WHERE SM", "AUTO_TRADENUMBER WHERE AT", "PACKING_AUTONUM_MASTER WHERE PAM"}
            TestRoot.Sql(root, "DELETE FROM " & t & "_CHAIN_CD IN ('" & V7 & "', '" & V6 & "')")
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In forms
            f.Dispose()
        Next
        answer.Dispose()
    End Sub

    Private Sub answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f.GetType.Name <> "MessageBoxForm" OrElse Not f.Visible Then Continue For
            said.Add(CStr(f.GetType.GetField("msgbox_text", FL).GetValue(f)))
            CType(f.GetType.GetField("buttons", FL).GetValue(f), Button())(0).PerformClick()
        Next
    End Sub

    Private Function Open(ByVal f As Form) As Form
        forms.Add(f)
        f.Show()
        Return f
    End Function

    Private Function Info(Optional ByVal chain As String = V7) As clsShareInfo
        Return New clsShareInfo(root, chain, USR)
    End Function

    Private Function C(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Sub Type(ByVal f As Form, ByVal ParamArray pairs() As String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            C(f, pairs(i)).Text = pairs(i + 1)
        Next
    End Sub

    Private Function Run(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, FL).Invoke(target, args)
    End Function

    ''' ツールバーのボタン (tbbNew, tbbCommit ...) を押す
    Private Sub Press(ByVal f As Form, ByVal button As String)
        Dim bar As ToolBar = CType(C(f, "ctlToolBar"), ToolBar)
        Dim b As ToolBarButton = bar.Buttons.Cast(Of ToolBarButton).First(Function(x) x Is f.GetType.GetProperty(button, FL).GetValue(f))
        Run(f, "ctlToolBar_ButtonClick", bar, New ToolBarButtonClickEventArgs(b))
    End Sub

    Private Function Scalar(ByVal sql As String) As String
        Return String.Join("|", TestRoot.Sql(root, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join(",", r.ItemArray.Select(Function(v) v & ""))))
    End Function

    Private Function Gn(ByVal chain As String, ByVal file As String) As String
        Return IO.File.ReadAllText(Path.Combine(root, "xml", chain, file))
    End Function

    Private Sub Store(ByVal chain As String, ByVal cd As String, ByVal gln As String, ByVal name As String)
        TestRoot.Sql(root, String.Format("INSERT INTO RECEIVER_MASTER (RM_CHAIN_CD, RM_DELV_CD, RM_DELV_GLN, RM_DELV_TYPE, RM_DELV_NAME) VALUES ('{0}', '{1}', '{2}', '0', '{3}')", chain, cd, gln, name))
    End Sub

    Private Sub Tick(ByVal f As Form, ByVal ParamArray rows() As Integer)
        Dim g As GrapeCity.Win.MultiRow.GcMultiRow = CType(C(f, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow)
        For Each r As Integer In rows
            CType(g.Rows(r).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = True
        Next
    End Sub

    <Fact>
    Public Sub StoreMasterSavesAndShowsTheStoreAgain()
        Dim f As Form = Open(New FrmV7StoreMaster(Info))
        Type(f, "cmbStoreCd", "1001", "cmbGLNCd", "4500000000011")
        Press(f, "tbbNew")
        CType(C(f, "cmbTypeCd"), ComboBox).SelectedIndex = 1
        Type(f, "txtStoreNM", "東センター", "txtStoreKANA", "ﾋｶﾞｼ")
        Press(f, "tbbCommit")
        Assert.Equal("1001,4500000000011,1,東センター,ﾋｶﾞｼ", Scalar("SELECT RM_DELV_CD, RM_DELV_GLN, RM_DELV_TYPE, RM_DELV_NAME, RM_DELV_KANA FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
        f = Open(New FrmV7StoreMaster(Info))
        Type(f, "cmbStoreCd", "1001", "cmbGLNCd", "4500000000011")
        Press(f, "tbbUpdate")
        Assert.Equal("東センター 1:センター", C(f, "txtStoreNM").Text & " " & C(f, "cmbTypeCd").Text)
        Type(f, "txtStoreNM", "東DC")
        Press(f, "tbbCommit")
        Assert.Equal("東DC", Scalar("SELECT RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_DELV_CD = '1001'"))
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub StoreMasterRefusesADuplicateCodeAndAnEmptyName()
        Store(V7, "1001", "4500000000011", "東店")
        Dim f As Form = Open(New FrmV7StoreMaster(Info))
        Type(f, "cmbStoreCd", "1001", "cmbGLNCd", "4500000000028")
        Press(f, "tbbNew")
        Assert.Equal("店舗／センターコード[1001]は既に登録済みです", said.Single)
        Type(f, "cmbStoreCd", "1002")
        Press(f, "tbbNew")
        CType(C(f, "cmbTypeCd"), ComboBox).SelectedIndex = 0
        Press(f, "tbbCommit")
        Assert.Equal("店舗／センター名（漢字）は必須入力です", said.Last)
        Assert.Equal("1", Scalar("SELECT COUNT(*) FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub StoreListDeletesTheTickedRowsAndPrintsTheRest()
        Store(V7, "1001", "4500000000011", "東店") : Store(V7, "1002", "4500000000028", "西店") : Store(V7, "1003", "4500000000035", "南店")
        Dim f As Form = Open(New FrmV7StoreMasterList(Info))
        Tick(f, 0, 2)
        Run(f, "KEY_F8_Press")
        Assert.Equal("1002", Scalar("SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
        Assert.Equal(1, CType(C(f, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow).RowCount)
        Dim p As New SelsaRex.clsPrintOutProc(Info)
        Assert.True(p.initPrint("STORE_MASTER_LIST"))
        Dim ds As DataSet = Nothing
        Assert.True(p.getDBdata(ds, True, False, New IT2CommonLib.IT2EXHashTable))
        Assert.True(p.setXsdDsFromSimgleDs(ds))
        Assert.Equal("西店", ds.Tables(0).Rows.Cast(Of DataRow).Single()("RM_DELV_NAME"))
    End Sub

    <Fact>
    Public Sub ItemMasterSavesAnItemForAllBuyersAndShowsItAgain()
        Dim f As Form = Open(New FrmV7ItemMaster(Info))
        Type(f, "cmbOrd_Itmcd", "1001", "cmbGtin", "4901234567894")
        Press(f, "tbbNew")
        Type(f, "txtItemNM", "りんご", "txtOrgnlPrice", "120")
        CType(C(f, "cmbItem_Cdtype"), ComboBox).SelectedIndex = 0 : CType(C(f, "cmbUnitCD"), ComboBox).SelectedIndex = 0
        Press(f, "tbbCommit")
        Assert.Equal("0,0,1001,4901234567894,りんご,120.00", Scalar("SELECT IM_DATA_CD, IM_ORD_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_NAME, IM_ORIGNL_PRICE FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
        Type(f, "cmbOrd_Itmcd", "1001", "cmbGtin", "4901234567894")
        Press(f, "tbbUpdate")
        Assert.Equal("りんご", C(f, "txtItemNM").Text)
        Press(f, "tbbHome")
        Type(f, "cmbOrd_Itmcd", "1001", "cmbGtin", "4901234567900")
        Press(f, "tbbNew")
        Assert.Contains("発注者商品コード[1001]は既に登録済みです", said.Single)
    End Sub

    <Fact>
    Public Sub ItemListDeletesTheTickedItems()
        For Each cd As String In {"1001", "1002"}
            TestRoot.Sql(root, "INSERT INTO ITEM_MASTER (IM_CHAIN_CD, IM_DATA_CD, IM_ORD_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_NAME) VALUES ('" & V7 & "', '0', '0', '" & cd & "', '49' , '品" & cd & "')")
        Next
        Dim f As Form = Open(New FrmV7ItemMasterList(Info))
        Tick(f, 1)
        Run(f, "KEY_F8_Press")
        Assert.Equal("1001", Scalar("SELECT IM_ITEM_CD FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub SellerMasterSavesTheCompanyAndItsSellerCodes()
        Dim f As Form = Open(New FrmV7SellerMaster(Info, 2))
        Type(f, "cmbSellerCd", "100001", "cmbGLNCd", "4912345000001")
        Press(f, "tbbNew")
        Type(f, "txtSellerNM", "卸A", "txtSellerKANA", "ｵﾛｼA")
        Press(f, "tbbCommit")
        Assert.Equal("100001,100001,4912345000001,卸A,100001,卸A", Scalar("SELECT SM_USER_CD, SM_CLAIM_CD, SM_CLAIM_GLN, SM_CLAIM_NAME, SM_SELLER_CD, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "'"))
        Type(f, "cmbSellerCd", "100001", "cmbGLNCd", "4912345000001")
        Press(f, "tbbUpdate")
        Assert.Equal("卸A", C(f, "txtSellerNM").Text)
        Dim ds As New DataSet
        Open(New FrmV7TwoOrMoreSellerMaster(Info, ds, "UPDATE", "100001", "4912345000001", "卸A", "ｵﾛｼA", "0"))
        Assert.Equal("100001|", String.Join("|", ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("Column2") & "")))
    End Sub

    <Fact>
    Public Sub PayerAndBuyerMastersKeepTheirEntriesInTheGeneralXml()
        Dim f As Form = Open(New FrmV7PayerMaster(Info))
        Type(f, "cmbPayerCd", "2001", "cmbPayerGLN", "4922222000001")
        Press(f, "tbbNew")
        Type(f, "txtPayerName", "支払本部", "txtClaimDay1", "99", "txtClaimDay2", "20")
        Press(f, "tbbCommit")
        Dim x As New IT2CommonLib.clsGeneralXml(Path.Combine(root, "xml", V7, "GN_PayerManage.xml"))
        x.initReadXml()
        Assert.Equal("支払本部 20,99", x.getValue("PAYER_NAME", "2001", "4922222000001") & " " & x.getValue("CLAIM_DAY", "2001", "4922222000001"))
        f = Open(New FrmV7BuyerMaster(Info))
        Type(f, "cmbBuyerCd", "3001", "cmbBuyerGLN", "4933333000001")
        Press(f, "tbbNew")
        Type(f, "txtBuyerName", "発注本部", "txtBuyerKANA", "ﾊｯﾁｭｳ")
        Press(f, "tbbCommit")
        f = Open(New FrmV7BuyerMaster(Info))
        Type(f, "cmbBuyerCd", "3001", "cmbBuyerGLN", "4933333000001")
        Press(f, "tbbUpdate")
        Assert.Equal("発注本部", C(f, "txtBuyerName").Text)
    End Sub

    <Fact>
    Public Sub AutoNumberIsSavedAndDrawsTheNextNumberWrappingAtTheMaximum()
        Dim f As Form = Open(New FrmV7AutoNumberingMaster(Info))
        Type(f, "txtMin", "1", "txtMax", "9999", "txtNextNum", "5", "txtFormat", "0000")
        Press(f, "tbbCommit")
        Assert.Equal("5,1,9999,0000", Scalar("SELECT AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM, AT_FORMAT FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V7 & "' AND AT_USER_CD = '" & USR & "'"))
        Assert.Equal("0005", New FrmV7AutoNumberingMaster(Info).GetNextTradeNumber())
        TestRoot.Sql(root, "UPDATE AUTO_TRADENUMBER SET AT_NXT_TRADENUM = 10000 WHERE AT_USER_CD = '" & USR & "'")
        Assert.Equal("0001", New FrmV7AutoNumberingMaster(Info).GetNextTradeNumber())
    End Sub

    <Fact>
    Public Sub PackNumberIsSavedThenDrawnCommittedAndWrapped()
        Dim f As Form = Open(New FrmV7PackAutoNumberingMaster(Info))
        Type(f, "txtMin", "1", "txtMax", "12", "txtNextNum", "11", "txtFormat", "00000")
        Press(f, "tbbCommit")
        Assert.Equal("保存しました", said.Single)
        Dim n As New FrmV7PackAutoNumberingMaster(Info)
        Assert.True(n.GetAutoNumSetting())
        Assert.Equal("00011 00012 00001", String.Join(" ", n.GetNextTradeNumber(), n.GetNextTradeNumber(), n.GetNextTradeNumber()))
        n.CommitAutoNumber()
        Assert.Equal("2", Scalar("SELECT PAM_NXT_TRADENUM FROM PACKING_AUTONUM_MASTER WHERE PAM_USER_CD = '" & USR & "'"))
    End Sub

    <Fact>
    Public Sub CoopItemMasterSavesAndItsListDeletes()
        Dim f As Form = Open(New FrmV7CoopItemMaster(Info))
        Type(f, "cmbKeyCode", "800001")
        Press(f, "tbbNew")
        Type(f, "txtItemInfo1", "04901234567894", "txtItemInfo4", "ﾘﾝｺﾞ")
        Press(f, "tbbCommit")
        Assert.Equal("0,800001,04901234567894,ﾘﾝｺﾞ", Scalar("SELECT IM_DATA_CD, IM_ITEM_CD, IM_GTIN, IM_ITEM_KANA FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
        f = Open(New FrmV7CoopItemMasterList(Info))
        Tick(f, 0)
        Run(f, "KEY_F8_Press")
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM ITEM_MASTER WHERE IM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub CoopStoreListShowsAndDeletesStores()
        Store(V7, "1001", "4500000000011", "東店") : Store(V7, "1002", "4500000000028", "西店")
        Dim f As Form = Open(New FrmV7CoopStoreMasterList(Info))
        Assert.Equal(2, CType(C(f, "GcMultiRow1"), GrapeCity.Win.MultiRow.GcMultiRow).RowCount)
        Tick(f, 0)
        Run(f, "KEY_F8_Press")
        Assert.Equal("1002", Scalar("SELECT RM_DELV_CD FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Fact>
    Public Sub CoopSellerMasterSavesTheUsingCompany()
        Dim f As Form = Open(New FrmV7CoopSellerMaster(Info, 2))
        Type(f, "cmbUserCode", "4500000003001")
        Press(f, "tbbNew")
        Type(f, "txtSellerCode", "700001", "txtAccountCode", "800001", "txtClaimCode", "900001", "txtUserName", "生協取引先")
        Press(f, "tbbCommit")
        Assert.Equal("4500000003001,700001,800001,900001,生協取引先", Scalar("SELECT SM_USER_CD, SM_SELLER_CD, SM_OP1, SM_OP2, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V7 & "'"))
    End Sub

    <Theory>
    <InlineData("FrmV7CoopOrderCoopMaster", "txtKeyName", "GN_OrderCoopManage.xml")>
    <InlineData("FrmV7CoopOrderOfficeMaster", "txtKeyName", "GN_OrderOfficeManage.xml")>
    <InlineData("FrmV7CoopPostBranchMaster", "txtKeyName", "GN_PostBranchManage.xml")>
    <InlineData("FrmV7CoopTransportShopMaster", "txtContents", "GN_TransportShopManage.xml")>
    Public Sub CoopCodeMastersSaveCodeAndName(ByVal form As String, ByVal text As String, ByVal file As String)
        Dim f As Form = Open(CType(Activator.CreateInstance(GetType(FrmV7StoreMaster).Assembly.GetType("CyveVex." & form, True, True), Info), Form))
        Type(f, "cmbKeyCode", "01")
        Press(f, "tbbNew")
        Type(f, text, "名称01")
        Press(f, "tbbCommit")
        Assert.Contains("<VALUE>名称01</VALUE>", Gn(V7, file))
        Assert.Empty(said)
    End Sub

    <Fact>
    Public Sub V6StoreAndItemMastersSaveForTheVendor()
        Dim f As Form = Open(New FrmStoreMaster(Info(V6)))
        Type(f, "cmbStoreCd", "2001")
        Press(f, "tbbNew")
        Type(f, "txtStoreGLN", "4500000000042", "txtStoreNM", "北店")
        Press(f, "tbbCommit")
        Assert.Equal(USR & ",2001,0,北店", Scalar("SELECT RM_USER_CD, RM_DELV_CD, RM_DELV_TYPE, RM_DELV_NAME FROM RECEIVER_MASTER WHERE RM_CHAIN_CD = '" & V6 & "'"))
        f = Open(New FrmItemMaster(Info(V6)))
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

    <Fact>
    Public Sub V6SellerMastersSaveTheClaimPartner()
        Dim f As Form = Open(New FrmSimpleSellerMaster(Info(V6), 2))
        Type(f, "cmbClaimCd", "100002")
        Press(f, "tbbNew")
        Type(f, "txtClaimName", "卸B", "txtClaimKANA", "ｵﾛｼB")
        Press(f, "tbbCommit")
        Assert.Equal("100002,100002,卸B", Scalar("SELECT SM_CLAIM_CD, SM_SELLER_CD, SM_SELLER_NAME FROM SELLER_MASTER WHERE SM_CHAIN_CD = '" & V6 & "'"))
        f = Open(New FrmSellerMaster(Info(V6), 2))
        Type(f, "cmbClaimCd", "100002")
        Press(f, "tbbUpdate")
        Assert.Equal("卸B", C(f, "txtClaimNAME").Text)
    End Sub

    <Fact>
    Public Sub V6ChainAndAutoNumberMastersSave()
        Dim f As Form = Open(New FrmChainManage(Info(V6)))
        Type(f, "cmbPayerCd", "P01")
        Press(f, "tbbNew")
        Type(f, "txtPayerGln", "4900000000001", "txtPayerNAME", "支払法人", "txtBuyerCd", "B01", "txtBuyerGln", "4900000000002", "txtBuyerNAME", "発注者")
        CType(C(f, "btnInsert"), Button).PerformClick()
        Press(f, "tbbCommit")
        Assert.Contains("<VALUE>支払法人</VALUE>", Gn(V6, "GN_ChainManage.xml"))
        f = Open(New FrmAutoNumberingMaster(Info(V6)))
        Type(f, "txtMin", "1", "txtMax", "999", "txtNextNum", "7", "txtFormat", "000")
        Press(f, "tbbCommit")
        Assert.Equal("7,1,999", Scalar("SELECT AT_NXT_TRADENUM, AT_MIN_NUM, AT_MAX_NUM FROM AUTO_TRADENUMBER WHERE AT_CHAIN_CD = '" & V6 & "' AND AT_CLAIM_CD = '" & USR & "'"))
        Assert.Equal("007", New FrmAutoNumberingMaster(Info(V6)).GetNextTradeNumber())
    End Sub

End Class
