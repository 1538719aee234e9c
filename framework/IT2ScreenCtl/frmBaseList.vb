Namespace IT2ScreenCtl

    ''' 一覧画面の基本: 期間(GrpWhereDate)で検索し、絞込コンボ(GrpWhereAdd)で絞った行を grpList に15行ずつ表示する。
    ''' 行の詳細ボタン(btnColA1..、txtColA の右端の上)で gotoDetailsForm(txtColA の値) を呼ぶ。
    Partial Public Class frmBaseList

        ''' <summary>
        ''' The constructor expects grpList to contain btnColA1 through btnColA15. movePage and
        ''' setPaging divide rows by this number.
        ''' </summary>
        Protected Const PAGE_ROWS As Integer = 15
        Protected AddWHash As IT2CommonLib.IT2EXHashTable
        Protected DetailCtlFlg As Boolean
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        Protected Info As IT2ShareInfo.clsShareInfo
        Protected ListDataDataRowAry As DataRow() = New DataRow() {}
        ''' <summary>
        ''' Index of the first data row on the current page, for example 15 on page 2.
        ''' </summary>
        Protected ListRowNo As Integer
        Protected ListWHash As IT2CommonLib.IT2EXHashTable
        Protected scr As clsScreenCtl
        Protected strPageNow As String

        Public Sub New()
            InitializeComponent()
            ' Each row button must exist under that exact name. If one is missing, CType yields
            ' Nothing and setting Tag throws.
            For i As Integer = 1 To PAGE_ROWS
                Dim b As Button = CType(grpList.Controls("btnColA" & i), Button)
                ' Tag holds the name prefix, so btnColA_Click can strip it. "btnColA7" becomes
                ' "7", which addresses "txtColA7".
                b.Tag = "btnColA"
                b.BringToFront() '行の txtColA の右端に重ねて見せる
                ' All fifteen buttons share one handler, which forwards to the overridable
                ' btnColA_Click.
                AddHandler b.Click, AddressOf btnCol_Click
            Next
        End Sub

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            Info = paraInfo
        End Sub

        ''' 画面定義を読み、タイトル・部品の表示を設定する
        Protected Sub MakeInitDisplay()
            Try
                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
                Me.Text = scr.getMyTitle()
                For Each g As GroupBox In New GroupBox() {grpList, GrpWhereAdd, GrpWhereDate}
                    scr.setGroupBoxAllObjectProperty(g)
                Next
                scr.setSimpleObjectProperty(Label1)
                scr.setSimpleObjectProperty(btnSearch)
                setListEnabled(False)
                ' A visible-row count of 0 hides every list row until a search fills it.
                scr.setGroupObjectVisibleFlase(grpList.Name, 0)
                setPagingOff()
                Info.setProcHistory(Me.Text, "画面開始", 0)
            Catch ex As Exception
                MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                Me.Dispose()
            End Try
        End Sub

        Private Sub btnCol_Click(ByVal sender As Object, ByVal e As EventArgs)
            btnColA_Click(sender, e)
        End Sub

        ''' 行のキー (txtColA&行) で明細画面へ
        Public Overridable Sub btnColA_Click(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim b As Button = CType(sender, Button)
            ' The row's key box is found by replacing the Tag prefix in the button name with
            ' "txtColA".
            Dim key As Object = scr.getGroupObject(grpList.Name, "txtColA" & b.Name.Replace(CStr(b.Tag), ""))
            ' A missing or blank key means an empty row, and nothing happens.
            If key IsNot Nothing AndAlso CStr(key.Text).Trim <> "" Then gotoDetailsForm(CStr(key.Text))
        End Sub

        ''' <summary>
        ''' Empty hook. A derived form opens its detail screen here.
        ''' </summary>
        Public Overridable Sub gotoDetailsForm(ByVal strDetailKeyNo As String)
        End Sub

        ''' 一覧の行から絞込コンボの項目を作る
        Public Overridable Sub makeWhereAddCombo()
            ' Reads all rows of the list group with no narrowing. The narrowing combo items are
            ' built from them.
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name)
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)
        End Sub

        Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
            SearchButtonClick()
        End Sub

        ''' 期間で検索し、1ページ目を表示する
        Public Overridable Sub SearchButtonClick()
            Try
                ListWHash = New IT2CommonLib.IT2EXHashTable
                ' The period from txtDateFrom and txtDateTo becomes the query condition, and the
                ' list group is reloaded with it.
                scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, ListWHash)
                scr.setGroupDBData(grpList.Name, ListWHash)
                ' Handlers are detached while the combos are cleared and refilled, so clearing
                ' them does not start narrowing. They are re-attached at the end.
                setWhereAddComboHandle(False)
                For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                    c.Text = String.Empty
                Next
                If AddWHash IsNot Nothing Then AddWHash.Clear()
                makeWhereAddCombo()
                setPaging()
                setListShow(0)
                setWhereAddComboHandle(True)
            Catch ex As Exception
                MsgBox("検索に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Public Overridable Sub setComboWhereGroup()
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                scr.setComboSQLWhereGroup(GrpWhereAdd.Name, c)
            Next
        End Sub

        Public Overridable Sub setListEnabled(ByVal EnabledFlg As Boolean)
            grpList.Enabled = EnabledFlg
            GrpWhereAdd.Enabled = EnabledFlg
        End Sub

        ''' TopDataRowNo 行目から1ページ分を表示する
        Public Overridable Sub setListShow(ByVal TopDataRowNo As Integer)
            ListRowNo = TopDataRowNo
            scr.setGroupObjectDataBind(grpList.Name, ListDataDataRowAry, TopDataRowNo)
            scr.setGroupObjectVisibleFlase(grpList.Name, ListDataDataRowAry.Length - TopDataRowNo)
            If ListDataDataRowAry.Length = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            Else
                setListEnabled(True)
            End If
        End Sub

        Protected Sub setPaging()
            ' Always at least one page. For example, 31 rows give ceil(31/15) = 3 and 0 rows give
            ' 1.
            Dim max As Integer = Math.Max(1, CInt(Math.Ceiling(ListDataDataRowAry.Length / PAGE_ROWS)))
            txtPageMax.Text = max.ToString
            txtPageNow.Text = "1"
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging}
                c.Visible = True
            Next
            setPageButtons()
        End Sub

        Private Sub setPagingOff()
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging, picBefore, picNext}
                c.Visible = False
            Next
        End Sub

        Private Sub setPageButtons()
            ' Val turns non-numeric text into 0. Back shows only after page 1, and next only
            ' before the last page.
            Dim now As Integer = CInt(Val(txtPageNow.Text)), max As Integer = CInt(Val(txtPageMax.Text))
            picBefore.Visible = txtPageNow.Visible AndAlso now > 1
            picNext.Visible = txtPageNow.Visible AndAlso now < max
        End Sub

        Private Sub movePage(ByVal page As Integer)
            ' The page is clamped to 1 to max. For example, 0 becomes 1, and 9 with max 3 becomes
            ' 3.
            page = Math.Max(1, Math.Min(page, CInt(Val(txtPageMax.Text))))
            txtPageNow.Text = page.ToString
            strPageNow = page.ToString
            ' Page 2 starts at row (2 - 1) * 15 = 15.
            setListShow((page - 1) * PAGE_ROWS)
            setPageButtons()
        End Sub

        Private Sub picBefore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBefore.Click
            movePage(CInt(Val(txtPageNow.Text)) - 1)
        End Sub

        Private Sub picNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picNext.Click
            movePage(CInt(Val(txtPageNow.Text)) + 1)
        End Sub

        Private Sub txtPageNow_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPageNow.KeyDown
            If e.KeyCode = Keys.Enter Then movePage(CInt(Val(txtPageNow.Text)))
        End Sub

        Public Overridable Sub setStatus()
        End Sub

        Protected Sub setWhereAddComboHandle(ByVal setMode As Boolean)
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                RemoveHandler c.SelectedIndexChanged, AddressOf WhereAddComboChanged
                If setMode Then AddHandler c.SelectedIndexChanged, AddressOf WhereAddComboChanged
            Next
        End Sub

        ''' 絞込コンボの値で一覧を絞る
        Public Overridable Sub WhereAddComboChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' The condition combines the narrowing combo values with the same date range, then the
            ' list rows are read again with it.
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)
            scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, AddWHash)
            scr.getGroupDBDataRowArray(ListDataDataRowAry, grpList.Name, AddWHash)
            ' setStatus is an empty hook, called before paging is recalculated from the narrowed
            ' rows.
            setStatus()
            setPaging()
            setListShow(0)
        End Sub

        Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
            Me.Close()
        End Sub

    End Class

End Namespace
