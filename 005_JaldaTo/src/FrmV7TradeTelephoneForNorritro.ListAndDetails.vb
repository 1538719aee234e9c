' Loads, shows and edits the header ("list") and detail rows of this form, with the detail rows
' held in the GcMultiRow grid. getListData and getDetailData read the data according to PROC_MODE:
' mode 0 starts from one blank row, and the other modes read by key. They leave the results in
' ListDr, DetailsDataDataRowAry and the stored where-hashes. setListShow and setDetailShow then
' bind those to the controls. Adding, deleting and editing rows keeps three things in step: the
' detail DataRow array, the grid's DataSet1 table and the numbered line column. Each change sets
' blnDataChange, shows the save button and, for cell edits, records the row key in EditIndexAry.
#Region "Imports"
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2CommonLib
Imports IT2ScreenCtl
#End Region

Partial Public Class FrmV7TradeTelephoneForNorritro
    Inherits System.Windows.Forms.Form

#Region "Private Const·Class変数"

    ' 明細の全データ（配列で取得）

    ' Listデータ格納Datatable

    ' GetChildDBData用

    ' マルチロー定義テンプレート

    ' 計算用クラス
    'Grid関連の定数
    Private Const DS_COL_INDEX As String = "ColKey"
#End Region

#Region "List表示処理"

    ''' <summary>
    ''' Builds the list where-hash from the cboKeyNo selection and keeps it in ListWHash for later
    ''' use; a PROC_MODE other than 0, 1 or 2 loads nothing.
    ''' </summary>
    Private Sub getListData()
        Try
            Dim bindHash As New IT2EXHashTable

            Dim ListDs As New DataSet
            scr.setDBWhereHashWithComboBox(cboKeyNo, bindHash, "")
            scr.setSingleDBData(grpList.Name, bindHash)
            ListWHash = bindHash

            Select Case Me.PROC_MODE
                ' New entry: the data set is fetched only for its structure, and a single blank
                ' row is added to it and kept in ListDr so the screen has a row to bind to.
                Case 0
                    ' ListDs = create ListDataSet(Head)
                    scr.getSingleDBDataSet(ListDs, grpList.Name.ToUpper)

                    ' set NewRow
                    Me.ListDr = ListDs.Tables(0).NewRow()

                    ' add NewRow
                    ListDs.Tables(0).Rows.Add(ListDr)

                    ' screen set DataSource (Head) 
                    scr.setGridDBDataSet(ListDs, grpList.Name.ToUpper)

                ' Existing data: ListDr is taken from row 0 of the list data.
                Case 1, 2
                    scr.getSingleDBDataRow(Me.ListDr, grpList.Name.ToUpper, 0)

            End Select

        Catch ex As Exception
            ' Any failure while loading closes the form, because the screen cannot be built
            ' without the list row.
            MsgBox("画面の作成に失敗しました(LISTデータ取得失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Detailのデータを取得します
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getDetailData()
        Try
            ' The hash is filled differently per mode but always ends up in DetailWHash.
            Dim bindHash As New IT2EXHashTable

            If Me.PROC_MODE = 0 Then
                ' New entry uses the D_INDEX key with an empty value, so the detail set starts
                ' from its structure and one added row.
                bindHash.Add(scr.getExtraValue("D_INDEX"), "")
                scr.setGridDBData(GRID_NAME, bindHash)
                DetailWHash = bindHash

                Dim detailDs As New DataSet
                scr.getGridDBDataSet(detailDs, GRID_NAME, False)
                Dim dr As DataRow = detailDs.Tables(0).NewRow()
                ' Line numbers are strings counting from "1"; btnAddRow_Click and the row delete
                ' keep this numbering contiguous.
                dr(colLineNo) = "1"
                detailDs.Tables(0).Rows.Add(dr)
                scr.setGridDBDataSet(detailDs, GRID_NAME)
            Else
                ' Existing data is selected by the key held in txtDetailKey.
                scr.setSingleBindDBWhere(grpDetails.Name, txtDetailKey.Text, bindHash)
                scr.setGridDBData(GRID_NAME, bindHash)
                DetailWHash = bindHash
            End If

            ' Both branches refresh DetailsDataDataRowAry, which CellDataChanged indexes by grid
            ' row number.
            scr.getGridDBDataRowAry(Me.DetailsDataDataRowAry, GRID_NAME, False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detailデータ取得失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Listの表示を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setListShow()

        Try
            ' Indexは変数だからボタンクリックを考慮し、0固定
            scr.setSingleObjectDataBind(ListObjCollection, 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Detailの表示を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setDetailShow(ByVal dataRowNo As Integer)

        Try
            ' ｸﾞﾘｯﾄﾞへのデータソース設定（場所移動）
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, "")

            ' The binding is still done when the array is empty; only a warning is shown, and the
            ' form stays open.
            If Me.DetailsDataDataRowAry.Length <= 0 Then
                MsgBox("予期せぬエラーが発生しました。該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

#End Region

#Region "Details"
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        Try
            ' A non-zero DETAIL_MAX_COUNT overrides the default; for example, 0 keeps
            ' DEFAULT_DETAIL_MAX_COUNT, while 30 allows 30 rows.
            Dim maxRowCount As Integer = info.DEFAULT_DETAIL_MAX_COUNT
            If info.DETAIL_MAX_COUNT <> 0 Then
                maxRowCount = info.DETAIL_MAX_COUNT
            End If
            If DataSet1.Tables(0).Rows.Count = maxRowCount Then
                MsgBox("既に最大明細行数(" & maxRowCount & "行)が作成されています", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
            ' Adding a row is refused while IsCheckInputError(1) reports an error.
            If IsCheckInputError(1) Then Exit Sub

            '一旦、画面データセットを作成
            Dim ds As New DataSet
            scr.getGridDBDataSet(ds, GRID_NAME, False)
            Dim dr As DataRow = ds.Tables(0).NewRow()
            ' The new row is numbered after the existing rows; with 3 rows it gets "4".
            dr(colLineNo) = CStr(ds.Tables(0).Rows.Count + 1)
            ds.Tables(0).Rows.Add(dr)
            scr.setGridDBDataSet(ds, GRID_NAME)

            ' ｸﾞﾘｯﾄﾞへのデータソース設定（場所移動）
            scr.getGridDBDataRowAry(Me.DetailsDataDataRowAry, GRID_NAME, False)
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, "")

            setMRDataGridStyle(False)
            blnDataChange = True
            toolbtnSave.Visible = True
        Catch ex As Exception
            MsgBox("明細行追加に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub GcMultiRow1_CellContentClick(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellContentClick
        Try
            Dim gcMultiRow As GrapeCity.Win.MultiRow.GcMultiRow = CType(sender, GrapeCity.Win.MultiRow.GcMultiRow)
            ' Only enabled button cells inside a row act as the delete button; header or footer
            ' clicks are ignored.
            If e.Scope <> GrapeCity.Win.MultiRow.CellScope.Row Then Exit Sub
            If TypeOf gcMultiRow(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell _
                    AndAlso gcMultiRow(e.RowIndex, e.CellIndex).Enabled Then
                '他行にエラーが存在しないか確認（行削除後にエラーを自動解除したい為）
                For Each key As String In GcMultiRow1.ValidateErrorCells.Keys()
                    ' Error keys start with "row:". Any error key not prefixed with this row's
                    ' number (for example "3:" for row 3) blocks deletion, because the delete
                    ' below clears every stored error.
                    If key.Substring(0, CType(e.RowIndex, String).Length + 1) <> CType(e.RowIndex, String) & ":" Then
                        'エラーが存在する行のエラーが解除されずに構える行が削除されるのは回避
                        MsgBox("他行に入力エラーが存在します" & vbNewLine & "エラー修正後、削除してください",
                               MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                Next
                '明細行数が1行目の場合は削除アクション不可
                If DetailsDataDataRowAry.Length = 1 Then
                    MsgBox("全ての行を削除することはできません", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                '一旦、画面データセットを作成
                Dim ds As New DataSet
                scr.getGridDBDataSet(ds, GRID_NAME, False)

                '削除対象の行をデータセットから取り除く
                ds.Tables(0).Rows.RemoveAt(e.RowIndex)
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ds.Tables(0).Rows(i)(colLineNo) = CStr(i + 1)
                Next
                scr.setGridDBDataSet(ds, GRID_NAME)

                '全体を更新
                scr.getGridDBDataRowAry(Me.DetailsDataDataRowAry, GRID_NAME, False)

                'マルチロー再初期化
                GcMultiRow1.ValidateErrorCells.Clear()          '保持している全てのエラーを解除する
                scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, "")

                setMRDataGridStyle(False)
                blnDataChange = True
                toolbtnSave.Visible = True
            End If
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    'Cbo_Cell2(品名) 
    'Focus解除となった際に発生するイベント・
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object,
        ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs)
        Try
            'ComboBoxの入力エラーを抑止する。
            If CType(e, GrapeCity.Win.MultiRow.CellEventArgs).CellName = "Cbo_Cell2" Then Exit Sub
            Call CellDataChanged(CType(e, GrapeCity.Win.MultiRow.CellEventArgs).RowIndex,
                                 CType(e, GrapeCity.Win.MultiRow.CellEventArgs).CellName)
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    'Cbo_Cell2(品名) 
    'Focus取得中に値が入力されている場合のイベント・
    Private Sub GcMultiRow1_CellEndEdit(ByVal sender As Object,
                          ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs)
        Try
            'ComboBoxの入力エラーを抑止する。
            If CType(e, GrapeCity.Win.MultiRow.CellEventArgs).CellName <> "Cbo_Cell2" Then Exit Sub

            Dim pValue As Object = GcMultiRow1.CurrentCell.EditedFormattedValue
            If pValue Is Nothing Then Exit Sub
            ' Empty input, or a value equal to the one recorded in GcMultiRow1_CellBeginEdit,
            ' causes no reprocessing.
            If pValue.ToString = String.Empty Then Exit Sub
            If beforeItemCode = pValue Then Exit Sub

            Dim retFuncVal As Integer = CellDataChanged(CType(e, GrapeCity.Win.MultiRow.CellEventArgs).RowIndex,
                                                        CType(e, GrapeCity.Win.MultiRow.CellEventArgs).CellName)

            ' 9 means a listed item was applied to the row through setItem2DetailRow, so the grid
            ' is rebuilt to show the values that changed.
            If retFuncVal = 9 Then
                DataSet1.Dispose()
                DataSet1 = Nothing
                GcMultiRow1.DataSource = Nothing
                ' DataSet.Clone copies the structure without rows; the rebind below then passes
                ' DetailsDataDataRowAry for the row data.
                DataSet1 = ds.Clone()
                GcMultiRow1.DataSource = DataSet1.Tables(0)

                '今回処理したCellのエラーメッセージを解除する
                Dim clenKey As New ArrayList

                ' Matching keys are collected first and removed afterwards, because removing
                ' entries while enumerating Keys would break the loop; errors on other rows are
                ' kept.
                For Each Key As String In GcMultiRow1.ValidateErrorCells.Keys()
                    If Key.Substring(0, CType(e, GrapeCity.Win.MultiRow.CellEventArgs).RowIndex.ToString.Length + 1) = CType(e, GrapeCity.Win.MultiRow.CellEventArgs).RowIndex.ToString & ":" Then
                        clenKey.Add(Key)
                    End If
                Next
                For Each key As String In clenKey
                    GcMultiRow1.ValidateErrorCells.Remove(key)          '今回処理した行のエラーだけを解除する
                Next

                'マルチロー再初期化
                scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), GRID_NAME, "")
                scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), Me.DetailsDataDataRowAry, "")

                setMRDataGridStyle(False)
            End If
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    Private Sub GcMultiRow1_CellBeginEdit(ByVal sender As Object,
        ByVal e As GrapeCity.Win.MultiRow.CellBeginEditEventArgs) Handles GcMultiRow1.CellBeginEdit
        Try
            'ComboBoxの入力エラーを抑止する。
            If CType(e, GrapeCity.Win.MultiRow.CellCancelEventArgs).CellName <> "Cbo_Cell2" Then Exit Sub

            ' Remembers the item value before editing starts, so GcMultiRow1_CellEndEdit can skip
            ' an unchanged selection; any failure here is ignored.
            beforeItemCode = CStr(GcMultiRow1.CurrentCell.EditedFormattedValue)
        Catch ex As Exception

        End Try
    End Sub

    '数字入力以外の文字列が入力された場合にエラーの判断を行う。
    Private Function CellDataChanged(ByVal RowIndex As Integer,
                                     ByVal CellName As String) As Integer
        ' Returns 0 for an ordinary update, or when the value is rejected or left incomplete;
        ' returns 9 only when a listed Cbo_Cell2 item was applied. On any exception a message is
        ' shown and 0 is returned.
        CellDataChanged = 0
        Try
            Dim dataChanged As Integer = 0
            Dim intCellNumber As Integer = 0
            Dim retColInfoDB As String = String.Empty
            Dim retColDataType As Integer = 0

            ' The detail array and the grid table are both indexed by the grid row number, so the
            ' two must keep the same row order.
            Dim dsDr As DataRow = Me.DetailsDataDataRowAry(RowIndex)                         '明細表示DataGridView項目
            Dim detailRow As DataRow = Me.DataSet1.Tables(0).Rows(RowIndex)     'マルチロー明細

            If TypeOf GcMultiRow1.CurrentCell() Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                ' The column number comes from the cell name: "Cbo_Cell5" gives 5, which is then
                ' mapped to a DB column name (option 1) or a data type (option 2).
                intCellNumber = GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                retColInfoDB = scr.getDBColInfoFromColNo(GRID_NAME, intCellNumber, 1, "")
                Dim pValue As Object = GcMultiRow1.CurrentCell.EditedFormattedValue
                If CellName = "Cbo_Cell2" Then
                    If pValue IsNot DBNull.Value AndAlso pValue <> Nothing Then
                        '入力された値がコンボボックスにある場合のみ明細へ反映する
                        If CType(MyDefaultTemplate.Row.Cells("Cbo_Cell2"), GrapeCity.Win.MultiRow.ComboBoxCell).Items.Contains(pValue) Then
                            '表示用DataGridViewの値をセットする
                            Call Me.setItem2DetailRow(dsDr, detailRow, CStr(pValue), RowIndex)
                            dataChanged = 9
                        End If
                        dsDr(retColInfoDB) = pValue
                        dsDr.AcceptChanges()
                    End If
                Else
                    If Not pValue = Nothing Then
                        ' Other combos store only the part before the first ":"; for example,
                        ' "01:Name" stores "01". A value of Nothing stores DBNull.
                        Dim tmpVALUE As String() = Split(CStr(pValue), ":")
                        dsDr(retColInfoDB) = tmpVALUE(0)
                        dsDr.AcceptChanges()
                    Else
                        dsDr(retColInfoDB) = DBNull.Value
                        dsDr.AcceptChanges()
                    End If
                End If
            ElseIf TypeOf GcMultiRow1.CurrentCell() Is GrapeCity.Win.MultiRow.TextBoxCell Then
                intCellNumber = GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                retColInfoDB = scr.getDBColInfoFromColNo(GRID_NAME, intCellNumber, 1, "")
                retColDataType = GetIntegerItem(scr.getDBColInfoFromColNo(GRID_NAME, intCellNumber, 2, ""))
                Dim pValue As String = ""

                If IsDBNull(GcMultiRow1.CurrentCell.EditedFormattedValue) = False Then
                    pValue = CStr(GcMultiRow1.CurrentCell.EditedFormattedValue)
                End If

                Select Case retColDataType
                    ' Data types 1 and 2 are numeric columns; all other types store the text as it
                    ' is.
                    Case 1, 2
                        ' A value of Nothing is replaced with 0, both in the grid row and in the
                        ' text checked below.
                        If pValue Is Nothing Then

                            Dim DataFieldName As String = GcMultiRow1.CurrentCell.DataField
                            DataSet1.Tables(0).Rows(RowIndex).Item(DataFieldName) = 0
                            DataSet1.Tables(0).AcceptChanges()
                            setMRDataGridStyle(False)
                            pValue = "0"

                        End If

                        If Len(pValue) > 0 Then
                            ' A lone "." or any "-" is rejected and the edit is cancelled.
                            If Len(pValue) = 1 AndAlso Mid(pValue, 1, 1) = "." Then
                                MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Exit Function
                            End If
                            ' A trailing ".", as in "12.", leaves the function without storing or
                            ' tracking anything, so the user can keep typing decimals.
                            If Mid(pValue, Len(pValue), 1) = "." Then
                                Exit Function
                            End If
                            If InStr(pValue, "-", CompareMethod.Text) > 0 Then
                                MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                                GcMultiRow1.CancelEdit()
                                Exit Function
                            End If
                        End If
                        ' An empty string fails IsNumeric, so a cleared numeric cell is rejected
                        ' and the edit is cancelled.
                        If Not IsNumeric(pValue) Then
                            MsgBox("許可されていない文字列が入力されました" & vbNewLine & _
                                    "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Exit Function
                        End If
                        ' AutoCalcQuant either returns True or throws, so a successful calculation
                        ' continues to the change tracking below.
                        If Me.AutoCalcQuant(dsDr, detailRow, retColInfoDB, pValue) = True Then
                            Exit Select
                        End If
                        Exit Function

                    Case Else
                        dsDr(retColInfoDB) = pValue
                        dsDr.AcceptChanges()
                End Select
            End If

            ' Each edited row key is recorded once, however many of its cells change.
            If EditIndexAry.Contains(detailRow(DS_COL_INDEX)) = False Then
                EditIndexAry.Add(detailRow(DS_COL_INDEX))
            End If
            blnDataChange = True
            toolbtnSave.Visible = True
            CellDataChanged = dataChanged
        Catch ex As Exception
            MsgBox(ex.Message & vbNewLine & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    '編集内容のキャンセル時の処理
    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        Try
            ' After a cancelled edit, the restored cell value is passed through CellDataChanged
            ' again so the detail row matches the grid.
            If e.EditCanceled = True Then
                Call CellDataChanged(CType(e, GrapeCity.Win.MultiRow.CellEventArgs).RowIndex, CType(e, GrapeCity.Win.MultiRow.CellEventArgs).CellName)
            End If
        Catch ex As Exception
            ' The error is rethrown, not shown here, so it reaches whatever raised the event.
            Throw New Exception("編集キャンセル処理失敗" & vbNewLine & ex.Message)
        End Try
    End Sub

    '自動計算の処理
    Private Function AutoCalcQuant(ByVal dadr As DataRow, ByVal dsdr As DataRow, ByVal dbCol As String, ByVal objValue As Object) As Boolean
        Try
            ' dadr : 明細表示用DataRow
            ' dsdr : Griddatasource用DataTable
            Dim amount As Decimal = 0
            ' Column names are looked up through getExtraValue, not written in the code.
            Dim strAO_PRICE As String = scr.getExtraValue("AO_PRICE")
            Dim strAS_PRICE As String = scr.getExtraValue("AS_PRICE")

            Dim strSHIP_QUANT As String = scr.getExtraValue("SHIP_QUANT")
            Dim strORIGNL_PRICE As String = scr.getExtraValue("ORIGNL_PRICE")
            Dim strSELL_PRICE As String = scr.getExtraValue("SELL_PRICE")

            ' The current quantity and prices are read before the edited column is overwritten, so
            ' the unedited factor is used in the calculation below.
            Dim decSHIP_QUANT As Decimal = GetDecimalItem(dadr(strSHIP_QUANT), Decimal.Zero)
            Dim decORIGNL_PRICE As Decimal = GetDecimalItem(dadr(strORIGNL_PRICE), Decimal.Zero)
            Dim decSELL_PRICE As Decimal = GetDecimalItem(dadr(strSELL_PRICE), Decimal.Zero)

            amount = GetDecimalItem(objValue, Decimal.Zero)
            '入力された数値を項目ごとに丸める
            Select Case dbCol
                Case strSHIP_QUANT
                    amount = GetDecRound(amount, 1)
                Case strORIGNL_PRICE
                    amount = GetDecRound(amount, 2)
                Case strSELL_PRICE
                    amount = GetDecRound(amount, 0)
            End Select
            dadr(dbCol) = amount
            dadr.AcceptChanges()

            Select Case dbCol
                ' A quantity change recomputes both grid columns, cost amount (8) and sale amount
                ' (9). A price change recomputes only its own column, using the stored quantity.
                Case strSHIP_QUANT
                    ' 商品数量
                    dsdr(8) = calc.GetMoneyOfCost(amount, decORIGNL_PRICE, _
                                                        info.CHAIN_CAL_ORIGNL_PRICE_TEL, info.MAX_AMOUNT_ORIGNL_PRICE)
                    ' Each recomputed grid amount is copied back into the matching AO_PRICE or
                    ' AS_PRICE column of the detail row, so the two stay equal.
                    dadr(strAO_PRICE) = GetDecimalItem(dsdr(8), Decimal.Zero)

                    dsdr(9) = calc.GetMoneyOfSalePrice(amount, decSELL_PRICE, _
                                                        info.CHAIN_CAL_SELL_PRICE_TEL, info.MAX_AMOUNT_SELL_PRICE)
                    dadr(strAS_PRICE) = GetDecimalItem(dsdr(9), Decimal.Zero)

                Case strORIGNL_PRICE
                    ' 外税仕入単価
                    dsdr(8) = calc.GetMoneyOfCost(decSHIP_QUANT, amount, _
                                                        info.CHAIN_CAL_ORIGNL_PRICE_TEL, info.MAX_AMOUNT_ORIGNL_PRICE)
                    dadr(strAO_PRICE) = GetDecimalItem(dsdr(8), Decimal.Zero)

                Case strSELL_PRICE
                    ' 売単価
                    dsdr(9) = calc.GetMoneyOfSalePrice(decSHIP_QUANT, amount, _
                                                        info.CHAIN_CAL_SELL_PRICE_TEL, info.MAX_AMOUNT_SELL_PRICE)
                    dadr(strAS_PRICE) = GetDecimalItem(dsdr(9), Decimal.Zero)

            End Select
            dadr.AcceptChanges()
            Return True

        Catch ex As Exception
            ' The failure is wrapped and rethrown; the catch in CellDataChanged then shows it and
            ' returns 0, so the edit is not tracked.
            Throw New Exception("自動計算処理が失敗しました" & vbNewLine & ex.Message)

        End Try
    End Function

#End Region

End Class
