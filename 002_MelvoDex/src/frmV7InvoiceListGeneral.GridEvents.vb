' Handles the invoice list form's button, key and MultiRow grid events, and writes grid edits back
' into the backing data: g_EdiDataSet when g_ViewMode is 0, otherwise g_EdiGaiDataSet. A grid row
' is tied to its data row by matching the display list's ColKey1 value against the data table's
' INDEX column. Combo edits can also fill linked columns through GetLinkInfo, using lookup rows
' held in htListDataInfo per view mode. Each write calls AcceptChanges, so changed rows are marked
' by UPDFLG, and g_IsEditFlg records that the screen holds unsaved edits. RowEnter keeps the
' cursor on the current row while the grid reports a validation error.
Imports System.Runtime.InteropServices.Marshal
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.InputMan

Imports IT2CommonLib.IT2EXCcmbBox
Imports IT2CommonLib.IT2EXDateBox

Imports IT2DBCtl
Imports IT2DBEngine
Imports IT2ScreenCtl.IT2EXECMultiRow
Imports IT2CommonLib
Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 行追加処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClickBtnRowAdd() Handles btnRowAdd.Click
        Try
            '入力チェック
            If IsCheckInputError() Then
                Exit Sub
            End If
            ' Cell-leave handling is switched off while the row is built, so the grid events
            ' raised by adding and positioning the row do not run it; every exit after this point
            ' (user declines, normal end, exception) switches it back on.
            SetCellLeaveHandle(False)

            '検索条件の指定がされている場合、メッセージを表示
            If WhereComboChanged() = False Then
                If MsgBox("現在設定されている検索条件をクリアし、行追加します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "検索条件クリアの確認") = MsgBoxResult.No Then
                    SetCellLeaveHandle(True)
                    Exit Sub
                End If
                WhereComboClear()
            End If
            ' The new row is always appended to g_EdiGaiDataSet, whatever g_ViewMode is, and is
            ' then read back as the table's last row.
            g_EdiGaiDataSet.Tables(0).Rows.Add()
            Dim drAdd As DataRow = g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.Count - 1)
            ' A fresh row starts with NEWFLG = 1 and its delete, update, check and invoice flags
            ' at 0.
            drAdd("DELFLG") = 0
            drAdd("UPDFLG") = 0
            drAdd("NEWFLG") = 1
            drAdd("CHKFLG") = 0
            drAdd("INVOICEFLG") = 0
            ' The key is 15 timestamp digits (yyMMddHHmmssfff) followed by the fixed suffix
            ' "00001", 20 characters in all; later handlers find this row by matching this INDEX
            ' value against the grid row's ColKey1.
            drAdd(scr.getExtraValue("INDEX")) = Now.ToString("yyMMddHHmmssfff") & String.Format("{0:D5}", 1)
            ' Only when Info.CHAIN_MODE is 23001 are the ship-location code and name columns
            ' filled with defaults taken from the screen's extra values.
            If Info.CHAIN_MODE = 23001 Then
                drAdd(scr.getExtraValue("DB_SHIPLOC_CD_COL")) = scr.getExtraValue("DEF_SHIPLOC_CD")
                drAdd(scr.getExtraValue("DB_SHIPLOC_NAME_COL")) = scr.getExtraValue("DEF_SHIPLOC_NAME")

            End If
            drAdd = Nothing
            ' After the list is rebuilt, the code treats the last row of g_DspDsInvoiceList as the
            ' grid row for the new data row.
            SetInvoiceDataListShow(False)

            GcMRInvoiceList.SetValue(g_DspDsInvoiceList.Tables(0).Rows.Count - 1, "Btn_Cell22", "削除")

            Try
                ' Moves the cursor to the first cell of the new row. If that throws, the last row
                ' is removed from both the data set and the display set so the two stay aligned,
                ' and the method carries on normally.
                GcMRInvoiceList.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(g_DspDsInvoiceList.Tables(0).Rows.Count - 1, 0)
            Catch ex As Exception
                g_EdiGaiDataSet.Tables(0).Rows.RemoveAt(g_EdiGaiDataSet.Tables(0).Rows.Count - 1)
                g_DspDsInvoiceList.Tables(0).Rows.RemoveAt(g_DspDsInvoiceList.Tables(0).Rows.Count - 1)
            End Try

            SetCellLeaveHandle(True)
            ' Marks the screen as holding unsaved edits.
            g_IsEditFlg = True

        Catch ex As Exception
            ' Restores cell-leave handling before the error message, so a failed add does not
            ' leave the grid with the handler switched off.
            SetCellLeaveHandle(True)
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' 検索条件が指定されていないかを判定する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function WhereComboChanged() As Boolean
        ' Returns True only when no search condition is set. Both kind combos must show code "0"
        ' (text is "code:label", e.g. "0:..." passes but "1:..." returns False), and the where
        ' hash built from the additional-condition group and both range pairs must be empty.
        Try
            '伝票区分(All)、請求内容(All)はチェック対象とする
            If cmbInvoiceKbn.Text.Split(":")(0) <> "0" Then
                Return False
            End If
            If cmbInvoiceNaiyo.Text.Split(":")(0) <> "0" Then
                Return False
            End If

            ' The hash starts from the combos in GrpWhereAdd, and the posting range and customer
            ' range pairs are then added to it; any entry at all counts as a condition.
            Dim Where_Add As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(GrpWhereAdd.Name)
            scr.setDBWhereHashWithComboBoxFromTo(cmbKeijyoFrom, cmbKeijyoTo, Where_Add)
            scr.setDBWhereHashWithComboBoxFromTo(cmbToriCDFrom, cmbToriCDTo, Where_Add)

            If Where_Add.Count > 0 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Errors are passed up to ClickBtnRowAdd, whose handler shows them.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' 検索条件にセットされている場合、表示されている内容をクリアする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Sub WhereComboClear()
        Try
            ' Combo change handlers are suspended so the resets below do not fire them; the
            ' Finally block turns them back on even if a step throws.
            SetWhereAddComboHandle(False)
            ' 検索条件の指定を「全て」に戻す
            cmbInvoiceKbn.SelectedIndex = 0
            cmbInvoiceNaiyo.SelectedIndex = 0

            ' 法人の指定クリア
            cmbHojin.Text = String.Empty

            ' 計上部署指定クリア
            cmbKeijyoBusyo.Text = String.Empty

            ' 適用範囲指定クリア
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty

            ' 取引先の指定クリア
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
        Catch ex As Exception
            Throw ex
        Finally
            SetWhereAddComboHandle(True)
        End Try
    End Sub
    ''' <summary>
    ''' キー
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' KeyPreview is turned off while a key is handled and always restored in Finally.
        Try
            Me.KeyPreview = False
            ' A function key is consumed (True) only when its toolbar button is enabled;
            ' otherwise, or for any other key, it falls through to the base class. F6 and F12 are
            ' always consumed. Enter is never consumed: from either customer range combo it only
            ' moves focus to GrpWhereAdd first.
            Select Case keyData
                Case Keys.Enter
                    If cmbToriCDFrom.Focused OrElse cmbToriCDTo.Focused Then
                        GrpWhereAdd.Focus()
                    End If

                Case Keys.F2
                    If toolbtnNew.Enabled Then
                        LP_ControlEvent_NEW(0)
                        Return True
                    End If
                Case Keys.F4
                    If toolbtnSave.Enabled Then
                        LP_ControlEvent_NEW(1)
                        Return True
                    End If
                Case Keys.F6
                    LP_ControlEvent_List(0)
                    Return True

                Case Keys.F9
                    If toolbtnHome.Enabled Then
                        LP_InitForm()
                        Return True
                    End If

                Case Keys.F10
                    If toolbtnNohinMst.Enabled Then
                        LP_ControlEvent_Master(0)
                        Return True

                    End If
                Case Keys.F11
                    If toolbtnSiharaiMst.Enabled Then
                        LP_ControlEvent_Master(1)
                        Return True

                    End If
                Case Keys.F12
                    Me.Close()
                    Return True

            End Select
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
            ' After an error no Return runs, so the function yields False, the Boolean default,
            ' and the key is treated as unhandled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message + vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True

        End Try

    End Function

    ''' <summary>
    ''' マルチロー値が変更された際に行番号をマスクしたデータセットに設定する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MultiRow_FormattedValueChanged(sender As System.Object, e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.CellEditedFormattedValueChanged
        ' Runs on each change to an edited cell value. The handler finds the data row, gets the
        ' column number from the cell name's suffix, and maps it through scr to a DB column name.
        ' It then stores the value by cell kind (combo, text or check box) and finally sets UPDFLG
        ' and g_IsEditFlg.
        Dim cellIdx As Integer = 0      '列番号
        Dim colType As Integer = 0      '列タイプ
        Dim dataRowIdx As Integer = 0   '行番号
        Dim colName As String = String.Empty

        Dim targetRows() As DataRow

        '行番号取得
        If g_ViewMode = 0 Then
            ' Builds a filter of the form INDEX='key', where key is the grid row's ColKey1; the
            ' first matching row's position is used.
            targetRows = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
            If targetRows.Length > 0 Then
                dataRowIdx = g_EdiDataSet.Tables(0).Rows.IndexOf(targetRows(0))
            End If
        Else
            targetRows = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
            If targetRows.Length > 0 Then
                dataRowIdx = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(targetRows(0))
            End If
        End If

        If TypeOf (GcMRInvoiceList.CurrentCell) Is ComboBoxCell Then
            '変更された列のタイプを判別している------コンボボックス--------------------------
            cellIdx = GetIntegerItem(Replace(e.CellName, "Cbo_Cell", String.Empty))
            colName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 1, g_ViewMode.ToString)

            Dim editValue As Object = GcMRInvoiceList.CurrentCell.EditedFormattedValue

            'マスクデータセットに設定
            If editValue IsNot Nothing Then
                ' Only the code part before ":" is stored (e.g. "12:Name" stores "12"); a Nothing
                ' value stores DBNull.
                Dim strArray As String() = Split(CStr(editValue), ":")

                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = strArray(0)
                    ' AcceptChanges after each write resets the row to Unchanged; the edit is
                    ' tracked through the UPDFLG column set at the end of the method.
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = strArray(0)
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                End If
            Else
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = DBNull.Value
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = DBNull.Value
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                End If
            End If

            ' When the current view mode has lookup rows for this column, GetLinkInfo fills the
            ' linked columns from the chosen code, or from Nothing when the combo was cleared.
            If htListDataInfo.ContainsKey(g_ViewMode) Then
                Dim htList As IT2EXHashTable = htListDataInfo(g_ViewMode)
                If htList.Count > 0 AndAlso htList.ContainsKey(cellIdx) Then
                    Call GetLinkInfo(cellIdx, colName, htList, e.RowIndex, dataRowIdx, If(editValue Is Nothing, editValue, Split(CStr(editValue), ":")(0)))

                End If

            End If

            ' コンボボックスの場合　End
        ElseIf TypeOf (GcMRInvoiceList.CurrentCell) Is TextBoxCell Then
            '変更された列のタイプを判別している------テキストボックス--------------------------
            cellIdx = GetIntegerItem(Replace(e.CellName, "Txt_Cell", String.Empty))
            colName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 1, g_ViewMode.ToString)
            colType = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 2, g_ViewMode.ToString))


            Dim strEditdata As String = ""

            ' A DBNull edited value is treated as an empty string.
            If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                strEditdata = GcMRInvoiceList.CurrentCell.EditedFormattedValue
            End If
            '値が設定されていなかった場合
            If strEditdata Is Nothing OrElse strEditdata = String.Empty Then
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = DBNull.Value
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item("UPDFLG") = 1
                    g_EdiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = DBNull.Value
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item("UPDFLG") = 1
                    g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
                End If
                Exit Sub
            End If


            ' For column types 1 and 2 (numeric entry), a lone "-" or any text containing "\"
            ' leaves the method without storing or flagging anything. Non-numeric text is warned
            ' about and the edit is cancelled. Otherwise the text is normalised through Decimal,
            ' e.g. "007.50" becomes "7.50".
            If colType = 1 OrElse colType = 2 Then

                If ("-").Equals(strEditdata) Then
                    Exit Sub
                ElseIf strEditdata.IndexOf("\") >= 0 Then
                    Exit Sub
                ElseIf IsNumeric(strEditdata) = False Then
                    MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                    GcMRInvoiceList.CancelEdit()
                    Exit Sub
                Else
                    strEditdata = Decimal.Parse(strEditdata).ToString
                End If

            End If

            ' The tax-rate column is rounded to one decimal place, half away from zero: 10.25
            ' gives Floor(102.5 + 0.5) / 10 = 10.3, and -10.25 gives Ceiling(-102.5 - 0.5) / 10 =
            ' -10.3. Zero takes the second branch and stays 0.
            If colName.Equals(scr.getExtraValue("TAX_RATE")) Then

                '10%の場合
                Dim taxRate As Decimal = decimal.Parse(strEditdata)
                '"10%の場合,マルチセットの10%と同じ数値になるようにフォーマット(0.5を加算する)"
                If taxRate > 0 Then
                    taxRate = Math.Floor((taxRate * 10) + 0.5) / 10              '四捨五入
                Else
                    taxRate = Math.Ceiling((taxRate * 10) - 0.5) / 10            '四捨五入
                End If
                strEditdata = taxRate.ToString

            End If

            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = strEditdata
                g_EdiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = strEditdata
                g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
            End If

            ' テキストボックスの場合　End
        ElseIf TypeOf (GcMRInvoiceList.CurrentCell) Is CheckBoxCell Then
            '変更された列のタイプを判別している------チェックボックス--------------------------
            cellIdx = GetIntegerItem(Replace(e.CellName, "Chk_Cell", String.Empty))
            colName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 1, g_ViewMode.ToString)
            colType = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 2, g_ViewMode.ToString))

            Dim strEditdata As String = ""

            ' The check box value arrives as text such as "True" or "False"; IIf converts it to
            ' Boolean and stores 1 or 0.
            If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                strEditdata = GcMRInvoiceList.CurrentCell.EditedFormattedValue
            End If

            '値が設定されていなかった場合
            If strEditdata Is Nothing Then
                Exit Sub
            End If

            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = IIf(strEditdata, 1, 0)
                g_EdiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item(colName) = IIf(strEditdata, 1, 0)
                g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).AcceptChanges()
            End If
        End If

        ' Reached only by paths that did not exit early; the row is flagged for update and the
        ' screen as edited.
        If g_ViewMode = 0 Then
            g_EdiDataSet.Tables(0).Rows(dataRowIdx).Item("UPDFLG") = 1
        Else
            g_EdiGaiDataSet.Tables(0).Rows(dataRowIdx).Item("UPDFLG") = 1
        End If
        g_IsEditFlg = True

    End Sub

    ''' <summary>
    ''' マスク一覧から対象データを抽出する
    ''' </summary>
    ''' <param name="colNo">メインテーブルの列番号</param>
    ''' <param name="colName">列名</param>
    ''' <param name="htList">一覧データ格納用HashTable</param>
    ''' <param name="rowIndex">マルチロー行番号</param>
    ''' <param name="targetIndex">カスタムデータセット行番号</param>
    ''' <remarks></remarks>
    Private Sub GetLinkInfo(ByVal colNo As Integer, ByVal colName As String, ByVal htList As IT2EXHashTable, ByVal rowIndex As Integer, ByVal targetIndex As Integer, ByVal objCode As Object)
        ' Finds the first row in htList(colNo) whose colName value equals objCode and copies its
        ' related data. The linked display column goes into grid cell Txt_Cell{linkBindColNo}, and
        ' the code, GL number, name and kana columns go into the data row. Every column name comes
        ' from scr's combo settings for mrTmpl_EDIList and the current view mode; an empty name
        ' means that column is not configured and is skipped.
        Try
            Dim bolFound As Boolean = False

            Dim linkColumn As String = String.Empty
            Dim linkBindColNo As Integer = 0

            Dim dbCodeColumn As String = String.Empty
            Dim dbGLnoColumn As String = String.Empty
            Dim dbNameColumn As String = String.Empty
            Dim dbKanaColumn As String = String.Empty

            Dim drTarget As DataRow = Nothing

            'コンボボックスの紐づけ情報取得
            linkColumn = scr.getGridComboLinkColumn("mrTmpl_EDIList", colName, g_ViewMode.ToString)
            linkBindColNo = scr.getGridDBColNoFromBindColName("mrTmpl_EDIList", linkColumn, g_ViewMode.ToString)
            dbCodeColumn = scr.getGridComboDBCDColumn("mrTmpl_EDIList", colName, g_ViewMode.ToString)
            dbGLnoColumn = scr.getGridComboDBGLNColumn("mrTmpl_EDIList", colName, g_ViewMode.ToString)
            dbNameColumn = scr.getGridComboDBNAMEColumn("mrTmpl_EDIList", colName, g_ViewMode.ToString)
            dbKanaColumn = scr.getGridComboDBKANAColumn("mrTmpl_EDIList", colName, g_ViewMode.ToString)

            drTarget = Nothing
            ' drTarget is set only for view modes 0 and 1.
            If g_ViewMode = 0 Then
                drTarget = g_EdiDataSet.Tables(0).Rows(targetIndex)
            ElseIf g_ViewMode = 1 Then
                drTarget = g_EdiGaiDataSet.Tables(0).Rows(targetIndex)
            End If

            ' A DBNull code skips the search, so bolFound stays False and the linked values are
            ' cleared below.
            If Not IsDBNull(objCode) Then
                Dim targetRows() As DataRow = Nothing
                If htList.ContainsKey(colNo) Then
                    targetRows = htList(colNo)
                    ' A missing or empty lookup list leaves the method at once, with nothing
                    ' cleared and AcceptChanges not called.
                    If targetRows.Length = 0 Then
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

                For i As Integer = 0 To targetRows.Length - 1
                    'コードが一致した場合
                    If targetRows(i).Item(colName) = objCode Then

                        '付随情報列の設定
                        If linkColumn <> String.Empty AndAlso linkBindColNo > 0 AndAlso IsDBNull(targetRows(i).Item(linkColumn)) = False Then
                            GcMRInvoiceList.SetValue(rowIndex, "Txt_Cell" & linkBindColNo, targetRows(i).Item(linkColumn).ToString)
                        End If

                        'コード名列の設定
                        If dbCodeColumn <> String.Empty Then
                            drTarget.Item(dbCodeColumn) = targetRows(i).Item(dbCodeColumn).ToString
                        End If

                        'GLNo列の設定
                        If dbGLnoColumn <> String.Empty Then
                            drTarget.Item(dbGLnoColumn) = targetRows(i).Item(dbGLnoColumn).ToString
                        End If

                        'Name列の設定
                        If dbNameColumn <> String.Empty Then
                            drTarget.Item(dbNameColumn) = targetRows(i).Item(dbNameColumn).ToString
                        End If

                        'Kana列の設定
                        If dbKanaColumn <> String.Empty Then
                            drTarget.Item(dbKanaColumn) = targetRows(i).Item(dbKanaColumn).ToString
                        End If
                        bolFound = True
                        Exit For
                    End If
                Next i
            End If

            ' When no row matched, the GL number, name and kana columns are cleared in both
            ' branches, and the grid's linked cell is cleared only when a link column is
            ' configured. The code column is left unchanged.
            If bolFound = False Then
                '付随情報列の設定
                If linkColumn <> String.Empty AndAlso linkBindColNo > 0 Then
                    GcMRInvoiceList.SetValue(rowIndex, "Txt_Cell" & linkBindColNo, DBNull.Value)
                    'コード名列の設定
                    If dbGLnoColumn <> String.Empty Then
                        drTarget.Item(dbGLnoColumn) = DBNull.Value
                    End If
                    If dbNameColumn <> String.Empty Then
                        drTarget.Item(dbNameColumn) = DBNull.Value
                    End If
                    If dbKanaColumn <> String.Empty Then
                        drTarget.Item(dbKanaColumn) = DBNull.Value
                    End If
                Else
                    If dbGLnoColumn <> String.Empty Then
                        drTarget.Item(dbGLnoColumn) = DBNull.Value
                    End If
                    If dbNameColumn <> String.Empty Then
                        drTarget.Item(dbNameColumn) = DBNull.Value
                    End If
                    If dbKanaColumn <> String.Empty Then
                        drTarget.Item(dbKanaColumn) = DBNull.Value
                    End If
                End If
            End If

            ' Accepts the cascaded writes so that they too leave the row in the Unchanged state.
            drTarget.AcceptChanges()


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' セルを抜けた際の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRInvoiceList_CellEndEdit(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) Handles GcMRInvoiceList.CellEndEdit
        ' Repeats the text-box handling of the value-changed handler when editing ends. Here an
        ' empty value stores DBNull without setting UPDFLG, and the tax-rate column is identified
        ' by the COL_NAME_TAX_RATE constant rather than an extra value. Other cell kinds are only
        ' looked up, not written.
        Try
            Dim cellIdx As Integer = 0      '列番号
            Dim colType As Integer = 0      '列タイプ
            Dim colName As String = String.Empty
            Dim targetRows() As DataRow

            Dim rowIndex As Integer = 0     'マスクデータセット行番号

            Dim bolModifyInfo As Boolean = False

            '行番号取得
            If g_ViewMode = 0 Then
                ' Uses the same ColKey1-to-INDEX lookup as the value-changed handler.
                targetRows = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If targetRows.Length > 0 Then
                    rowIndex = g_EdiDataSet.Tables(0).Rows.IndexOf(targetRows(0))
                End If
            Else
                targetRows = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If targetRows.Length > 0 Then
                    rowIndex = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(targetRows(0))
                End If
            End If

            'テキストボックスの場合　Start
            '手入力はテキストボックスのみ
            If TypeOf (GcMRInvoiceList.CurrentCell) Is TextBoxCell Then
                '変更された列のタイプを判別している------テキストボックス--------------------------
                cellIdx = GetIntegerItem(Replace(e.CellName, "Txt_Cell", String.Empty))
                colName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 1, g_ViewMode.ToString)
                colType = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", cellIdx, 2, g_ViewMode.ToString))


                Dim strEditdata As String = ""

                If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                    strEditdata = GcMRInvoiceList.CurrentCell.EditedFormattedValue
                End If
                '値が設定されていなかった場合
                If strEditdata Is Nothing OrElse strEditdata = String.Empty Then
                    If g_ViewMode = 0 Then
                        g_EdiDataSet.Tables(0).Rows(rowIndex).Item(colName) = DBNull.Value
                        g_EdiDataSet.Tables(0).Rows(rowIndex).AcceptChanges()
                    Else
                        g_EdiGaiDataSet.Tables(0).Rows(rowIndex).Item(colName) = DBNull.Value
                        g_EdiGaiDataSet.Tables(0).Rows(rowIndex).AcceptChanges()
                    End If

                    Exit Sub
                End If

                '列タイプが「数量」「手入力金額」の場合、数値チェック
                If colType = 1 OrElse colType = 2 Then

                    If ("-").Equals(strEditdata) Then
                        Exit Sub
                    ElseIf strEditdata.IndexOf("\") >= 0 Then
                        Exit Sub
                    ElseIf IsNumeric(strEditdata) = False Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        GcMRInvoiceList.CancelEdit()
                        Exit Sub
                    Else
                        strEditdata = Decimal.Parse(strEditdata).ToString
                    End If
                End If

                ' Rounds the tax rate the same way, e.g. 7.95 gives 8.0, and records that the rate
                ' changed so totals can be recalculated.
                If colName.Equals(COL_NAME_TAX_RATE) Then
                    Dim taxRate As Decimal = decimal.Parse(strEditdata)
                    'マルチセットの10%と同じ数値になるようにフォーマット(0.5を加算する)"
                    If taxRate > 0 Then
                        taxRate = Math.Floor((taxRate * 10) + 0.5) / 10              '四捨五入
                    Else
                        taxRate = Math.Ceiling((taxRate * 10) - 0.5) / 10            '四捨五入
                    End If
                    strEditdata = taxRate.ToString
                    bolModifyInfo = True
                End If
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowIndex).Item(colName) = strEditdata
                    g_EdiDataSet.Tables(0).Rows(rowIndex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowIndex).Item(colName) = strEditdata
                    g_EdiGaiDataSet.Tables(0).Rows(rowIndex).AcceptChanges()
                End If
            End If

            ' Only when CALC_USE is set and the tax rate was just rounded is
            ' MultiRow_CellEditedFormattedValueChanged called, with this handler's sender and
            ' arguments.
            If CALC_USE Then

                If bolModifyInfo Then
                    '総合計の値を再計算する
                    MultiRow_CellEditedFormattedValueChanged(sender, e)

                End If
            End If

        Catch ex As Exception
            ' Errors are shown to the user and not rethrown, so editing can continue.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' g_TmpCellPosition holds the last row the cursor was allowed onto. When a different row is
    ''' entered while the grid reports a validation error, the user is warned and the cursor is sent
    ''' back to that row, keeping the cell index. Otherwise the new position is recorded.
    ''' </summary>
    Private Sub GcMRInvoiceList_RowEnter(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.RowEnter
        Try
            With GcMRInvoiceList
                If .CurrentCellPosition.RowIndex <> g_TmpCellPosition.RowIndex Then
                    If GcMRInvoiceList.ValidateError Then
                        ' With OkOnly the dialog can only return Ok, so the move back happens
                        ' every time the warning is shown.
                        If MsgBox("訂正が完了するまで、他行に動かすことはできません", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me.Text) = MsgBoxResult.Ok Then
                            GcMRInvoiceList.CurrentCellPosition = New CellPosition(g_TmpCellPosition.RowIndex, .CurrentCellPosition.CellIndex)
                        End If
                    Else
                        g_TmpCellPosition = .CurrentCellPosition
                    End If
                End If
            End With

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message + vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Converts a value to Decimal and returns 0 for DBNull, for text that does not parse (TryParse
    ''' leaves 0 on failure), or for any exception raised during conversion.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        Try
            Dim tmpIndex As Decimal = 0I
            If IsDBNull(obj) = False Then
                Decimal.TryParse(obj, tmpIndex)
            End If
            Return tmpIndex

        Catch ex As Exception
            Return 0I
        End Try

    End Function
End Class
