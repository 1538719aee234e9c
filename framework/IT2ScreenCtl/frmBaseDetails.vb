Namespace IT2ScreenCtl

    ''' 詳細画面の基本: 検索条件(grpWhere)で伝票番号(cboKeyNo)を選び、一覧部(grpList)と明細部(grpDetails: 6行表示・9行で1ページ)を表示・編集する。
    Partial Public Class frmBaseDetails

        Protected AutoMaster As Object
        Protected blnDataChange As Boolean
        Protected blnNoMsg As Boolean
        Protected Const c_GalrovikDelvMaster As String = "GN_GalrovikDelvMaster.xml"
        Protected CKculTotal1 As Decimal
        Protected CKculTotal2 As Decimal
        Protected CKculTotal3 As Decimal
        Protected CKculTotal4 As Decimal
        Protected CKculTotal5 As Decimal
        Protected ComboMakeDataDrAry As DataRow() = New DataRow() {}
        Protected DetailDrAry As DataRow() = New DataRow() {}
        ''' <summary>
        ''' Index into DetailDrAry of the first row shown in the detail area, set on every call to
        ''' setDetailShow.
        ''' </summary>
        Protected DetailRowNo As Integer
        Protected DetailWHash As IT2CommonLib.IT2EXHashTable
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        Protected FuncMath As New IT2CommonLib.ClsFuncMathematics
        Protected getCodeList As IT2CommonLib.clsCodeListXml
        Protected gnXml As IT2CommonLib.clsGeneralXml
        Protected Info As IT2ShareInfo.clsShareInfo
        Protected ItemDrAry As DataRow()
        Protected ItemMaster As Object
        Protected KeyNo As String
        Protected ListDr As DataRow
        Protected ListWHash As IT2CommonLib.IT2EXHashTable
        ''' <summary>
        ''' Holds the detail rows of the current slip; paging and scroll bar sizing count the rows
        ''' of its first table, and NoDataShow empties it.
        ''' </summary>
        Protected LocalDs As New DataSet
        Protected Const MODE_ADD As Integer = 0
        Protected Const MODE_DEL As Integer = 2
        Protected Const MODE_UPDATE As Integer = 1
        Protected scr As clsScreenCtl
        Protected strDateNow As String
        Protected strIndex As String
        Protected strUpdateTradeNo As Double
        Protected tmpDetailDs As New DataSet
        Protected tmpListDs As New DataSet

        Protected Enum ChainDomCode
            畑島
        End Enum
        Protected Enum ScreenMode
            MAIN_WINDOW = 0
            NEW_WINDOW = 1
        End Enum

        ''' <summary>
        ''' A page holds 9 detail rows but only 6 fit on screen, so the scroll bar moves through the
        ''' other 3 within the page.
        ''' </summary>
        Protected Const PAGE_ROWS As Integer = 9
        Protected Const SHOW_ROWS As Integer = 6
        ''' <summary>
        ''' Set to NEW_WINDOW only by the constructor that receives a slip number; MakeInitDisplay
        ''' branches on it.
        ''' </summary>
        Private mDispMode As Integer = ScreenMode.MAIN_WINDOW
        ''' <summary>
        ''' Controls of grpList, filled by setListObject2Collection; setListShow binds them and
        ''' NoDataShow clears them.
        ''' </summary>
        Private listObjs As New Microsoft.VisualBasic.Collection

        Public Sub New()
            InitializeComponent()
            ' setScrollBarVisibleEvent removes the handler before adding it, so the scroll bar
            ' cannot end up subscribed twice.
            setScrollBarVisibleEvent(True)
        End Sub

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            Info = paraInfo
        End Sub

        ''' 一覧画面から伝票番号を指定して開く (DispayMode 1)
        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo, ByVal strKeyNo As String)
            ' Chains to the other constructors, so components and the scroll handler are set up
            ' before Info and KeyNo are stored.
            Me.New(paraInfo)
            KeyNo = strKeyNo
            mDispMode = ScreenMode.NEW_WINDOW
        End Sub

#Region "初期表示"
        ''' 画面定義を読み、検索条件・伝票番号コンボを作る。一覧からの表示はその伝票を表示する
        Public Overridable Sub MakeInitDisplay()
            ' Order matters: scr must exist before any control setup, and listObjs must be filled
            ' before NoDataShow clears it. Any failure shows the message and disposes the form.
            Try
                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
                Me.Text = scr.getMyTitle()
                scr.setGroupBoxAllObjectProperty(grpWhere)
                scr.setGroupBoxAllObjectProperty(grpList)
                scr.setGroupBoxAllObjectProperty(grpDetails, True)
                scr.setSimpleObjectProperty(cboKeyNo)
                scr.setSimpleObjectProperty(lblKeyNo)
                setComboWhereGroup()
                setListObject2Collection()
                setRecButtonVisible(False)
                setPagingOff()
                ' Opened from a list, the where conditions and slip navigation are hidden and only
                ' the passed slip is loaded; otherwise all slip numbers are loaded and the form
                ' starts empty.
                If DispayMode() = ScreenMode.NEW_WINDOW Then
                    setBackNextButtonVisible(False)
                    setCboWhereVisible(False)
                    setComboMakeDataRowAryFromListForm()
                Else
                    setComboMakeDataRowAry()
                    setBackNextButton()
                    NoDataShow()
                End If
                Info.setProcHistory(Me.Text, "画面開始", 0)
            Catch ex As Exception
                MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                Me.Dispose()
            End Try
        End Sub

        ''' 検索条件グループのデータ (伝票番号一覧) を読み、条件と伝票番号のコンボを作る
        Protected Function DispayMode() As Integer
            Return mDispMode
        End Function

        ''' <summary>
        ''' Loads the where group's rows once into ComboMakeDataDrAry, then fills the condition
        ''' combos and the slip combo with their change handlers detached, so filling them triggers
        ''' no reload.
        ''' </summary>
        Protected Sub setComboMakeDataRowAry()
            scr.setGroupDBData(grpWhere.Name)
            scr.getGroupDBDataRowArray(ComboMakeDataDrAry, grpWhere.Name)
            setWhereComboHandle(False)
            makeWhereCombo()
            setWhereComboHandle(True)
            setKeyNoComboHandle(False)
            makeKeyNoCombo()
            setKeyNoComboHandle(True)
        End Sub

        ''' 一覧画面から渡された KeyNo だけで伝票番号コンボを作り、その伝票を表示する
        Protected Sub setComboMakeDataRowAryFromListForm()
            setKeyNoComboHandle(False)
            cboKeyNo.Items.Clear()
            cboKeyNo.Items.Add(KeyNo)
            ' Index 0 is selected while the handler is detached, so the slip is loaded by the
            ' explicit setDisplayShow below rather than by KeyNoComboChanged.
            cboKeyNo.SelectedIndex = 0
            setKeyNoComboHandle(True)
            txtPageNow.Text = "1"
            setDisplayShow()
        End Sub

        Protected Sub setComboWhereGroup()
            For Each c As Control In grpWhere.Controls
                If TypeOf c Is IT2CommonLib.IT2EXCcmbBox AndAlso c IsNot cboKeyNo Then scr.setComboSQLWhereGroup(grpWhere.Name, CType(c, IT2CommonLib.IT2EXCcmbBox))
            Next
        End Sub

        Protected Sub makeWhereCombo()
            scr.setComboBoxItemFromDataRowGroup(grpWhere.Name, ComboMakeDataDrAry)
        End Sub

        ''' 検索条件で絞った伝票番号を cboKeyNo に入れる
        Public Overridable Sub makeKeyNoCombo()
            ' The slip combo's own column is dropped from the conditions so the current slip
            ' number does not narrow its own list. With no other condition, every row loaded at
            ' start-up is used; otherwise rows are fetched through scr with the remaining
            ' conditions.
            Dim col As String = scr.getGroupBindDBColumnName(cboKeyNo.Name)
            Dim rows() As DataRow = ComboMakeDataDrAry
            Dim h As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(grpWhere.Name)
            If h.ContainsKey(col) Then h.Remove(col)
            If h.Count > 0 Then scr.getGroupDBDataRowArray(rows, grpWhere.Name, h)
            cboKeyNo.Items.Clear()
            For Each r As DataRow In rows
                Dim v As String = If(IsDBNull(r(col)), "", CStr(r(col)))
                ' Blank or DBNull values and repeats are skipped, so each slip number appears once
                ' even when several rows share it.
                If v <> "" AndAlso Not cboKeyNo.Items.Contains(v) Then cboKeyNo.Items.Add(v)
            Next
        End Sub

        Protected Sub setListObject2Collection()
            listObjs = New Microsoft.VisualBasic.Collection
            scr.setCollectionInGroupBox(listObjs, grpList)
        End Sub
#End Region

#Region "表示"
        ''' 選んだ伝票の一覧部・明細部を読んで表示する
        Public Overridable Sub setDisplayShow()
            ' Totals are reset and groups re-enabled first because NoDataShow may have disabled
            ' them. The page is forced to 1 before setPaging and setScrollBar read it, and the
            ' change flag is cleared last so loading itself counts as no edit.
            DisplayInit()
            getListData()
            setListShow()
            getDetailData()
            txtPageNow.Text = "1"
            setPaging()
            setScrollBar()
            ScrollBar.Value = 1
            setDetailShow(0)
            blnDataChange = False
            setRecButtonEnabled(False)
        End Sub

        Public Overridable Sub DisplayInit()
            CKculTotal1 = 0 : CKculTotal2 = 0 : CKculTotal3 = 0 : CKculTotal4 = 0 : CKculTotal5 = 0
            grpList.Enabled = True
            grpDetails.Enabled = True
        End Sub

        ''' 伝票番号で一覧部 (grpList) の1行を読む
        Public Overridable Sub getListData()
            ListWHash = New IT2CommonLib.IT2EXHashTable
            ' The condition uses the column bound to cboKeyNo in the list group; only row 0 of the
            ' result is shown.
            ListWHash.Add(scr.getGroupBindDBColumnName(cboKeyNo.Name), cboKeyNo.Text.Trim)
            scr.setGroupDBData(grpList.Name, ListWHash)
            scr.getGroupDBDataSet(tmpListDs, grpList.Name)
            scr.getSingleDBDataRow(ListDr, grpList.Name, 0)
        End Sub

        Protected Sub setListShow()
            If ListDr Is Nothing Then Exit Sub
            For Each c As Control In listObjs
                scr.setSingleObjectDataBind(c.Name, c, ListDr)
            Next
            '合計欄は明細部に置かれ、一覧部の列 (出荷数量計など) にバインドされる
            For Each t As Control In New Control() {txtTotal1, txtTotal2, txtTotal3}
                ' During setDisplayShow these bindings are overwritten by MakeStatus for any total
                ' whose column exists in the detail table.
                scr.setSingleObjectDataBind(t.Name, t, ListDr)
            Next
        End Sub

        ''' 伝票番号で明細部 (grpDetails) を LocalDs に読む
        Public Overridable Sub getDetailData()
            DetailWHash = New IT2CommonLib.IT2EXHashTable
            ' The two-argument lookup takes the slip column as bound in the detail group, which
            ' can differ from the list group's column name.
            DetailWHash.Add(scr.getGroupBindDBColumnName(cboKeyNo.Name, grpDetails.Name), cboKeyNo.Text.Trim)
            scr.setGroupDBData(grpDetails.Name, DetailWHash)
            scr.getGroupDBDataSet(LocalDs, grpDetails.Name)
            scr.getGroupDBDataRowArray(DetailDrAry, grpDetails.Name)
        End Sub

        ''' dataRowNo 行目から6行を明細部に表示し、合計を出す
        Public Overridable Sub setDetailShow(ByVal dataRowNo As Integer)
            DetailRowNo = dataRowNo
            ' LocalDs is pushed back to scr and DetailDrAry re-read each time, so edits held in
            ' LocalDs show up on every page or scroll move.
            scr.setGroupDBDataSet(LocalDs, grpDetails.Name)
            scr.getGroupDBDataRowArray(DetailDrAry, grpDetails.Name)
            scr.setGroupObjectDataBind(grpDetails.Name, DetailDrAry, dataRowNo)
            ' pageEnd caps the rows at the end of the current page. Example: 20 rows on page 3
            ' starting at row 18 give Math.Min(20, 27) - 18 = 2; on page 1 with the scroll at 2,
            ' start row 1 gives Math.Min(20, 9) - 1 = 8.
            Dim pageEnd As Integer = CInt(Val(txtPageNow.Text)) * PAGE_ROWS
            scr.setGroupObjectVisibleFlase(grpDetails.Name, Math.Min(DetailDrAry.Length, pageEnd) - dataRowNo)
            MakeStatus()
        End Sub

        ''' 合計欄 (txtTotal1..3 にバインドされた列) に明細 (DetailDrAry: 画面で直した値) の合計を出す (画面の TotalCalculation と同じく Double で: 10.000 でなく 10)
        Protected Sub MakeStatus()
            For Each t As IT2CommonLib.IT2EXCtextBox In New IT2CommonLib.IT2EXCtextBox() {txtTotal1, txtTotal2, txtTotal3}
                Dim col As String = Nothing
                Try
                    ' A total box with no bound column raises here and is skipped, as is one whose
                    ' column is missing from the detail table.
                    col = scr.getGroupBindDBColumnName(t.Name)
                Catch ex As Exception
                    Continue For
                End Try
                If LocalDs.Tables.Count = 0 OrElse Not LocalDs.Tables(0).Columns.Contains(col) Then Continue For
                Dim sum As Decimal = 0
                For Each r As DataRow In DetailDrAry
                    ' Deleted rows and non-numeric or DBNull values add nothing; with no rows the
                    ' total shows 0.
                    If r.RowState <> DataRowState.Deleted AndAlso IsNumeric(r(col)) Then sum += CDec(r(col))
                Next
                t.Text = CDbl(sum).ToString
            Next
        End Sub

        ''' 該当データなし: 一覧部・明細を空にして操作できなくする
        Public Overridable Sub NoDataShow()
            ' Clearing the rows makes setPaging and setScrollBar count zero until getDetailData
            ' reloads; scr is checked because it may not exist yet.
            If LocalDs.Tables.Count > 0 Then LocalDs.Tables(0).Rows.Clear()
            If scr IsNot Nothing Then scr.setGroupObjectVisibleFlase(grpDetails.Name, 0)
            setPagingOff()
            For Each c As Control In listObjs
                If TypeOf c Is ComboBox Then CType(c, ComboBox).SelectedIndex = -1
                c.Text = String.Empty
            Next
            txtTotal1.Text = String.Empty : txtTotal2.Text = String.Empty : txtTotal3.Text = String.Empty
            ListDr = Nothing
            ' Both groups stay disabled until DisplayInit re-enables them for the next slip.
            grpList.Enabled = False
            grpDetails.Enabled = False
            blnDataChange = False
            setRecButtonEnabled(False)
        End Sub
#End Region

#Region "イベント"
        Protected Sub setWhereComboHandle(ByVal setMode As Boolean)
            For Each c As Control In grpWhere.Controls
                If TypeOf c Is IT2CommonLib.IT2EXCcmbBox AndAlso c IsNot cboKeyNo Then
                    ' Removing first keeps one subscription per combo however often this runs;
                    ' cboKeyNo is excluded because it has its own handler.
                    RemoveHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf WhereComboChanged
                    If setMode Then AddHandler CType(c, ComboBox).SelectedIndexChanged, AddressOf WhereComboChanged
                End If
            Next
        End Sub

        Public Overridable Sub setKeyNoComboHandle(ByVal setMode As Boolean)
            RemoveHandler cboKeyNo.SelectedIndexChanged, AddressOf KeyNoComboChanged
            If setMode Then AddHandler cboKeyNo.SelectedIndexChanged, AddressOf KeyNoComboChanged
        End Sub

        Public Overridable Sub WhereComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' A condition change rebuilds the slip list and empties the display, so no slip is
            ' shown until one is picked again.
            setKeyNoComboHandle(False)
            makeKeyNoCombo()
            setKeyNoComboHandle(True)
            NoDataShow()
            setBackNextButton()
        End Sub

        Public Overridable Sub KeyNoComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Blank text is ignored; if the user keeps the edit, the current display stays as it
            ' is.
            If cboKeyNo.Text.Trim = "" Then Exit Sub
            If Not DataNextEditCheck() Then Exit Sub
            setDisplayShow()
            setBackNextButton()
        End Sub

        ''' 編集中なら破棄してよいか確かめる
        Public Overridable Function DataNextEditCheck() As Boolean
            If Not blnDataChange Then Return True
            ' Any answer but Yes keeps the edit and returns False.
            Return MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes
        End Function

        ''' 前(0)/次(1)の伝票へ（先頭は空の項目：前へは 1 番目より前へ行かない）
        Protected Sub MoveData(ByVal direction As Integer)
            ' Direction 0 steps back and any other value steps forward; no selection counts as
            ' index 0. Example: index 3 with direction 1 gives 4, kept only when under the item
            ' count. Index 0 is never selected, and a change fires KeyNoComboChanged to load the
            ' slip.
            Dim i As Integer = Math.Max(cboKeyNo.SelectedIndex, 0) + If(direction = 0, -1, 1)
            If i >= 1 AndAlso i < cboKeyNo.Items.Count Then cboKeyNo.SelectedIndex = i
        End Sub

        Private Sub toolbtnB_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolbtnB.ButtonClick
            ' The clicked button's position is the direction: button 0 goes back, any other goes
            ' forward.
            MoveData(toolbtnB.Buttons.IndexOf(e.Button))
        End Sub

        Protected Sub setBackNextButton()
            setBackNextButtonEnabled(cboKeyNo.Items.Count > 0)
            If toolbtnB.Buttons.Count >= 2 Then
                ' Back stays off at index 1 or below, matching MoveData, which never moves to
                ' index 0.
                toolbtnB.Buttons(0).Enabled = cboKeyNo.SelectedIndex > 1
                toolbtnB.Buttons(1).Enabled = cboKeyNo.SelectedIndex < cboKeyNo.Items.Count - 1
            End If
        End Sub

        Protected Sub setBackNextButtonEnabled(ByVal enabled As Boolean)
            toolbtnB.Enabled = enabled
        End Sub

        Protected Sub setBackNextButtonVisible(ByVal visible As Boolean)
            toolbtnB.Visible = visible
        End Sub

        Protected Sub setCboWhereVisible(ByVal visible As Boolean)
            For Each c As Control In grpWhere.Controls
                If c IsNot cboKeyNo AndAlso c IsNot lblKeyNo Then c.Visible = visible
            Next
        End Sub

        Protected Sub setRecButtonEnabled(ByVal enabled As Boolean)
            toolbtnRec.Enabled = enabled
        End Sub

        Protected Sub setRecButtonVisible(ByVal visible As Boolean)
            toolbtnRec.Visible = visible
        End Sub

        Private Sub picBefore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBefore.Click
            ClickpicBefore()
        End Sub

        Private Sub picNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picNext.Click
            ClickpicNext()
        End Sub

        ''' 明細の前ページ・次ページ
        Public Overridable Sub ClickpicBefore()
            movePage(CInt(Val(txtPageNow.Text)) - 1)
        End Sub

        Public Overridable Sub ClickpicNext()
            movePage(CInt(Val(txtPageNow.Text)) + 1)
        End Sub

        Private Sub movePage(ByVal p As Integer)
            ' The page is clamped to 1..txtPageMax, so clicking past either end re-shows the
            ' boundary page.
            p = Math.Max(1, Math.Min(p, CInt(Val(txtPageMax.Text))))
            txtPageNow.Text = p.ToString
            setPaging()
            setScrollBar()
            ' If the value was not already 1, the just-reattached ValueChanged handler also calls
            ' setDetailShow, with the same start row as the line below.
            ScrollBar.Value = 1
            setDetailShow((p - 1) * PAGE_ROWS)
        End Sub

        ''' 明細行数からページ数を出し、ページ送りを表示する
        Public Overridable Sub setPaging()
            Dim n As Integer = If(LocalDs.Tables.Count = 0, 0, LocalDs.Tables(0).Rows.Count)
            ' Example: 20 rows give Math.Ceiling(20 / 9) = 3 pages; 0 rows still give 1, and a
            ' current page outside 1..max is reset to 1.
            Dim max As Integer = Math.Max(1, CInt(Math.Ceiling(n / PAGE_ROWS)))
            txtPageMax.Text = max.ToString
            If Val(txtPageNow.Text) < 1 OrElse Val(txtPageNow.Text) > max Then txtPageNow.Text = "1"
            Dim now As Integer = CInt(Val(txtPageNow.Text))
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging}
                ' Paging controls show only with more than one page, and each arrow only when a
                ' page lies in that direction.
                c.Visible = max > 1
            Next
            picBefore.Visible = max > 1 AndAlso now > 1
            picNext.Visible = max > 1 AndAlso now < max
        End Sub

        Public Overridable Sub setPagingOff()
            txtPageNow.Text = "1" : txtPageMax.Text = "1"
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging, picBefore, picNext}
                c.Visible = False
            Next
        End Sub

        ''' ページ内の行が6行を超えるときスクロールバーを出す (位置はそのまま: ページを開くところが 1 に戻す)
        Public Overridable Sub setScrollBar()
            setScrollBarVisibleEvent(False)
            ' n is the rows on the current page: all rows minus those on earlier pages, capped at
            ' 9.
            Dim n As Integer = If(LocalDs.Tables.Count = 0, 0, LocalDs.Tables(0).Rows.Count) - (CInt(Val(txtPageNow.Text)) - 1) * PAGE_ROWS
            n = Math.Min(n, PAGE_ROWS)
            ScrollBar.Visible = n > SHOW_ROWS
            If ScrollBar.Visible Then
                ' WinForms scroll bars reach only Maximum - LargeChange + 1, so the extra 2
                ' offsets LargeChange 3. Example: 9 rows give Maximum 6 and values 1..4, start
                ' rows 0..3, the last showing rows 3..8.
                ScrollBar.Minimum = 1 : ScrollBar.Maximum = n - SHOW_ROWS + 1 + (3 - 1)
                ScrollBar.LargeChange = 3 : ScrollBar.SmallChange = 1
            End If
            setScrollBarVisibleEvent(True)
        End Sub

        Protected Sub setScrollBarVisibleEvent(ByVal setMode As Boolean)
            ' Detached while limits are set, so a value clamped by new limits does not trigger a
            ' redraw mid-setup.
            RemoveHandler ScrollBar.ValueChanged, AddressOf ScrollBar_ValueChanged
            If setMode Then AddHandler ScrollBar.ValueChanged, AddressOf ScrollBar_ValueChanged
        End Sub

        Public Overridable Sub ScrollBar_ValueChanged(sender As System.Object, e As System.EventArgs)
            ' Scroll value 1 is the first row of the page. Example: page 2 with value 3 starts at
            ' (3 - 1) + 9 = row 11.
            setDetailShow((ScrollBar.Value - 1) + (CInt(Val(txtPageNow.Text)) - 1) * PAGE_ROWS)
        End Sub

        Private Sub toolBtn1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles toolBtn1.ButtonClick
            If e.Button Is tbbExit Then Me.Close()
        End Sub

        ''' 編集中の終了は確認する
        Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
            ' blnNoMsg lets code close the form without the discard prompt; declining the prompt
            ' cancels the close.
            If Not blnNoMsg AndAlso Not DataNextEditCheck() Then e.Cancel = True
            MyBase.OnClosing(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                ' PageUp and PageDown move between slips, not between detail pages.
                Case Keys.PageUp : MoveData(0)
                Case Keys.PageDown : MoveData(1)
            End Select
            MyBase.OnKeyDown(e)
        End Sub

#End Region


    End Class

End Namespace
