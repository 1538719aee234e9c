Namespace IT2ScreenCtl

    ''' 請求・支払明細画面の基本: 一覧から渡された支払法人・納品場所・期間の明細を grpDetail に15行ずつ表示し、検索コンボ(grpSearch)で絞る。
    Partial Public Class FrmBaseDetailsIP

        ''' <summary>
        ''' Cleared by InitDisplay; while True, closing asks whether to discard the edits.
        ''' </summary>
        Protected blnDataChange As Boolean
        ''' <summary>
        ''' Rows currently paged and filtered; starts as an empty array so Length can be read before
        ''' the first load.
        ''' </summary>
        Protected detailDataRowAry As DataRow() = New DataRow() {}
        Protected detailDataSet As New DataSet
        ''' <summary>
        ''' Index of the first row shown on the current page.
        ''' </summary>
        Protected detailRowNo As Integer
        ''' <summary>
        ''' Rebuilt on each GetDetailData from the key text boxes.
        ''' </summary>
        Protected detailWHash As IT2CommonLib.IT2EXHashTable
        Protected DISP_COPY As Boolean = True
        Protected DISP_DEL As Boolean = True
        Protected DISP_EDIT As Boolean = True
        Protected DISP_FUNC As Boolean = True
        Protected DISP_REF As Boolean = True
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        Protected info As IT2ShareInfo.clsShareInfo
        Protected keyEnd As String
        Protected keyListDataRow As DataRow()
        Protected keyPayerCd As String
        Protected keyShiplocCd As String
        Protected keyStart As String
        Protected scr As clsScreenCtl


        ''' <summary>
        ''' Rows per page; used for the page count and the first-row offset, (page−1)×15.
        ''' </summary>
        Protected Const PAGE_ROWS As Integer = 15
        ''' <summary>
        ''' Total fields keyed by control name; filled by SetTotalGroup and read by SetTotalShow.
        ''' </summary>
        Private totalObjs As New Microsoft.VisualBasic.Collection

        Public Sub New()
            InitializeComponent()
        End Sub

        ''' 一覧画面から支払法人・納品場所・期間を受け取って開く
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo, ByVal strPayerCd As String, ByVal strShiplocCd As String, ByVal strStart As String, ByVal strEnd As String)
            Me.New()
            info = paraInfo
            ' The keys are only stored here; SetDisplayShow copies them into the text boxes that
            ' the query reads.
            keyPayerCd = strPayerCd : keyShiplocCd = strShiplocCd : keyStart = strStart : keyEnd = strEnd
        End Sub

        ''' 画面定義を読み、明細を表示する
        Protected Sub MakeInitDisplay()
            ' The screen definition must be loaded before groups, combos and the display are set
            ' up, because all of them read it.
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()
            For Each g As GroupBox In New GroupBox() {grpSearch, grpDetail, grpSellerInfo}
                scr.setGroupBoxAllObjectProperty(g)
            Next
            '合計欄とその見出しも画面定義の表示・文言に従う (グループの外にある)
            For Each c As Control In New Control() {txtTotal1, txtTotal2, lblTotal1, lblTotal2}
                scr.setSimpleObjectProperty(c)
            Next
            MakeSearchCombo()
            SetComboWhereGroup()
            InitDisplay()
            info.setProcHistory(Me.Text, "画面開始", 0)
        End Sub

        Protected Sub InitDisplay()
            ' Handlers are detached while combos are filled during load, so no filter runs, then
            ' attached again.
            SetSearchComboHandle(False)
            '明細は 1 ページ目から (派生画面の SetDetailShow は txtPageNow で見える行数を決める)
            txtPageNow.Text = "1"
            SetDisplayShow()
            setPaging()
            SetSearchComboHandle(True)
            blnDataChange = False
        End Sub

        ''' キー (支払法人・納品場所・期間) で明細を読み、1ページ目と合計を表示する
        Public Overridable Sub SetDisplayShow()
            ' The keys go into the text boxes first because GetDetailData builds its conditions
            ' from those boxes.
            txtPayerCd.Text = keyPayerCd : txtShipLoc.Text = keyShiplocCd
            txtStart.Text = keyStart : txtEnd.Text = keyEnd
            GetDetailData()
            ' Guards against an overriding GetDetailData that leaves the array Nothing.
            If detailDataRowAry Is Nothing Then detailDataRowAry = New DataRow() {}
            txtPageNow.Text = "1"
            SetDetailShow(0)
            setPaging()
            SetTotalGroup()
            SetTotalShow()
            SetComboMakeDataRowAry()
            grpDetail.Enabled = True
        End Sub

        Public Overridable Sub GetDetailData()
            detailWHash = New IT2CommonLib.IT2EXHashTable
            ' Payer and ship location are single-value conditions and start/end a range; the hash
            ' is rebuilt each call so no old conditions remain.
            scr.setDBWhereHashWithTextBox(txtPayerCd, detailWHash, "")
            scr.setDBWhereHashWithTextBox(txtShipLoc, detailWHash, "")
            scr.setDBWhereHashWithTextBoxFromTo(txtStart, txtEnd, detailWHash)
            scr.setGroupDBData(grpDetail.Name, detailWHash)
            scr.getGroupDBDataSet(detailDataSet, grpDetail.Name)
            ' Select() without a filter returns every row of the first table.
            detailDataRowAry = detailDataSet.Tables(0).Select()
        End Sub

        Public Overridable Sub SetDetailShow(ByVal dataRowNo As Integer)
            detailRowNo = dataRowNo
            scr.setGroupObjectDataBind(grpDetail.Name, detailDataRowAry, dataRowNo)
            ' The count of rows left from dataRowNo hides the unused detail lines; for example 20
            ' rows on page 2 start at 15, leaving 5 visible.
            scr.setGroupObjectVisibleFlase(grpDetail.Name, detailDataRowAry.Length - dataRowNo)
        End Sub

        ''' 合計欄 (txtTotal1,2) を合計の対象にする
        Protected Sub SetTotalGroup()
            ' A fresh collection each time, because a second Add of the same key would throw.
            totalObjs = New Microsoft.VisualBasic.Collection
            For Each t As Control In New Control() {txtTotal1, txtTotal2}
                totalObjs.Add(t, t.Name)
            Next
        End Sub

        ''' 合計欄にバインドされた列の、明細全体の合計
        Public Overridable Sub SetTotalShow()
            ' Called only from SetDisplayShow here, so totals cover the full load and are not
            ' recomputed after combo filtering.
            For Each t As Control In totalObjs
                Dim col As String
                Try
                    col = scr.getGroupBindDBColumnName(t.Name)
                Catch ex As Exception
                    ' A total field with no bound column keeps its text.
                    Continue For
                End Try
                Dim sum As Decimal = 0
                For Each r As DataRow In detailDataRowAry
                    ' Rows without the column or with non-numeric values are skipped; values 100,
                    ' "" and 250 give 350.
                    If r.Table.Columns.Contains(col) AndAlso IsNumeric(r(col)) Then sum += CDec(r(col))
                Next
                t.Text = sum.ToString
            Next
        End Sub

        ''' 明細の行から検索コンボの項目を作る
        Protected Sub SetComboMakeDataRowAry()
            SetSearchComboHandle(False)
            scr.setComboBoxItemFromDataRowGroup(grpSearch.Name, detailDataRowAry)
            SetSearchComboHandle(True)
        End Sub

        ''' <summary>
        ''' Empty hook for derived screens, called before SetComboWhereGroup.
        ''' </summary>
        Public Overridable Sub MakeSearchCombo()
        End Sub

        Public Overridable Sub SetComboWhereGroup()
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cmbTradeNum, cmbOwnerShipDate, cmbStatus}
                scr.setComboSQLWhereGroup(grpSearch.Name, c)
            Next
        End Sub

        Public Overridable Sub SetSearchComboHandle(ByVal setMode As Boolean)
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cmbTradeNum, cmbOwnerShipDate, cmbStatus}
                ' Removing first ensures the handler is never attached twice, whatever the earlier
                ' state.
                RemoveHandler c.SelectedIndexChanged, AddressOf SearchComboChanged
                If setMode Then AddHandler c.SelectedIndexChanged, AddressOf SearchComboChanged
            Next
        End Sub

        ''' 検索コンボの値で明細を絞って1ページ目から表示する
        Public Overridable Sub SearchComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' 派生画面が自分の DataSet に読んだ明細 (FrmInvoiceCorrect の DetailsDataSet) は、行の属する DataSet で絞る
            If detailDataRowAry.Length > 0 AndAlso detailDataRowAry(0).Table.DataSet IsNot Nothing Then detailDataSet = detailDataRowAry(0).Table.DataSet
            scr.setGroupDBDataSet(detailDataSet, grpDetail.Name)
            ' The filter is applied to all rows of the group's DataSet, not to the rows filtered
            ' earlier.
            scr.getGroupDBDataRowArray(detailDataRowAry, grpDetail.Name, scr.getComboSQLWhere(grpSearch.Name))
            txtPageNow.Text = "1"
            SetDetailShow(0)
            setPaging()
        End Sub

        Protected Sub SetSearchControlsEnabled(ByVal enabled As Boolean)
            grpSearch.Enabled = enabled
        End Sub

        ''' ファンクションボタン (ToolBar2: 機能, ToolBar3: 複写・参照, ToolBar4: 編集・削除) の表示
        Protected Sub SetFunctionKeys(ByVal func As Object, ByVal copy As Object, ByVal ref As Object, ByVal edit As Object, ByVal del As Object)
            ToolBar2.Visible = CBool(func)
            ' Each argument is converted with CBool; ToolBar3 shows if copy or ref is True, and
            ' ToolBar4 if edit or del is.
            ToolBar3.Visible = CBool(copy) OrElse CBool(ref)
            ToolBar4.Visible = CBool(edit) OrElse CBool(del)
        End Sub

        Protected Sub setPaging()
            ' Page count is the rows divided by 15, rounded up, at least 1: 31 rows give 3 pages
            ' and 0 rows give 1.
            Dim max As Integer = Math.Max(1, CInt(Math.Ceiling(detailDataRowAry.Length / PAGE_ROWS)))
            txtPageMax.Text = max.ToString
            Dim now As Integer = CInt(Val(txtPageNow.Text))
            ' A page number out of range or not numeric is reset to 1.
            If now < 1 OrElse now > max Then now = 1 : txtPageNow.Text = "1"
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging}
                ' Page numbers are shown only when there is more than one page; the arrows depend
                ' on the current page.
                c.Visible = max > 1
            Next
            picBefore.Visible = now > 1
            picNext.Visible = now < max
        End Sub

        Protected Sub setPagingOff()
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging, picBefore, picNext}
                c.Visible = False
            Next
        End Sub

        Public Overridable Sub PageBefore()
            ' Never goes below page 1; page 3 starts at row (3−1)×15 = 30.
            txtPageNow.Text = Math.Max(1, CInt(Val(txtPageNow.Text)) - 1).ToString
            SetDetailShow((CInt(txtPageNow.Text) - 1) * PAGE_ROWS)
            setPaging()
        End Sub

        Public Overridable Sub PageNext()
            ' Capped at the page count shown in txtPageMax.
            txtPageNow.Text = Math.Min(CInt(Val(txtPageMax.Text)), CInt(Val(txtPageNow.Text)) + 1).ToString
            SetDetailShow((CInt(txtPageNow.Text) - 1) * PAGE_ROWS)
            setPaging()
        End Sub

        Private Sub picBefore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBefore.Click
            PageBefore()
        End Sub

        Private Sub picNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picNext.Click
            PageNext()
        End Sub

        ''' 編集中なら破棄してよいか確かめる
        Protected Function DataNextEditCheck() As Boolean
            If Not blnDataChange Then Return True
            Return MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes
        End Function

        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            ' Any button on ToolBar1 closes the screen.
            Me.Close()
        End Sub

        ''' 終了: 編集中は確認し、closingFunc を呼ぶ
        Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
            ' If the user keeps the edits the close is cancelled and closingFunc is not called;
            ' the base handler runs either way.
            If Not DataNextEditCheck() Then
                e.Cancel = True
            Else
                closingFunc()
                If info IsNot Nothing Then info.setProcHistory(Me.Text, "画面終了", 0)
            End If
            MyBase.OnClosing(e)
        End Sub

        ''' <summary>
        ''' Empty hook for derived screens, run just before a confirmed close.
        ''' </summary>
        Public Overridable Sub closingFunc()
        End Sub

    End Class

End Namespace
