Option Strict Off
Option Explicit On

''' <summary>
''' EDI外請求データ編集：請求修正で選んだ明細キー（KEY_COLUMNS）・期間のEDI外データを一覧で追加・修正・削除する。
''' SQL・項目は画面定義 DISP_FrmInvoiceEDIEdit の拡張値による
''' </summary>
Public Class FrmInvoiceEDIEdit

#Region "変数"
    ''' <summary>
    ''' Shared session data; it supplies the database control, chain and user codes, and the chain
    ''' XML folder.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Built in OnLoad; getList and every screen-extra lookup depend on it, so nothing that reads
    ''' extras may run before OnLoad.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Only row 0 is read, for the key and name columns, so the caller must pass at least one row.
    ''' </summary>
    Private keyListDataRow() As DataRow
    ''' <summary>
    ''' keyStart and keyEnd are compared as strings against yyyyMMdd text in GetEditData, so they
    ''' must use that same format for the period filter to order correctly.
    ''' </summary>
    Private keyStart As String
    Private keyEnd As String
    ''' <summary>
    ''' Stays Nothing until GetEditData succeeds, and OnClosing relies on that to skip the
    ''' unsaved-changes prompt after a failed load.
    ''' </summary>
    Private editDs As DataSet
    ''' <summary>
    ''' Holds the last value from getIndexNo, so two inserts in the same millisecond still get
    ''' distinct keys.
    ''' </summary>
    Private BeforeIndexNo As String

    Private Const DISPLAY_ID As String = "DISP_FrmInvoiceEDIEdit"
    Private Const c_TABLE As String = "CREDITSALE_LIST"
    Private Const c_INDEX As String = "CL_INDEX"
    Private Const c_EDI_OUT As String = "1"    'オンライン区分：EDI外
    Private Const c_ACCEPT As String = "1"     '計上区分：請求ファイル入力の EDI外新規と同じ
#End Region

#Region "コンストラクタ"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, _
                   ByVal paraKeyListDataRow() As DataRow, _
                   ByVal paraStart As String, _
                   ByVal paraEnd As String)
        MyBase.New()
        InitializeComponent()
        info = paraInfo
        keyListDataRow = paraKeyListDataRow
        keyStart = paraStart
        keyEnd = paraEnd
    End Sub
#End Region

#Region "Form制御"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        Try
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()

            txtStart.Text = keyStart
            txtEnd.Text = keyEnd
            ' The values of the key columns from the first key row are joined with trailing spaces
            ' into the heading label.
            For Each col As String In getList("KEY_COLUMNS")
                lblKey.Text &= keyListDataRow(0)(col) & " "
            Next

            ' GetEditData throws when the fetch fails, and the Catch below shows the message and
            ' closes the form.
            GetEditData()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not IsNothing(editDs) Then
            ' Commits the cell being edited to the table first; otherwise GetChanges would miss
            ' the last typed value.
            grdEdit.EndEdit()
            If Not IsNothing(editDs.GetChanges) Then
                If MsgBox("変更が保存されていません。閉じてもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        End If
        MyBase.OnClosing(e)
    End Sub
#End Region

#Region "データ取得"
    ''' <summary>
    ''' 明細キー・EDI外のデータを取得し、期間内のものを一覧に表示する
    ''' </summary>
    Private Sub GetEditData()
        Dim engine As IT2DBEngine.clsBaseEngine = GetEngine()
        Dim whereHash As New IT2CommonLib.IT2EXHashTable
        Dim dateCol As String = scr.getExtraValue("DATE_COLUMN")
        Dim strDate As String

        scr.setDBWhereHashChainCode(c_TABLE, whereHash)
        scr.setDBWhereHashUserCode(c_TABLE, whereHash)
        ' Limits the fetch to the selected detail's key values and to EDI-outside rows, in
        ' addition to the chain and user conditions.
        For Each col As String In getList("KEY_COLUMNS")
            whereHash.Add(col, keyListDataRow(0)(col))
        Next
        whereHash.Add(scr.getExtraValue("ONLINE_TYPE_COLUMN"), c_EDI_OUT)

        editDs = New DataSet
        If engine.getDataDataSet(editDs, scr.getExtraValue("SQLID"), whereHash, New IT2CommonLib.IT2EXHashTable) = False Then
            Throw New Exception("EDI外データの取得に失敗しました" & vbCrLf & engine.ERR_MSG)
        End If

        '期間外のデータを除く
        For Each dr As DataRow In editDs.Tables(0).Select()
            If IsDate(dr(dateCol)) Then
                strDate = Format(CDate(dr(dateCol)), "yyyyMMdd")
            Else
                ' A null or non-date value becomes text as it is. A null gives "", which sorts
                ' before any non-empty keyStart, so its row is removed.
                strDate = dr(dateCol) & ""
            End If
            If strDate < keyStart OrElse strDate > keyEnd Then editDs.Tables(0).Rows.Remove(dr)
        Next
        ' Clears the state left by the filtering, so GetChanges later reports only what the user
        ' edited.
        editDs.AcceptChanges()

        '編集項目のみ表示
        Dim editCols As ArrayList = getList("EDIT_COLUMNS")
        Dim titles As ArrayList = getList("EDIT_TITLES")
        grdEdit.DataSource = editDs.Tables(0)
        For Each c As DataGridViewColumn In grdEdit.Columns
            ' A column is shown only when it appears in EDIT_COLUMNS, and its header comes from
            ' the same position in EDIT_TITLES. With fewer titles than columns, the extra columns
            ' keep their field names.
            c.Visible = editCols.Contains(c.DataPropertyName)
            If c.Visible AndAlso editCols.IndexOf(c.DataPropertyName) < titles.Count Then
                c.HeaderText = titles(editCols.IndexOf(c.DataPropertyName))
            End If
        Next
    End Sub
#End Region

#Region "ToolBar処理"
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Button positions: 0 saves, 1 deletes the selected rows, 2 closes.
            Select Case Me.ToolBar1.Buttons.IndexOf(e.Button)
                Case 0
                    Dim mustMsg As String = CheckMustInput()
                    If mustMsg <> String.Empty Then
                        MsgBox(mustMsg, MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                    If MsgBox("保存してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                    If UpdateData() = False Then
                        MsgBox("更新処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                    MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
                    ' Reloads after saving so the grid shows the stored sign, index and period
                    ' filter.
                    GetEditData()
                Case 1
                    'Mono の DataGridView は Rows.Remove で一覧の行だけを除き、結び付けた表の行は残すので、表の行を削除する
                    For Each r As DataGridViewRow In grdEdit.SelectedRows
                        ' Deleting through the DataRowView marks a loaded row Deleted, so
                        ' UpdateData finds it with DataViewRowState.Deleted. A row the user added
                        ' and has not saved is dropped outright.
                        If Not r.IsNewRow Then CType(r.DataBoundItem, DataRowView).Delete()
                    Next
                Case 2
                    Me.Close()
            End Select
        Catch ex As Exception
            MsgBox("更新処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "データ更新"
    ''' <summary>
    ''' 追加・修正した行の必須項目（MUST_COLUMNS：請求ファイル入力の EDI外新規で必須の項目）を確かめ、最初に欠けている
    ''' 項目を「n行目 項目名は必須入力です」で返す（欠けが無ければ空）。何も入れなかった新しい行は保存しないので見ない
    ''' </summary>
    Private Function CheckMustInput() As String
        Dim editCols As ArrayList = getList("EDIT_COLUMNS"), titles As ArrayList = getList("EDIT_TITLES")
        ' Builds the message with a 1-based row number and the column's title, or the field name
        ' when it has no title. Row index 2 gives "3行目 …".
        Dim missing As Func(Of Integer, String, String) = Function(i, col) (i + 1).ToString & "行目 " & If(editCols.IndexOf(col) < titles.Count, titles(editCols.IndexOf(col)), col) & "は必須入力です"
        grdEdit.EndEdit()
        '今の行の編集も表の行へ確定する（確定しないと、今の行で直した・消した値は行の状態を変えず、保存されない）
        BindingContext(grdEdit.DataSource).EndCurrentEdit()
        '値にならない文字 (計上日 2026/13/45 など) を打ったセルは EndEdit の後も編集中のままで、行には前の値が残る。新しい行と同じく欠けた項目とする
        Dim bad As String = If(grdEdit.IsCurrentCellInEditMode AndAlso grdEdit.EditingControl.Text <> grdEdit.CurrentCell.FormattedValue & "", grdEdit.CurrentCell.OwningColumn.DataPropertyName, "")
        ' When no cell is stuck in edit mode, bad is "", and getList never returns blank entries,
        ' so this check does nothing.
        If getList("MUST_COLUMNS").Contains(bad) Then Return missing(grdEdit.CurrentCell.RowIndex, bad)
        For Each r As DataGridViewRow In grdEdit.Rows
            If r.IsNewRow Then Continue For
            Dim dr As DataRow = CType(r.DataBoundItem, DataRowView).Row
            If dr.RowState <> DataRowState.Added AndAlso dr.RowState <> DataRowState.Modified Then Continue For
            ' Rows with every edit column null are skipped here, because UpdateData removes them
            ' before saving.
            If editCols.Cast(Of String).All(Function(col) IsDBNull(dr(col))) Then Continue For
            For Each col As String In getList("MUST_COLUMNS")
                ' Text made only of spaces counts as missing, the same as null.
                If IsDBNull(dr(col)) OrElse CStr(dr(col)).Trim = String.Empty Then
                    Return missing(r.Index, col)
                End If
            Next
        Next
        Return String.Empty
    End Function

    ''' <summary>
    ''' 追加・修正・削除された行を１トランザクションで反映する
    ''' </summary>
    Private Function UpdateData() As Boolean
        Dim engine As IT2DBEngine.clsBaseEngine = GetEngine()
        Dim sqlEdit As New IT2DBEngine.clsSQLEdit
        Dim dbRow As DataRow = Nothing
        Dim sql As String
        Dim valueHash As IT2CommonLib.IT2EXHashTable
        Dim keyHash As IT2CommonLib.IT2EXHashTable
        ' Name of the column that receives the current time on every insert and update.
        Dim updCol As String = scr.getExtraValue("UPDATE")

        grdEdit.EndEdit()
        'Mono の DataGridView は、何も入れない行では EndEdit の後も編集中のままで今のセルを動かせず、今のセルの行が
        '消えると読み直しで結び付けを外すときに落ちる。編集を終え、今のセルを先頭の行へ移してから反映する
        If grdEdit.IsCurrentCellInEditMode Then grdEdit.CancelEdit()
        ' Moves the current cell to row 0 while keeping the same column.
        If grdEdit.CurrentCell IsNot Nothing Then grdEdit.CurrentCell = grdEdit(grdEdit.CurrentCell.ColumnIndex, 0)
        '何も入れなかった新しい行は登録せず、先に除く
        For Each dr As DataRow In editDs.Tables(0).Select("", "", DataViewRowState.Added)
            If getList("EDIT_COLUMNS").Cast(Of String).All(Function(col) IsDBNull(dr(col))) Then dr.Delete()
        Next
        engine.engineTransStart()
        Try
            ' Takes every pending row (Added, ModifiedCurrent or Deleted) at once, and all of them
            ' go into one transaction.
            For Each dr As DataRow In editDs.Tables(0).Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted)
                valueHash = New IT2CommonLib.IT2EXHashTable
                keyHash = New IT2CommonLib.IT2EXHashTable
                Select Case dr.RowState
                    Case DataRowState.Added
                        '明細キーとその名前・EDI外区分・計上区分・キー番号は請求修正の対象から設定
                        dr(engine.getChainCodeDBColumn(c_TABLE)) = info.CHAIN_CODE
                        dr(engine.getUserCodeDBColumn(c_TABLE)) = info.USER_CODE
                        ' Key and name columns are copied from the first key row, so a new row
                        ' always belongs to the detail being edited and not to values the user
                        ' typed.
                        For Each col As String In getList("KEY_COLUMNS").Cast(Of String).Concat(getList("NAME_COLUMNS").Cast(Of String))
                            dr(col) = keyListDataRow(0)(col)
                        Next
                        dr(scr.getExtraValue("ONLINE_TYPE_COLUMN")) = c_EDI_OUT
                        dr(scr.getExtraValue("ACCEPT_TYPE_COLUMN")) = c_ACCEPT
                        ' Runs before the values are gathered, so the stored sign and the positive
                        ' amounts are what get inserted.
                        SetSign(dr)
                        dr(c_INDEX) = getIndexNo()
                        dr(updCol) = Now
                        For Each c As DataColumn In dr.Table.Columns
                            ' Only non-null columns are inserted, so null columns are left to the
                            ' database.
                            If Not IsDBNull(dr(c)) Then valueHash.Add(c.ColumnName, dr(c))
                        Next
                        engine.makeDataRowInsert(dbRow, scr.getExtraValue("INSERT_SQL_ID"))
                        sql = sqlEdit.makeSQLInsert(dbRow, valueHash)
                    Case DataRowState.Modified
                        SetSign(dr)
                        ' An update writes only the sign, the edit columns and the update time,
                        ' matched on CL_INDEX. Other columns stay as stored.
                        valueHash.Add(scr.getExtraValue("SIGN_COLUMN"), dr(scr.getExtraValue("SIGN_COLUMN")))
                        For Each col As String In getList("EDIT_COLUMNS")
                            valueHash.Add(col, dr(col))
                        Next
                        valueHash.Add(updCol, Now)
                        keyHash.Add(c_INDEX, dr(c_INDEX))
                        engine.makeDataRowUpdate(dbRow, scr.getExtraValue("UPDATE_SQL_ID"))
                        sql = sqlEdit.makeSQLUpdate(dbRow, valueHash, keyHash, New IT2CommonLib.IT2EXHashTable, "")
                    Case Else
                        ' The current values of a deleted row cannot be read, so the key comes
                        ' from the Original version.
                        keyHash.Add(c_INDEX, dr(c_INDEX, DataRowVersion.Original))
                        sql = "DELETE FROM " & c_TABLE & " " & sqlEdit.makeSQLWhere(keyHash, "")
                End Select

                ' Any nonzero result rolls back everything done so far and returns False. editDs
                ' keeps its pending changes, so the user can retry.
                If engine.executeSQL(sql) <> 0 Then
                    engine.engineTransRollBack()
                    Return False
                End If
            Next
            engine.engineTransCommit()
            ' Marks every row Unchanged only after the commit, so OnClosing no longer prompts.
            editDs.AcceptChanges()
            Return True
        Catch ex As Exception
            engine.engineTransRollBack()
            Throw
        End Try
    End Function
#End Region

#Region "共通"
    ''' <summary>
    ''' 一覧。Mono の DataGridView は、表に結び付けた新しい行 (*) に入ると AddNew の行を作ってそれを新しい行とし、セルを
    ''' 確定するたびに次の新しい行へ移り、行を離れると取り消し、確定すると一覧に行を二重に足す。新しい行に入ったら表に
    ''' 行を足して今のセルをその行へ移し、* の行は残す。テキストボックスの列のセルは EditCell
    ''' </summary>
    Friend Class EditGrid
        Inherits DataGridView
        ''' <summary>
        ''' Does not call the base handler. It adds a blank row to the bound DataTable, which must
        ''' be the DataSource itself, as GetEditData sets it.
        ''' </summary>
        Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
            Dim tbl As DataTable = DataSource
            tbl.Rows.Add(tbl.NewRow())
            ' NewRowIndex - 1 is the row just added, right above the * row, and the current column
            ' is kept.
            CurrentCell = Rows(NewRowIndex - 1).Cells(CurrentCell.ColumnIndex)
        End Sub
        Protected Overrides Sub OnColumnAdded(ByVal e As DataGridViewColumnEventArgs)
            ' Swaps in EditCell before the base call, so text columns generated from the DataTable
            ' use it.
            If TypeOf e.Column Is DataGridViewTextBoxColumn Then e.Column.CellTemplate = New EditCell
            MyBase.OnColumnAdded(e)
        End Sub
    End Class

    ''' <summary>
    ''' 一覧のセル。空にしたセルは .NET の DataGridView と同じく DataSourceNullValue (DBNull) にする（Mono は空の文字を
    ''' 列の型の変換にそのまま渡し、日付は 0001/01/01 になる）
    ''' </summary>
    Friend Class EditCell
        Inherits DataGridViewTextBoxCell
        Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            ' Only an exactly empty string maps to the null value. Whitespace still goes to normal
            ' parsing.
            If String.Empty.Equals(formattedValue) Then Return cellStyle.DataSourceNullValue
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    ''' <summary>
    ''' 請求訂正と同じく、マイナスの金額は符号 "-" と金額・税額の絶対値にする (符号の無い行は "+")
    ''' </summary>
    Private Sub SetSign(ByVal dr As DataRow)
        Dim signCol As String = scr.getExtraValue("SIGN_COLUMN"), priceCol As String = scr.getExtraValue("PRICE_COLUMN"), taxCol As String = scr.getExtraValue("TAX_COLUMN")
        ' Price -1200 with tax -96 becomes sign "-", price 1200 and tax 96. A non-negative price
        ' keeps any existing sign, and only a null sign is set to "+".
        If Not IsDBNull(dr(priceCol)) AndAlso dr(priceCol) < 0 Then
            dr(signCol) = "-"
            dr(priceCol) = -dr(priceCol)
            If Not IsDBNull(dr(taxCol)) Then dr(taxCol) = Math.Abs(dr(taxCol))
        ElseIf IsDBNull(dr(signCol)) Then
            dr(signCol) = "+"
        End If
    End Sub

    Private Function GetEngine() As IT2DBEngine.clsBaseEngine
        Dim engine As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(scr.getExtraValue("ENGINE"))
        ' Starts the engine only when it is not already running, so repeated calls reuse it.
        If engine.engineStatus = False Then engine.engineStart(True)
        Return engine
    End Function

    ''' <summary>
    ''' カンマ区切りの拡張値を一覧にする
    ''' </summary>
    Private Function getList(ByVal strExtraName As String) As ArrayList
        Dim ary As New ArrayList
        ' & "" turns a missing extra into an empty string. Blank and space-only items are dropped,
        ' so "A, B,,C" gives A, B, C.
        For Each s As String In (scr.getExtraValue(strExtraName) & "").Split(","c)
            If s.Trim <> String.Empty Then ary.Add(s.Trim)
        Next
        Return ary
    End Function

    ''' <summary>
    ''' 新規行のキー番号（FrmInvoiceFixDataInput と同じ yyMMddHHmmssfff）
    ''' </summary>
    Private Function getIndexNo() As String
        Dim indexNo As String = Format(Now, "yyMMddHHmmssfff")
        ' The value is 15 digits and changes every millisecond. If it matches the last one issued
        ' by this instance, it waits 1 ms and reads the clock again.
        Do While BeforeIndexNo = indexNo
            System.Threading.Thread.Sleep(1)
            indexNo = Format(Now, "yyMMddHHmmssfff")
        Loop
        BeforeIndexNo = indexNo
        Return indexNo
    End Function
#End Region

End Class
