Namespace IT2ScreenCtl

    ''' 請求・支払一覧画面の基本: 対象(GrpTarget: 支払法人・締め期間)で grpClaimList に15行ずつ表示し、行のボタンで明細画面へ。
    Partial Public Class FrmBaseListIP

        ''' <summary>
        ''' Cut-off days read by setCutOff, as Integers. GetCutOffDay clamps each one to the length
        ''' of the month, so 99 always lands on the month's last day. The list is never empty,
        ''' because setCutOff falls back to 99.
        ''' </summary>
        Protected cutOffDayAry As ArrayList
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        Protected endDate As String
        Protected info As IT2ShareInfo.clsShareInfo
        Protected isDetailes As Boolean
        Protected isSearch As Boolean
        ''' <summary>
        ''' Starts as an empty array rather than Nothing, so paging, totals and the row loops can
        ''' run before any search.
        ''' </summary>
        Protected listDataRowAry As DataRow() = New DataRow() {}
        Protected listDataSet As New DataSet
        Protected listHash As IT2CommonLib.IT2EXHashTable
        Protected scr As clsScreenCtl
        Protected startDate As String
        ''' <summary>
        ''' Holds the total text boxes keyed by control name, so a duplicate name would make Add
        ''' throw. FormInitialize clears them and SetTotalShow fills them.
        ''' </summary>
        Protected totalObjCollection As Microsoft.VisualBasic.Collection

        Protected Enum SearchKey
            [Char] = 0
            [Date] = 2
        End Enum
        Protected Enum WhereDef
            EQUAL
            LESSER
        End Enum

        ''' <summary>
        ''' The number of rows per page. The constructor and the paging both assume grpClaimList
        ''' holds btnColA1 to btnColA15 and matching row controls.
        ''' </summary>
        Protected Const PAGE_ROWS As Integer = 15

        Public Sub New()
            InitializeComponent()
            ' Every row button shares one handler, and btnColA_Click works out the row from the
            ' button's name. A missing btnColA&i makes Controls() return Nothing, and AddHandler
            ' then throws.
            For i As Integer = 1 To PAGE_ROWS
                AddHandler grpClaimList.Controls("btnColA" & i).Click, AddressOf btnCol_Click
            Next
        End Sub

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            ' Runs the parameterless constructor first so the designer controls and button
            ' handlers exist. info must be set before MakeInitDisplay, which reads DBECTL,
            ' CHAIN_CODE and DIR_CHAIN_XML from it.
            Me.New()
            info = paraInfo
        End Sub

        ''' 画面定義を読み、対象(支払法人・期間)コンボを作って一覧を初期化する
        Protected Sub MakeInitDisplay()
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The definition file is DISPLAY_ID plus ".xml" in the chain's XML folder, so
            ' DISPLAY_ID must be set before this call. initScreen throws FileNotFoundException
            ' when the file is absent.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()
            scr.setGroupBoxAllObjectProperty(GrpTarget)
            scr.setGroupBoxAllObjectProperty(grpClaimList)
            scr.setSimpleObjectProperty(btnSearch)
            totalObjCollection = New Microsoft.VisualBasic.Collection
            ' Registering each total box both keeps it for later clearing and summing and applies
            ' its OBJECT definition (text, visibility and so on).
            For Each t As Control In New Control() {txtTotal1, txtTotal2, txtTotal3, txtTotal4, txtTotal5}
                totalObjCollection.Add(t, t.Name)
                scr.setSimpleObjectProperty(t)
            Next
            For Each l As Control In New Control() {lblTotal1, lblTotal2, lblTotal3, lblTotal4, lblTotal5}
                scr.setSimpleObjectProperty(l)
            Next
            ' Enables the row buttons. btnColA_Click clears this flag while a details form is open
            ' and sets it again afterwards.
            isDetailes = True
            ' The order matters. The combos are filled first, then FormInitialize needs scr and
            ' totalObjCollection, and the change handlers are attached last so that filling and
            ' selecting the combos does not trigger TargetComboChanged.
            ComboInitialize()
            FormInitialize()
            SetTargetComboHandle(True)
            info.setProcHistory(Me.Text, "画面開始", 0)
        End Sub

        ''' <summary>
        ''' setCutOff must run before MakeComboStartEnd and SelectStartEnd, because both use
        ''' cutOffDayAry and endDate, and SelectStartEnd relies on startDate.
        ''' </summary>
        Protected Sub ComboInitialize()
            MakeTargetCombo()
            MakeComboPayerCd()
            SelectPayerCd()
            setCutOff()
            MakeComboStartEnd()
            SelectStartEnd()
        End Sub

        ''' 一覧を空にし、検索前の状態にする
        Public Overridable Sub FormInitialize()
            ' Dropping the rows here also makes later total and paging calls see an empty list.
            listDataRowAry = New DataRow() {}
            isSearch = False
            ' A count of 0 hides every numbered row control in the list group.
            scr.setGroupObjectVisibleFlase(grpClaimList.Name, 0)
            For Each t As Control In totalObjCollection
                t.Text = String.Empty
            Next
            InitPaging()
        End Sub

        Public Overridable Sub MakeTargetCombo()
        End Sub

        Public Overridable Sub MakeComboPayerCd()
            scr.setComboBoxItem(cmbPayerCd.Name, cmbPayerCd, Nothing)
        End Sub

        Protected Sub SelectPayerCd()
            ' Selects the first payer, if there is one, so the first search is limited to a single
            ' payer.
            If cmbPayerCd.Items.Count > 0 Then cmbPayerCd.SelectedIndex = 0
        End Sub

        ''' 締日 (定義の CUTOFF_DAY: "20" や "10,20,99"、99=月末) と直近の締め期間 (startDate〜endDate)
        Private Sub setCutOff()
            Dim days As New ArrayList
            ' If() turns a missing setting into "", and pieces that are not numeric are skipped.
            ' For example, "10,x,20" yields 10 and 20.
            For Each d As String In If(scr.getExtraValueNonErr("CUTOFF_DAY"), "").Split(","c)
                If IsNumeric(d) Then days.Add(CInt(d))
            Next
            ' With no usable day, the period runs to the end of the month.
            If days.Count = 0 Then days.Add(99)
            cutOffDayAry = days
            ' Finds the latest cut-off not after today, looking only at this month and the
            ' previous one. With days 10 and 20 and today the 15th, the candidates are the 10th
            ' and 20th of both months, and the 10th of this month wins.
            Dim last As Date = Date.MinValue
            For i As Integer = 0 To days.Count - 1
                For m As Integer = 0 To 1
                    Dim d As Date = Now.AddMonths(-m)
                    Dim c As Date = GetDate(d.ToString("yyyyMM") & GetCutOffDay(i, d))
                    If c <= Now.Date AndAlso c > last Then last = c
                Next
            Next
            Dim s As String = Nothing, e As String = Nothing
            ' Turns that cut-off date into its period, so startDate and endDate are "yyyyMMdd"
            ' strings matching the combo items.
            GetComboSearchDate(last, s, e)
            startDate = s : endDate = e
        End Sub

        ''' index 番目の締日の、その月の日 ("DD")
        Protected Function GetCutOffDay(ByVal index As Integer, ByVal target As Date) As String
            ' The value is taken from the definition without range checks, so 0 or a negative day
            ' would give a string that GetDate cannot parse.
            Dim d As Integer = CInt(cutOffDayAry(index))
            ' Clamps the day to the month's length and pads it to two digits. For example, 99 in a
            ' 30-day month gives "30", and 5 gives "05".
            Return Math.Min(d, Date.DaysInMonth(target.Year, target.Month)).ToString.PadLeft(2, "0"c)
        End Function

        ''' "yyyyMMdd" / "yyyy/MM/dd" / Date を日付にする
        Protected Function GetDate(ByVal value As Object) As Date
            If TypeOf value Is Date Then Return CDate(value)
            ' Slashes are removed, and the rest must be exactly eight digits "yyyyMMdd", otherwise
            ' ParseExact throws FormatException.
            Dim s As String = CStr(value).Replace("/", "")
            Return Date.ParseExact(s, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' 締日 target の締め期間 (前の締日の翌日〜target) を "yyyyMMdd" で返す (請求の期間列と同じ形)
        Protected Sub GetComboSearchDate(ByVal target As Date, ByRef startCode As String, ByRef endCode As String)
            ' prev becomes the latest cut-off strictly before target, taken from target's month or
            ' the month before. The period starts the day after it. With days 10 and 20 and target
            ' the 20th, prev is the 10th and the start is the 11th. With only 99, the start is the
            ' first of target's month.
            Dim prev As Date = Date.MinValue
            For i As Integer = 0 To cutOffDayAry.Count - 1
                For m As Integer = 0 To 1
                    Dim d As Date = target.AddMonths(-m)
                    Dim c As Date = GetDate(d.ToString("yyyyMM") & GetCutOffDay(i, d))
                    If c < target AndAlso c > prev Then prev = c
                Next
            Next
            startCode = prev.AddDays(1).ToString("yyyyMMdd")
            endCode = target.ToString("yyyyMMdd")
        End Sub

        ''' 過去1年分の締め期間を開始・終了コンボに入れる
        Public Overridable Sub MakeComboStartEnd()
            ' Both combos are rebuilt in step, so the same index in cmbStart and cmbEnd always
            ' describes one period.
            cmbStart.Items.Clear() : cmbEnd.Items.Clear()
            Dim all As New List(Of Date)
            For i As Integer = 0 To cutOffDayAry.Count - 1
                ' Looks back 13 month positions (0 to 12) for each cut-off day, and skips any date
                ' after the current period's end.
                For m As Integer = 0 To 12
                    Dim d As Date = Now.AddMonths(-m)
                    Dim c As Date = GetDate(d.ToString("yyyyMM") & GetCutOffDay(i, d))
                    ' Contains stops duplicates, for example when 31 and 99 give the same day in a
                    ' 31-day month.
                    If c <= GetDate(endDate) AndAlso Not all.Contains(c) Then all.Add(c)
                Next
            Next
            ' Newest period first, so index 0 is the current period set by setCutOff.
            all.Sort() : all.Reverse()
            For Each c As Date In all
                Dim s As String = Nothing, e As String = Nothing
                GetComboSearchDate(c, s, e)
                cmbStart.Items.Add(s) : cmbEnd.Items.Add(e)
            Next
        End Sub

        ''' 直近の締め期間を選ぶ
        Public Overridable Sub SelectStartEnd()
            ' startDate and endDate are among the items because MakeComboStartEnd computes the
            ' same latest cut-off with the same formula.
            cmbStart.SelectedItem = startDate
            cmbEnd.SelectedItem = endDate
        End Sub

        Public Overridable Sub SetTargetComboHandle(ByVal setMode As Boolean)
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cmbPayerCd, cmbStart, cmbEnd}
                ' Always detaching first keeps a repeated call from attaching the handler twice.
                ' Passing False only detaches.
                RemoveHandler c.SelectedIndexChanged, AddressOf TargetComboChanged
                If setMode Then AddHandler c.SelectedIndexChanged, AddressOf TargetComboChanged
            Next
        End Sub

        ''' 検索後に対象を変えたら一覧を初期化する
        Public Overridable Sub TargetComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            ' Clears the list only after a search, so results never sit under a changed payer or
            ' period.
            If isSearch Then FormInitialize()
        End Sub

        Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
            SearchButtonClick()
        End Sub

        ''' 一覧を読み、1ページ目と合計を表示する
        Public Overridable Sub SearchButtonClick()
            ' GetListData may be overridden and could leave the array Nothing, so it is normalised
            ' before paging and totals use its Length.
            GetListData()
            If listDataRowAry Is Nothing Then listDataRowAry = New DataRow() {}
            isSearch = True
            ' Paging must be set before the first page is shown, because setPaging resets the page
            ' number to 1.
            setPaging()
            SetListShow(0)
            SetTotalShow()
            If listDataRowAry.Length = 0 Then MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
        End Sub

        ''' 支払法人・期間で grpClaimList のデータを読む
        Public Overridable Sub GetListData()
            ' A fresh condition table per search. An empty payer combo adds no condition, and the
            ' period adds column >= start and <= end.
            listHash = New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBox(cmbPayerCd, listHash, "")
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, listHash)
            ' This reads from the DB and caches the result under the group name. getGroupDBDataSet
            ' then copies that result into listDataSet.
            scr.setGroupDBData(grpClaimList.Name, listHash)
            scr.getGroupDBDataSet(listDataSet, grpClaimList.Name)
            ' Select() with no filter returns every row of the first table, in table order.
            listDataRowAry = listDataSet.Tables(0).Select()
        End Sub

        Protected Sub SetListShow(ByVal topRowNo As Integer)
            ' Fills the row controls from topRowNo onward, and row controls with no row left are
            ' cleared.
            scr.setGroupObjectDataBind(grpClaimList.Name, listDataRowAry, topRowNo)
            ' Shows only as many rows as remain. For example, 20 rows at top 15 leaves rows 1 to 5
            ' visible and hides 6 to 15.
            scr.setGroupObjectVisibleFlase(grpClaimList.Name, listDataRowAry.Length - topRowNo)
        End Sub

        ''' 合計欄 (txtTotal1..5 にバインドされた列) に一覧の合計を出す
        Public Overridable Sub SetTotalShow()
            For Each t As Control In totalObjCollection
                Dim col As String
                Try
                    ' A total box without a GROUP binding makes getGroupBindDBColumnName throw.
                    ' That box is skipped and keeps its text.
                    col = scr.getGroupBindDBColumnName(t.Name)
                Catch ex As Exception
                    Continue For
                End Try
                Dim sum As Decimal = 0
                For Each r As DataRow In listDataRowAry
                    ' DBNull and non-numeric values fail IsNumeric and are left out of the sum. A
                    ' missing column adds nothing.
                    If r.Table.Columns.Contains(col) AndAlso IsNumeric(r(col)) Then sum += CDec(r(col))
                Next
                t.Text = sum.ToString
            Next
        End Sub

        Private Sub btnCol_Click(ByVal sender As Object, ByVal e As EventArgs)
            ' The shared handler for every row button, forwarding to the overridable version.
            btnColA_Click(sender, e)
        End Sub

        ''' 行の納品場所 (txtColB&行) で明細画面へ
        Public Overridable Sub btnColA_Click(sender As Object, e As EventArgs)
            ' Ignores clicks while a details form opened from this screen is still in
            ' gotoDetailsForm.
            If Not isDetailes Then Exit Sub
            Dim b As Button = CType(sender, Button)
            ' The row number is the button name minus its Tag. For example, Name "btnColA3" with
            ' Tag "btnColA" gives "3", so the location comes from txtColB3.
            Dim loc As Object = scr.getGroupObject(grpClaimList.Name, "txtColB" & b.Name.Replace(CStr(b.Tag), ""))
            If loc Is Nothing Then Exit Sub
            isDetailes = False
            ' Finally restores the flag even if the details form throws, so the buttons do not
            ' stay dead.
            Try
                gotoDetailsForm(cmbPayerCd.Text, CStr(loc.Text), cmbStart.Text, cmbEnd.Text)
            Finally
                isDetailes = True
            End Try
        End Sub

        ''' <summary>
        ''' Does nothing here, so clicking a row only opens a screen when a derived form overrides
        ''' this.
        ''' </summary>
        Public Overridable Sub gotoDetailsForm(ByVal strPayerCd As String, ByVal strShiplocCd As String, ByVal strStart As String, ByVal strEnd As String)
        End Sub

        Protected Sub InitPaging()
            ' Resets to a single page with all paging controls hidden, as before a search.
            txtPageNow.Text = "1" : txtPageMax.Text = "1"
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging, picBefore, picNext}
                c.Visible = False
            Next
        End Sub

        Protected Sub setPaging()
            ' Rounds up, with at least one page. For example, 31 rows give 3 pages, and 0 rows
            ' give 1.
            Dim max As Integer = Math.Max(1, CInt(Math.Ceiling(listDataRowAry.Length / PAGE_ROWS)))
            txtPageMax.Text = max.ToString : txtPageNow.Text = "1"
            ' The paging controls appear only when there is more than one page. The back arrow
            ' stays hidden on page 1.
            For Each c As Control In New Control() {txtPageNow, txtPageMax, lblPaging}
                c.Visible = max > 1
            Next
            picBefore.Visible = False
            picNext.Visible = max > 1
        End Sub

        Private Sub movePage(ByVal p As Integer)
            ' Clamps the requested page into 1..max. Val reads the text boxes, so clicking past
            ' either end simply stays on the edge page.
            Dim max As Integer = CInt(Val(txtPageMax.Text))
            p = Math.Max(1, Math.Min(p, max))
            txtPageNow.Text = p.ToString
            ' The arrows follow the page: back is hidden on page 1 and next is hidden on the last
            ' page.
            picBefore.Visible = p > 1 : picNext.Visible = p < max
            ' Page p starts at row (p - 1) * 15. For example, page 3 starts at row 30.
            SetListShow((p - 1) * PAGE_ROWS)
        End Sub

        Private Sub picBefore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picBefore.Click
            movePage(CInt(Val(txtPageNow.Text)) - 1)
        End Sub

        Private Sub picNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picNext.Click
            movePage(CInt(Val(txtPageNow.Text)) + 1)
        End Sub

        Protected Sub SetEnabled(ByVal target As Object, ByVal enabled As Boolean)
            ' A late-bound call, so target may be any object that has an Enabled property at run
            ' time.
            target.Enabled = enabled
        End Sub

        Protected Sub SetVisible(ByVal target As Object, ByVal visible As Boolean)
            ' A late-bound call, like SetEnabled.
            target.Visible = visible
        End Sub

        Protected Function GetEngine(ByVal name As String) As IT2DBEngine.clsBaseEngine
            Dim e As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(name)
            ' Starts the engine if it is not running. Unlike clsScreenCtl's engine lookup, a
            ' missing engine comes back as Nothing instead of throwing.
            If e IsNot Nothing AndAlso Not e.engineStatus() Then e.engineStart(True)
            Return e
        End Function

        Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
            ' Every toolbar button closes the form.
            Me.Close()
        End Sub

    End Class

End Namespace
