Namespace IT2ScreenCtl

    ''' MultiRow 一覧画面の基本: 期間(GrpWhereDate)で検索した行を絞込コンボ(GrpWhereAdd)で絞り、GcMultiRow1 に表示する。
    Partial Public Class frmBaseListMR

        Protected AddWHash As IT2CommonLib.IT2EXHashTable
        Protected Const c_CODE_LIST_ID As String = "STATUS_CODE_LIST"
        Protected Const COL_CHK_FLAG As String = "CHECK_FLAG"
        Protected Const COL_UPD_FLAG As String = "UPDATE_FLAG"
        Protected DataSet1 As New DataSet
        Protected DataTBName As String = "Table1"
        Protected DISPLAY_ID As String
        Protected DISPLAY_NAME As String
        ''' <summary>
        ''' Constant 2. Nothing in this class reads it.
        ''' </summary>
        Protected Const DropDown As Integer = 2
        Protected Const ex_BIND_STATUS_COLUMN As String = "BIND_STATUS_COLUMN"
        Protected Const ex_CHAIN_CD_COL As String = "CHAIN_CD_COL"
        Protected Const ex_DB_STATUS_COLUMN As String = "DB_STATUS_COLUMN"
        Protected Const ex_DIFF_CD_COL As String = "DIFF_CD_COL"
        Protected Const ex_DIFF_NAME_COL As String = "DIFF_NAME_COL"
        Protected Const ex_PRICE_COL As String = "PRICE_COL"
        Protected Const ex_QUANT_COL As String = "QUANT_COL"
        Protected Const ex_USER_CD_COL As String = "USER_CD_COL"
        Protected Const ex_WEIGHT_COL As String = "WEIGHT_COL"
        Protected Info As IT2ShareInfo.clsShareInfo
        Protected ListDataDataRowAry As DataRow() = New DataRow() {}
        Protected ListWHash As IT2CommonLib.IT2EXHashTable
        Protected MRDataGridName As String = "mrTmpl_List"
        Protected MyDefaultTemplate As GrapeCity.Win.MultiRow.Template
        Protected scr As clsScreenCtl
        Protected strDBEname As String
        Protected strSQLID As String
        Protected tmpDBEngine As IT2DBEngine.clsBaseEngine

        Protected Enum eChainMode
            V7Business=22001
            V7Center=24001
            V2WeltaLor=25001
            V2Ralterel=26001
        End Enum
        Protected Enum eDispMode
            NEW_ENTRY
            EDIT
        End Enum
        Protected Enum eShipSend
            NO_USED
            USED
        End Enum
        Protected Enum eSortMode
            Val
            Text
        End Enum

        Public Sub New()
            InitializeComponent()
            ' The grid's binding table starts with one column, ColKey1. setMultiRow receives this
            ' table.
            DataSet1.Tables.Add(DataTBName).Columns.Add("ColKey1")
        End Sub

        Public Sub New(ByVal paraInfo As IT2ShareInfo.clsShareInfo)
            Me.New()
            Info = paraInfo
        End Sub

        ''' 画面定義を読み、タイトル・部品の表示とグリッドを設定する
        Public Overridable Sub MakeInitDisplay()
            Try
                scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
                scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
                Me.Text = scr.getMyTitle()
                For Each g As GroupBox In New GroupBox() {GrpWhereAdd, GrpWhereDate, grpList}
                    scr.setGroupBoxAllObjectProperty(g)
                Next
                scr.setSimpleObjectProperty(Label1)
                scr.setSimpleObjectProperty(btnSearch)
                ' Narrowing combos are registered before the first search builds their items.
                setComboWhereGroup()
                MyDefaultTemplate = GcMultiRow1.Template
                ' The designer template is kept as the default, with an empty view ID.
                scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, "")
                ' The list and narrowing combos stay disabled until a search succeeds.
                setListEnabled(False)
                Info.setProcHistory(Me.Text, "画面開始", 0)
            Catch ex As Exception
                MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                Me.Dispose()
            End Try
        End Sub

        Public Overridable Sub setComboWhereGroup()
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                scr.setComboSQLWhereGroup(GrpWhereAdd.Name, c)
            Next
        End Sub

        Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
            SearchButtonClick()
        End Sub

        ''' 期間で一覧を読み、絞込コンボを作り直して表示する (reSearch: 絞込を残して再表示)
        Public Overridable Sub SearchButtonClick(Optional ByVal reSearch As Boolean = False)
            Try
                ListWHash = New IT2CommonLib.IT2EXHashTable
                scr.setDBWhereHashWithTextBoxFromTo(txtDateFrom, txtDateTo, ListWHash)
                ' Common screen conditions are added to the date range before the grid data is
                ' read.
                scr.setDispCommonWhere(ListWHash, "")
                scr.setGridDBData(MRDataGridName, ListWHash)
                setWhereAddComboHandle(False)
                ' With reSearch, current combo choices are kept and rows are re-read filtered by
                ' them. Otherwise the combos are cleared and their items rebuilt from the
                ' unfiltered rows.
                If reSearch Then
                    AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)
                    scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, AddWHash, False, "")
                Else
                    For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                        c.Text = String.Empty
                    Next
                    If AddWHash IsNot Nothing Then AddWHash.Clear()
                    makeWhereAddCombo()
                End If
                setListShow(0)
                setWhereAddComboHandle(True)
                ' Enabled even when no rows were found.
                setListEnabled(True)
            Catch ex As Exception
                MsgBox("検索に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            End Try
        End Sub

        Public Overridable Sub makeWhereAddCombo()
            ' Rows are read without a filter hash, and the narrowing combo items are built from
            ' them.
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)
        End Sub

        Protected Sub setWhereAddComboHandle(Optional ByVal setMode As Boolean = True)
            For Each c As IT2CommonLib.IT2EXCcmbBox In New IT2CommonLib.IT2EXCcmbBox() {cboWhere1, cboWhere2, cboWhere3, cboWhere4, cboWhere5}
                RemoveHandler c.SelectedIndexChanged, AddressOf WhereAddComboChanged
                If setMode Then AddHandler c.SelectedIndexChanged, AddressOf WhereAddComboChanged
            Next
        End Sub

        ''' 絞込コンボの値で一覧を絞る
        Public Overridable Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)
            ' Only the combo values form the filter here. The date range comes from the data
            ' loaded at the last search.
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, AddWHash, False, "")
            setListShow(0)
        End Sub

        ''' 一覧 (ListDataDataRowAry) をグリッドに表示する
        Public Overridable Sub setListShow(ByVal TopDataRowNo As Integer)
            ' TopDataRowNo is not used. The whole row array is bound to the grid.
            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables(0), ListDataDataRowAry, "")
            If ListDataDataRowAry.Length = 0 Then MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
        End Sub

        Public Sub setListShow()
            setListShow(0)
        End Sub

        Protected Sub setListEnabled(ByVal EnabledFlg As Boolean)
            grpList.Enabled = EnabledFlg
            GrpWhereAdd.Enabled = EnabledFlg
        End Sub

        ''' ボタンセルで明細画面へ (キーは定義の DETAIL_KEY_COLUMN 列)
        Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
            ' The grid row index is used directly as the index into ListDataDataRowAry, so it is
            ' checked against the array length.
            If e.RowIndex < 0 OrElse e.RowIndex >= ListDataDataRowAry.Length Then Exit Sub
            If Not TypeOf GcMultiRow1.Rows(e.RowIndex).Cells(e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then Exit Sub
            ' The key column name comes from the screen definition's extra values. If it is
            ' missing, the result is blank and nothing happens.
            Dim col As String = scr.getExtraValueNonErr("DETAIL_KEY_COLUMN")
            If col = "" Then Exit Sub
            ' A DBNull key value makes CStr throw InvalidCastException.
            gotoDetailsForm(CStr(ListDataDataRowAry(e.RowIndex)(col)))
        End Sub

        Public Overridable Sub gotoDetailsForm(ByVal strDetailKeyNo As String)
        End Sub

        Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
            Me.Close()
        End Sub

        ''' <summary>
        ''' Function keys call empty hooks for derived forms. The base call still raises the KeyDown
        ''' event afterwards.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            Select Case e.KeyCode
                Case Keys.F2 : KEY_F2_Press()
                Case Keys.F3 : KEY_F3_Press()
                Case Keys.F4 : KEY_F4_Press()
                Case Keys.F5 : KEY_F5_Press()
                Case Keys.F6 : KEY_F6_Press()
                Case Keys.F7 : KEY_F7_Press()
                Case Keys.F8 : KEY_F8_Press()
                Case Keys.F9 : KEY_F9_Press()
                ' F10 is the only key marked as handled after its hook runs.
                Case Keys.F10 : KEY_F10_Press() : e.Handled = True
                Case Keys.F11 : KEY_F11_Press()
            End Select
            MyBase.OnKeyDown(e)
        End Sub

        Public Overridable Sub KEY_F2_Press()
        End Sub
        Public Overridable Sub KEY_F3_Press()
        End Sub
        Public Overridable Sub KEY_F4_Press()
        End Sub
        Public Overridable Sub KEY_F5_Press()
        End Sub
        Public Overridable Sub KEY_F6_Press()
        End Sub
        Public Overridable Sub KEY_F7_Press()
        End Sub
        Public Overridable Sub KEY_F8_Press()
        End Sub
        Public Overridable Sub KEY_F9_Press()
        End Sub
        Public Overridable Sub KEY_F10_Press()
        End Sub
        Public Overridable Sub KEY_F11_Press()
        End Sub

    End Class

End Namespace
