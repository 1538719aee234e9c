' A screen that cancels fixed invoice data for one payer, one cutoff period at a time. Changing
' the payer clears the screen through DispCr. The search button loads the payer's fixed invoice
' rows into invoiceListDataSet and fills the end-date and start-date combos, and picking an end
' date loads the detail list into listDataSet and enables the cancel button. Clicking ToolBar3
' nulls the claim fixed date and deletes the invoice payment rows under two engine transactions,
' then resets the screen. The delete depends on invoiceListDataSet from the search and on listHash
' from the last list load.
Imports IT2ShareInfo.clsShareInfo
Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2logger

Public Class FrmInvoiceFixCancel
    Inherits IT2ScreenCtl.FrmBaseListIP

    ''' <summary>
    ''' Rows from the last search, up to the current cutoff end, for the selected payer; ToolBar3
    ''' builds its delete SQL from this data set.
    ''' </summary>
    Dim invoiceListDataSet As DataSet
    Dim invoiceListDataRow() As DataRow

    ''' <summary>
    ''' Row count of the last search; it decides whether a search stops early and whether the cancel
    ''' button is enabled.
    ''' </summary>
    Dim fixDataCount As Integer
    Dim transDataCount As Integer
    Dim oldDataCount As Integer

    ''' <summary>
    ''' Cutoff date helpers; SearchButtonClick and GetInvoiceData use them to turn dates into cutoff
    ''' end and start values.
    ''' </summary>
    Private comF As clsInvoicePaymentCommonFunc

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        InitializeComponent()

        DISPLAY_ID = "DISP_FrmInvoiceFixCancel"
        DISPLAY_NAME = "FrmInvoiceFixCancel"

        ' Built after the base constructor, since the helper is given info.
        comF = New clsInvoicePaymentCommonFunc(info)

    End Sub

#End Region

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ''/*----------------------------------------------------------
            ''/  一覧の初期設定/初期表示
            ''/----------------------------------------------------------
            '' 初期表示処理
            MyBase.MakeInitDisplay()

            '各種検索条件ﾀｰｹｯﾄの設定
            SetEnabled(Me.grpClaimList, True)

            ' Leaves the screen with empty, hidden period combos, zeroed totals and the search
            ' button enabled.
            DispCr()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                    , MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    Public Overrides Sub FormInitialize()
    End Sub

    ''' <summary>
    ''' With CLAIM_CUTOFFTYPE 0 only the end combo is ever shown, because periods are picked by end
    ''' date alone; with 1 both combos follow the flag; any other value leaves visibility as it was.
    ''' </summary>
    Private Sub setVisibleCombo(ByVal blnOnOff As Boolean)
        Try
            Select Case info.CLAIM_CUTOFFTYPE
                Case 0
                    lblStart.Visible = False
                    cmbStart.Visible = False
                    lblEnd.Visible = blnOnOff
                    cmbEnd.Visible = blnOnOff
                Case 1
                    lblStart.Visible = blnOnOff
                    cmbStart.Visible = blnOnOff
                    lblEnd.Visible = blnOnOff
                    cmbEnd.Visible = blnOnOff
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same cutoff-type rule as setVisibleCombo, but to the Enabled state.
    ''' </summary>
    Private Sub setEnableCombo(ByVal blnOnOff As Boolean)
        Try
            Select Case info.CLAIM_CUTOFFTYPE
                Case 0
                    lblStart.Enabled = False
                    cmbStart.Enabled = False
                    lblEnd.Enabled = blnOnOff
                    cmbEnd.Enabled = blnOnOff
                Case 1
                    lblStart.Enabled = blnOnOff
                    cmbStart.Enabled = blnOnOff
                    lblEnd.Enabled = blnOnOff
                    cmbEnd.Enabled = blnOnOff
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The cancel button is enabled only after a period is loaded and before it is cancelled, so an
    ''' enabled button means the shown data is still fixed; answering No returns False.
    ''' </summary>
    Public Function checkCancelOK() As Boolean
        Try
            If ToolBarButton1.Enabled Then
                If MsgBox("表示されている請求確定データは解除処理が行われていませんが、よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Overrides Sub SearchButtonClick()
        Try
            Dim endAry As New ArrayList
            If Me.cmbPayerCd.Items.Count > 0 Then
                Me.Cursor = Cursors.WaitCursor
                GetInvoiceData()
                ' The Finally block still restores the cursor after this early exit.
                If fixDataCount <= 0 Then
                    MsgBox("確定解除対象データは存在しません。", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If
                ' Collects the distinct end dates in the order the rows come; for example, three
                ' rows holding two different end values give two items.
                For i As Integer = 0 To invoiceListDataRow.Length - 1
                    If Not endAry.Contains(invoiceListDataRow(i)(scr.getExtraValue("CUTOFF_DATE_END_COLUMN"))) Then
                        endAry.Add(invoiceListDataRow(i)(scr.getExtraValue("CUTOFF_DATE_END_COLUMN")))
                    End If
                Next

                Me.cmbEnd.Items.Clear()
                Me.cmbEnd.Items.AddRange(endAry.ToArray)

                Me.cmbStart.Items.Clear()
                ' Start dates go in the same order as the end dates, so index i of cmbStart
                ' matches index i of cmbEnd; DateComboChanged depends on this.
                For j As Integer = 0 To endAry.Count - 1
                    Me.cmbStart.Items.Add(Format(comF.getCutOffStartDate(comF.getCutOffDay(), comF.cnvString2Date(CStr(endAry(j)))), "yyyyMMdd"))
                Next

                setVisibleCombo(True)
                Me.btnSearch.Enabled = False
                ' With more than one period the user must pick one. With a single period, setting
                ' index 0 fires DateComboChanged, because DispCr attached the handlers, and this
                ' loads the list at once.
                If cmbEnd.Items.Count > 1 Then
                    MsgBox("確定解除対象データが複数の対象期間で存在しています。" + _
                    "対象期間毎に解除をおこなってください", MsgBoxStyle.Information, Me.Text)
                    setEnableCombo(True)
                    cmbEnd.Focus()
                Else
                    setEnableCombo(False)
                    cmbEnd.SelectedIndex = 0
                End If
            Else
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                                    , MsgBoxStyle.Exclamation, Me.Text)
            ' On a failure the whole screen closes, not just the search.
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Filters on the selected payer and on end dates up to the cutoff end computed for today,
    ''' which leaves fixDataCount and invoiceListDataSet in step.
    ''' </summary>
    Private Sub GetInvoiceData()
        Try
            Dim whereHash As New IT2EXHashTable

            scr.setDBWhereHash(scr.getExtraValue("WHERE_IL_PAYER_CD"), WhereDef.EQUAL, CStr(Me.cmbPayerCd.SelectedItem()), whereHash, "")
            scr.setDBWhereHash(scr.getExtraValue("WHERE_IL_END_DATE"), WhereDef.LESSER, Format(comF.getCutOffEndDate(comF.getCutOffDay(), Now()), "yyyyMMdd"), whereHash, "<=")
            scr.setSingleDBData("SELECT_INVOICE_LIST", whereHash)
            scr.getSingleDBDataSet(invoiceListDataSet, "SELECT_INVOICE_LIST")
            invoiceListDataRow = invoiceListDataSet.Tables(0).Select()
            fixDataCount = invoiceListDataRow.Length
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the fix for the loaded period. The invoice update and the invoice payment delete run
    ''' under separate engine transactions, and both are committed only after both statements
    ''' succeed.
    ''' </summary>
    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        Dim invoiceEngine, invoicePaymentEngine As clsBaseEngine
        Dim updateRow As DataRow
        Try

            If MsgBox("確定解除してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                Exit Sub
            End If

            Dim changeData, whereData As New IT2EXHashTable
            Dim sqlString As String
            Dim sqlEdit As New clsSQLEdit

            Dim dumHash As New IT2EXHashTable

            invoiceEngine = GetEngine("INVOICE")
            invoicePaymentEngine = GetEngine("INVOICEPAYMENT")

            invoiceEngine.engineTransStart()

            ' Takes the fix date from the first row of the loaded list. If no list is loaded,
            ' indexing fails and the Catch rolls back.
            Dim fixDate As Date = CDate(listDataRowAry(0)(scr.getExtraValue("IL_FIX_DATE")))

            ' Sets the fixed-date column to null only on rows that match the chain, the user code,
            ' the payer and the old fix date. The column therefore appears both as the change and
            ' as a condition.
            changeData.Add(scr.getExtraValue("UPDATE_CREDITSALE_COL"), DBNull.Value)
            scr.setDBWhereHash(scr.getExtraValue("WHERE_CL_CHAIN_CD"), WhereDef.EQUAL, info.CHAIN_CODE, whereData, "")
            scr.setDBWhereHash(scr.getExtraValue("WHERE_CL_CLAIM_CD"), WhereDef.EQUAL, info.USER_CODE, whereData, "")
            scr.setDBWhereHash(scr.getExtraValue("WHERE_CL_PAYER_CD"), WhereDef.EQUAL, CStr(Me.cmbPayerCd.SelectedItem), whereData, "")
            whereData.Add(scr.getExtraValue("UPDATE_CREDITSALE_COL"), fixDate)

            invoiceEngine.makeDataRowUpdate(updateRow, "UPDATE_CL_CLAIMFIXED_DATE_NULL")

            sqlString = sqlEdit.makeSQLUpdate(updateRow, changeData, whereData, dumHash, "")

            ' executeSQL returning more than zero is treated as an error, and ERR_MSG carries the
            ' reason.
            If invoiceEngine.executeSQL(sqlString) > 0 Then
                Throw New Exception(invoiceEngine.ERR_MSG)
            End If

            invoicePaymentEngine.engineTransStart()

            ' Delete SQL is built from the search data set and the conditions listHash got from
            ' the last GetListData, and then the extra WHERE text is appended.
            sqlString = sqlEdit.makeSelectDs2DeleteSQL(invoiceListDataSet, listHash, String.Empty)
            sqlString = sqlString & scr.getExtraValue("WHERE_IL_TRANS_DATE")

            If invoicePaymentEngine.executeSQL(sqlString) > 0 Then
                Throw New Exception(invoicePaymentEngine.ERR_MSG)
            End If

            changeData.Clear()
            whereData.Clear()

            ' The invoice transaction is committed first, then the invoice payment transaction.
            invoiceEngine.engineTransCommit()
            invoicePaymentEngine.engineTransCommit()

            ' After the reset the cancel button is disabled again, so checkCancelOK no longer
            ' asks.
            DispCr()

            MsgBox("確定解除が完了しました", MsgBoxStyle.Information, Me.Text)

        Catch ex As Exception
            invoiceEngine.engineTransRollBack()
            invoicePaymentEngine.engineTransRollBack()
            MsgBox("確定解除処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                    , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' DispCr detaches these handlers while it clears the combos, so the clearing does not trigger
    ''' a reload or a reset.
    ''' </summary>
    Public Overrides Sub SetTargetComboHandle(ByVal setMode As Boolean)
        Try
            If setMode Then
                AddHandler cmbPayerCd.SelectedIndexChanged, AddressOf PayComboChanged
                AddHandler cmbEnd.SelectedIndexChanged, AddressOf DateComboChanged
            Else
                RemoveHandler cmbPayerCd.SelectedIndexChanged, AddressOf PayComboChanged
                RemoveHandler cmbEnd.SelectedIndexChanged, AddressOf DateComboChanged
            End If
        Catch ex As Exception
            Throw New Exception("コンボイベント設定に失敗しました" & ex.Message)
        End Try
    End Sub

    Private Sub PayComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' An empty payer text is ignored; any other change clears the loaded period and a new
            ' search is needed.
            If cmbPayerCd.Text = "" Then
                Exit Sub
            End If

            DispCr()

        Catch ex As Exception
            MsgBox("条件選択に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                      , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub


    ''' <summary>
    ''' Returns the screen to its state before a search. The cancel button is disabled, the combos
    ''' are hidden, the list group is hidden, paging restarts and the search button is enabled
    ''' again.
    ''' </summary>
    Private Sub DispCr()
        Try
            SetEnabled(Me.ToolBarButton1, False)
            setVisibleCombo(False)
            scr.setGroupObjectVisibleFlase(grpClaimList.Name, 0)

            InitPaging()

            SetTargetComboHandle(False)
            ' The index is set to -1 before Clear so that no stale selection stays; the handlers
            ' are off during this.
            cmbStart.SelectedIndex = -1
            cmbStart.Items.Clear()
            cmbEnd.SelectedIndex = -1
            cmbEnd.Items.Clear()
            SetTargetComboHandle(True)

            '明細以外の情報部分の数を0に
            For Each dispObj As Object In totalObjCollection
                dispObj.text = 0
            Next

            Me.btnSearch.Enabled = True

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Runs when an end date is picked. It loads that period's list, shows the first page, and
    ''' enables cancel when the last search found rows.
    ''' </summary>
    Private Sub DateComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If cmbEnd.Text = "" Then
                Me.cmbStart.SelectedIndex = -1
                Exit Sub
            End If

            ' Keeps the start combo on the same period, which relies on the order
            ' SearchButtonClick uses to fill both combos.
            Me.cmbStart.SelectedIndex = Me.cmbEnd.SelectedIndex

            ''/*----------------------------------------------------------
            ''/  入力データ取得
            ''/----------------------------------------------------------
            GetListData()

            ''/*----------------------------------------------------------
            ''/  ページング初期化
            ''/----------------------------------------------------------
            setPaging()

            ''/*----------------------------------------------------------
            ''/  データ表示
            ''/----------------------------------------------------------
            SetListShow(0)

            ''/*----------------------------------------------------------
            ''/  データ件数再表示(前データ)
            ''/----------------------------------------------------------
            SetTotalShow()

            ''/*----------------------------------------------------------
            ''/  解除データ件数
            ''/----------------------------------------------------------
            If fixDataCount <= 0 Then
                SetEnabled(Me.ToolBarButton1, False)
            Else
                SetEnabled(Me.ToolBarButton1, True)
            End If

            isSearch = True

        Catch ex As Exception
            MsgBox("条件選択に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace _
                      , MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds listHash from the payer and the period. Type 1 filters on a start-to-end range and
    ''' other types on the end date only. ToolBar3 later reuses listHash for its delete.
    ''' </summary>
    Public Overrides Sub GetListData()
        Try
            listHash = New IT2EXHashTable

            scr.setDBWhereHashWithComboBox(Me.cmbPayerCd, listHash, "")
            If info.CLAIM_CUTOFFTYPE = 1 Then
                scr.setDBWhereHashWithComboBoxFromTo(Me.cmbStart, Me.cmbEnd, listHash)
            Else
                scr.setDBWhereHashWithComboBox(Me.cmbEnd, listHash, "")
            End If

            scr.setGroupDBData(grpClaimList.Name, listHash)
            scr.getGroupDBDataSet(listDataSet, grpClaimList.Name)

            ' Adds a text column to the fresh data set and fills each row with the detail label
            ' used by the list display.
            listDataSet.Tables(0).Columns.Add("DISP", Type.GetType("System.String"))
            listDataRowAry = listDataSet.Tables(0).Select

            For Each updateRow As DataRow In listDataRowAry
                updateRow("DISP") = "詳細"
            Next

        Catch ex As Exception
            Throw New Exception("一覧データ取得に失敗しました" + ex.Message)
        End Try
    End Sub

End Class
