' Shows the form's detail rows in a MultiRow grid, one view page at a time, and handles edits made
' in that grid. btnSwitch_Click moves to the next page and rebuilds the grid. It then calls
' setDetailShow to bind DetailDataRowAry and setMRDataGridStyle to draw borders and button
' colours. When flagPackStyleUse is True, setMRDataGridStyle needs dsPackStyle, which
' getPackageStyleData fills, because getTargetPackageStyleInfo filters its first table.
' CellDataChanged checks each edited value, writes it back, and records the edited column in
' editColAry and the row key in EditIndexAry. GetSaveData fetches the detail-table rows for every
' distinct list index shown.
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2DBCtl
Imports IT2InOutCtl
Imports System.Drawing
Imports System.Windows.Forms
Imports IT2Communication

Imports GrapeCity.Win.MultiRow
Partial Public Class FrmV7TradeGoodsCorrect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Grid key passed to every scr call in this file: binding, multi-row setup and looking up
    ''' column info by column number.
    ''' </summary>
    Private Const GRID_NAME As String = "MrTmpl_GoodsCorrect1"

    '編集されたデータのインデックスを一時保存

    '既存データ復元用フラグ

    '備考欄完全復元用配列

    '==================================================================
    ' 機能       : DETAIL表示処理
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Sub setDetailShow(ByVal dataRowNo As Integer)
        Try
            ' The bind passes viewID as a string, so viewID must already point at the wanted page,
            ' as btnSwitch_Click ensures before calling here.
            scr.setGirdDataBind(GRID_NAME, Me.DataSet1.Tables("Table1"), Me.DetailDataRowAry, CStr(Me.viewID))
            Me.DetailRowNo = dataRowNo
            ' With no detail rows there is nothing to show on any other page, so switching is
            ' turned off.
            If Me.DetailDataRowAry.Length <= 0 Then
                Me.btnSwitch.Enabled = False
                MsgBox("該当する明細情報が存在しません", MsgBoxStyle.Exclamation, Me.Text)
            Else
                Me.btnSwitch.Enabled = True
            End If
        Catch ex As Exception
            ' Any bind failure closes the whole form rather than leaving a partly built grid on
            ' screen.
            MsgBox("画面の作成に失敗しました(Detail表示失敗)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    '==================================================================
    ' 機能       : 出荷荷姿情報取得処理
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Sub getPackageStyleData()
        Try
            Dim hash As New IT2CommonLib.IT2EXHashTable
            Dim internalRowIndexKey As String = "grpPackageStyle"
            Dim tmpDs As New DataSet

            ' Reset on every call, so a second run replaces the earlier package-style rows instead
            ' of adding to them.
            Me.dsPackStyle = New DataSet

            ' One query per detail row. If DetailDataRowAry is empty, dsPackStyle ends with no
            ' tables; setMRDataGridStyle only looks it up inside its per-row loop, so that case
            ' never reaches the lookup.
            For Each Row As DataRow In Me.DetailDataRowAry
                ' A new DataSet and parameter table for each row, so results and keys from the
                ' previous row do not carry over.
                tmpDs = New DataSet
                hash = New IT2EXHashTable
                ' The row's list index and detail index are the parameters, stored under the
                ' column names read from PACK_D_INDEX and PACK_D_INDEX_CHILD.
                hash.Add(scr.getExtraValue("PACK_D_INDEX"), GetStringItem(Row(scr.getExtraValue(ex_LIST_INDEX))))
                hash.Add(scr.getExtraValue("PACK_D_INDEX_CHILD"), GetStringItem(Row(scr.getExtraValue(ex_DETAIL_INDEX))))
                ' Parameters are registered under the lower-case key, and the fetch calls then use
                ' the upper-case form of the same key.
                scr.setSingleDBData(internalRowIndexKey, hash)
                scr.getSingleDBDataSet(tmpDs, internalRowIndexKey.ToUpper)
                scr.setGridDBDataSet(tmpDs, internalRowIndexKey.ToUpper)

                ' The first result fixes the schema. Clone copies structure only, so every result,
                ' the first included, is added through the ImportRow loop.
                If Me.dsPackStyle.Tables.Count = 0 Then Me.dsPackStyle = tmpDs.Clone
                For Each tmpRow As DataRow In tmpDs.Tables(0).Rows
                    Me.dsPackStyle.Tables(0).ImportRow(tmpRow)
                Next
            Next
        Catch ex As Exception
            ' Only the inner message is kept; the caller sees this method's name plus that
            ' message.
            Throw New Exception("出荷荷姿情報取得処理にて例外エラー発生(getPackageStyleData)" & vbCrLf & ex.Message)
        End Try
    End Sub

    '==================================================================
    ' 機能       : グリッドにセットされた情報から抽出する
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Sub GetSaveData(ByRef ds As DataSet)
        ' Returns, through ds, every detail-table row whose list index appears among the displayed
        ' detail rows, one query per distinct index.
        Try
            Dim hash1 As New IT2CommonLib.IT2EXHashTable
            Dim hash2 As New IT2CommonLib.IT2EXHashTable
            Dim tmpDs As New DataSet
            Dim keyAry As New ArrayList
            Dim tmpAry() As DataRow = Nothing

            Dim DetailTable As String = Me.scr.getExtraValue(ex_DETAIL_TABLE)
            Dim INDEX As String = Me.scr.getExtraValue(ex_DETAIL_LIST_INDEX)

            For Each Row As DataRow In Me.DetailDataRowAry
                ' Keeps each list index once, in first-seen order; detail rows with list indexes
                ' A, A, B give keyAry {A, B} and so two queries.
                If Not keyAry.Contains(GetStringItem(Row(Me.scr.getExtraValue(ex_LIST_INDEX)))) Then keyAry.Add(GetStringItem(Row(Me.scr.getExtraValue(ex_LIST_INDEX))))
            Next

            ' Asks for an empty dataset shaped after the detail table, passing the list-index and
            ' detail-index column names, so query results can be imported into it.
            Me.tmpDBEngine.getNullDataset(tmpDs, DetailTable, INDEX & "," & Me.scr.getExtraValue(ex_DETAIL_INDEX))

            Dim intCtrl As Integer

            For intCtrl = 0 To keyAry.Count - 1
                hash1 = New IT2CommonLib.IT2EXHashTable
                hash1.Add(INDEX, GetStringItem(keyAry(intCtrl)))
                Me.scr.setSingleDBData("getDetailList", hash1)
                Me.scr.getSingleDBDataRowAry(tmpAry, "getDetailList", hash1)
                ' A key with no matching rows adds nothing; tmpAry is cleared after each key so
                ' the next query starts without old rows.
                If tmpAry.Length > 0 Then
                    For Each Row As DataRow In tmpAry
                        tmpDs.Tables(0).ImportRow(Row)
                    Next
                End If
                tmpAry = Nothing
            Next
            ' DataSet.Copy copies schema and rows, so the caller keeps its data after tmpDs is
            ' disposed.
            ds = tmpDs.Copy
            tmpDs.Dispose()
            tmpDs = Nothing
        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Sub

    '==================================================================
    ' 機能       : マルチグリッド設定処理
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Function setMRDataGridStyle() As Boolean
        ' Styles grid rows by position, so DetailDataRowAry must be in the same order as the grid
        ' rows. Returns True when any row has a value in the ship-fix-date column.
        Try

            Dim ConditionColumn As String = Me.scr.getExtraValue(ex_SHIPFIX_DATE)
            Dim RowIndex As Integer = 0
            Dim setFlag As Boolean = False

            Dim dataReturnFlag As Boolean = False

            '変更がない時のスタイル
            Dim rowStyle As New GrapeCity.Win.MultiRow.Border
            rowStyle.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.Blue)
            rowStyle.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.Blue)

            Dim changeRowStyle As New GrapeCity.Win.MultiRow.Border
            changeRowStyle.Top = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thick, System.Drawing.Color.Red)
            changeRowStyle.Bottom = New GrapeCity.Win.MultiRow.Line(GrapeCity.Win.MultiRow.LineStyle.Thin, System.Drawing.Color.Blue)

            For Each Row As DataRow In Me.DetailDataRowAry
                ' A row with a ship-fix date gets a thick red border all round. The next row
                ' without one gets a thick red top, which closes that outline, and a thin blue
                ' bottom. Rows after that get thin blue lines. Example: [date, empty, empty] gives
                ' red, red-topped, blue.
                If GetStringItem(Row(ConditionColumn)) <> String.Empty Then
                    Me.GcMultiRow1.Rows(RowIndex).Border = New GrapeCity.Win.MultiRow.Border(GrapeCity.Win.MultiRow.LineStyle.Thick, System.Drawing.Color.Red)
                    dataReturnFlag = True
                    setFlag = True
                Else
                    If setFlag = True Then
                        Me.GcMultiRow1.Rows(RowIndex).Border = changeRowStyle
                        setFlag = False
                    Else
                        Me.GcMultiRow1.Rows(RowIndex).Border = rowStyle
                    End If
                End If

                '出荷荷姿色設定
                Dim drPackInfo As DataRow() = Nothing
                ' These colour settings are read again for every row; empty settings leave the
                ' defaults of Gainsboro back and black fore.
                Dim strBtnBaseColor As String = Me.scr.getExtraValueNonErr("BUTTON_BASE_COLOR")
                Dim strBtnChangeColor As String = Me.scr.getExtraValueNonErr("BUTTON_CHANGE_COLOR")
                Dim strBtnChangeForeColor As String = Me.scr.getExtraValueNonErr("BUTTON_CHANGE_FORE_COLOR")
                Dim BtnBackColor As System.Drawing.Color = System.Drawing.Color.Gainsboro
                Dim BtnBackColorChanged As System.Drawing.Color = System.Drawing.Color.Gainsboro
                Dim BtnForeColorChanged As System.Drawing.Color = System.Drawing.Color.Black

                ' ColorConverter accepts names such as "Red" or hex forms such as "#FF0000"; an
                ' unparsable setting throws and ends up in this method's catch.
                If Not strBtnBaseColor.Equals(String.Empty) Then BtnBackColor = New System.Drawing.ColorConverter().ConvertFromString(strBtnBaseColor)
                '荷姿色指定なしの場合、基本色で初期化
                If Me.flagPackStyleUse = True Then
                    If Not strBtnChangeColor.Equals(String.Empty) Then
                        BtnBackColorChanged = New System.Drawing.ColorConverter().ConvertFromString(strBtnChangeColor)
                    Else
                        ' With no change colour set, rows that have package-style data look the
                        ' same as rows without it.
                        BtnBackColorChanged = BtnBackColor
                    End If
                    If Not strBtnChangeForeColor.Equals(String.Empty) Then
                        BtnForeColorChanged = New System.Drawing.ColorConverter().ConvertFromString(strBtnChangeForeColor)
                    End If
                    Try
                        ' Rows with at least one matching package-style row get the change
                        ' colours. Other rows get only the base back colour, and their fore colour
                        ' is not reset.
                        If Me.getTargetPackageStyleInfo(Row, drPackInfo) = True Then
                            Me.GcMultiRow1.Rows(RowIndex).Cells("Btn_Cell30").Style.BackColor = BtnBackColorChanged
                            Me.GcMultiRow1.Rows(RowIndex).Cells("Btn_Cell30").Style.ForeColor = BtnForeColorChanged
                        Else
                            Me.GcMultiRow1.Rows(RowIndex).Cells("Btn_Cell30").Style.BackColor = BtnBackColor
                        End If
                    Catch ex As Exception
                    End Try
                Else
                    Try
                        ' Errors setting the Btn_Cell30 style are ignored so they never stop the
                        ' border loop.
                        Me.GcMultiRow1.Rows(RowIndex).Cells("Btn_Cell30").Style.BackColor = BtnBackColor
                    Catch ex As Exception
                    End Try
                End If

                RowIndex += 1
            Next
            ' Redraws the grid so the new borders and colours appear at once.
            Me.GcMultiRow1.Refresh()

            setMRDataGridStyle = dataReturnFlag
        Catch ex As Exception
            Throw New Exception("出荷確定チェックエラー" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Function

    '==================================================================
    ' 機能       : 出荷荷姿情報取得(対象出荷荷姿情報)
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Function getTargetPackageStyleInfo(ByVal drDetail As DataRow, ByRef drPackInfoAry As DataRow()) As Boolean

        ' Looks up the package-style rows matching one detail row, returns them through
        ' drPackInfoAry sorted by PACK_SORT_KEY, and returns True when at least one is found.
        Try
            Dim strPackIndex As String = Me.scr.getExtraValue("PACK_D_INDEX")
            Dim strPackChildIndex As String = Me.scr.getExtraValue("PACK_D_INDEX_CHILD")
            Dim strListIndex As String = Me.scr.getExtraValue(ex_LIST_INDEX)
            Dim strDetailIndex As String = Me.scr.getExtraValue(ex_DETAIL_INDEX)
            Dim strNumListIndex As String = GetStringItem(drDetail(strListIndex))
            Dim strNumDetailIndex As String = GetStringItem(drDetail(strDetailIndex))
            ' Both values are compared as quoted strings; list index 12 and detail index 3 give
            ' "<pack index column> = '12' AND <child column> = '3'".
            Dim filter As String = strPackIndex + " = '" + strNumListIndex + "' AND " + strPackChildIndex + " = '" + strNumDetailIndex + "'"
            Dim sort As String = Me.scr.getExtraValue("PACK_SORT_KEY")
            drPackInfoAry = Nothing
            drPackInfoAry = Me.dsPackStyle.Tables(0).Select(filter, sort)
            If drPackInfoAry.Length = 0 Then Return False

            Return True
        Catch ex As Exception
            ' On error the form is closed and the function returns its default, False.
            MsgBox("対象出荷荷姿情報取得処理にて例外エラー発生(getTargetPackageStyleInfo)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Function

    '==================================================================
    ' 機能       : 明細表示切替（クリックイベント）
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        ' Moves to the next view page and rebuilds the grid from scratch for that page's layout.
        Try
            '入力エラーがある時は何もしない
            If Me.GcMultiRow1.ValidateError = True Then
                MsgBox("表示ページの入力項目にエラーあるため[明細表示切替]処理は行えません" + vbCrLf + "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Pages cycle 0 to MaxPage-1 and wrap; with MaxPage 3, viewID runs 0, 1, 2, 0. The
            ' button text shows the 1-based page number.
            If viewID = MaxPage - 1 Then
                viewID = 0
            Else
                viewID += 1
            End If

            Me.btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)

            ''画面クリア 
            Me.GcMultiRow1.DataSource = Nothing
            ' The new DataSet1 has ds's schema and no rows; setDetailShow then binds
            ' DetailDataRowAry into its Table1.
            Me.DataSet1.Dispose()
            Me.DataSet1 = Nothing
            Me.DataSet1 = Me.ds.Clone

            ''Gridのデータソースへセット
            Me.GcMultiRow1.DataSource = Me.DataSet1.Tables(0)

            ''書式設定定義
            Me.scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, CStr(viewID))

            ' Template setup must come before binding, and binding before styling, because
            ' setMRDataGridStyle indexes grid rows that exist only after the bind.
            Me.setDetailShow(0)

            Me.setMRDataGridStyle()

            ' Bulk-change controls are usable only on the first two pages (viewID 0 and 1).
            If Me.viewID >= 2 Then
                Me.btnAllChange.Enabled = False
                Me.cboAllChange.Enabled = False
            Else
                Me.btnAllChange.Enabled = True
                Me.cboAllChange.Enabled = True
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(明細画面切替)" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' viewID goes back to the first page before the form closes.
            viewID = 0
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Sends the edited row and cell name to CellDataChanged. Errors are shown but not rethrown, so
    ''' the grid stays open.
    ''' </summary>
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEditedFormattedValueChangedEventArgs)
        Try
            '各行の編集されている項目を更新
            Call CellDataChanged(e.RowIndex, e.CellName)
            Me.GcMultiRow1.Refresh()
        Catch ex As Exception
            MsgBox("データの更新に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    '==================================================================
    ' 機能       : 各行の編集されている項目を更新
    ' 備考       : パラメータ変更無し
    '==================================================================
    Private Sub CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String)

        ' Writes one edited cell back to its detail row. RowIndex indexes both DetailDataRowAry
        ' and DataSet1's first table, so both must follow grid row order.
        Try

            Dim colNo As Integer = 0 '項目カラムNo
            Dim colInfo As String = String.Empty
            Dim colLen As Integer = 0 '項目長

            Dim drCur As DataRow = Me.DetailDataRowAry(RowIndex)
            Dim drCurNonFormat As DataRow = Me.DataSet1.Tables(0).Rows(RowIndex)

            'コンボボックスのデータ取得
            If TypeOf (Me.GcMultiRow1.CurrentCell) Is GrapeCity.Win.MultiRow.ComboBoxCell Then

                'コントロールの名前から列番号を取得
                colNo = GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                ' The column number comes from the cell name, so "Cbo_Cell12" gives 12. Info item
                ' 1 for that number on this page is the data column name.
                colInfo = Me.scr.getDBColInfoFromColNo(GRID_NAME, colNo, 1, CStr(Me.viewID))


                ' An empty or absent selection stores DBNull. Otherwise only the text before the
                ' first colon is stored, so "01:Box" stores "01".
                Dim EditWork As Object = Me.GcMultiRow1.CurrentCell.EditedFormattedValue

                'コンボボックスが選択されていればバインドされているデータを取得
                If Not EditWork = Nothing Then
                    Dim LineData() As String = Split(EditWork, ":")
                    drCur(colInfo) = LineData(0)
                    ' AcceptChanges leaves the row unmarked, so edits are tracked only through
                    ' editColAry and EditIndexAry.
                    drCur.AcceptChanges()

                Else
                    drCur(colInfo) = DBNull.Value
                    drCur.AcceptChanges()
                End If

                ''編集データの保持わく配列（キー配列）にデータが無ければ
                '' データの追加（重複しないように）
                If Not Me.editColAry.Contains(colInfo) Then
                    Me.editColAry.Add(colInfo)
                End If

            ElseIf TypeOf (Me.GcMultiRow1.CurrentCell) Is GrapeCity.Win.MultiRow.TextBoxCell Then
                'コントロールの名前から列番号を取得
                colNo = GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                ' Info item 2 decides validation: 1 and 2 are numeric fields, and any other value
                ' is stored as typed.
                colInfo = Me.scr.getDBColInfoFromColNo(GRID_NAME, colNo, 1, CStr(Me.viewID))

                Dim strData As String

                'フィールドタイプの取得
                colLen = GetIntegerItem(Me.scr.getDBColInfoFromColNo(GRID_NAME, colNo, 2, CStr(Me.viewID)))

                'フィールドの中身を取得
                strData = ""
                If Not IsDBNull(Me.GcMultiRow1.CurrentCell.EditedFormattedValue) Then
                    strData = Me.GcMultiRow1.CurrentCell.EditedFormattedValue
                End If


                '入力チェック
                Select Case colLen

                    Case 1, 2 '数値系の入力項目(Textboxの数値編集)
                        '空=nullだったら0を設定する
                        If String.IsNullOrEmpty(strData) Then
                            '↓フィールド名を取得する必要あり
                            Dim FieldName As String
                            FieldName = Me.GcMultiRow1.CurrentCell.DataField
                            ' A cleared numeric field is written as 0 into the bound table by its
                            ' DataField name. The borders are then redrawn, and checking continues
                            ' with "0".
                            Me.DataSet1.Tables(0).Rows(RowIndex).Item(FieldName) = 0
                            Me.DataSet1.Tables(0).AcceptChanges()
                            Me.setMRDataGridStyle()
                            strData = "0"
                        End If


                        If Len(strData) > 0 Then
                            'ピリオドのみ
                            If Len(strData) = 1 AndAlso Mid(strData, 1, 1) = "." Then
                                MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                                Me.GcMultiRow1.CancelEdit()
                                Exit Sub
                            End If

                            ''最後の文字がピリオドならＯＫとする
                            If Mid(strData, Len(strData), 1) = "." Then
                                ' A trailing period, as in "12.", leaves without saving so the
                                ' user can go on typing, for example "12.5".
                                Exit Sub
                            End If
                            ' Any minus sign, as in "-5", is rejected.
                            If InStr(strData, "-", CompareMethod.Text) > 0 Then
                                MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                                Me.GcMultiRow1.CancelEdit()
                                Exit Sub
                            End If

                        End If

                        '入力したのが数値であるかのチェック
                        If Not IsNumeric(strData) Then
                            MsgBox("許可されていない文字列が入力されました" + vbCrLf + "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                            Me.GcMultiRow1.CancelEdit()
                            Exit Sub
                        End If

                        '2007/07/27★自動計算処理追加
                        If Me.AutoCalcQuant(drCur, drCurNonFormat, colInfo, strData) = False Then Exit Sub
                    Case Else
                        'その他の項目
                        drCur(colInfo) = strData
                        drCur.AcceptChanges()

                        ''編集データの保持わく配列（キー配列）にデータが無ければ
                        '' データの追加（重複しないように）
                        If Not Me.editColAry.Contains(colInfo) Then
                            Me.editColAry.Add(colInfo)
                        End If
                End Select
            End If

            ''編集データの保持わく配列（キー配列）にデータが無ければ
            '' データの追加（重複しないように）
            If Me.EditIndexAry.Contains(drCurNonFormat(COL_KEY)) = False Then
                Me.EditIndexAry.Add(drCurNonFormat(COL_KEY))
            End If

            Me.blnDataChange = True
            Me.setRecButtonEnabled(True)
            Me.setRecButtonVisible(True)
        Catch ex As Exception
            ' Every error here, validation or write-back, is rethrown under the
            ' automatic-calculation failure message.
            Throw New Exception("自動計算処理の失敗" + vbCrLf + ex.Message)
        End Try
    End Sub
    Private Sub EditCancel(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        '編集キャンセルの場合の対応（旧データに戻す）
        Try
            ' After a cancelled edit the cell is processed again, with cancelFlag True only for
            ' that call.
            If e.EditCanceled = True Then
                cancelFlag = True
                Call CellDataChanged(e.RowIndex, e.CellName)
                cancelFlag = False
            End If
        Catch ex As Exception
            Throw New Exception("編集キャンセル処理失敗" + vbCrLf + ex.Message)
        End Try
    End Sub

    Private Sub gcMultiRow1_DataError(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.DataErrorEventArgs) _
        Handles GcMultiRow1.DataError
        ''DATAERRORになれば入力中のデータをクリアする
        Try
            ' A data error while editing clears the current cell to DBNull; errors from doing so
            ' are ignored.
            If Me.GcMultiRow1.IsCurrentCellInEditMode Then
                Me.GcMultiRow1.SetValue(Me.GcMultiRow1.CurrentCell.RowIndex, Me.GcMultiRow1.CurrentCell.CellIndex, DBNull.Value)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MultiRow_CellBeginEdit(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellBeginEditEventArgs) Handles GcMultiRow1.CellBeginEdit
        'gcMultiRow1_CellEditedFormattedValueChanged()で既存データが全て復元されてしまう（MultiRow側の仕様のようです）現象の為、セルの復元処理を開始する別処理を作成しました
        '主にCellBeginEditイベントで復元開始フラグをOffしています
        overFlag = False
    End Sub


End Class
