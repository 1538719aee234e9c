' Saves a corrected order slip to the database. setTelData validates the form data, and in modes 1
' and 2 deletes the stored slip, its details, package style rows and picking rows. Mode 2 stops
' after those deletes. Otherwise it inserts the list row, an optional picking header, then each
' keyed detail row with its package style rows and one picking detail per store. setListData and
' setDetailsData build the column-to-value tables that makeSQLInsert turns into INSERTs, reading
' and partly writing ListDr. The builders depend on the form fields procMode, KeyIndex,
' KeyIndexPickList and strDateNow, which setTelData sets before it calls them.
Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole save on MyEngine and returns True only when every statement succeeded. An
    ''' executeSQL result above zero is treated as failure and ends the method with False, without
    ''' undoing statements already sent from here.
    ''' </summary>
    Private Function setTelData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            '更新用SQLビルダ変数
            Dim MySQLEdit As New IT2DBEngine.clsSQLEdit
            '行追加用DataRow型変数
            Dim NewRow As DataRow = Nothing

            '削除用DataSet型変数
            Dim SelectDs As New DataSet
            Dim SelectDs2 As New DataSet

            Dim SQL As String = Nothing

            '追加・更新・削除用値格納HashTable(Where)
            Dim UpdateWHash As New IT2CommonLib.IT2EXHashTable
            '追加・更新・削除用値格納HashTable(Set,Value)
            Dim UpdateSVHash As New IT2CommonLib.IT2EXHashTable
            ' RowCount numbers only details that pass the key-code test, so a skipped blank row
            ' leaves no gap. For example, keyed rows at grid positions 1 and 3 are saved as rows 1
            ' and 2.
            Dim RowCount As Integer = 1

            Dim SQLID As String
            ' The statement ids and the key column name come from the screen's extra values, so
            ' which tables are written is decided there rather than here.
            SQLID = scr.getExtraValue("SQLID_LIST_INSERT")

            Dim DSQLID As String
            DSQLID = scr.getExtraValue("SQLID_DETAILS_INSERT")

            Dim sqlidPackageStyle As String
            sqlidPackageStyle = scr.getExtraValue("SQLID_PACKAGESTYLE_INSERT")

            Dim itemKeyCode As String
            itemKeyCode = scr.getExtraValue("ITEM_KEY_CODE")

            Dim dtNow As DateTime

            ' One timestamp feeds both the new keys and strDateNow, so all list, detail and
            ' picking rows written in this save share the same time.
            dtNow = Date.Now

            Dim NewKeyHash As New IT2CommonLib.IT2EXHashTable

            Dim MySelectDs1 As New DataSet
            Dim MySelectDs2 As New DataSet

            '梱包形態情報削除用
            Dim deletePackWhere As New IT2CommonLib.IT2EXHashTable
            Dim alKeyColumn As New ArrayList

            ' In new mode two 20-character keys are built from the same 15 timestamp digits,
            ' ending 00001 for the slip and 00002 for the picking list, so the two never equal
            ' each other. In modes 1 and 2 KeyIndex and KeyIndexPickList keep the values the form
            ' already holds.
            If procMode = 0 Then

                '新規データの主キー生成
                KeyIndex = Format(dtNow, "yyMMddHHmmssfff") & "00001"
                KeyIndexPickList = Format(dtNow, "yyMMddHHmmssfff") & "00002"

            End If

            ' strDateNow is a form field read by setListData and setDetailsData, so it must be set
            ' before they run below.
            strDateNow = Format(dtNow, "yyyy/MM/dd HH:mm:ss")

            ' This check runs only after the keys and strDateNow are assigned, so returning here
            ' leaves those fields changed but writes nothing.
            If IsNothing(ListDr) OrElse IsNothing(DetailDrAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            If procMode = 0 Then
                Dim strCycleCodeObject As String = scr.getExtraValue("TRADE_NO_COMBO_OBJECT")
                ' The trade number combo is found by the control name held in
                ' TRADE_NO_COMBO_OBJECT. If it is empty, blnDataChange is cleared and the form is
                ' disposed before False is returned, so the form is gone when the caller sees
                ' False.
                If CType(Me.grpKeyItem.Controls(strCycleCodeObject), IT2CommonLib.IT2EXCcmbBox).Text.Trim.Equals(String.Empty) Then
                    '取引番号が未設定の時、処理終了
                    MsgBox("不正なデータのため、画面を終了します。", MsgBoxStyle.Critical, Me.Text)
                    blnDataChange = False
                    Me.Dispose()

                    Return False
                End If
            End If

            'GTINコード桁数チェック------------------------------------------------------------------
            Dim colOdGtin As String = String.Empty

            ' The NonErr read lets a screen without COL_GTIN_ITEM_NAME skip the GTIN check
            ' entirely; the value only labels the messages.
            Dim itemOdGtinCode As String = scr.getExtraValueNonErr("COL_GTIN_ITEM_NAME")

            If Not itemOdGtinCode.Equals(String.Empty) Then

                If (procMode = 0 OrElse procMode = 1) Then

                    For Each dr As DataRow In DetailDrAry
                        'GTIN
                        colOdGtin = GetStringItem(dr("OD_GTIN"))

                        ' A detail GTIN passes when it is empty, exactly "0", or 14 characters
                        ' long. Both a 13-character and a 15-character code stop the save.
                        If (Not colOdGtin.Equals(String.Empty)) AndAlso _
                            colOdGtin.Length <> 14 AndAlso _
                            colOdGtin <> "0" Then

                            MsgBox("明細入力項目[" & itemOdGtinCode & "]に14桁未満のコードが存在するため保存できません。" + vbCrLf + _
                                   itemOdGtinCode & "には0または14桁のコードを設定してください。", _
                                   MsgBoxStyle.Exclamation, _
                                   itemOdGtinCode & "入力チェック")
                            Return False
                        End If
                    Next
                End If
            End If

            ' 伝票区分・分類コードの半角スペースチェック------------------------------------------------------------------
            If Info.CHAIN_MODE = 22001 Then
                ' Applies to chain mode 22001 only. It tests the raw value from ListDr, before
                ' setListData later turns an empty category into "0".
                If HalfSpaceCheck(GetStringItem(ListDr("OL_MAJOR_CATEG"))) Then
                    MsgBox("取引情報項目[伝票区分]に半角スペースが設定されているため保存できません。" + vbCrLf + _
                           "伝票区分に設定されている半角スペースを削除してください。", _
                           MsgBoxStyle.Exclamation, _
                           "伝票区分入力チェック")
                    Return False
                End If

                If HalfSpaceCheck(GetStringItem(ListDr("OL_SUB_MAJOR_CATEG"))) Then
                    MsgBox("取引情報項目[分類コード]に半角スペースが設定されているため保存できません。" + vbCrLf + _
                           "分類コードに設定されている半角スペースを削除してください。", _
                           MsgBoxStyle.Exclamation, _
                           "分類コード入力チェック")
                    Return False
                End If
            End If

            ' 部門コードチェック
            If Info.CHAIN_MODE = 25001 Then
                If HalfSpaceCheck(GetStringItem(ListDr("OL_MAJOR_CATEG"))) Then
                    MsgBox("取引情報項目[部門コード]に半角スペースが設定されているため保存できません。" + vbCrLf + _
                           "部門コードに設定されている半角スペースを削除し4桁の値を設定してください。", _
                           MsgBoxStyle.Exclamation, _
                           "部門コード入力チェック")
                    Return False
                End If

                ' The length is taken on the untrimmed string, so "12" or "12345" fail here, while
                ' a value holding a half-width space is caught by the check above first.
                If GetStringItem(ListDr("OL_MAJOR_CATEG")).Length <> 4 Then
                    MsgBox("取引情報項目[部門コード]に4桁以外の値が設定されているため保存できません。" + vbCrLf + _
                           "部門コードには4桁の値を設定してください。", _
                           MsgBoxStyle.Exclamation, _
                           "部門コード入力チェック")
                    Return False
                End If
            End If


            ' Modes 1 and 2 delete the stored slip before anything is inserted. Mode 1 then
            ' rewrites everything from the form, while mode 2 ends after the deletions.
            If procMode = 1 OrElse _
                procMode = 2 Then

                ' 既存データの削除
                scr.getSingleDBDataSet(SelectDs, Me.grpList.Name)
                scr.getGridDBDataSet(SelectDs2, GRID_NAME, False)

                UpdateWHash = ListWHash
                ' The list WHERE is ListWHash plus the detail key control bound to KeyIndex. The
                ' detail delete below uses DetailWHash exactly as the form holds it.
                scr.setSingleBindDBWhere(Me.txtDetailKey.Name, KeyIndex, UpdateWHash)
                SQL = MySQLEdit.makeSelectDs2DeleteSQL(SelectDs, UpdateWHash, "")
                ' These delete failures return False without showing a message, unlike the insert
                ' failures further down.
                If MyEngine.executeSQL(SQL) > 0 Then
                    setTelData = False
                    Exit Function
                End If
                SQL = Nothing

                SQL = MySQLEdit.makeSelectDs2DeleteSQL(SelectDs2, DetailWHash, "")
                If MyEngine.executeSQL(SQL) > 0 Then
                    setTelData = False
                    Exit Function
                End If
                SQL = Nothing

                '梱包形態情報のDELETE文作成。
                If flagPackStyleUse Then
                    '削除WHERE
                    deletePackWhere = New IT2CommonLib.IT2EXHashTable
                    ' Package style rows are matched on slip key, chain code and user code, using
                    ' column names taken from the extra values.
                    deletePackWhere.Add(scr.getExtraValue("PACK_D_INDEX"), KeyIndex)
                    deletePackWhere.Add(scr.getExtraValue("PACK_CHAIN_CD"), Info.CHAIN_CODE)
                    deletePackWhere.Add(scr.getExtraValue("PACK_USER_CD"), Info.USER_CODE)

                    SQL = MySQLEdit.makeSelectDs2DeleteSQL(dsPackStyle, deletePackWhere, "")

                    If MyEngine.executeSQL(SQL) > 0 Then
                        Return False
                    End If
                    SQL = Nothing
                    ' A fresh table is made after each delete so the next WHERE does not carry the
                    ' previous keys.
                    deletePackWhere = New IT2CommonLib.IT2EXHashTable
                End If

                '集計表（明細・取引情報）のDELETE文作成。
                If flagPickDataUse Then
                    ' Picking rows are keyed by KeyIndexPickList, not KeyIndex. The picking
                    ' details are deleted first, then the picking index rows described by
                    ' grpPickingIndex.
                    deletePackWhere.Add(scr.getExtraValue("PD_INDEX"), KeyIndexPickList)
                    SQL = MySQLEdit.makeSelectDs2DeleteSQL(dsPickingData, deletePackWhere, "")
                    If MyEngine.executeSQL(SQL) > 0 Then
                        Return False
                    End If
                    deletePackWhere = New IT2CommonLib.IT2EXHashTable
                    deletePackWhere.Add(scr.getExtraValue("P_INDEX"), KeyIndexPickList)
                    scr.getSingleDBDataSet(MySelectDs1, "grpPickingIndex")
                    SQL = MySQLEdit.makeSelectDs2DeleteSQL(MySelectDs1, deletePackWhere, "")
                    If MyEngine.executeSQL(SQL) > 0 Then
                        Return False
                    End If
                    SQL = Nothing
                    deletePackWhere = New IT2CommonLib.IT2EXHashTable
                End If

                ' Mode 2 returns True after the deletes, so setListData and the inserts never run
                ' in that mode.
                If procMode = 2 Then
                    '再入力処理から呼び出ししている場合処理を中止
                    setTelData = True
                    Exit Function
                End If
            End If

            ' setListData clears UpdateSVHash and refills it with the list values, and it also
            ' writes into ListDr. It must run before the detail loop, because setDetailsData
            ' copies list-linked values from ListDr.
            setListData(UpdateSVHash)

            ' makeDataRowInsert gives NewRow the column layout for SQLID, and makeSQLInsert builds
            ' the INSERT from that row and the value table.
            MyEngine.makeDataRowInsert(NewRow, SQLID)
            SQL = MySQLEdit.makeSQLInsert(NewRow, UpdateSVHash)

            If MyEngine.executeSQL(SQL) > 0 Then
                MsgBox(MyEngine.ERR_MSG, _
                       MsgBoxStyle.Exclamation, _
                       Me.Text)
                Return False
            End If
            SQL = Nothing

            '集計表取引情報の登録
            If flagPickDataUse Then
                NewRow = Nothing
                setPickingListData(NewKeyHash)
                MyEngine.makeDataRowInsert(NewRow, "PICKING_ORDERSHIP_LIST_INSERT")
                SQL = MySQLEdit.makeSQLInsert(NewRow, NewKeyHash)
                If MyEngine.executeSQL(SQL) > 0 Then
                    MsgBox(MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If
            ' 店舗行の明細番号: 読み込んだ行は setStoreInfoData が自分の番号 (PD_INDEX_CHILD) を書くので、足した行には伝票の行が持つ番号の最大の次から振る
            Dim pickChildIndex As Integer = 1
            ' This is a NonErr read. Without a PD_INDEX_CHILD setting the column name is empty, so
            ' the Contains test fails and numbering starts at 1.
            Dim pickChildColumn As String = scr.getExtraValueNonErr("PD_INDEX_CHILD")
            If flagPickDataUse AndAlso dsExistData(dsPickingData) AndAlso dsPickingData.Tables(0).Columns.Contains(pickChildColumn) Then
                For Each drHeld As DataRow In dsPickingData.Tables(0).Select()
                    ' For example, held picking rows numbered 1, 2 and 5 start the added rows at
                    ' 6. With no held rows the start stays at 1.
                    pickChildIndex = Math.Max(pickChildIndex, GetIntegerItem(drHeld(pickChildColumn)) + 1)
                Next
            End If
            Dim drStoreInfoAry() As DataRow = Nothing

            For Each dr As DataRow In DetailDrAry
                ' setDetailsData only adds to the table, so it is cleared for each row to keep one
                ' detail's columns out of the next. NewRow is reset so a new layout is built.
                UpdateSVHash.Clear()
                NewRow = Nothing

                ' キー項目が設定されている明細のみ登録する
                If dr.Table.Columns.Contains(itemKeyCode) AndAlso _
                    (dr(itemKeyCode) IsNot DBNull.Value AndAlso _
                    Not String.IsNullOrEmpty(dr(itemKeyCode))) Then

                    ' The same RowCount string becomes the detail row number and the picking
                    ' detail row number below, which ties each picking row to its detail.
                    setDetailsData(UpdateSVHash, dr, RowCount.ToString)
                    MyEngine.makeDataRowInsert(NewRow, DSQLID)
                    SQL = MySQLEdit.makeSQLInsert(NewRow, UpdateSVHash)

                    If MyEngine.executeSQL(SQL) > 0 Then
                        MsgBox(MyEngine.ERR_MSG, _
                               MsgBoxStyle.Exclamation, _
                               Me.Text)
                        Return False
                    End If

                    '梱包形態データが存在すれば登録。
                    If dsExistData(dsPackStyle) Then
                        If Not setPackageStyleData(MyEngine, dr) Then
                            Return False
                        End If
                    End If

                    '集計表明細として登録。店別情報が存在しない明細は伝票の最終納品先を店舗とする。
                    If flagPickDataUse AndAlso dsPickingData.Tables.Count > 0 Then
                        ' drStoreInfoAry is reassigned for each detail: either the store rows
                        ' found by getTargetStoreInfo, or one row built from the slip's final
                        ' delivery store when none are found.
                        If Not getTargetStoreInfo(dr, drStoreInfoAry) Then drStoreInfoAry = New DataRow() {getFinlDelvStoreInfo(dr)}
                        For Each drStore As DataRow In drStoreInfoAry
                            UpdateSVHash.Clear()
                            NewRow = Nothing
                            ' Store prices are applied for each store row before that store's
                            ' picking detail values are built.
                            setStorePriceData(dr, drStore)
                            setPickingDetailData(UpdateSVHash, dr, RowCount.ToString)
                            setStoreInfoData(UpdateSVHash, dr, drStore, RowCount.ToString, pickChildIndex)
                            ' Only a store row without its own child number uses up
                            ' pickChildIndex. With a start of 6, a loaded row numbered 2 keeps 2
                            ' and leaves the counter at 6, and two added rows then take 6 and 7.
                            If Not drStore.Table.Columns.Contains(pickChildColumn) OrElse GetStringItem(drStore(pickChildColumn)).Equals(String.Empty) Then pickChildIndex += 1
                            MyEngine.makeDataRowInsert(NewRow, "PICKING_ORDERSHIP_DETAILS_INSERT")
                            SQL = MySQLEdit.makeSQLInsert(NewRow, UpdateSVHash)
                            If MyEngine.executeSQL(SQL) > 0 Then
                                MsgBox(MyEngine.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                Return False
                            End If
                        Next
                    End If

                    ' The counter is advanced only after every insert for a keyed detail, so the
                    ' detail row and all of its picking rows share one number.
                    RowCount += 1
                End If

            Next

            setTelData = True
        Catch OSExcept As Exception
            ' Any exception is rethrown as a plain Exception naming setTelData, carrying only the
            ' original message; the original exception is not attached.
            Throw New Exception("データ作成/更新/削除処理にて例外エラー発生(setTelData)" + vbCrLf + _
                                OSExcept.Message)

        End Try

    End Function

    ''' <summary>
    ''' Builds the list-row INSERT values in setHash and edits ListDr as it goes. The steps run in a
    ''' fixed order: owner fields, row copy, master completion, links, then fixed values, with the
    ''' chain-specific fixed-width fields built last.
    ''' </summary>
    Private Function setListData(ByRef setHash As IT2CommonLib.IT2EXHashTable) As Boolean
        Try
            setHash.Clear()

            ' Only new slips get the key, owner, claim and date columns here. Changed slips take
            ' those from ListDr through the row copy below.
            If procMode = 0 Then

                setHashTable(setHash, scr.getExtraValue("INDEX"), KeyIndex)
                setHashTable(setHash, scr.getExtraValue("CHAIN_CD"), Info.CHAIN_CODE)
                setHashTable(setHash, scr.getExtraValue("USER_CD"), Info.USER_CODE)
                ' 送信者情報未設定時ユーザー情報が登録されるよう修正
                If Info.CHAIN_MODE = 22001 Then
                    setHashTable(setHash, scr.getExtraValue("CLAIM_KANA"), Info.USER_NAME_KANA)
                    setHashTable(setHash, "OL_SELLER_KANA", Info.USER_NAME_KANA)
                Else
                    setHashTable(setHash, scr.getExtraValue("CLAIM_CD"), Info.USER_CODE)
                    setHashTable(setHash, scr.getExtraValue("CLAIM_GLN"), Info.USER_CLAIM_GLN)
                    setHashTable(setHash, scr.getExtraValue("CLAIM_NAME"), Info.USER_NAME)
                    setHashTable(setHash, scr.getExtraValue("CLAIM_KANA"), Info.USER_NAME_KANA)
                End If
                setHashTable(setHash, scr.getExtraValue("TEL_DATE"), strDateNow)
                setHashTable(setHash, scr.getExtraValue("UP_DATE"), strDateNow)
                setHashTable(setHash, scr.getExtraValue("ADD_DATE"), strDateNow)
                ' 新規は電話受注入力データ：制作元区分（表示形式の列 0 オンライン・1 電話受注入力・2 ファイル入力）は 1。変更は伝票の値のまま
                setHashTable(setHash, scr.getExtraValue("DISPLAY_COLOMN"), "1")

            End If

            Dim strSeller As String = String.Empty
            ' When SELLER_ONLY_ONE is set and true, the seller code is written into ListDr, not
            ' setHash, so it reaches the INSERT through the row copy below.
            If Not scr.getExtraValueNonErr("SELLER_ONLY_ONE").Equals(String.Empty) _
                AndAlso GetBoolItem(scr.getExtraValueNonErr("SELLER_ONLY_ONE")) Then
                strSeller = getOnlyOneSellerData()
                ListDr(scr.getExtraValue("SELLER_CD")) = strSeller
            End If

            ' 数量・単価項目の自動計算処理------------------
            AutoCalcTotalProc()

            Dim objItem As Control
            Dim colStr As String
            Dim strValue As String

            ' Key controls are read only for new slips. Each value goes both into setHash and back
            ' into ListDr, under the column bound to that control.
            If procMode = 0 Then
                'キー項目の値を設定

                For Each objItem In KeyItemCollection

                    colStr = scr.getSingleBindDBColumnName(objItem.Name)
                    strValue = objItem.Text

                    CodeListValue(objItem, strValue)

                    setHash.Add(colStr, strValue)

                    ListDr(colStr) = strValue

                Next
            End If

            ' Null columns are skipped, but empty strings are copied. Detail rows skip both.
            ' 行が NULL のままの文字の列で画面の部品が空のもの (新規の伝票で触らない発注者コードなど) は、受信と同じく空文字
            Dim boxHash As IT2CommonLib.IT2EXHashTable = Nothing
            ' setSingleUpdateSet fills boxHash from the grpList controls. Here it is read only to
            ' find null columns whose control holds an empty string.
            scr.setSingleUpdateSet(Nothing, grpList, boxHash)
            For ColCount As Integer = 0 To ListDr.Table.Columns.Count - 1
                If ListDr(ListDr.Table.Columns(ColCount).ColumnName) IsNot DBNull.Value Then
                    setHashTable(setHash, ListDr.Table.Columns(ColCount).ColumnName, ListDr(ListDr.Table.Columns(ColCount).ColumnName))
                ElseIf "".Equals(boxHash(ListDr.Table.Columns(ColCount).ColumnName)) AndAlso Not setHash.ContainsKey(ListDr.Table.Columns(ColCount).ColumnName) Then
                    setHashTable(setHash, ListDr.Table.Columns(ColCount).ColumnName, String.Empty)
                End If
            Next

            ' For changes, the claim name, claim kana and update date are set after the row copy,
            ' so the row's own values are not the last ones written for these keys.
            If procMode = 1 Then
                ' 送信者情報未設定時ユーザー情報が登録されるよう修正
                If Info.CHAIN_MODE = 22001 Then
                    setHashTable(setHash, scr.getExtraValue("CLAIM_KANA"), Info.USER_NAME_KANA)
                    setHashTable(setHash, "OL_SELLER_KANA", Info.USER_NAME_KANA)
                Else
                    setHashTable(setHash, scr.getExtraValue("CLAIM_NAME"), Info.USER_NAME)
                    setHashTable(setHash, scr.getExtraValue("CLAIM_KANA"), Info.USER_NAME_KANA)
                End If
                setHashTable(setHash, scr.getExtraValue("UP_DATE"), strDateNow)
            End If

            'マスター入力の自動補完を行う
            MasterAutoCompleteFromXML(setHash)

            ' Both 25001 and 26001 read the tax rate with Decimal.Parse, so an empty or
            ' non-numeric txtListCol30 throws and ends in the Catch. OL_NAME_SPACE is removed so
            ' it is not inserted for these chains.
            Select Case Info.CHAIN_MODE
                Case 25001
                    '消費税率を設定
                    Dim dcmTaxRate As Decimal = Decimal.Parse(txtListCol30.Text.ToString)
                    setHashTable(setHash, "OL_TAX_RATE", dcmTaxRate)
                    setHash.Remove("OL_NAME_SPACE")

                Case 26001
                    Dim dcmTaxRate As Decimal
                    If procMode = 0 Then
                        'バイヤー名カナをマスタファイルから取得
                        Dim strXmlFileName As String = String.Empty
                        Dim strBuyerKana As String = String.Empty
                        strXmlFileName = "GN_BuyerManage.xml"
                        ' For new slips only, the buyer kana is looked up by OL_BUYER_CD in
                        ' GN_BuyerManage.xml under the chain XML folder. It is stored in ListDr as
                        ' well as setHash.
                        Dim objXml As New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, strXmlFileName))
                        If Not objXml.initWriteXml() Then
                            Throw New Exception("マスタファイルの読み込みに失敗しました" & vbCrLf & "マスタファイル：" & strXmlFileName)
                        End If
                        strBuyerKana = objXml.getValue("BUYER_KANA", ListDr("OL_BUYER_CD"))
                        ListDr("OL_BUYER_KANA") = strBuyerKana
                        setHashTable(setHash, "OL_BUYER_KANA", strBuyerKana)
                    End If
                    '消費税率を設定
                    dcmTaxRate = Decimal.Parse(txtListCol30.Text.ToString)
                    setHashTable(setHash, "OL_TAX_RATE", dcmTaxRate)
                    setHash.Remove("OL_NAME_SPACE")

            End Select

            ' Completion from the database runs after the chain-specific values above. The list
            ' link copy, the shipping date copy and the fixed values follow in that order.
            MasterAutoCompleteFromDB(setHash)

            '明細処理複写設定
            setHashDataSetting(setHash, "SAVE_NEW_LIST_LINK", "SAVE_LIST", ListDr)

            If Info.CHAIN_MODE = 22001 Then
                ' For 22001 and 25001, a non-null shipping date is also saved as OL_EXTRA_DATE1; a
                ' null one leaves that column to the other steps.
                If Not IsDBNull(ListDr("OL_SHIPTRANS_DATE")) Then
                    '出荷発送日をコピー
                    setHashTable(setHash, "OL_EXTRA_DATE1", ListDr("OL_SHIPTRANS_DATE"))

                End If

            End If

            If Info.CHAIN_MODE = 25001 Then
                If Not IsDBNull(ListDr("OL_SHIPTRANS_DATE")) Then
                    '出荷発送日をコピー
                    setHashTable(setHash, "OL_EXTRA_DATE1", ListDr("OL_SHIPTRANS_DATE"))

                End If

            End If

            '単純コピー項目及び固定値設定項目設定(リスト)
            setHashFixDataSetting(setHash, "SAVE_NEW_FIX", "SAVE_LIST")

            If Info.CHAIN_MODE = 22001 Then

                Dim strLabelFreeKana As String = String.Empty

                Dim EXTRA_TEXT1 As String = GetStringItem(ListDr("OL_EXTRA_TEXT1"))

                '団体名形態コード
                Dim ITEM_NAME_CODE As String = cboListCol29.Text

                '団体申込No
                Dim ITEM_CONST1_KANA As String = GetStringItem(ListDr("OL_EXTRA_TEXT3")).Trim

                ' OL_LABEL_FREE_KANA is OL_EXTRA_TEXT1 followed by two 20-character blocks: the
                ' untrimmed combo text, then the trimmed application number, each space-padded on
                ' the right. For example, "AB" adds "AB" plus 18 spaces, and an empty value adds
                ' 20 spaces.
                strLabelFreeKana = EXTRA_TEXT1

                If ITEM_NAME_CODE = String.Empty Then
                    '団体名形態コードが無ければ２０桁の半角スペース追加
                    strLabelFreeKana &= String.Empty.PadLeft(20, " "c)
                Else
                    '何か設定されている場合
                    strLabelFreeKana &= ITEM_NAME_CODE & String.Empty.PadLeft(20 - ITEM_NAME_CODE.Length, " "c)
                End If

                If ITEM_CONST1_KANA = String.Empty Then
                    '団体申込Noが無ければ２０桁の半角スペース追加
                    strLabelFreeKana &= String.Empty.PadLeft(20, " "c)
                Else
                    ' In both blocks, a value longer than 20 characters gives PadLeft a negative
                    ' width, which throws ArgumentOutOfRangeException and is rewrapped by the
                    ' Catch.
                    strLabelFreeKana &= ITEM_CONST1_KANA & String.Empty.PadLeft(20 - ITEM_CONST1_KANA.Length, " "c)
                End If

                setHashTable(setHash, "OL_LABEL_FREE_KANA", strLabelFreeKana)

                '団体名形態コードをOL_EXTRA_TEXT2に設定
                setHashTable(setHash, "OL_EXTRA_TEXT2", cboListCol29.Text.Trim)

                'OL_EXTRA_VERSION_IDを5桁ずつ分解して設定
                strLabelFreeKana = GetStringItem(ListDr("OL_EXTRA_VERSION_ID")).Trim

                ' Mid cuts the trimmed version id into 5-character pieces and returns a shorter or
                ' empty piece past the end, so "1234567" gives "12345", "67" and "". An empty id
                ' stores null in all three columns.
                If Not strLabelFreeKana.Equals(String.Empty) Then
                    setHashTable(setHash, "OL_CATEG_NAME1", Mid(strLabelFreeKana, 1, 5))
                    setHashTable(setHash, "OL_CATEG_NAME2", Mid(strLabelFreeKana, 6, 5))
                    setHashTable(setHash, "OL_REC_ABBR_NAME", Mid(strLabelFreeKana, 11, 5))
                Else
                    setHashTable(setHash, "OL_CATEG_NAME1", System.DBNull.Value)
                    setHashTable(setHash, "OL_CATEG_NAME2", System.DBNull.Value)
                    setHashTable(setHash, "OL_REC_ABBR_NAME", System.DBNull.Value)
                End If

                'OL_PAYER_NAMEとOL_PAYER_KANAの間にハイフンを入れる
                Dim strNameSpace As String = GetStringItem(ListDr("OL_NAME_SPACE")).Trim
                Dim strCommonChainVersionId As String = GetStringItem(ListDr("OL_COMMON_VERSION_ID")).Trim
                Dim strMessageVersionId As String = GetStringItem(ListDr("OL_MESSAGE_VERSION_ID")).Trim
                Dim strPayerName As String = GetStringItem(ListDr("OL_PAYER_NAME")).Trim
                Dim strPayerKana As String = GetStringItem(ListDr("OL_PAYER_KANA")).Trim

                ' OL_FREE_KANA is built from the name space padded to 29, the two version ids
                ' padded to 10 and 8, and a 10-character payer part, 57 characters in all. As
                ' above, a value longer than its block makes PadLeft throw.
                strLabelFreeKana = String.Empty

                If strNameSpace.Equals(String.Empty) Then
                    strLabelFreeKana &= String.Empty.PadLeft(29, " "c)
                Else
                    strLabelFreeKana &= strNameSpace + String.Empty.PadLeft(29 - strNameSpace.Length, " "c)
                End If

                If strCommonChainVersionId.Equals(String.Empty) Then
                    strLabelFreeKana &= String.Empty.PadLeft(10, " "c)
                Else
                    strLabelFreeKana &= strCommonChainVersionId + String.Empty.PadLeft(10 - strCommonChainVersionId.Length, " "c)
                End If

                If strMessageVersionId.Equals(String.Empty) Then
                    strLabelFreeKana &= String.Empty.PadLeft(8, " "c)
                Else
                    strLabelFreeKana &= strMessageVersionId + String.Empty.PadLeft(8 - strMessageVersionId.Length, " "c)
                End If

                If strPayerName.Equals(String.Empty) AndAlso _
                    strPayerKana.Equals(String.Empty) Then

                    strLabelFreeKana &= String.Empty.PadLeft(10, " "c)
                Else
                    ' When either payer value is present, the payer part is the name padded to 4,
                    ' a hyphen, then the kana padded to 5. For example, name "AB" with no kana
                    ' gives "AB  -" followed by 5 spaces.
                    If strPayerName.Equals(String.Empty) Then

                        strLabelFreeKana &= String.Empty.PadLeft(4, " "c)

                    Else
                        strLabelFreeKana &= strPayerName + String.Empty.PadLeft(4 - strPayerName.Length, " "c)
                    End If

                    strLabelFreeKana &= "-"

                    If strPayerKana.Equals(String.Empty) Then

                        strLabelFreeKana &= String.Empty.PadLeft(5, " "c)

                    Else
                        strLabelFreeKana &= strPayerKana + String.Empty.PadLeft(5 - strPayerKana.Length, " "c)
                    End If

                End If

                ' If every part was blank, the padded string is all spaces, and null is stored
                ' instead.
                If strLabelFreeKana.Trim.Equals(String.Empty) Then

                    setHashTable(setHash, "OL_FREE_KANA", System.DBNull.Value)

                Else
                    setHashTable(setHash, "OL_FREE_KANA", strLabelFreeKana)
                End If

                ' An empty correction direct-delivery date takes the direct-delivery date, which
                ' may itself be empty.
                strLabelFreeKana = GetStringItem(ListDr("OL_CORRECT_DIRCT_DELV_DATE"))

                If strLabelFreeKana.Equals(String.Empty) Then
                    '訂正依頼直納日が空の場合

                    strLabelFreeKana = GetStringItem(ListDr("OL_DIRCT_DELV_DATE"))
                    setHashTable(setHash, "OL_CORRECT_DIRCT_DELV_DATE", strLabelFreeKana)
                End If

                ' 伝票区分・分類コードが空の場合、"0"を設定
                strLabelFreeKana = GetStringItem(ListDr("OL_MAJOR_CATEG")).Trim

                If strLabelFreeKana.Equals(String.Empty) Then
                    '伝票区分が空の場合

                    setHashTable(setHash, "OL_MAJOR_CATEG", "0")
                End If


                strLabelFreeKana = GetStringItem(ListDr("OL_SUB_MAJOR_CATEG")).Trim

                If strLabelFreeKana.Equals(String.Empty) Then
                    '分類コードが空の場合

                    setHashTable(setHash, "OL_SUB_MAJOR_CATEG", "0")
                End If


                ' 直納先コードがない場合、直納先情報は空白
                If GetStringItem(ListDr("OL_DIRCT_DELV_CD")).Trim.Equals(String.Empty) Then
                    setHashTable(setHash, "OL_DIRCT_DELV_GLN", System.DBNull.Value)
                    setHashTable(setHash, "OL_DIRCT_DELV_NAME", System.DBNull.Value)
                    setHashTable(setHash, "OL_DIRCT_DELV_KANA", System.DBNull.Value)

                End If

            End If



            ' For 27001, OL_FREE_KANA is the three item-name boxes padded to 7, 20 and 20
            ' characters, 47 in all. For example, "AB", "" and "CD" give "AB" plus 5 spaces, 20
            ' spaces, then "CD" plus 18 spaces.
            If Info.CHAIN_MODE = 27001 Then
                Dim strCHAIN_NAME_KANA As String = String.Empty
                Dim txthin1 As String = Me.txtListCol32.Text.Trim '品名_1
                Dim txthin2 As String = Me.txtListCol33.Text.Trim '品名_2
                Dim txthin3 As String = Me.txtListCol34.Text.Trim '品名_3

                If txthin1.Equals(String.Empty) Then
                    strCHAIN_NAME_KANA &= String.Empty.PadLeft(7, " "c)
                Else
                    strCHAIN_NAME_KANA &= txthin1 & String.Empty.PadLeft(7 - txthin1.Length, " "c)
                End If

                If txthin2.Equals(String.Empty) Then
                    strCHAIN_NAME_KANA &= String.Empty.PadLeft(20, " "c)
                Else
                    strCHAIN_NAME_KANA &= txthin2 & String.Empty.PadLeft(20 - txthin2.Length, " "c)
                End If

                If txthin3.Equals(String.Empty) Then
                    strCHAIN_NAME_KANA &= String.Empty.PadLeft(20, " "c)
                Else
                    strCHAIN_NAME_KANA &= txthin3 & String.Empty.PadLeft(20 - txthin3.Length, " "c)
                End If

                'txthin1とtxthin2とtxthin3を連結したものをOL_FREE_KANAの項目へ
                setHashTable(setHash, "OL_FREE_KANA", strCHAIN_NAME_KANA)
                '項目削除

                setHash.Remove("ORDER_TYPE")
                ' ORDER_TYPE, COMMENT_1 and COMMENT_2 are dropped from setHash so this chain never
                ' inserts them.
                setHash.Remove("COMMENT_1")
                setHash.Remove("COMMENT_2")

            End If

        Catch OSExcept As Exception
            ' Rethrown as a plain Exception naming setListData, carrying only the original
            ' message.
            Throw New Exception("取引情報設定処理にて例外エラー発生(setListData)" + vbCrLf + _
                                OSExcept.Message)
        End Try
    End Function



    ''' <summary>
    ''' Adds one detail row's values to setHash. It never clears the table; setTelData does that
    ''' before each call.
    ''' </summary>
    Private Function setDetailsData(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal dr As DataRow, ByVal strRowCount As String) As Boolean
        Try

            ' New slips stamp every detail with the slip key, owner, claim and both dates before
            ' the row copy.
            If procMode = 0 Then
                setHashTable(setHash, scr.getExtraValue("D_INDEX"), KeyIndex)
                setHashTable(setHash, scr.getExtraValue("D_CHAIN_CD"), Info.CHAIN_CODE)
                setHashTable(setHash, scr.getExtraValue("D_USER_CD"), Info.USER_CODE)

                setHashTable(setHash, scr.getExtraValue("D_CLAIM_CD"), Info.USER_CODE)
                setHashTable(setHash, scr.getExtraValue("D_UP_DATE"), strDateNow)
                setHashTable(setHash, scr.getExtraValue("D_ADD_DATE"), strDateNow)
            End If

            ' Only columns with a non-null, non-empty value reach setHash, so the others are
            ' absent from the INSERT unless a later step sets them.
            For ColCount As Integer = 0 To dr.Table.Columns.Count - 1

                If dr(dr.Table.Columns(ColCount).ColumnName) IsNot DBNull.Value AndAlso _
                    Not GetStringItem(dr(dr.Table.Columns(ColCount).ColumnName)).Equals(String.Empty) Then

                    setHashTable(setHash, dr.Table.Columns(ColCount).ColumnName, dr(dr.Table.Columns(ColCount).ColumnName))
                End If
            Next

            If procMode = 1 Then
                '登録日が未設定の明細(新しく追加された明細)にはキー項目を設定する
                If GetStringItem(dr(scr.getExtraValue("D_ADD_DATE"))) = String.Empty Then
                    setHashTable(setHash, scr.getExtraValue("D_INDEX"), KeyIndex)
                    setHashTable(setHash, scr.getExtraValue("D_CHAIN_CD"), Info.CHAIN_CODE)
                    setHashTable(setHash, scr.getExtraValue("D_USER_CD"), Info.USER_CODE)
                    setHashTable(setHash, scr.getExtraValue("D_CLAIM_CD"), Info.USER_CODE)
                    setHashTable(setHash, scr.getExtraValue("D_ADD_DATE"), strDateNow)
                End If

                setHashTable(setHash, scr.getExtraValue("D_UP_DATE"), strDateNow)
            End If

            '明細処理複写設定
            setHashDataSetting(setHash, "SAVE_NEW_LIST_LINK", "SAVE_DETAIL", ListDr)
            '単純コピー項目設定(明細)
            setHashDataSetting(setHash, "SAVE_NEW_DETAIL_LINK", "SAVE_DETAIL", dr)
            '固定値設定項目設定(明細)
            setHashFixDataSetting(setHash, "SAVE_NEW_FIX", "SAVE_DETAIL")

            If Info.CHAIN_MODE = 22001 Then
                '商品名形態項目OD_EXTRA_TEXT1、OD_EXTRA_TEXT2を連結し、
                '商品名・明細形態コード項目OD_ITEM_SPEC_KANAに格納し保存する。
                Dim strItemSpecKana As String = String.Empty
                ' OD_EXTRA_TEXT1 is read as a decimal, with 0 as the given default, and saved in
                ' 0000000.00 form. For example, 12.5 becomes "0000012.50", and OD_ITEM_SPEC_KANA
                ' is that string followed by OD_EXTRA_TEXT2.
                Dim dcmExtraText1 As Decimal = GetDecimalItem(dr("OD_EXTRA_TEXT1"), 0)
                Dim strExtraText2 As String = GetStringItem(dr("OD_EXTRA_TEXT2"))

                If dcmExtraText1 = 0 Then
                    strItemSpecKana = "0000000.00" & strExtraText2
                    setHashTable(setHash, "OD_EXTRA_TEXT1", "0000000.00")
                Else
                    strItemSpecKana = Format(dcmExtraText1, "0000000.00")
                    strItemSpecKana = Mid(strItemSpecKana, 1, strItemSpecKana.Length)
                    setHashTable(setHash, "OD_EXTRA_TEXT1", strItemSpecKana)
                    strItemSpecKana &= strExtraText2
                End If

                setHashTable(setHash, "OD_ITEM_SPEC_KANA", strItemSpecKana)

                'OD_USEの編集
                Dim tmpExtraText1 As Integer = GetIntegerItem(dr("OD_EXTRA_NUM1"))
                Dim tmpExtraText2 As Integer = GetIntegerItem(dr("OD_EXTRA_NUM2"))
                Dim dcmQuant As Decimal = GetDecimalItem(dr("OD_SHIP_QUANT"), 0)
                Dim dcmUnitQuant As Decimal = GetDecimalItem(dr("OD_SHIP_UNIT_QUANT"), 0)
                Dim strUse As String = String.Empty

                ' OD_USE joins the unit quantity as 0000, the ship quantity as 00000.0, then
                ' OD_EXTRA_NUM2 and a non-zero OD_EXTRA_NUM1, each zero-padded to 4. For example,
                ' unit 12, quantity 3.5, NUM2 7 and NUM1 0 give "0012" "00003.5" "0007", 15
                ' characters; a non-zero NUM1 adds 4 more.
                strItemSpecKana = Format(dcmUnitQuant, "0000")
                strItemSpecKana = Mid(strItemSpecKana, 1, strItemSpecKana.Length)
                strUse &= strItemSpecKana

                strItemSpecKana = Format(dcmQuant, "00000.0")
                strItemSpecKana = Mid(strItemSpecKana, 1, strItemSpecKana.Length)
                strUse &= strItemSpecKana

                ' When both numbers are zero, a single "0000" is appended, the same width as NUM2
                ' alone.
                If tmpExtraText1 = 0 AndAlso tmpExtraText2 = 0 Then
                    strUse &= "0000"
                    setHashTable(setHash, "OD_USE", strUse)
                Else
                    strUse &= tmpExtraText2.ToString.PadLeft(4, "0"c)
                    If tmpExtraText1 <> 0 Then
                        strUse &= tmpExtraText1.ToString.PadLeft(4, "0"c)
                    End If
                    setHashTable(setHash, "OD_USE", strUse)
                End If
            End If

            '発注単位数に端数を入れ込まない
            If Info.CHAIN_MODE = 25001 Then
                ' The order unit quantity is the ship quantity rounded down, so 3.7 is saved as 3;
                ' chain 27001 below applies the same rule.
                setHashTable(setHash, "OD_ORDER_UNIT_QUANT", Math.Floor(GetDecimalItem(dr("OD_SHIP_QUANT"), 0)))

            End If

            If Info.CHAIN_MODE = 27001 Then
                setHashTable(setHash, "OD_ORDER_UNIT_QUANT", Math.Floor(GetDecimalItem(dr("OD_SHIP_QUANT"), 0)))
            End If


        Catch OSExcept As Exception
            ' Rethrown as a plain Exception naming setDetailsData, carrying only the original
            ' message.
            Throw New Exception("取引明細情報設定処理にて例外エラー発生(setDetailsData)" + vbCrLf + _
                                OSExcept.Message)

        End Try

    End Function

End Class
