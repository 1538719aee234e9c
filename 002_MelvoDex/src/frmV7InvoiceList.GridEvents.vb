' Keeps the invoice list grid and its edit data sets in step. Each edited cell is traced from its
' display row to the matching row of either the normal (g_ViewMode 0) or the tax-exclusive
' (g_ViewMode 1) edit table. The value is checked, then written under the DB column that the
' mrTmpl_EDIList template maps to the cell's number, and the row is flagged for update. The
' end-of-edit, data error and row-enter handlers repeat the text handling and stop the user
' leaving a row that fails validation. Small converters supply 0 or empty fallbacks,
' IsCheckInputError checks the whole grid, and LP_InvoiceList prints the invoice report.
Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

    '共有クラス

    'スクリーン制御クラス初期化

    '編集用データセット

    '表示用データセット

    '表示区分 0:通常 1:外税

    '現在セル位置 途中行へ移動した時に使う

    '明細編集フラグ

    '帳票ID

    ''' <summary>
    ''' マルチロウセルを変更した時に呼ばれるイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MultiRow_FormattedValueChanged(ByVal sender As Object, _
                                               ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) _
                                               Handles GcMRInvoiceList.CellEditedFormattedValueChanged
        Dim intCellNo As Integer = 0
        Dim DbColName As String = String.Empty

        Dim DRArr() As DataRow
        Dim rowindex As Integer = 0

        ' Finds the edit row whose key column, named by the INDEX extra value, equals the display
        ' row's Column26. When nothing matches, rowindex stays 0, so the writes below go to the
        ' first edit row.
        If g_ViewMode = 0 Then
            DRArr = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("Column26") & "'")
            If DRArr.Length > 0 Then
                rowindex = g_EdiDataSet.Tables(0).Rows.IndexOf(DRArr(0))
            End If
        Else
            DRArr = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("Column26") & "'")
            If DRArr.Length > 0 Then
                rowindex = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(DRArr(0))
            End If
        End If


        ' The cell number comes from the cell name, so "Cbo_Cell4" gives 4. Item 1 of that
        ' template entry is the DB column to write.
        If TypeOf GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
            intCellNo = GetIntegerItem(Replace(e.CellName, "Cbo_Cell", ""))
            DbColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 1, g_ViewMode.ToString())

            Dim arrTmp As Object = GcMRInvoiceList.CurrentCell.EditedFormattedValue
            Dim strTmp() As String
            If arrTmp Is Nothing = False Then
                ' Only the text before the first colon is stored, so a shown value "001:Name"
                ' stores "001". A Nothing value clears the column instead.
                strTmp = Split(arrTmp, ":")
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strTmp(0)
                    ' AcceptChanges right after each write leaves the row Unchanged, so RowState
                    ' does not track these edits. UPDFLG below marks them instead.
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strTmp(0)
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If

            Else
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If
            End If

            Dim strSubName As String = String.Empty
            Dim strSubID As String = String.Empty
            With GcMRInvoiceList
                ' In the tax-exclusive view, combos 4, 5 and 6 also fetch a name for the chosen
                ' entry. The name fills text cell 14, 15 or 16 and that cell's DB column, so the
                ' name follows the code.
                If g_ViewMode = 1 Then
                    Select Case e.CellName
                        Case "Cbo_Cell4"
                            ' The lookup is given the whole combo value, not just the code part,
                            ' together with the name column held in the SM_NAME extra value.
                            strSubName = GetSellerInfo(arrTmp, scr.getExtraValue("SM_NAME"))
                            .SetValue(e.RowIndex, "Txt_Cell14", strSubName)

                            strSubID = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 14, 1, g_ViewMode.ToString())
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(strSubID) = strSubName
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                        Case "Cbo_Cell5"
                            strSubName = GetPayerInfo(arrTmp, scr.getExtraValue("PM_NAME"))
                            .SetValue(e.RowIndex, "Txt_Cell15", strSubName)

                            strSubID = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 15, 1, g_ViewMode.ToString())
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(strSubID) = strSubName
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                        Case "Cbo_Cell6"
                            strSubName = GetShipLocInfo(arrTmp, scr.getExtraValue("RM_NAME"))
                            .SetValue(e.RowIndex, "Txt_Cell16", strSubName)

                            strSubID = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 16, 1, g_ViewMode.ToString())
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(strSubID) = strSubName
                            g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                        Case Else
                            ' Do Nothing'
                    End Select
                End If
            End With

        ElseIf TypeOf GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
            ' Item 2 of the template entry is the input type. Types 1 and 2 are treated as numeric
            ' below.
            intCellNo = GetIntegerItem(Replace(e.CellName, "Txt_Cell", ""))
            DbColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 1, g_ViewMode.ToString())
            Dim intCellInputType As Integer = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 2, g_ViewMode.ToString()))

            Dim strData As String = ""
            ' A DBNull value leaves strData as an empty string. Only a Nothing value reaches the
            ' clearing branch.
            If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                strData = GcMRInvoiceList.CurrentCell.EditedFormattedValue
            End If
            ' Clearing returns before UPDFLG and g_IsEditFlg are set, so the row is not flagged.
            If strData Is Nothing Then
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If
                Exit Sub
            Else
                If intCellInputType = 1 OrElse intCellInputType = 2 Then
                    ' A lone minus sign, or text containing a backslash, is not stored and returns
                    ' without flagging the row.
                    If "-".Equals(strData) Then
                        Exit Sub
                    End If
                    If strData.IndexOf("\") >= 0 Then
                        Exit Sub
                    End If
                    ' Non-numeric text is rejected and the edit is cancelled. Numeric text is
                    ' normalised through Decimal, so "0012" is stored as "12".
                    If IsNumeric(strData) = False Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & _
                                "この項目は数値のみ入力できます", _
                                MsgBoxStyle.Exclamation, Me.Text)
                        GcMRInvoiceList.CancelEdit()
                        Exit Sub
                    Else
                        strData = Decimal.Parse(strData).ToString()
                    End If
                End If

                ' The column named by the TAX_RATE extra value is rounded to one decimal, half
                ' away from zero. For example, 8.25 gives floor(83.0)/10 = 8.3, 8.24 gives
                ' floor(82.9)/10 = 8.2, and -8.25 gives ceiling(-83.0)/10 = -8.3.
                If DbColName.Equals(scr.getExtraValue("TAX_RATE")) Then
                    Dim decTaxRate As Decimal = Decimal.Parse(strData)
                    If decTaxRate > 0 Then
                        decTaxRate = Math.Floor(decTaxRate * 10 + 0.5) / 10
                    Else
                        decTaxRate = Math.Ceiling(decTaxRate * 10 - 0.5) / 10
                    End If
                    strData = decTaxRate.ToString()
                End If
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strData
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strData
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If
            End If
        ElseIf TypeOf GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.CheckBoxCell Then
            ' Check box cells take their number the same way, so "Chk_Cell7" gives 7.
            intCellNo = GetIntegerItem(Replace(e.CellName, "Chk_Cell", ""))
            DbColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 1, g_ViewMode.ToString())
            Dim intCellInputType As Integer = _
            GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 2, g_ViewMode.ToString()))

            Dim strData As String = ""
            If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                strData = GcMRInvoiceList.CurrentCell.EditedFormattedValue
            End If
            ' A Nothing value leaves the column as it is and returns without flagging the row.
            If strData Is Nothing Then
                Exit Sub
            Else
                If g_ViewMode = 0 Then
                    ' The edited value converts to Boolean, so "True" stores 1 and "False" stores
                    ' 0.
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = IIf(strData, 1, 0)
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = IIf(strData, 1, 0)
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If
            End If
        End If
        ' Reached by every path that did not return early, including other cell types that changed
        ' no column. UPDFLG is set without AcceptChanges, so this row ends up Modified.
        ' g_IsEditFlg records that the detail has been edited.
        If g_ViewMode = 0 Then
            g_EdiDataSet.Tables(0).Rows(rowindex).Item("UPDFLG") = 1
        Else
            g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item("UPDFLG") = 1
        End If
        g_IsEditFlg = True
    End Sub

    ''' <summary>
    ''' セルの編集が終了すると呼ばれるイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRInvoiceList_CellEndEdit(ByVal sender As Object, _
                                           ByVal e As GrapeCity.Win.MultiRow.CellEndEditEventArgs) _
                                           Handles GcMRInvoiceList.CellEndEdit
        Try
            Dim intCellNo As Integer = 0
            Dim DbColName As String = String.Empty

            Dim DRArr() As DataRow
            Dim rowindex As Integer = 0
            If g_ViewMode = 0 Then
                DRArr = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("Column26") & "'")
                If DRArr.Length > 0 Then
                    rowindex = g_EdiDataSet.Tables(0).Rows.IndexOf(DRArr(0))
                End If
            Else
                DRArr = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("Column26") & "'")
                If DRArr.Length > 0 Then
                    rowindex = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(DRArr(0))
                End If
            End If
            ' Only text cells are written here. Other cell types go straight to the hand-off
            ' below.
            If TypeOf GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                intCellNo = GetIntegerItem(Replace(e.CellName, "Txt_Cell", ""))
                DbColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 1, g_ViewMode.ToString())
                Dim intCellInputType As Integer = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", intCellNo, 2, g_ViewMode.ToString()))

                Dim strData As String = ""
                If Not IsDBNull(GcMRInvoiceList.CurrentCell.EditedFormattedValue) Then
                    strData = GcMRInvoiceList.CurrentCell.EditedFormattedValue
                End If
                ' A Nothing value clears the column and returns, which skips the hand-off.
                If strData Is Nothing Then
                    If g_ViewMode = 0 Then
                        g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                        g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                    Else
                        g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = DBNull.Value
                        g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                    End If
                    Exit Sub
                End If
                ' The numeric rules match the value-changed handler. "-" and text with a backslash
                ' return with nothing stored and no hand-off, and invalid text cancels the edit.
                If intCellInputType = 1 OrElse intCellInputType = 2 Then
                    If "-".Equals(strData) Then
                        Exit Sub
                    End If
                    If strData.IndexOf("\") >= 0 Then
                        Exit Sub
                    End If
                    If IsNumeric(strData) = False Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & _
                                "この項目は数値のみ入力できます", _
                                MsgBoxStyle.Exclamation, Me.Text)
                        GcMRInvoiceList.CancelEdit()
                        Exit Sub
                    Else
                        strData = Decimal.Parse(strData).ToString()
                    End If
                End If

                ' Uses the same one-decimal, half-away-from-zero rounding as the value-changed
                ' handler.
                If DbColName.Equals(scr.getExtraValue("TAX_RATE")) Then
                    Dim decTaxRate As Decimal = Decimal.Parse(strData)
                    If decTaxRate > 0 Then
                        decTaxRate = Math.Floor(decTaxRate * 10 + 0.5) / 10
                    Else
                        decTaxRate = Math.Ceiling(decTaxRate * 10 - 0.5) / 10
                    End If
                    strData = decTaxRate.ToString()
                End If
                If g_ViewMode = 0 Then
                    g_EdiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strData
                    g_EdiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                Else
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).Item(DbColName) = strData
                    g_EdiGaiDataSet.Tables(0).Rows(rowindex).AcceptChanges()
                End If
            End If
            ' Each path that did not return early passes the same sender and event args on to
            ' MultiRow_CellEditedFormattedValueChanged.
            MultiRow_CellEditedFormattedValueChanged(sender, e)


        Catch ex As Exception
            ' The message shows the stack trace, but unlike LP_InvoiceList this handler leaves the
            ' form open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
            ex.Message & vbCrLf & _
            ex.StackTrace, _
            MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' データエラーイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub gcMultiRow1_DataError(ByVal sender As Object, _
                                     ByVal e As GrapeCity.Win.MultiRow.DataErrorEventArgs) _
                                     Handles GcMRInvoiceList.DataError
        ' An error is only reported, and the edit cancelled, while a cell is being edited. Errors
        ' outside edit mode, and any exception raised while handling, are ignored.
        Try
            If GcMRInvoiceList.IsCurrentCellInEditMode Then
                MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                GcMRInvoiceList.CancelEdit()
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' セル位置を戻す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GcMRInvoiceList_RowEnter(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.RowEnter
        Try
            With GcMRInvoiceList
                ' g_TmpCellPosition holds the last row left without errors. While the grid reports
                ' a validation error, entering another row moves the current cell back to that row
                ' at the same cell index. Otherwise the new position is recorded.
                If .CurrentCellPosition.RowIndex <> g_TmpCellPosition.RowIndex Then
                    If GcMRInvoiceList.ValidateError Then
                        '入力エラー状態
                        If MsgBox("訂正が完了するまで、他行に動かすことはできません", MsgBoxStyle.Exclamation, Me.Text) = MsgBoxResult.Ok Then
                            GcMRInvoiceList.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(g_TmpCellPosition.RowIndex, .CurrentCellPosition.CellIndex)
                        End If
                    Else
                        '補正できている
                        g_TmpCellPosition = .CurrentCellPosition
                    End If
                End If
            End With
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
            ex.Message & vbCrLf & _
            ex.StackTrace, _
            MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' オブジェクトをDecimal型に変換
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object) As Decimal
        ' DBNull, and any text that does not parse, give 0. The object is implicitly converted to
        ' a string for TryParse, so "12.5" gives 12.5 and "abc" gives 0.
        Try
            Dim tmpNum As Decimal = 0
            If IsDBNull(obj) = False Then
                Decimal.TryParse(obj, tmpNum)
            End If
            Return tmpNum
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトをInteger型に変換
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks>暫定関数</remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' Reads the cell number from a cell name. "4" gives 4, while "4a", "12.5" and DBNull all
        ' give 0.
        Try
            Dim tmpNum As Integer = 0
            If IsDBNull(obj) = False Then
                Integer.TryParse(obj, tmpNum)
            End If
            Return tmpNum
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトをString型に変換
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' DBNull gives an empty string. Nothing also ends as an empty string, because its ToString
        ' call throws and the exception is caught.
        Try
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString()
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 入力チェックを行う。
    ''' </summary>
    ''' <returns>エラーが有る場合、Trueが返ります。</returns>
    ''' <remarks></remarks>
    Private Function IsCheckInputError() As Boolean
        ' Checks the grid's validation error state first, then the template's must-be check for
        ' mrTmpl_EDIList. Only the first message returned is shown, and True means an error was
        ' found.
        Try
            If GcMRInvoiceList.ValidateError Then
                MsgBox("入力エラーが存在します" & vbCrLf & _
               "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If

            Dim alItems As ArrayList = scr.checkInputMultiRowMustBe(GcMRInvoiceList, "mrTmpl_EDIList")

            If alItems.Count > 0 Then
                MsgBox(alItems(0), MsgBoxStyle.Exclamation, Me.Text)
                Return True
            End If

            Return False
        Catch ex As Exception
            ' Exceptions are passed on to the caller rather than shown here.
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 印刷実行
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LP_InvoiceList()
        ' Printing runs in a fixed order: initPrint with the report ID, makePrintDataSet, a check
        ' that the parent table has rows, makeXsdDs, then startPrintOut. A failed step returns.
        ' Only an initPrint failure and an empty result show a message here.
        Try
            Dim objPrt As SelsaRex.clsPrintOutProc
            Dim frmPrt As SelsaRex.FrmV7BasePrintOut
            objPrt = New SelsaRex.clsPrintOutProc(Info)
            frmPrt = New SelsaRex.FrmV7BasePrintOut(Info, "DISP_RptV7PrintOutInvoice")
            ' 帳票ID はグローバル変数から取得
            If objPrt.initPrint(scr.getExtraValue(ex_INVOICE_REPORT_ID)) = False Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & _
                        objPrt.ERR_MSG)
                Exit Sub
            End If
            If frmPrt.makePrintDataSet(objPrt) = False Then
                Exit Sub
            End If

            ' An empty parent table means no data matched, so the user is told and nothing prints.
            If frmPrt.ParentDs.Tables(0).Rows.Count = 0 Then
                MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            If frmPrt.makeXsdDs(objPrt) = False Then
                Exit Sub
            End If
            objPrt.startPrintOut(True, True)

            ' References are dropped and a collection is forced only after startPrintOut returns.
            objPrt = Nothing
            frmPrt = Nothing
            GC.Collect()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
            ' Any exception closes the list form after the message.
            Me.Dispose()
        End Try
    End Sub

End Class
