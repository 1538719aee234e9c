' Lets the user edit order detail rows in a MultiRow grid and switch between its detail layouts.
' Edits are copied from the current cell into two rows: the working row in DetailDrAry and the
' matching row in DataSet1's grid-bound table. Listeners on the grid and on the txtList/cboList
' controls are attached by setHandleOn and detached by setHandleOff. Switching layouts and
' applying a known item code both rebuild DataSet1 from ds.Clone and re-run scr.setMultiRow and
' setMRDataGridStyle. Any failure in the edit path clears blnDataChange and disposes the form.
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the grid to the next detail layout and rebuilds its binding and template for that
    ''' layout.
    ''' </summary>
    Private Sub btnSwitch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSwitch.Click
        Try
            ' Switching is refused while any grid cell has a validation error.
            If Me.GcMultiRow1.ValidateError = True Then

                MsgBox("表示ページの入力項目にエラーあるため[明細表示切替]処理は行えません" & vbCrLf &
                        "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' viewID cycles from 0 to MaxPage-1 and then wraps. For example, with MaxPage = 3, a
            ' viewID of 2 becomes 0, and the title is formatted with 1 and 3.
            If viewID = MaxPage - 1 Then
                viewID = 0
            Else
                viewID += 1
            End If

            Me.btnSwitch.Text = String.Format(BTN_SWITCH_TITLE, viewID + 1, MaxPage)

            ' The grid is unbound before DataSet1 is disposed, then rebound to a fresh clone of
            ' ds.
            GcMultiRow1.DataSource = Nothing
            Me.DataSet1.Dispose()
            Me.DataSet1 = Nothing

            Me.DataSet1 = ds.Clone


            GcMultiRow1.DataSource = DataSet1.Tables(0)


            ' Applies the template and columns for the new viewID. This must run after the
            ' rebinding above.
            scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, viewID.ToString)

            '明細の切り替え
            Call setDetailShow()

            setMRDataGridStyle()

        Catch ex As Exception

            ' On failure, viewID is reset to 0 and the form closes, so the layout is not left
            ' half-built.
            MsgBox("画面の作成に失敗しました(明細画面切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            viewID = 0
            Close()

        End Try

    End Sub

    ''' <summary>
    ''' Attaches change listeners to editable list controls and to the grid. Calling it twice
    ''' without setHandleOff in between adds each handler twice.
    ''' </summary>
    Private Function setHandleOn() As Boolean
        Try
            ' A control whose name contains "txtList" must be an IT2EXCtextBox, and a control
            ' containing "cboList" must be an IT2EXCcmbBox. Otherwise the cast throws, and the
            ' error is rethrown with this method's name.
            For Each ctl In Me.grpList.Controls

                If ctl.name.ToString.IndexOf("txtList") >= 0 Then

                    Dim txt As IT2CommonLib.IT2EXCtextBox = CType(ctl, IT2CommonLib.IT2EXCtextBox)

                    If txt.Visible Then
                        If txt.ReadOnly = False Then
                            AddHandler CType(ctl, IT2CommonLib.IT2EXCtextBox).TextChanged, AddressOf Me.txtList_TextChanged
                        End If
                    End If

                ElseIf ctl.name.ToString.IndexOf("cboList") >= 0 Then

                    Dim cbo As IT2CommonLib.IT2EXCcmbBox = CType(ctl, IT2CommonLib.IT2EXCcmbBox)

                    If cbo.Visible Then

                        ' A DropDown-style combo accepts typed text, so it is watched through
                        ' TextChanged. Any other style is watched through SelectedIndexChanged.
                        If cbo.DropDownStyle = ComboBoxStyle.DropDown Then

                            AddHandler CType(ctl, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf Me.txtList_TextChanged

                        Else

                            AddHandler CType(ctl, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf Me.txtList_TextChanged

                        End If

                    End If

                End If

            Next

            ' CellEndEdit also reaches EditCancel through its Handles clause, so while these
            ' handlers are on, both methods run when an edit ends.
            AddHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged

            AddHandler Me.GcMultiRow1.CellEndEdit, AddressOf GcMultiRow1_CellEndEdit


        Catch ex As Exception
            Throw New Exception("画面処理にて例外エラー発生(setHandleOn)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Reverses setHandleOn using the same visibility, read-only and style tests. A control whose
    ''' state changed in between keeps its handler.
    ''' </summary>
    Private Function setHandleOff() As Boolean
        Try

            For Each ctl In Me.grpList.Controls

                If ctl.name.ToString.IndexOf("txtList") >= 0 Then

                    Dim txt As IT2CommonLib.IT2EXCtextBox = CType(ctl, IT2CommonLib.IT2EXCtextBox)

                    If txt.Visible Then
                        If txt.ReadOnly = False Then
                            RemoveHandler CType(ctl, IT2CommonLib.IT2EXCtextBox).TextChanged, AddressOf Me.txtList_TextChanged
                        End If
                    End If

                ElseIf ctl.name.ToString.IndexOf("cboList") >= 0 Then

                    Dim cbo As IT2CommonLib.IT2EXCcmbBox = CType(ctl, IT2CommonLib.IT2EXCcmbBox)

                    If cbo.Visible Then
                        If cbo.DropDownStyle = ComboBoxStyle.DropDown Then

                            RemoveHandler CType(ctl, IT2CommonLib.IT2EXCcmbBox).TextChanged, AddressOf Me.txtList_TextChanged

                        Else

                            RemoveHandler CType(ctl, IT2CommonLib.IT2EXCcmbBox).SelectedIndexChanged, AddressOf Me.txtList_TextChanged

                        End If

                    End If

                End If

            Next

            RemoveHandler Me.GcMultiRow1.CellEditedFormattedValueChanged, AddressOf GcMultiRow1_CellEditedFormattedValueChanged

            RemoveHandler Me.GcMultiRow1.CellEndEdit, AddressOf Me.GcMultiRow1_CellEndEdit

        Catch ex As Exception
            Throw New Exception("画面処理にて例外エラー発生(setHandleOff)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Writes each committed change of a grid value straight into the detail rows. The item-code
    ''' combo is skipped here and handled in CellEndEdit.
    ''' </summary>
    Private Sub GcMultiRow1_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As CellEditedFormattedValueChangedEventArgs)
        Try

            If e.CellName <> ITEM_CODE_CMB_CELL Then
                CellDataChanged(e.RowIndex, e.CellName)
            End If

            Me.GcMultiRow1.Refresh()

        Catch ex As Exception

            ' Any error drops the pending-change flag and disposes the form, so unsaved edits are
            ' lost.
            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            blnDataChange = False
            Me.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' When the item-code combo finishes editing, the value is applied. If it was accepted (result
    ''' 9), the whole grid is rebuilt so the row's new item data shows.
    ''' </summary>
    Private Sub GcMultiRow1_CellEndEdit(ByVal sender As Object, ByVal e As CellEndEditEventArgs)
        Try
            ' Set for every ending edit, not only item-code edits.
            editMeisai = True

            If e.CellName = ITEM_CODE_CMB_CELL Then
                Dim cnt As Integer = CellDataChanged(e.RowIndex, e.CellName)

                ' A result of 9 comes only from the item-code branch of CellDataChanged.
                If cnt = 9 Then
                    Me.DataSet1.Dispose()
                    Me.DataSet1 = Nothing

                    Me.GcMultiRow1.DataSource = Nothing
                    Me.DataSet1 = ds.Clone

                    Me.GcMultiRow1.DataSource = DataSet1.Tables(0)

                    Dim wKey As String

                    Dim lstErrHdDel As New ArrayList

                    ' Only the edited row's validation errors are dropped. Keys are assumed to
                    ' start with "row:". For example, row 12 matches the 3-character prefix "12:".
                    For Each wKey In GcMultiRow1.ValidateErrorCells.Keys

                        If wKey.Substring(0, CStr(e.RowIndex).Length + 1) = e.RowIndex & ":" Then

                            lstErrHdDel.Add(wKey)
                        End If
                    Next

                    ' Keys are first collected in a separate list, so the error collection is not
                    ' changed while its keys are being enumerated.
                    For Each wKey In lstErrHdDel

                        GcMultiRow1.ValidateErrorCells.Remove(wKey)

                    Next

                    scr.setMultiRow(Me.GcMultiRow1, MyDefaultTemplate, Me.DataSet1.Tables(0), GRID_NAME, viewID.ToString)

                    ' Fills the new empty binding from DetailDrAry for the current view.
                    scr.setGirdDataBind(GRID_NAME, Me.DataSet1.Tables(0), DetailDrAry, viewID.ToString)

                    setMRDataGridStyle()

                End If

            End If

        Catch ex As Exception

            MsgBox("データの更新に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            blnDataChange = False
            Me.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Copies the current cell's edited value into the working row after validating it. Returns 9
    ''' when an item code was applied. It returns 0 otherwise, including early exits, which also
    ''' skip the change flags below.
    ''' </summary>
    Private Function CellDataChanged(ByVal RowIndex As Integer, ByVal CellName As String) As Integer
        Try
            Dim retVal As Integer = 0
            Dim ColNo As Integer = 0
            Dim ColName As String = String.Empty
            Dim ColType As Integer = 0

            ' RowIndex indexes DetailDrAry and the bound table alike, so both must list the rows
            ' in the same order.
            Dim DrEdit As DataRow = Me.DetailDrAry(RowIndex)
            Dim DrEditDB As DataRow = Me.DataSet1.Tables(0).Rows(RowIndex)

            If TypeOf (GcMultiRow1.CurrentCell) Is GrapeCity.Win.MultiRow.ComboBoxCell Then

                ' The column number comes from the cell name, so "Cbo_Cell5" gives 5. Info type 1
                ' maps it to the database column name.
                ColNo = GetIntegerItem(Replace(CellName, "Cbo_Cell", ""))
                ColName = scr.getDBColInfoFromColNo(GRID_NAME, ColNo, 1, viewID.ToString)

                Dim itm As Object = GcMultiRow1.CurrentCell.EditedFormattedValue

                If CellName = ITEM_CODE_CMB_CELL Then
                    If itm IsNot DBNull.Value AndAlso itm <> Nothing Then

                        Dim cbo As ComboBoxCell = CType(MyDefaultTemplate.Row.Cells.Item(ITEM_CODE_CMB_CELL), ComboBoxCell)
                        ' A code found in the template's item list fills the row through
                        ' setItem2DetailRow. Any other code is stored as typed.
                        If cbo.Items.Contains(itm) Then
                            setItem2DetailRow(DrEdit, DrEditDB, CStr(itm), RowIndex)

                            retVal = 9
                        Else
                            DrEdit.Item(ColName) = itm
                            DrEdit.AcceptChanges()

                            Dim dcl As DataColumn
                            For Each dcl In DrEdit.Table.Columns

                                ' The type match by name covers System.Int32 and System.Double.
                                ' Nulls in those columns are set to 0, while other numeric types
                                ' keep their nulls.
                                If dcl.DataType.FullName.ToUpper.IndexOf("INT32") >= 0 OrElse dcl.DataType.FullName.ToUpper.IndexOf("DOUBLE") >= 0 Then
                                    If IsDBNull(DrEdit.Item(dcl.ColumnName)) Then
                                        DrEdit.Item(dcl.ColumnName) = 0

                                    End If

                                End If
                            Next

                            If Info.CHAIN_MODE = 22001 Then
                                If IsDBNull(DrEdit.Item("OD_EXTRA_TEXT1")) Then
                                    DrEdit.Item("OD_EXTRA_TEXT1") = 0

                                End If
                            End If

                            retVal = 9

                        End If
                    End If

                ElseIf itm IsNot DBNull.Value AndAlso Not itm = Nothing Then
                    ' Only the part before the first ":" is stored, so "03:Box" saves "03".
                    Dim delim As String = ":"

                    Dim buff() As String = Split(CType(itm, String), delim)

                    DrEdit.Item(ColName) = buff(0)
                    DrEdit.AcceptChanges()

                Else
                    ' An empty choice stores DBNull.
                    DrEdit.Item(ColName) = DBNull.Value
                    DrEdit.AcceptChanges()

                End If

            ElseIf TypeOf (GcMultiRow1.CurrentCell) Is GrapeCity.Win.MultiRow.TextBoxCell Then
                ' Info type 2 gives a column type code. Codes 1 and 2 are validated as numbers
                ' below.
                ColNo = GetIntegerItem(Replace(CellName, "Txt_Cell", ""))
                ColName = scr.getDBColInfoFromColNo(GRID_NAME, ColNo, 1, viewID.ToString)
                ColType = GetIntegerItem(scr.getDBColInfoFromColNo(GRID_NAME, ColNo, 2, viewID.ToString))

                Dim TextVal As String = ""

                If Not IsDBNull(GcMultiRow1.CurrentCell.EditedFormattedValue) Then
                    TextVal = CType(Me.GcMultiRow1.CurrentCell.EditedFormattedValue, String)
                End If

                ' In chain mode 22001 with scrMode 1, the kana text is also copied into the item
                ' name.
                If Info.CHAIN_MODE = 22001 Then
                    If ColName = "OD_ITEM_KANA" AndAlso scrMode = 1 Then
                        DrEdit.Item("OD_ITEM_NAME") = TextVal
                    End If
                End If

                If ColType = 1 OrElse ColType = 2 Then

                    ' An empty numeric entry becomes 0 in the bound row right away, and validation
                    ' continues with "0".
                    If String.IsNullOrEmpty(TextVal) Then
                        Dim colNM As String = GcMultiRow1.CurrentCell.DataField
                        Me.DataSet1.Tables(0).Rows(RowIndex).Item(colNM) = 0
                        Me.DataSet1.Tables(0).AcceptChanges()

                        setMRDataGridStyle()

                        TextVal = "0"

                    End If

                    ' A lone "." is rejected. A trailing dot, such as "12.", leaves without
                    ' storing anything, so the entry can still be completed. A minus sign anywhere
                    ' is rejected.
                    If Len(TextVal) > 0 Then
                        If Len(TextVal) = 1 AndAlso Mid(TextVal, 1, 1) = "." Then
                            MsgBox("入力された値は不正です", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Exit Function
                        ElseIf Mid(TextVal, Len(TextVal), 1) = "." Then
                            Exit Function
                        ElseIf InStr(TextVal, "-", CompareMethod.Text) > 0 Then
                            MsgBox("マイナスは入力できません", MsgBoxStyle.Exclamation, Me.Text)
                            GcMultiRow1.CancelEdit()
                            Exit Function
                        End If
                    End If

                    If Not IsNumeric(TextVal) Then
                        MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                        GcMultiRow1.CancelEdit()
                        Exit Function
                    End If

                    ' AutoCalcQuant stores the numeric value. If it returns False, the line is not
                    ' recorded and the flags stay unchanged.
                    If AutoCalcQuant(DrEdit, DrEditDB, ColName, TextVal) Then
                    Else
                        Exit Function
                    End If

                Else
                    DrEdit.Item(ColName) = TextVal
                    DrEdit.AcceptChanges()

                End If

            End If

            '行ナンバー
            If EditIndexAry.Contains(DrEdit.Item(colLineNo)) = False Then
                ' Each line number is recorded only once, however often that line is edited.
                EditIndexAry.Add(DrEdit.Item(colLineNo))
            End If

            ' These flags and the visible ToolBar5 mark the detail as changed.
            blnDataChange = True

            FlagDetailChange = True

            ToolBar5.Visible = True
            Return retVal

        Catch ex As Exception
            ' The form is disposed and the function returns 0.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False

            Me.Dispose()
        End Try


    End Function

    ''' <summary>
    ''' Runs on every CellEndEdit through the Handles clause, even while setHandleOff is in effect.
    ''' </summary>
    Private Sub EditCancel(ByVal sender As Object, ByVal e As CellEndEditEventArgs) Handles GcMultiRow1.CellEndEdit
        Try

            ' After a cancel, the cell's restored value is copied back into the rows, so the rows
            ' match what the grid shows.
            If e.EditCanceled = True Then
                CellDataChanged(e.RowIndex, e.CellName)
                Me.GcMultiRow1.Refresh()
            End If

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False

            Me.Dispose()
        End Try
    End Sub

End Class
