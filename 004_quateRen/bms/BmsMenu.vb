Imports System.IO
Imports IT2ShareInfo
Imports IT2ScreenCtl

''' <summary>
''' BMS対応システム（プロセス2）の起動：引数1 = チェーンコード（"TITLE" はチェーン未選択）。
''' BMS対応ライセンスを確かめ（未登録の間は登録画面、閉じれば試用版）、メニュー FrmMenuV7 を開く。
''' メニューで非BMSチェーンを選ぶと quateRen（プロセス1）をそのチェーンで起動して終わる。
''' </summary>
Public Module BmsMenu

    ''' <summary>
    ''' Set once in Main; FrmMenuV7 reads its p_ITZ09D database object and Combine path helper, so
    ''' it stays Nothing until Main has built it.
    ''' </summary>
    Public ITZ99Z As ITZP.ClsITZ99Z

    ''' <summary>
    ''' Each key becomes the Name and caption of one main-menu button, and that Name is what
    ''' CreateScreen switches on; a key with no matching Case opens nothing.
    ''' </summary>
    Public ReadOnly MAIN_KEYS() As String = {"ORDERSHIP", "INVOICEPAYMENT", "RECEIVE", "MASTER", "PRINTSET", "FrmGalrovikDelvSetting", "frmV7InvoiceList"}
    ''' <summary>
    ''' Keys of the master maintenance submenu; CreateScreen's MASTER case passes them to the
    ''' FrmMenuV7 submenu constructor.
    ''' </summary>
    Public ReadOnly MASTER_KEYS() As String = {"FrmV7StoreMasterList", "FrmV7ItemMasterList", "FrmV7SellerMaster", "FrmV7PayerMaster", "FrmV7BuyerMaster",
        "FrmV7AutoNumberingMaster", "FrmV7PackAutoNumberingMaster", "FrmV7CoopItemMasterList", "FrmV7CoopStoreMasterList", "FrmV7CoopSellerMaster",
        "FrmV7CoopOrderCoopMaster", "FrmV7CoopOrderOfficeMaster", "FrmV7CoopPostBranchMaster", "FrmV7CoopTransportShopMaster"}

    Public Sub Main(ByVal CmdArgs() As String)
        Dim processCtl As New IT2ProcessCtl.clsProcessCtl
        Try
            'ツールバーのボタンを画面のツールバーの中に収める（Mono）
            IT2CommonLib.clsToolBarFit.Use()
            'ボタンの見出しを、字の枠に行が丸ごと入らなくても描く（Mono）
            IT2CommonLib.clsButtonCaption.Use()
            ' With blnKidou True, a stale marker does not stop the start; 5 (live menu) or 90
            ' (live scheduler run) brings that process forward and quits, while other codes, 999
            ' included, carry on.
            Select Case processCtl.quateRenStartProc(2, True, False)
                Case 5, 90
                    processCtl.setProcessActive(processCtl.getProcessNo2Name(2))
                    Exit Sub
            End Select
            Dim blnInitError As Boolean
            ' The constructor reports failure through its ByRef flag rather than by throwing.
            ITZ99Z = New ITZP.ClsITZ99Z(blnInitError)
            If blnInitError Then Throw New ApplicationException("設定ファイルを読み込めません（..\conf）")

            Dim license As New PriroTia.clsLicenseCheck
            ' The registration dialog's result is not used; the license is checked again below, so
            ' a registration made in the dialog clears the trial flag.
            If Not license.checkBmsLicense Then
                Using frm As New PriroTia.frmBmsLicenseInput
                    frm.ShowDialog()
                End Using
            End If

            ' Registered only after the license dialog, so exceptions on the UI thread from then
            ' on go to ScreenError.
            AddHandler Application.ThreadException, AddressOf ITXP.ClsITX000.ScreenError
            ' Without an argument the start chain is empty, so the chain list starts with nothing
            ' selected.
            Dim frmMenu As New FrmMenuV7(If(CmdArgs.Length > 0, CmdArgs(0), String.Empty), Not license.checkBmsLicense)
            frmMenu.ShowDialog()
            ' Read before Dispose; it is set only when a non-BMS chain was picked.
            Dim strBack As String = frmMenu.p_strBackChain
            frmMenu.Dispose()
            ' This process's marker is removed before process 1 is started, so the two never
            ' appear to run together.
            processCtl.quateRenEndProc(2)
            If strBack IsNot Nothing Then processCtl.StartProcess(1, strBack)
        Catch ex As Exception
            MsgBox("起動時に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "quateRen/AE(IT2BmsMenu)")
        End Try
    End Sub

    ''' <summary>チェーンの最初の取引先（ITMTRI）。なければ空</summary>
    Public Function FirstVendor(ByVal db As ITZP.ClsITZ09D, ByVal strChainCode As String) As String
        ' The chain code is passed as the @p0 parameter; deleted vendors are skipped, and the
        ' lowest TRI_TRI_CD is taken.
        Dim dt As DataTable = db.GetDataTable("SELECT TRI_TRI_CD FROM ITMTRI WHERE TRI_SYA_CD = @p0 AND TRI_DEL_F = 0 ORDER BY TRI_TRI_CD LIMIT 1", strChainCode)
        ' An empty result is what FrmMenuV7 and the scheduler receive as the user code when a
        ' chain has no vendor.
        If dt.Rows.Count = 0 Then Return String.Empty
        Return dt.Rows(0)(0).ToString
    End Function

    ''' <summary>
    ''' 受注・出荷業務のメニュー：出荷方式 USER_SHIPTYPE（0 出荷伝票 / 1 出荷梱包紐付けなし / 2 出荷梱包紐付けあり）と、
    ''' 画面定義の ORDERSHIP_TYPE（空 / PICK 集計表 / BOTH 通常と集計表）・ORDERSHIP_LINK（空 / PELLELIO 大車輪 / GENBARYOKU 現場力）
    ''' </summary>
    Public Function PickOrderShipMenu(ByVal intShipType As Integer, ByVal strType As String, ByVal strLink As String) As String
        ' BOTH wins over everything, then a link value over the ship type: PICK with PELLELIO
        ' gives FrmV7SubMenuSHPPELLELIO, PICK with ship type 2 gives FrmV7SubMenuSHP, ship type 1
        ' with no type or link gives FrmV7SubMenuNPA.
        If strType = "BOTH" Then Return "FrmV7SubMenuSHIandSHP"
        Dim blnPick As Boolean = (strType = "PICK")
        ' The link name is appended to the base menu name, so the result must match a Case in
        ' CheckMenuLicense and CreateOrderShipMenu.
        If strLink = "PELLELIO" OrElse strLink = "GENBARYOKU" Then Return If(blnPick, "FrmV7SubMenuSHP", "FrmV7SubMenuSHI") & strLink
        If blnPick Then Return If(intShipType = 2, "FrmV7SubMenuSHP", "FrmV7SubMenuSHO")
        Select Case intShipType
            Case 1 : Return "FrmV7SubMenuNPA"
            Case 2 : Return "FrmV7SubMenuPAC"
        End Select
        ' Ship type 0, or any value other than 1 and 2, falls back to FrmV7SubMenuSHI.
        Return "FrmV7SubMenuSHI"
    End Function

    ''' <summary>
    ''' メニューの項目名から画面を作る（ライセンスが要る画面は登録画面の後、未登録ならNothing）。不明はNothing
    ''' </summary>
    Public Function CreateScreen(ByVal strKey As String, ByRef Info As clsShareInfo, ByVal scr As clsScreenCtl) As Form
        Select Case strKey
            Case "ORDERSHIP"
                Dim strMenu As String = PickOrderShipMenu(Info.USER_SHIPTYPE, scr.getExtraValueNonErr("ORDERSHIP_TYPE"), scr.getExtraValueNonErr("ORDERSHIP_LINK"))
                ' A refused license returns Nothing, which cmd_Click treats as nothing to open.
                If Not CheckMenuLicense(strMenu, scr) Then Return Nothing
                Return CreateOrderShipMenu(strMenu, Info)
            Case "INVOICEPAYMENT"
                ' The REDUCED_TAX_RATE flag is compared without regard to case, and the license is
                ' checked only when it is set.
                If scr.getExtraValueNonErr("REDUCED_TAX_RATE").ToUpper = "TRUE" AndAlso Not CheckReducedTaxRate(Info) Then Return Nothing
                If scr.getExtraValueNonErr("INVOICE_MENU") = "PAY" Then Return New MelvoDex.FrmV7SubMenuPay(Info)
                Return New MelvoDex.FrmV7SubMenu(Info)
            Case "RECEIVE" : Return New BrariLio.FrmV7Receive(Info)
            ' The master menu is another FrmMenuV7, built with the current Info and no chain list.
            Case "MASTER" : Return New FrmMenuV7(Info, "DISP_FrmV7MasterMenu", MASTER_KEYS)
            Case "PRINTSET" : Return New SelsaRex.frmPrintSet(Info)
            Case "FrmGalrovikDelvSetting" : Return New JaldaTo.FrmGalrovikDelvSetting(Info)
            Case "frmV7InvoiceList" : Return New MelvoDex.frmV7InvoiceList(Info)
            Case "FrmV7StoreMasterList" : Return New CyveVex.FrmV7StoreMasterList(Info)
            Case "FrmV7ItemMasterList" : Return New CyveVex.FrmV7ItemMasterList(Info)
            ' Both seller master screens get their mode from SellerMode, which queries the
            ' database on each open.
            Case "FrmV7SellerMaster" : Return New CyveVex.FrmV7SellerMaster(Info, SellerMode(Info))
            Case "FrmV7PayerMaster" : Return New CyveVex.FrmV7PayerMaster(Info)
            Case "FrmV7BuyerMaster" : Return New CyveVex.FrmV7BuyerMaster(Info)
            Case "FrmV7AutoNumberingMaster" : Return New CyveVex.FrmV7AutoNumberingMaster(Info)
            Case "FrmV7PackAutoNumberingMaster" : Return New CyveVex.FrmV7PackAutoNumberingMaster(Info)
            Case "FrmV7CoopItemMasterList" : Return New CyveVex.FrmV7CoopItemMasterList(Info)
            Case "FrmV7CoopStoreMasterList" : Return New CyveVex.FrmV7CoopStoreMasterList(Info)
            Case "FrmV7CoopSellerMaster" : Return New CyveVex.FrmV7CoopSellerMaster(Info, SellerMode(Info))
            Case "FrmV7CoopOrderCoopMaster" : Return New CyveVex.FrmV7CoopOrderCoopMaster(Info)
            Case "FrmV7CoopOrderOfficeMaster" : Return New CyveVex.FrmV7CoopOrderOfficeMaster(Info)
            Case "FrmV7CoopPostBranchMaster" : Return New CyveVex.FrmV7CoopPostBranchMaster(Info)
            Case "FrmV7CoopTransportShopMaster" : Return New CyveVex.FrmV7CoopTransportShopMaster(Info)
        End Select
        ' Unknown keys return Nothing rather than throwing.
        Return Nothing
    End Function

    '出荷梱包（紐付けあり）は期待キー（画面定義 PACKING_LICENSE_KEY）の入力、大車輪連携は登録済みのライセンスが要る
    ''' <summary>
    ''' 利用会社マスタの画面モード：自社の行があれば参照モード（0）、まだ無ければ登録できる入力モード（2）
    ''' </summary>
    Private Function SellerMode(ByVal Info As clsShareInfo) As Integer
        Dim ds As DataSet = Nothing
        Dim where As New IT2CommonLib.IT2EXHashTable
        where.Add("SM_CHAIN_CD", Info.CHAIN_CODE)
        where.Add("SM_USER_CD", Info.USER_CODE)
        ' AndAlso stops before ds is touched when the query fails; one or more rows for this chain
        ' and user give mode 0.
        If Info.DBECTL.getEngine("MASTER").getDataDataSet(ds, "SELECT_SELLER", where) AndAlso ds.Tables(0).Rows.Count > 0 Then Return 0
        Return 2
    End Function

    Private Function CheckMenuLicense(ByVal strMenu As String, ByVal scr As clsScreenCtl) As Boolean
        Select Case strMenu
            Case "FrmV7SubMenuPAC", "FrmV7SubMenuSHP"
                ' Both packing menus ask for the key from PACKING_LICENSE_KEY on every open; only
                ' OK lets the menu open.
                Using frm As New PriroTia.frmPackingLicenseInput("出荷梱包（紐付けあり）タイプ", scr.getExtraValueNonErr("PACKING_LICENSE_KEY"))
                    Return frm.ShowDialog() = DialogResult.OK
                End Using
            Case "FrmV7SubMenuSHIPELLELIO", "FrmV7SubMenuSHPPELLELIO"
                Dim license As New PriroTia.clsLicenseCheck
                ' An already registered license skips the dialog; after the dialog the license is
                ' read again, so its own result does not matter.
                If license.checkPellelioLicense Then Return True
                Using frm As New PriroTia.frmOptionLicenseInput("大車輪連携")
                    frm.ShowDialog()
                End Using
                Return license.checkPellelioLicense
        End Select
        ' Every other menu needs no license.
        Return True
    End Function

    Private Function CheckReducedTaxRate(ByVal Info As clsShareInfo) As Boolean
        Dim strMode As String = Info.CHAIN_MODE.ToString
        ' A registered reduced tax license passes without a dialog; otherwise only OK in the
        ' registration dialog lets the screen open.
        If (New PriroTia.clsLicenseCheck).checkReducedTaxRateLicense(Info.CHAIN_CODE, strMode, Info.DIR_CHAIN_XML) Then Return True
        Using frm As New PriroTia.frmReducedTaxRateLicenseInput(Info.CHAIN_CODE, strMode, Info.CHAIN_NAME, Info.DIR_CHAIN_XML)
            Return frm.ShowDialog() = DialogResult.OK
        End Using
    End Function

    ''' <summary>
    ''' The names here must match what PickOrderShipMenu can return; any other name gives Nothing.
    ''' </summary>
    Private Function CreateOrderShipMenu(ByVal strMenu As String, ByRef Info As clsShareInfo) As Form
        Select Case strMenu
            Case "FrmV7SubMenuSHI" : Return New JaldaTo.FrmV7SubMenuSHI(Info)
            Case "FrmV7SubMenuSHIPELLELIO" : Return New JaldaTo.FrmV7SubMenuSHIPELLELIO(Info)
            Case "FrmV7SubMenuSHIGENBARYOKU" : Return New JaldaTo.FrmV7SubMenuSHIGENBARYOKU(Info)
            Case "FrmV7SubMenuNPA" : Return New JaldaTo.FrmV7SubMenuNPA(Info)
            Case "FrmV7SubMenuPAC" : Return New JaldaTo.FrmV7SubMenuPAC(Info)
            Case "FrmV7SubMenuSHIandSHP" : Return New JaldaTo.FrmV7SubMenuSHIandSHP(Info)
            Case "FrmV7SubMenuSHO" : Return New JaldaTo.FrmV7SubMenuSHO(Info)
            Case "FrmV7SubMenuSHP" : Return New JaldaTo.FrmV7SubMenuSHP(Info)
            Case "FrmV7SubMenuSHPPELLELIO" : Return New JaldaTo.FrmV7SubMenuSHPPELLELIO(Info)
            Case "FrmV7SubMenuSHPGENBARYOKU" : Return New JaldaTo.FrmV7SubMenuSHPGENBARYOKU(Info)
        End Select
        Return Nothing
    End Function

End Module
