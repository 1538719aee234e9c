' Builds the lists and search results for the invoice list form. It fills the filter combo boxes
' and the combo cells of the invoice grid template, and it loads the totals, corporate,
' reporting-department and EDI result sets. Each combo cell is filled from a one-column DataTable
' made by a matching CreateDatabinding function, which also stores its full rows in a form-level
' array. Clicking a button cell in the corporate list sets lblHojinCDNM. A later click in the
' reporting-department list copies that label into cmbHojin and re-runs the invoice listing while
' the combo and cell-leave handlers are switched off. Most routines show failures in a message
' box, but the combo-cell builders, GetInvoiceTotal and SetComboItems rethrow them to their
' caller.
Imports System.IO

Imports GrapeCity.Win.MultiRow
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib

Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

#Region "フィールド"
    '共通領域

    'クラス内変数

#End Region

#Region "コンボボックス作成"
    ''' <summary>
    ''' コンボのディクショナリセット（絞込条件のみ）
    ''' </summary>
    Private Sub SetComboWhereGroup()

        ' Registers cmbHojin and cmbKeijyoBusyo under the GrpWhereAdd group name. On failure the
        ' message shows the stack trace and the form is disposed afterwards.
        Try

            'GN_WhereAddのコンボボックス設定
            scr.setComboSQLWhereGroup(Me.GrpWhereAdd.Name, Me.cmbHojin)
            scr.setComboSQLWhereGroup(Me.GrpWhereAdd.Name, Me.cmbKeijyoBusyo)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub
#End Region

#Region "支払法人コードコンボボックス作成"
    ''' <summary>
    ''' 支払法人コード作成
    ''' </summary>
    Private Sub MakeComboPayerCd()

        Dim dt As DataTable
        Dim dr As DataRow
        Dim WCmb As ComboBoxCell
        Try
            ' When CreateDatabindingPayerCd fails, it shows its own message and returns Nothing.
            ' The loop over dt.Rows then throws, and that error is rethrown below with this
            ' routine's prefix.
            dt = CreateDatabindingPayerCd()
            ' The list belongs to the Cbo_Cell5 cell of the row in g_MyInvoiceTemplate. It is
            ' cleared first so that repeated calls do not add the codes twice.
            WCmb = Me.g_MyInvoiceTemplate.Row.Cells("Cbo_Cell5")
            WCmb.Items.Clear()
            For Each dr In dt.Rows
                ' The column is looked up with the same getExtraValue("PM_CD") key that named it
                ' when the table was built, so both lookups must resolve to the same name.
                WCmb.Items.Add(dr(scr.getExtraValue("PM_CD")).ToString)
            Next
            ' The items are strings, so sorting is textual: for example "10" comes before "9".
            WCmb.Sorted = True
            dt.Dispose()
            dt = Nothing
        Catch ex As Exception
            ' The inner message is appended directly after the prefix with no separator.
            Throw New Exception("支払法人コードコンボボックス作成に失敗しました" & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' 支払法人データテーブルの作成
    ''' </summary>
    Private Function CreateDatabindingPayerCd() As DataTable

        Dim dt As DataTable
        Dim dr As DataRow

        Try

            dt = New DataTable

            ' These are four parallel arrays, each read from the XML under one element name. Each
            ' array's entries hold their text in a "VALUE" column.
            Dim PM_CD() As DataRow = Nothing
            Dim PM_GLN() As DataRow = Nothing
            Dim PM_KANA() As DataRow = Nothing
            Dim PM_NAME() As DataRow = Nothing


            dt.Columns.Add(scr.getExtraValue("PM_CD"), GetType(String))
            dt.Columns.Add(scr.getExtraValue("PM_GLN"), GetType(String))
            dt.Columns.Add(scr.getExtraValue("PM_KANA"), GetType(String))
            dt.Columns.Add(scr.getExtraValue("PM_NAME"), GetType(String))
            Dim ClsXML As New clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, GN_PAYERMANAGE))
            ' initWriteXml must succeed before any getDataRowAry call. If it returns False, the
            ' throw goes to the catch, which shows a message and returns Nothing.
            If Not ClsXML.initWriteXml Then _
                Throw New Exception("支払法人情報定義ファイルの読み込みに失敗しました")
            ClsXML.getDataRowAry(PM_CD, scr.getExtraValue("PM_CD"))
            ClsXML.getDataRowAry(PM_GLN, scr.getExtraValue("PM_GLN"))
            ClsXML.getDataRowAry(PM_KANA, scr.getExtraValue("PM_KANA"))
            ClsXML.getDataRowAry(PM_NAME, scr.getExtraValue("PM_NAME"))


            ' Payers are joined by index: the i-th code, GLN, kana and name form one row. The loop
            ' length comes from PM_CD, so a shorter GLN, KANA or NAME array raises an index error
            ' and the function returns Nothing.
            For i = 0 To PM_CD.Length - 1
                dr = dt.NewRow
                dr(scr.getExtraValue("PM_CD")) = PM_CD(i)("VALUE")
                dr(scr.getExtraValue("PM_GLN")) = PM_GLN(i)("VALUE")
                dr(scr.getExtraValue("PM_KANA")) = PM_KANA(i)("VALUE")
                dr(scr.getExtraValue("PM_NAME")) = PM_NAME(i)("VALUE")

                dt.Rows.Add(dr)
            Next

            ' Select() with no filter returns every row. g_PayerDrAry therefore keeps all four
            ' columns, while the combo cell only receives the code column.
            g_PayerDrAry = dt.Select()

            Return dt
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return Nothing
        End Try

    End Function
#End Region

#Region "計上部署コンボボックス作成"
    ''' <summary>
    ''' 計上部署コンボボックス作成
    ''' </summary>
    Private Sub MakeComboShipLoc()

        Dim dt As DataTable
        Dim dr As DataRow
        Dim WCmb As ComboBoxCell
        Try
            dt = CreateDatabindingShipLoc()
            ' Fills the Cbo_Cell6 cell with receiver codes (RM_CD), following the same clear, fill
            ' and sort steps as the payer cell.
            WCmb = Me.g_MyInvoiceTemplate.Row.Cells("Cbo_Cell6")
            WCmb.Items.Clear()
            For Each dr In dt.Rows
                WCmb.Items.Add(dr(scr.getExtraValue("RM_CD")).ToString)
            Next
            WCmb.Sorted = True
            dt.Dispose()
            dt = Nothing
        Catch ex As Exception
            Throw New Exception("計上部署コードコンボボックス作成に失敗しました" & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' 計上部署データテーブルの作成
    ''' </summary>
    Private Function CreateDatabindingShipLoc() As DataTable

        Dim dt As DataTable

        Try

            dt = New DataTable


            dt.Columns.Add(scr.getExtraValue("RM_CD"), GetType(String))

            ' The query is first run under the key SELECT_RECEIVER and then read back under that
            ' same key. Every lookup in this file uses this pairing of a set call followed by a
            ' get call with one key.
            scr.setSingleDBData("SELECT_RECEIVER")
            scr.getSingleDBDataRowAry(g_ShipLocDrAry, "SELECT_RECEIVER")


            For i = 0 To g_ShipLocDrAry.Length - 1
                ' Only the RM_CD value of each receiver row is copied. The full rows stay in
                ' g_ShipLocDrAry for other code on the form.
                dt.Rows.Add(New Object() {g_ShipLocDrAry(i)(scr.getExtraValue("RM_CD"))})
            Next

            Return dt
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return Nothing
        End Try

    End Function
#End Region

#Region "取引先コンボボックス作成"
    ''' <summary>
    ''' 取引先コード作成
    ''' </summary>
    Private Sub MakeTradeInfoCmb()

        Dim dt As DataTable
        Dim dr As DataRow
        Dim WCmb As ComboBoxCell
        Try
            dt = CreateDatabindingSellerCD()
            ' Fills the Cbo_Cell4 cell with seller codes (SM_CD) taken from the table built below.
            WCmb = Me.g_MyInvoiceTemplate.Row.Cells("Cbo_Cell4")
            WCmb.Items.Clear()
            For Each dr In dt.Rows
                WCmb.Items.Add(dr(scr.getExtraValue("SM_CD")).ToString)
            Next
            WCmb.Sorted = True
            dt.Dispose()
            dt = Nothing
        Catch ex As Exception
            Throw New Exception("取引先コードコンボボックス作成に失敗しました" & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' 取引先データテーブルの作成
    ''' </summary>
    Private Function CreateDatabindingSellerCD() As DataTable

        Dim dt As DataTable

        Try

            dt = New DataTable


            dt.Columns.Add(scr.getExtraValue("SM_CD"), GetType(String))

            ' Runs and reads SELECT_SELLER in the same set-then-get order. g_SellerDrAry keeps all
            ' columns, and dt gets only SM_CD.
            scr.setSingleDBData("SELECT_SELLER")
            scr.getSingleDBDataRowAry(g_SellerDrAry, "SELECT_SELLER")


            For i = 0 To g_SellerDrAry.Length - 1
                dt.Rows.Add(New Object() {g_SellerDrAry(i)(scr.getExtraValue("SM_CD"))})
            Next

            Return dt
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return Nothing
        End Try

    End Function
#End Region

#Region "明細内容データ取得"
    '明細内容の合計データ取得
    Private Sub GetInvoiceTotal()

        Dim WSortKey As String

        Try

            WSortKey = String.Empty                                       'ソート順初期化

            ' The hash is empty, so the totals query runs with only the conditions that the
            ' GrpInvoiceSumList group itself supplies.
            Dim WColMoveHash As New IT2CommonLib.IT2EXHashTable

            scr.setSingleDBData(Me.GrpInvoiceSumList.Name, WColMoveHash)        '該当サーチグループの検索条件を元に
            scr.getSingleDBDataRowAry(g_DetailDrAry, Me.GrpInvoiceSumList.Name)

            ' Only the first result row is read. When the query returns no rows, txtColA and
            ' txtColB keep whatever text they already had.
            If g_DetailDrAry.Length > 0 Then

                ' The column for each text box is found from the box's own name through
                ' getSingleBindDBColumnName, so renaming a box changes which column it shows.
                Me.txtColA.Text = GetDecimalItem(g_DetailDrAry(0)(scr.getSingleBindDBColumnName(Me.txtColA.Name)))
                Me.txtColB.Text = GetDecimalItem(g_DetailDrAry(0)(scr.getSingleBindDBColumnName(Me.txtColB.Name)))

            End If


        Catch ex As Exception
            Throw New Exception("総計データ表示に失敗しました" & ex.Message)
        End Try
    End Sub
#End Region

#Region "一覧クリック処理"
    ''' <summary>
    ''' 法人一覧行変更
    ''' </summary>
    Private Sub GcMRHojinList_CellContentClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
        Handles GcMRHojinList.CellContentClick

        Dim Msg As String

        Try

            Msg = String.Empty

            ' Only row-scope clicks on a ButtonCell go on; clicks on headers or on other cells are
            ' ignored.
            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then Exit Sub
            If TypeOf Me.GcMRHojinList(e.RowIndex, e.CellIndex) Is _
                              GrapeCity.Win.MultiRow.ButtonCell = False Then Exit Sub

            ' Txt_Cell1 holds text such as "001:Name". "001", the part before the first colon,
            ' goes to SetKeijoListShow, and the full text goes to lblHojinCDNM for the department
            ' click to copy later.
            Msg = Me.GcMRHojinList.Rows(e.RowIndex)("Txt_Cell1").DisplayText

            Call SetKeijoListShow(Msg.Split(CType(":", Char))(0))

            Me.lblHojinCDNM.Text = Msg

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' 計上部署行変更
    ''' </summary>
    Private Sub GcMRKeizyoList_CellContentClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
        Handles GcMRKeizyoList.CellContentClick

        Dim handleOff As Boolean = False

        Try

            ' If IsCheckInputError reports an error, the click changes nothing on the form.
            If IsCheckInputError() Then
                Exit Sub
            End If

            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then Exit Sub
            If TypeOf Me.GcMRKeizyoList(e.RowIndex, e.CellIndex) Is _
                              GrapeCity.Win.MultiRow.ButtonCell = False Then Exit Sub
            ' Clicks on disabled button cells are ignored.
            If Me.GcMRKeizyoList(e.RowIndex, e.CellIndex).Enabled = False Then Exit Sub

            Me.g_DspDsInvoiceList.Clear()


            ' Handlers are removed before the combos are changed, so the selections below do not
            ' fire the where-add combo handlers. handleOff records this so that the catch block
            ' can put them back.
            SetWhereAddComboHandle(False)                                   'コンボイベントを切る
            SetCellLeaveHandle(False)
            handleOff = True

            ' Resets the filters to fixed positions: invoice kind at index 1, content at index 2,
            ' and both date combos at index 0.
            Me.cmbInvoiceKbn.SelectedIndex = 1
            Me.cmbInvoiceNaiyo.SelectedIndex = 2
            Me.cmbKeijyoFrom.SelectedIndex = 0
            Me.cmbKeijyoTo.SelectedIndex = 0

            Me.cmbHojin.Text = lblHojinCDNM.Text
            ' Takes column 1 of the clicked row in table 0 of g_DspDsKeizyoList. This relies on
            ' the grid's row index matching the table's row order.
            Me.cmbKeijyoBusyo.Text = g_DspDsKeizyoList.Tables(0).Rows(e.RowIndex).Item(1).ToString

            ' The trade code combos are empty when SetComboItems skipped them. Setting
            ' SelectedIndex to 0 on an empty list would throw, so these lines check the count
            ' first.
            If Me.cmbToriCDFrom.Items.Count <> 0 Then
                Me.cmbToriCDFrom.SelectedIndex = 0
            End If
            If Me.cmbToriCDTo.Items.Count <> 0 Then
                Me.cmbToriCDTo.SelectedIndex = 0
            End If

            Call SetInvoiceDataListShow(True)                               '該当行データのフィルターでの再表示

            Call SetWhereAddComboHandle(True)                               'コンボイベントを入れる
            Call SetCellLeaveHandle(True)
            handleOff = False


        Catch ex As Exception
            ' The handlers are restored only if they were removed before the failure, so a failure
            ' in the earlier checks does not add them twice.
            If handleOff Then
                Call SetWhereAddComboHandle(True)                           'コンボイベントを入れる
                Call SetCellLeaveHandle(True)
            End If
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "EDIデータ取得"
    ''' <summary>
    ''' 条件に該当するEDIデータの取得（請求書）
    ''' </summary>
    Private Sub GetInvoiceDATA()

        Try

            Dim WHash As New IT2CommonLib.IT2EXHashTable
            Dim WHashNot As New IT2CommonLib.IT2EXHashTable

            ' Each condition uses the text before the colon. An empty combo, or text that starts
            ' with ":", adds no condition for that column.
            With WHash
                '法人
                If String.IsNullOrEmpty(Me.cmbHojin.Text.Split(CType(":", Char))(0)) Then
                    '未選択時処理なし
                Else
                    .Add(Me.scr.getSingleBindDBColumnName(Me.cmbHojin.Name), Me.cmbHojin.Text.Split(CType(":", Char))(0))
                End If

                '計上先
                If String.IsNullOrEmpty(Me.cmbKeijyoBusyo.Text.Split(CType(":", Char))(0)) Then
                    '未選択時処理なし
                Else
                    .Add(Me.scr.getSingleBindDBColumnName(Me.cmbKeijyoBusyo.Name), Me.cmbKeijyoBusyo.Text.Split(CType(":", Char))(0))
                End If

                ' The first set keeps rows whose SRC_DATA is not 9, and the second set (WHashNot
                ' below) keeps rows where it equals 9. WHashNot has no corporate or department
                ' condition, so g_EdiGaiDataSet ignores those combos.
                .Add(scr.getExtraValue("SRC_DATA"), 9, "<>")

            End With

            ' The same mrTmpl_EDIList query runs twice with different condition tables, filling
            ' g_EdiDataSet and then g_EdiGaiDataSet.
            scr.setGridDBData("mrTmpl_EDIList", WHash)
            scr.getGridDBDataSet(g_EdiDataSet, "mrTmpl_EDIList", True)

            With WHashNot
                .Add(scr.getExtraValue("SRC_DATA"), 9)
            End With

            scr.setGridDBData("mrTmpl_EDIList", WHashNot)
            scr.getGridDBDataSet(g_EdiGaiDataSet, "mrTmpl_EDIList", True)

            ' SetEDIMultirow receives the filtered WHash, not WHashNot.
            SetEDIMultirow(WHash)

            ' When g_ViewMode is 0, btnEDI is shown blue on white and btnEDIGA grey; any other
            ' mode reverses the two colour schemes.
            If Me.g_ViewMode = 0 Then
                '保存ボタンのフォーカスをEDI用ボタンへ
                Me.btnEDI.BackColor = Color.Blue
                Me.btnEDI.ForeColor = Color.White

                Me.btnEDIGA.BackColor = Color.LightGray
                Me.btnEDIGA.ForeColor = Color.Black
            Else
                Me.btnEDIGA.BackColor = Color.Blue
                Me.btnEDIGA.ForeColor = Color.White

                Me.btnEDI.BackColor = Color.LightGray
                Me.btnEDI.ForeColor = Color.Black
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 拡張請求書通常と単独品明細用検索条件設定
    ''' </summary>
    Private Sub SetInvoiceHash(ByVal setHash As IT2CommonLib.IT2EXHashTable)

        Dim tmpSelVal As String

        Try

            '通常請求書
            tmpSelVal = Me.cmbInvoiceKbn.Text.Split(CType(":", Char))(0)
            ' The code before the colon is compared with the integer cases. "0:..." adds
            ' INVOICEFLG <> "1", "1:..." adds INVOICEFLG = "1", any other number adds nothing, and
            ' non-numeric text throws into the catch.
            Select Case tmpSelVal
                Case 0 'EDI
                    setHash.Add("INVOICEFLG", "1", "<>")
                Case 1 '紙
                    setHash.Add("INVOICEFLG", "1")
            End Select

            '内容区分
            tmpSelVal = Me.cmbInvoiceNaiyo.Text.Split(CType(":", Char))(0)
            ' A content code of 0 adds SEND_DATE equal to DBNull and 1 adds it with "NOT"; any
            ' other code adds no SEND_DATE condition.
            Select Case tmpSelVal
                Case 0 '未請求
                    setHash.Add(Me.scr.getExtraValue("SEND_DATE"), DBNull.Value)
                Case 1
                    setHash.Add(Me.scr.getExtraValue("SEND_DATE"), DBNull.Value, "NOT")
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 計上先データ取得
    ''' </summary>
    Private Sub GetInvoiceKeijo()

        Try

            ' Loads g_DsKeizyoList with no extra conditions; this routine does not show the
            ' results.
            scr.setGridDBData("mrTmpl_KeijyoList")
            scr.getGridDBDataSet(g_DsKeizyoList, "mrTmpl_KeijyoList", True)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 法人データ取得
    ''' </summary>
    Private Sub GetInvoiceHojin()

        Try

            ' Loads g_DsHojinList and then displays it through SetHojinListShow.
            scr.setGridDBData("mrTmpl_HojinList")
            scr.getGridDBDataSet(g_DsHojinList, "mrTmpl_HojinList", True)

            SetHojinListShow()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "コンボボックス内容設定"
    ''' <summary>
    ''' Each builder receives the same empty WHash and copies it into its own condition table before
    ''' querying.
    ''' </summary>
    Private Sub SetComboItems()
        Try
            Dim WHash As New IT2CommonLib.IT2EXHashTable

            MakeComboKeijoDT(WHash)
            MakeComboHojin(WHash)
            MakeComboKejoBusyo(WHash)


            ' When TradeNoLIstFlag is False, the trade combos are emptied instead of filled, and
            ' later code checks their item count before selecting.
            If TradeNoLIstFlag Then

                MakeComboTradeNum(WHash)
                Me.cmbToriCDFrom.SelectedIndex = 0
                Me.cmbToriCDTo.SelectedIndex = 0
            Else
                Me.cmbToriCDFrom.Items.Clear()
                Me.cmbToriCDTo.Items.Clear()

                Me.cmbToriCDFrom.Text = String.Empty
                Me.cmbToriCDTo.Text = String.Empty
            End If

            ' Selects the first entry of each filter. If a query returned no rows, this throws and
            ' the error is rethrown with the prefix.
            Me.cmbHojin.SelectedIndex = 0
            Me.cmbKeijyoBusyo.SelectedIndex = 0
            Me.cmbKeijyoFrom.SelectedIndex = 0
            Me.cmbKeijyoTo.SelectedIndex = 0

        Catch ex As Exception
            Throw New Exception("絞込み条件作成エラー" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 計上日コンボ設定
    ''' </summary>
    Private Sub MakeComboKeijoDT(ByVal WHash As IT2CommonLib.IT2EXHashTable)

        Try

            Dim WDr() As DataRow = Nothing
            Dim RFillHash As New IT2CommonLib.IT2EXHashTable

            ' Copies each key, value and extra info (the comparison, such as "<>" or "NOT"
            ' elsewhere) into RFillHash, which is passed to both the query and the read.
            For i = 0 To WHash.Count - 1
                RFillHash.Add(WHash.getKey(i), WHash.getItem(i), WHash.getAddInfo(i))
            Next

            ' The lists are cleared before filling so that repeated calls do not append
            ' duplicates.
            Me.cmbKeijyoFrom.Items.Clear()
            Me.cmbKeijyoTo.Items.Clear()

            scr.setSingleDBData("GrpWhereAddTransOwnershipDate", RFillHash)

            scr.getSingleDBDataRowAry(WDr, "GrpWhereAddTransOwnershipDate", RFillHash)

            ' The same rows fill both the From and the To combo, so the two offer the same dates.
            scr.setComboBoxItemFromDataRow(WDr, Me.cmbKeijyoFrom, False)
            scr.setComboBoxItemFromDataRow(WDr, Me.cmbKeijyoTo, False)

            ' MySorted is given 1 here, while the payer, department and trade combos are given 0.
            Me.cmbKeijyoFrom.MySorted(1)
            Me.cmbKeijyoTo.MySorted(1)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Fills cmbHojin from the GrpWhereAddPayer query, using the same copy, clear, query and fill
    ''' steps as the date combos.
    ''' </summary>
    Private Sub MakeComboHojin(ByVal WHash As IT2CommonLib.IT2EXHashTable)
        Try

            Dim WDr() As DataRow = Nothing
            Dim RFillHash As New IT2CommonLib.IT2EXHashTable

            For i = 0 To WHash.Count - 1
                RFillHash.Add(WHash.getKey(i), WHash.getItem(i), WHash.getAddInfo(i))
            Next

            Me.cmbHojin.Items.Clear()

            scr.setSingleDBData("GrpWhereAddPayer", RFillHash)

            scr.getSingleDBDataRowAry(WDr, "GrpWhereAddPayer", RFillHash)

            scr.setComboBoxItemFromDataRow(WDr, Me.cmbHojin, False)

            Me.cmbHojin.MySorted(0)


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Fills cmbKeijyoBusyo from the GrpWhereAddShipLoc query.
    ''' </summary>
    Private Sub MakeComboKejoBusyo(ByVal WHash As IT2CommonLib.IT2EXHashTable)
        Try

            Dim WDr() As DataRow = Nothing
            Dim RFillHash As New IT2CommonLib.IT2EXHashTable

            For i = 0 To WHash.Count - 1
                RFillHash.Add(WHash.getKey(i), WHash.getItem(i), WHash.getAddInfo(i))
            Next

            Me.cmbKeijyoBusyo.Items.Clear()

            scr.setSingleDBData("GrpWhereAddShipLoc", RFillHash)

            scr.getSingleDBDataRowAry(WDr, "GrpWhereAddShipLoc", RFillHash)

            scr.setComboBoxItemFromDataRow(WDr, Me.cmbKeijyoBusyo, False)

            Me.cmbKeijyoBusyo.MySorted(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Fills both trade code combos from the GrpWhereAddTradeNo query. SetComboItems calls this
    ''' only when TradeNoLIstFlag is True.
    ''' </summary>
    Private Sub MakeComboTradeNum(ByVal WHash As IT2CommonLib.IT2EXHashTable)
        Try

            Dim WDr() As DataRow = Nothing
            Dim RFillHash As New IT2CommonLib.IT2EXHashTable

            For i = 0 To WHash.Count - 1
                RFillHash.Add(WHash.getKey(i), WHash.getItem(i), WHash.getAddInfo(i))
            Next

            Me.cmbToriCDFrom.Items.Clear()
            Me.cmbToriCDTo.Items.Clear()

            scr.setSingleDBData("GrpWhereAddTradeNo", RFillHash)

            scr.getSingleDBDataRowAry(WDr, "GrpWhereAddTradeNo", RFillHash)

            scr.setComboBoxItemFromDataRow(WDr, Me.cmbToriCDFrom, False)
            scr.setComboBoxItemFromDataRow(WDr, Me.cmbToriCDTo, False)

            Me.cmbToriCDFrom.MySorted(0)
            Me.cmbToriCDTo.MySorted(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

End Class
