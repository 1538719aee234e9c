' Backs the invoice-list screen's filter combos and its three grids: legal entity (法人), booking
' date (計上日) and invoice. Combo contents and grid data come from queries run through scr, with
' filter conditions passed as IT2EXHashTable entries of column, value and optional operator.
' Clicking a button in the legal-entity grid calls SetKeijoListShow for that entity. Clicking a
' booking-date button resets the filter combos and, in automatic mode, reloads the invoice list.
' The handlers remove the combo change events before setting combos from code and restore them
' afterwards. g_ViewMode chooses between the EDI dataset (g_EdiDataSet) and the non-EDI dataset
' (g_EdiGaiDataSet), and g_DspDsInvoiceList is the table shown in the invoice grid.
Imports System.Data.OleDb

Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports IT2DBctl
Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form
    '*******************************************************************************
    '*　支払請求伝票画面（標準EDIV7）ファクタリングタイプ
    '*******************************************************************************

    Private Sub SetComboWhereGroup()
        ' Links cmbHojin and cmbKeijyoBusyo to the GrpWhereAdd group so that scr uses them when it
        ' builds that group's query conditions.
        Try
            Me.scr.setComboSQLWhereGroup(Me.GrpWhereAdd.Name, Me.cmbHojin)
            Me.scr.setComboSQLWhereGroup(Me.GrpWhereAdd.Name, Me.cmbKeijyoBusyo)

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The form is disposed on failure rather than left half built, so callers must not
            ' touch its controls after an error here.
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    '''  総計データを取得し、画面にセットする。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetInvoiceTotal()

        Try
            Dim strData As String = String.Empty

            Dim Ht As New IT2EXHashTable
            ' An empty condition table is passed, so the totals query runs with no extra filters.
            ' Its rows then go into g_DetailDrAry, and only the first row is read.
            Me.scr.setSingleDBData(Me.GrpInvoiceSumList.Name, Ht)
            Me.scr.getSingleDBDataRowAry(Me.g_DetailDrAry, Me.GrpInvoiceSumList.Name)    '総計データ

            ' If the totals query returns no rows, txtColA and txtColB keep whatever text they had
            ' before.
            If Me.g_DetailDrAry.Length > 0 Then
                ' Each text box finds its DB column through its own binding
                ' (getSingleBindDBColumnName), so adding a total box only needs a binding and a
                ' line like these two.
                Me.txtColA.Text = Me.GetDecimalItem(Me.g_DetailDrAry(0).Item(Me.scr.getSingleBindDBColumnName(Me.txtColA.Name)))
                Me.txtColB.Text = Me.GetDecimalItem(Me.g_DetailDrAry(0).Item(Me.scr.getSingleBindDBColumnName(Me.txtColB.Name)))
            End If

        Catch ex As Exception
            ' The error is rethrown for the caller to handle, not shown here. Only the original
            ' message text goes into the new exception, with no separator before it.
            Throw New Exception("総計データ表示に失敗しました" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 法人マスタデータの印の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRHojinList_CellContentClick(sender As Object, e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRHojinList.CellContentClick
        Try
            Dim strHojinData As String = String.Empty
            '銀行印がクリックされた場合
            If e.Scope = CellScope.Row AndAlso TypeOf GcMRHojinList(e.RowIndex, e.CellIndex) Is ButtonCell Then
                ' Txt_Cell1 holds text of the form "code:name". For "001:Name", Split(":")(0)
                ' gives "001", and if there is no colon the whole text is used.
                strHojinData = CType(GcMRHojinList.Rows(e.RowIndex), Section)("Txt_Cell1").DisplayText
                SetKeijoListShow(strHojinData.Split(CChar(":"))(0))
                ' The label keeps the full "code:name" text. A later booking-date click copies it
                ' unchanged into cmbHojin.Text.
                Me.lblHojinCDNM.Text = strHojinData
            End If
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' 計上日データがクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRKeizyoList_CellContentClick(sender As Object, e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRKeizyoList.CellContentClick
        ' Tracks whether the combo and cell-leave handlers are currently removed. The Finally
        ' block then restores them only when an exception hit between removing and restoring them.
        Dim blnHandleOff As Boolean = False
        Try

            ' Validation runs before anything is cleared. Exit Sub still goes through Finally, but
            ' the flag is False at that point, so no handlers are touched.
            If IsCheckInputError() Then
                Exit Sub
            End If

            '計上日凸がクリックされた場合
            If e.Scope = CellScope.Row AndAlso TypeOf GcMRKeizyoList(e.RowIndex, e.CellIndex) Is ButtonCell AndAlso GcMRKeizyoList(e.RowIndex, e.CellIndex).Enabled Then
                'グリッドのデータクリア
                Me.g_DspDsInvoiceList.Clear()
                'Where追加コンボボックスのイベントを退避
                blnHandleOff = True
                ' Handlers are removed before the combos below are set from code. Otherwise each
                ' SelectedIndex or Text assignment would fire WhereAddComboChanged and rerun the
                ' query part-way through the reset.
                Me.SetWhereAddComboHandle(False)
                'セルLeave処理を退避
                Me.SetCellLeaveHandle(False)

                '請求書区分
                Me.cmbInvoiceKbn.SelectedIndex = 1
                '請求書記載内容
                Me.cmbInvoiceNaiyo.SelectedIndex = 2
                '計上日
                Me.cmbKeijyoFrom.SelectedIndex = 0
                ' Both date bounds go to the first entry. The 計上部署 text is then taken from column
                ' 1 of the g_DspDsKeizyoList row at the clicked grid row index, so the grid rows
                ' must stay in the same order as that table.
                Me.cmbKeijyoTo.SelectedIndex = 0
                '法人コード
                Me.cmbHojin.Text = Me.lblHojinCDNM.Text
                '計上部署先方
                Me.cmbKeijyoBusyo.Text = Me.g_DspDsKeizyoList.Tables(0).Rows(e.RowIndex).Item(1).ToString
                '取引先CD
                If Me.cmbToriCDFrom.Items.Count <> 0 Then Me.cmbToriCDFrom.SelectedIndex = 0
                ' The guard is needed because setting SelectedIndex = 0 on an empty ComboBox
                ' throws ArgumentOutOfRangeException.
                If Me.cmbToriCDTo.Items.Count <> 0 Then Me.cmbToriCDTo.SelectedIndex = 0

                '請求データの表示
                If Me.chkManualWhere.Checked = False Then
                    ' In manual mode only the cleared grid and the new filter values remain. The
                    ' user triggers the search separately.
                    SetInvoiceDataListShow(True)
                End If
                ' The flag is cleared before the handlers are added back, so Finally does not add
                ' them a second time. AddHandler twice would make each change run twice.
                blnHandleOff = False
                'Where追加コンボボックスのイベントを設定
                Me.SetWhereAddComboHandle(True)
                'セルLeave処理を設定
                Me.SetCellLeaveHandle(True)
            End If

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' Restores the handlers only when the normal path did not reach its own restore step.
            If blnHandleOff Then
                'Where追加コンボボックスのイベントを設定
                Me.SetWhereAddComboHandle(True)
                'セルLeave処理を設定
                Me.SetCellLeaveHandle(True)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 請求データを取得し、EDI、EDI外それぞれ請求データセットにセットする。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetInvoiceDATA()

        Try
            ' edihash collects the filters for the EDI query. ediGAIhash holds only the source
            ' condition, so the non-EDI query ignores the legal-entity and department combos.
            Dim edihash As New IT2EXHashTable         'ＥＤＩ内のデータ
            Dim ediGAIhash As New IT2EXHashTable        'ＥＤＩ外のデータ

            '請求伝票データをEDI内外で取得
            'EDI内
            If String.IsNullOrEmpty(Me.cmbHojin.Text.Split(CChar(":"))(0)) = False Then
                ' The key is the DB column bound to the combo, and the value is the code before
                ' the colon. An empty code adds no condition, which means no filter on that
                ' column.
                edihash.Add(Me.scr.getSingleBindDBColumnName(Me.cmbHojin.Name), Me.cmbHojin.Text.Split(CChar(":"))(0))
            End If
            If String.IsNullOrEmpty(Me.cmbKeijyoBusyo.Text.Split(CChar(":"))(0)) = False Then
                edihash.Add(Me.scr.getSingleBindDBColumnName(Me.cmbKeijyoBusyo.Name), Me.cmbKeijyoBusyo.Text.Split(CChar(":"))(0))
            End If
            ' Both queries use the same template. This one keeps rows whose SRC_DATA column (its
            ' name comes from getExtraValue) is not 9, and the query at ediGAIhash keeps rows
            ' equal to 9.
            edihash.Add(Me.scr.getExtraValue("SRC_DATA"), 9, "<>")


            ' Each query is set with setGridDBData and then read into its own dataset with
            ' getGridDBDataSet before the same template is set up again.
            Me.scr.setGridDBData("mrTmpl_EDIList", edihash)
            Me.scr.getGridDBDataSet(Me.g_EdiDataSet, "mrTmpl_EDIList", True)    '請求伝票データセット"EDI内"

            ediGAIhash.Add(Me.scr.getExtraValue("SRC_DATA"), 9)
            Me.scr.setGridDBData("mrTmpl_EDIList", ediGAIhash)
            Me.scr.getGridDBDataSet(Me.g_EdiGaiDataSet, "mrTmpl_EDIList", True)  '請求伝票データセット"EDI外"
            '検索方法が自動の場合
            If Me.chkManualWhere.Checked = False Then
                ' The grid is unbound before the dataset it shows is disposed. It is then rebound
                ' to dsDef.Clone, which copies the schema with no rows, so the grid starts empty.
                Me.GcMRInvoiceList.DataSource = Nothing
                Me.g_DspDsInvoiceList.Dispose()
                Me.g_DspDsInvoiceList = Nothing

                Me.g_DspDsInvoiceList = Me.dsDef.Clone

                Me.GcMRInvoiceList.DataSource = Me.g_DspDsInvoiceList.Tables(0)

                ' Old validation-error marks would point at rows that no longer exist, so they are
                ' cleared with the data.
                Me.GcMRInvoiceList.ValidateErrorCells.Clear()

                SetEDIMultirow(edihash)
            Else
                ' In manual mode the grid is reset and laid out only when
                ' Info.CHAIN_CLAIM_EDI_TYPE is 2. For any other value the grid and its data are
                ' left as they were.
                If Info.CHAIN_CLAIM_EDI_TYPE = 2 Then
                    Me.GcMRInvoiceList.DataSource = Nothing
                    Me.g_DspDsInvoiceList.Dispose()
                    Me.g_DspDsInvoiceList = Nothing

                    Me.g_DspDsInvoiceList = Me.dsDef.Clone

                    Me.GcMRInvoiceList.DataSource = Me.g_DspDsInvoiceList.Tables(0)

                    Me.GcMRInvoiceList.ValidateErrorCells.Clear()

                    ' The layout is chosen by passing g_ViewMode as a string.
                    Me.scr.setMultiRow(Me.GcMRInvoiceList, Me.g_MyInvoiceTemplate, Me.g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", Me.g_ViewMode.ToString)

                End If

            End If

            'ボタン色の更新
            If Me.g_ViewMode = 0 Then
                ' Blue with white text marks the active view. g_ViewMode 0 highlights btnEDI, and
                ' any other value highlights btnEDIGA.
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

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>請求フラグとログインユーザーフラグでの絞込み（Ht）</summary>
    ''' <param name="setHash"></param>
    ''' <remarks></remarks>
    Private Sub SetInvoiceHash(ByVal setHash As IT2EXHashTable)

        ' Adds conditions to the caller's table in place. The code before the colon in each combo
        ' is compared with 0 and 1, and any other value adds no condition.
        Try

            Select Case Me.cmbInvoiceKbn.Text.Split(CChar(":"))(0)
                Case 0
                    ' Value 0 keeps rows whose INVOICEFLG is not "1", and value 1 keeps rows equal
                    ' to "1".
                    setHash.Add("INVOICEFLG", "1", "<>")
                Case 1
                    setHash.Add("INVOICEFLG", "1")
            End Select

            '請求書記載内容未抽出から、発送日付が空でないパターンを除外する
            Select Case Me.cmbInvoiceNaiyo.Text.Split(CChar(":"))(0)
                Case 0
                    ' Value 0 keeps rows whose SEND_DATE column is null, and value 1 uses "NOT" to
                    ' keep rows where it is not null.
                    setHash.Add(Me.scr.getExtraValue("SEND_DATE"), DBNull.Value)
                Case 1
                    setHash.Add(Me.scr.getExtraValue("SEND_DATE"), DBNull.Value, "NOT")
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 計上日Multirowから約定データを取得し、計上日データに約定データをセットする。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetInvoiceKeijo()

        Try

            ' Runs the booking-date template with no extra conditions and fills g_DsKeizyoList.
            Me.scr.setGridDBData("mrTmpl_KeijyoList")
            Me.scr.getGridDBDataSet(Me.g_DsKeizyoList, "mrTmpl_KeijyoList", True)    '計上日データセット

            '処理終了

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '法人マスタデータ取得
    Private Sub GetInvoiceHojin()

        Try
            ' The dataset is filled before SetHojinListShow is called, so that method works on the
            ' rows just loaded.
            Me.scr.setGridDBData("mrTmpl_HojinList")
            Me.scr.getGridDBDataSet(Me.g_DsHojinList, "mrTmpl_HojinList", True)    '法人マスタデータセット
            SetHojinListShow()

            '処理終了

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスに設定する内容をDBから取得し設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetComboItems()

        ' One empty table is shared by all the Make methods. Each method copies it into a local
        ' table before giving it to scr, so the shared table is never passed on directly.
        Try
            Dim winHash As New IT2EXHashTable

            '計上日の部分を作成するための情報を取得
            MakeComboKeijoDT(winHash)
            '支払請求先のコンボを作成するための情報を取得
            MakeComboHojin(winHash)
            '計上日に物部署を作成するための情報を取得
            MakeComboKejoBusyo(winHash)

            '取引先CD
            If Me.TradeNoLIstFlag Then
                ' Setting SelectedIndex = 0 throws if the query returned no rows.
                ' MakeComboTradeNum handles its own errors, so that exception is the one that
                ' reaches the Catch below.
                MakeComboTradeNum(winHash)
                Me.cmbToriCDFrom.SelectedIndex = 0
                Me.cmbToriCDTo.SelectedIndex = 0

            Else
                ' With the flag off, both trade-code combos are left empty, with no items and no
                ' text.
                Me.cmbToriCDFrom.Items.Clear()
                Me.cmbToriCDTo.Items.Clear()
                Me.cmbToriCDFrom.Text = String.Empty
                Me.cmbToriCDTo.Text = String.Empty
            End If

            ' Every combo must have at least one item here. An empty list throws and is rethrown
            ' below as a filter-building error.
            Me.cmbHojin.SelectedIndex = 0
            Me.cmbKeijyoBusyo.SelectedIndex = 0
            Me.cmbKeijyoFrom.SelectedIndex = 0
            Me.cmbKeijyoTo.SelectedIndex = 0

            '処理終了

        Catch ex As Exception
            ' The new exception carries only the message, on a new line after the heading.
            Throw New Exception("絞込み条件作成エラー" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' DBから計上日コンボボックス用データを取得し設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeComboKeijoDT(ByVal WHash As IT2EXHashTable)
        Try

            Dim DrAry As DataRow() = Nothing
            Dim winHash As New IT2EXHashTable

            '計上日の絞込みをセット
            Dim intLoop As Integer
            ' Copies each key, value and operator. An empty input gives the range 0 To -1, so the
            ' loop does not run.
            For intLoop = 0 To WHash.Count - 1
                winHash.Add(WHash.getKey(intLoop), WHash.getItem(intLoop), WHash.getAddInfo(intLoop))
            Next

            '絞込みからcmbKeijyoFromを作成
            '売上日から調べる
            Me.cmbKeijyoFrom.Items.Clear()
            ' Both lists are cleared first so that repeated calls do not add items twice.
            Me.cmbKeijyoTo.Items.Clear()

            ' The same group name and table are used both to set up and to read the query, so the
            ' rows match the conditions just copied.
            Me.scr.setSingleDBData("GrpWhereAddTransOwnershipDate", winHash)     '計上日
            Me.scr.getSingleDBDataRowAry(DrAry, "GrpWhereAddTransOwnershipDate", winHash)    '計上日

            ' One set of rows fills both bounds, so From and To always offer the same dates.
            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbKeijyoFrom, False)
            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbKeijyoTo, False)

            Me.cmbKeijyoFrom.MySorted(1)
            Me.cmbKeijyoTo.MySorted(1)


        Catch sysex As Exception
            ' Errors are shown and not rethrown, so SetComboItems continues and may then fail when
            ' it selects index 0 in an empty combo.
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    '''  DBから法人コンボボックス用データを取得し設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeComboHojin(ByVal WHash As IT2EXHashTable)
        Try

            Dim DrAry As DataRow() = Nothing
            Dim winHash As New IT2EXHashTable

            '請求先の絞込みをセット
            Dim intLoop As Integer
            ' Uses the same copying pattern as MakeComboKeijoDT, for the GrpWhereAddPayer query.
            For intLoop = 0 To WHash.Count - 1
                winHash.Add(WHash.getKey(intLoop), WHash.getItem(intLoop), WHash.getAddInfo(intLoop))
            Next

            '絞込みからcmbHojinを作成

            Me.cmbHojin.Items.Clear()

            Me.scr.setSingleDBData("GrpWhereAddPayer", winHash)     'グループ内のデータをHashに取得
            Me.scr.getSingleDBDataRowAry(DrAry, "GrpWhereAddPayer", winHash)


            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbHojin, False)

            Me.cmbHojin.MySorted(0)

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' DBから計上日物部署コンボボックス用データを取得し設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeComboKejoBusyo(ByVal WHash As IT2EXHashTable)
        Try

            Dim DrAry As DataRow() = Nothing
            Dim winHash As New IT2EXHashTable

            '計上日物部署の絞込みをセット
            Dim intLoop As Integer
            ' Uses the same copying pattern, for the GrpWhereAddShipLoc query that fills
            ' cmbKeijyoBusyo.
            For intLoop = 0 To WHash.Count - 1
                winHash.Add(WHash.getKey(intLoop), WHash.getItem(intLoop), WHash.getAddInfo(intLoop))
            Next

            '絞込みからcmbKeijoBusyoを作成

            Me.cmbKeijyoBusyo.Items.Clear()

            Me.scr.setSingleDBData("GrpWhereAddShipLoc", winHash)     'グループ内のデータをHashに取得
            Me.scr.getSingleDBDataRowAry(DrAry, "GrpWhereAddShipLoc", winHash)

            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbKeijyoBusyo, False)

            Me.cmbKeijyoBusyo.MySorted(0)

            '処理終了

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' DBから取引先CDコンボボックス用データを取得し設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MakeComboTradeNum(ByVal WHash As IT2EXHashTable)
        Try

            Dim DrAry As DataRow() = Nothing
            Dim winHash As New IT2EXHashTable

            '取引先CDの絞込みをセット
            Dim intLoop As Integer
            ' Uses the same copying pattern, for the GrpWhereAddTradeNo query. One set of rows
            ' fills both trade-code bounds.
            For intLoop = 0 To WHash.Count - 1
                winHash.Add(WHash.getKey(intLoop), WHash.getItem(intLoop), WHash.getAddInfo(intLoop))
            Next

            '絞込みからcmbToriCDFrom,cmbToriCDToを作成

            Me.cmbToriCDFrom.Items.Clear()
            Me.cmbToriCDTo.Items.Clear()

            Me.scr.setSingleDBData("GrpWhereAddTradeNo", winHash)     '取引先CD
            Me.scr.getSingleDBDataRowAry(DrAry, "GrpWhereAddTradeNo", winHash)

            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbToriCDFrom, False)
            Me.scr.setComboBoxItemFromDataRow(DrAry, Me.cmbToriCDTo, False)

            Me.cmbToriCDFrom.MySorted(0)
            Me.cmbToriCDTo.MySorted(0)

            '処理終了

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>Where追加コンボボックスの変更イベント定義</summary>
    ''' <param name="blnOnFlg"></param>
    ''' <remarks></remarks>
    Private Sub SetWhereAddComboHandle(ByVal blnOnFlg As Boolean)

        Try
            ' True adds and False removes every handler. Calls must be paired, because adding
            ' twice registers the handler twice, and removing a handler that is not attached does
            ' nothing.
            If blnOnFlg Then
                AddHandler Me.cmbInvoiceKbn.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbInvoiceNaiyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbHojin.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbKeijyoBusyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbKeijyoFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbKeijyoTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbToriCDFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                ' Unlike the other combos, the trade-code combos also send KeyDown to
                ' WhereAddComboEnter.
                AddHandler Me.cmbToriCDFrom.KeyDown, AddressOf WhereAddComboEnter
                AddHandler Me.cmbToriCDTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                AddHandler Me.cmbToriCDTo.KeyDown, AddressOf WhereAddComboEnter
            Else
                RemoveHandler Me.cmbInvoiceKbn.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbInvoiceNaiyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbHojin.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoBusyo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbKeijyoTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbToriCDFrom.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbToriCDFrom.KeyDown, AddressOf WhereAddComboEnter
                RemoveHandler Me.cmbToriCDTo.SelectedIndexChanged, AddressOf WhereAddComboChanged
                RemoveHandler Me.cmbToriCDTo.KeyDown, AddressOf WhereAddComboEnter
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>（請求一覧部）Where追加コンボボックス変更イベント</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Handlers are removed at the start so the refresh below cannot fire this method again.
        Try

            'Where追加コンボボックスのイベントを退避
            Me.SetWhereAddComboHandle(False)
            'セルLeave処理を退避
            Me.SetCellLeaveHandle(False)
            '手動絞込
            If Me.chkManualWhere.Checked = True Then
                '請求一覧部を初期化
                Me.g_DspDsInvoiceList.Tables(0).Rows.Clear()

            Else '自動検索

                ' Exit Sub still runs Finally, so the combo handlers come back. Cell-leave
                ' handling stays removed on this path and in manual mode, and is added back only
                ' after an automatic refresh.
                If IsCheckInputError() Then
                    Exit Sub
                End If

                '請求データの表示
                SetInvoiceDataListShow(True)
                'セルLeave処理を設定
                Me.SetCellLeaveHandle(True)

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            'Where追加コンボボックスのイベントを設定
            Me.SetWhereAddComboHandle(True)
        End Try
    End Sub

    ''' <summary>
    ''' EDIデータ表示処理
    ''' </summary>
    ''' <param name="AddWHash">新たな絞り込み条件</param>
    ''' <remarks></remarks>
    Private Sub SetEDIMultirow(ByVal AddWHash As IT2EXHashTable)
        ' Cell-leave handling is removed here and not added back in this method, so callers must
        ' restore it themselves.
        Try

            'セルLeave処理を退避
            Me.SetCellLeaveHandle(False)

            ' The grid layout is rebuilt for the current g_ViewMode before the rows are loaded.
            Me.scr.setMultiRow(Me.GcMRInvoiceList, Me.g_MyInvoiceTemplate, Me.g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", Me.g_ViewMode.ToString)

            '請求データの表示
            SetInvoiceDataListShow(False)

        Catch sysex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    '''  CheckSet
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CheckSet()
        Try
            ' The grid's RowCount is checked, but the loop walks the display table's rows, so grid
            ' row i and table row i are assumed to be the same record.
            If Me.GcMRInvoiceList.RowCount > 0 Then
                Dim Dra As DataRow()
                For intRow As Integer = 0 To Me.g_DspDsInvoiceList.Tables(0).Rows.Count - 1
                    If Me.g_ViewMode = 0 Then
                        ' Builds a filter of the form INDEXcolumn='key', with the column name from
                        ' getExtraValue("INDEX") and the key from ColKey1. For key "A01" it
                        ' selects the rows whose index column equals 'A01', and only the first
                        ' match is checked.
                        Dra = Me.g_EdiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(intRow).Item("ColKey1") & "'")
                        If Dra.Length > 0 Then
                            If Dra(0).Item("INVOICEFLG") = 1 Then
                                'チェックボタンの処理
                                SetMultirowProperty(intRow)
                            End If
                        End If
                    Else
                        ' Does the same lookup as the EDI branch, but against the non-EDI dataset,
                        ' because g_ViewMode is not 0.
                        Dra = Me.g_EdiGaiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(intRow).Item("ColKey1") & "'")
                        If Dra.Length > 0 Then
                            If Dra(0).Item("INVOICEFLG") = 1 Then
                                'チェックボタンの処理
                                SetMultirowProperty(intRow)
                            End If
                        End If
                    End If
                Next
            End If

        Catch sysex As Exception
            ' Failures are shown and the loop stops, so rows after the failing one are left
            ' unmarked.
            MsgBox("画面の作成に失敗しました" & vbCrLf & sysex.Message & vbCrLf & sysex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
