' Resets the order-correction screen, adds detail rows to its multi-row grid and restyles that
' grid. To add a row, the grid's data set is copied through scr. A row is appended with a padded
' line number and an index one above the largest existing index, then the copy is written back and
' DetailDrAry is rebound. setMRDataGridStyle then sets row borders by data status, colours the
' in-grid buttons through setButtonColor and may lock input through AllControlNotInput.
' IsCheckInputError validates one group box and returns True after showing a message so the caller
' stops. NoDataShow clears the whole screen, while NoDataShowFromList reloads only the list part
' unless scrMode is 1.
Option Strict Off
Option Explicit On

Imports IT2DBEngine.DBAccess
Imports IT2InOutCtl
Imports IT2CommonLib
Imports IT2CommonLib.Common
Imports IT2CommonLib.JCommon
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports GrapeCity.Win.MultiRow

Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    '詳細行を１行追加
    '最大行数を超えない場合、明細行追加用のレコードを明細のデータセットに加え、
    'Focusを設定する
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRowAdd.Click

        ' Any failure shows the message and stack trace, clears blnDataChange and disposes the
        ' form, so an add error closes the screen rather than leaving a half-bound grid.
        Try
            'InfoでMAXの表示行数が取得された場合はそちらを優先、できなかった場合Default
            Dim intMaxRowCount As Integer = Info.DEFAULT_DETAIL_MAX_COUNT
            ' A DETAIL_MAX_COUNT of zero means no configured limit, so the default limit stays in
            ' force.
            If Info.DETAIL_MAX_COUNT <> 0 Then
                intMaxRowCount = Info.DETAIL_MAX_COUNT
            End If

            ' The add is refused when the row count equals the limit; for example, with a limit of
            ' 99 and 99 rows the message is shown and nothing changes.
            If DataSet1.Tables(0).Rows.Count = intMaxRowCount Then
                MsgBox("既に最大明細行数(" & CStr(intMaxRowCount) & "行)が作成されています", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            '入力エラーのチェック
            If IsCheckInputError(grpDetails) Then
                ' Only the detail group is validated, so no row is appended while a grid cell has
                ' a validation error or a required detail item is empty.
                Exit Sub
            End If

            Dim wkDS As New DataSet
            ' The new row is built on a working copy taken through scr rather than on DataSet1,
            ' and it reaches the grid only when the copy is written back.
            scr.getGridDBDataSet(wkDS, GRID_NAME, False)
            Dim wkDr As DataRow = wkDS.Tables(0).NewRow

            '明細行番号
            Dim intLen As Integer = GetIntegerItem(scr.getExtraValue("LINE_NO_LENGTH"))
            ' The line number is the copy's row count plus one, zero-padded to LINE_NO_LENGTH; for
            ' example, 3 existing rows with a length of 3 give "004".
            wkDr(colLineNo) = CStr(wkDS.Tables(0).Rows.Count + 1).PadLeft(intLen, "0"c)

            ' The name of the index column comes from screen settings; the index itself is
            ' getRowIndexMax padded to five digits, so 5 becomes "00005".
            Dim strDetailIndex As String = scr.getExtraValue("D_INDEX_CHILD")

            'インデックス番号
            wkDr(strDetailIndex) = getRowIndexMax().ToString().PadLeft(5, "0"c)

            '行の追加
            wkDS.Tables(0).Rows.Add(wkDr)

            ' The copy is written back before DetailDrAry is read again, so the rebinding that
            ' follows includes the new row.
            scr.setGridDBDataSet(wkDS, GRID_NAME)

            '明細内容を取得
            scr.getGridDBDataRowAry(DetailDrAry, GRID_NAME, False)
            '画面表示
            scr.setGirdDataBind(GRID_NAME, DataSet1.Tables(0), DetailDrAry, viewID.ToString)

            '明細行のスタイル設定
            setMRDataGridStyle()
            'カーソルの移動
            GcMultiRow1.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(GcMultiRow1.RowCount - 1, 0)
            ' The cursor goes to the first cell of the last grid row, which is the new row because
            ' it was appended at the end of the table.
            GcMultiRow1.Focus()
        Catch ex As Exception
            MsgBox("明細行追加に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            blnDataChange = False
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Scans DetailDrAry for the largest value in the D_INDEX_CHILD column and returns it plus one.
    ''' For example, indexes 00001, 00004 and 00002 give 5. With no rows, or with no value above
    ''' zero, the result is 1.
    ''' </summary>
    Private Function getRowIndexMax() As Integer
        Try
            '詳細のレコードの場合のみ採番処理をする
            Dim MaxCnt As Integer = 0
            Dim indno As Integer = 0

            For Each wDr As DataRow In DetailDrAry
                indno = GetIntegerItem(wDr(scr.getExtraValue("D_INDEX_CHILD")))
                If indno > MaxCnt Then
                    MaxCnt = indno
                End If
            Next

            Return MaxCnt + 1

        Catch ex As Exception
            ' Only the inner message is carried into the new exception, and btnAdd_Click shows
            ' this text to the user.
            Throw New Exception("最大行数取得処理にて例外エラー発生(getRowIndexMax)" & vbCrLf & ex.Message)
        End Try
    End Function

    '入力エラーのチェック
    'Input:     グループボックス名
    Private Function IsCheckInputError(ByVal grp As GroupBox) As Boolean

        ' Each group name selects its own checks, and a group other than the three handled falls
        ' through to False.
        Try
            Dim strMsg As New ArrayList

            Dim strCaption As String = String.Empty
            Select Case grp.Name
                Case grpKeyItem.Name
                    ' Every missing required key item is collected, and the list is reversed
                    ' before being joined with line breaks into a single message box.
                    strMsg = scr.checkInputMustBe(grp.Controls)
                    strMsg.Reverse()
                    If strMsg.Count <> 0 Then
                        For Each itm As String In strMsg
                            strCaption &= itm & vbCrLf
                        Next
                        MsgBox(strCaption, MsgBoxStyle.Exclamation, Me.Text)

                        Return True
                    End If
                Case grpList.Name
                    ' For the list group only the first required-item message is shown, and the
                    ' tax-rate check below runs only when no required item is missing.
                    strMsg = scr.checkInputMustBe(grp.Controls)
                    If strMsg.Count <> 0 Then
                        MsgBox(strMsg(0), MsgBoxStyle.Exclamation, Me.Text)

                        Return True
                    End If
                    Dim decTxt As Decimal = 0

                    ' The tax rate in txtListCol30 is checked only in the two arrival modes and
                    ' only when scrMode is 1; other modes accept the list group as it is.
                    Select Case Info.CHAIN_MODE
                        Case INP_CHAIN_MODE.ARRIVAL_ENTRY
                            If scrMode = 1 Then
                                If Decimal.TryParse(txtListCol30.Text.ToString, decTxt) = True Then
                                    ' The range is inclusive, so 0 and 99.9 pass while -1 and 100
                                    ' are rejected.
                                    If decTxt < 0 OrElse decTxt > 99.9 Then
                                        MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                        Return True
                                    Else
                                        ' Decimal places are counted on the parsed Decimal's
                                        ' string, which keeps trailing zeros, so "8.5" passes but
                                        ' both "8.25" and "8.50" are rejected.
                                        If decTxt.ToString.IndexOf(".") > 0 Then
                                            If Len(Split(decTxt.ToString, ".")(1)) >= 2 Then
                                                MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                                Return True
                                            End If
                                        End If
                                    End If
                                Else
                                    MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            End If
                        ' The same range and one-decimal rules apply in arrival-check mode.
                        Case INP_CHAIN_MODE.ARRIVAL_CHECK
                            If scrMode = 1 Then
                                If Decimal.TryParse(txtListCol30.Text.ToString, decTxt) = True Then
                                    If decTxt < 0 OrElse decTxt > 99.9 Then
                                        MsgBox("「税率」は0～99.9の間で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                        Return True
                                    Else
                                        If decTxt.ToString.IndexOf(".") > 0 Then
                                            If Len(Split(decTxt.ToString, ".")(1)) >= 2 Then
                                                MsgBox("「税率」の小数桁は1桁で設定してください。", MsgBoxStyle.Exclamation, Me.Text)
                                                Return True
                                            End If
                                        End If
                                    End If
                                Else
                                    MsgBox("「税率」に数値以外の文字列が含まれています。", MsgBoxStyle.Exclamation, Me.Text)
                                    Return True
                                End If
                            End If
                    End Select

                Case grpDetails.Name
                    ' Cell validation errors already flagged by the grid are reported before
                    ' required items are checked, and only the first required-item message is
                    ' shown.
                    If GcMultiRow1.ValidateError = True Then
                        MsgBox("入力エラーが存在します" & vbCrLf & "エラー箇所を修正してください", MsgBoxStyle.Exclamation, Me.Text)
                        Return True
                    Else
                        strMsg = scr.checkInputMultiRowMustBe(GcMultiRow1, GRID_NAME)

                        If strMsg.Count > 0 Then
                            MsgBox(strMsg(0), MsgBoxStyle.Exclamation, Me.Text)
                            Return True
                        End If
                    End If
            End Select

            Return False

        Catch ex As Exception
            Throw New Exception("入力チェックエラー処理にて例外エラー発生(IsCheckInputError)" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' マルチヘッダーのデータグリッドにデータグリッドにデータソースを設定後、表示形式を設定する
    ''' </summary>
    Private Sub setMRDataGridStyle()

        ' Every loop here addresses grid rows by position while counting Table1 rows, so the grid
        ' must hold at least as many rows as Table1, in the same order.
        Try
            Dim intCnt As Integer = 0
            Dim dr As DataRow
            Dim objStyle As GrapeCity.Win.MultiRow.Border
            '----------------------------------------------------------
            'スタイルオブジェクト作成（通常時スタイル）
            objStyle = New GrapeCity.Win.MultiRow.Border
            ' The default style sets only the top and bottom lines, in blue, with a line style
            ' given by a cast number.
            objStyle.Top = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Blue)
            objStyle.Bottom = New GrapeCity.Win.MultiRow.Line(CType(6, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Blue)
            '----------------------------------------------------------

            '全てのレコードに通常時スタイルを設定
            intCnt = 0
            ' The loop variable is unused; it only advances intCnt so that each grid row gets the
            ' default border before any status colour overwrites it.
            For Each dr In DataSet1.Tables("Table1").Rows
                GcMultiRow1.Rows(intCnt).Border = objStyle
                intCnt = intCnt + 1
            Next

            ' For changed data (status 1), user ship types 0 and 1 get a red border on every row.
            ' Other ship types disable both groups and exit here, skipping setButtonColor and the
            ' re-enable at the end, so the groups stay disabled.
            If blnDataStatus = 1 Then
                '変更

                '通常の状態でデータが異なる場合は赤色
                If Info.USER_SHIPTYPE = 0 OrElse Info.USER_SHIPTYPE = 1 Then

                    intCnt = 0
                    For Each dr In DataSet1.Tables("Table1").Rows
                        GcMultiRow1.Rows(intCnt).Border = New GrapeCity.Win.MultiRow.Border(CType(12, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Red)
                        intCnt = intCnt + 1
                    Next

                Else
                    'データグリッドを操作不可のモードによって表示
                    grpList.Enabled = False
                    grpDetails.Enabled = False
                    Exit Sub
                End If

            ElseIf blnDataStatus = 2 Then
                '削除

                '通常の状態でデータが削除の場合は警告色
                Select Case Info.CHAIN_MODE
                    ' For deleted data (status 2), ship and arrival-entry modes get a gold border
                    ' on every row. Other modes lock input through AllControlNotInput and still
                    ' continue to the button colours.
                    Case INP_CHAIN_MODE.SHIP, INP_CHAIN_MODE.ARRIVAL_ENTRY
                        intCnt = 0
                        For Each dr In DataSet1.Tables("Table1").Rows
                            GcMultiRow1.Rows(intCnt).Border = New GrapeCity.Win.MultiRow.Border(CType(12, GrapeCity.Win.MultiRow.LineStyle), System.Drawing.Color.Gold)
                            intCnt = intCnt + 1
                        Next
                    Case Else
                        AllControlNotInput()

                End Select

            End If
            ' Button colours are applied after the borders and before the read-only locks below;
            ' those locks change cell enabling, not colours.
            setButtonColor()

            '操作モードによって使用不可設定
            If procMode = 2 Then
                '表示　使用不可
                AllControlNotInput()
            End If

            'リストデータ入荷変更は検品入力データを直接読み込んだものではないため、出荷以外ならいじれないものに
            If blnFileInputData = True AndAlso flagFileInputDataType = 1 AndAlso Info.CHAIN_MODE <> INP_CHAIN_MODE.SHIP Then
                ' Data loaded from a file of type 1 is locked in every chain mode except ship.
                AllControlNotInput()
            End If

            'データグリッドを操作可能に
            grpList.Enabled = True
            ' Both groups are re-enabled on every path that reaches this point. Controls locked by
            ' AllControlNotInput stay read-only, because it locks each control rather than the
            ' group.
            grpDetails.Enabled = True
        Catch ex As Exception
            Throw New Exception("データグリッド表示処理にて例外エラー発生(setMRDataGridStyle)" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 明細内ボタンの色を設定する（全色設定）
    ''' </summary>
    Private Sub setButtonColor()
        Try
            ' KeyInpTp picks which fixed button cells receive the base colour; a value matching
            ' none of the three layouts colours no fixed cells.
            Dim KeyInpTp As String = scr.getExtraValueNonErr(ex_DATA_GRID_MODE)

            Dim KeyBtPk As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COL_NO")
            Dim KeyBtSt As String = scr.getExtraValueNonErr("BUTTON_STORE_COL_NO")
            Dim KeyBtDe As String = scr.getExtraValueNonErr("BUTTON_DELETE_COL_NO")

            Dim BaseBt As String = scr.getExtraValueNonErr("BASE_BUTTON_COLOR")
            Dim PkBt As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COLOR_BASE")
            Dim PkChangeBt As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_COLOR_CHANGE")
            Dim PkChangeBt_FC As String = scr.getExtraValueNonErr("BUTTON_PACKAGE_FORE_COLOR_CHANGE")
            Dim StBt As String = scr.getExtraValueNonErr("BUTTON_STORE_COLOR_BASE")
            Dim DeBt As String = scr.getExtraValueNonErr("BUTTON_DELETE_COLOR_BASE")

            Dim BaseColor = Color.Gainsboro
            Dim PkColor As Color = Color.Gainsboro
            Dim PkChangeColor As Color = Color.Gainsboro
            Dim PkForeChangeColor As Color = Color.Black
            Dim StColor = Color.Gainsboro
            Dim DeColor = Color.Gainsboro

            Dim strBtnName = String.Empty
            Dim drAry() As DataRow = Nothing
            Dim dr As DataRow = Nothing

            If BaseBt.Equals(String.Empty) = False Then
                ' With Option Strict Off, the Object returned by ConvertFromString is converted to
                ' Color implicitly. A setting such as "LightBlue" or a hex value becomes the
                ' colour, while an empty setting keeps Gainsboro.
                BaseColor = New ColorConverter().ConvertFromString(BaseBt)
            End If
            'セットコード違いにより色を判定
            If flagPackStyleUse = True Then
                ' An empty package colour falls back to the base colour, and an empty change
                ' colour falls back to the package colour. The change fore colour stays black
                ' unless it is set.
                If PkBt.Equals(String.Empty) = False Then
                    PkColor = New ColorConverter().ConvertFromString(PkBt)
                Else
                    PkColor = BaseColor
                End If
                If PkChangeBt.Equals(String.Empty) = False Then
                    PkChangeColor = New ColorConverter().ConvertFromString(PkChangeBt)
                Else
                    PkChangeColor = PkColor
                End If
                If PkChangeBt_FC.Equals(String.Empty) = False Then
                    PkForeChangeColor = New ColorConverter().ConvertFromString(PkChangeBt_FC)
                End If
            End If

            '---------------------------------------------------------------------------------------------------
            '3色混在する場合
            '---------------------------------------------------------------------------------------------------
            '仕入れ先変更可
            If flagPickDataUse = True Then
                ' An empty store colour falls back to the base colour; the store colour is
                ' resolved only when flagPickDataUse is set, matching the gate in the row loop.
                If StBt.Equals(String.Empty) = False Then
                    StColor = New ColorConverter().ConvertFromString(StBt)
                Else
                    StColor = BaseColor
                End If
            End If
            'オーダーステータスが仮発注の場合
            If scrMode = 1 Then
                ' An empty delete colour falls back to the base colour; it is resolved only in
                ' scrMode 1, matching the delete-button gate below.
                If DeBt.Equals(String.Empty) = False Then
                    DeColor = New ColorConverter().ConvertFromString(DeBt)
                Else
                    DeColor = BaseColor
                End If
            End If
            '---------------------------------------------------------------------------------------------------
            '全体ループ
            '---------------------------------------------------------------------------------------------------
            For i As Integer = 0 To DataSet1.Tables("Table1").Rows.Count - 1
                Select Case KeyInpTp
                    Case ex_NOMAL_TYPE
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell22").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                    Case ex_BUTTON_TYPE_1
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell20").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell21").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                    Case ex_BUTTON_TYPE_2
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell18").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell19").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                        Try
                            GcMultiRow1.Rows(i).Cells("Btn_Cell20").Style.BackColor = BaseColor
                        Catch ex As Exception
                        End Try
                End Select

                '------------------------------------
                '発注先変更ボタンの設定
                '------------------------------------
                If flagPickDataUse = True AndAlso KeyBtSt <> String.Empty Then
                    ' Configurable buttons are found by name, "Btn_Cell" plus the column setting;
                    ' for example, "20" gives Btn_Cell20. When that name is also a fixed button,
                    ' this colour overwrites the base colour set above.
                    strBtnName = "Btn_Cell" & KeyBtSt
                    Try
                        GcMultiRow1.Rows(i).Cells(strBtnName).Style.BackColor = StColor
                    Catch ex As Exception
                    End Try
                End If

                '------------------------------------
                '削除ボタンの設定
                '------------------------------------
                If scrMode = 1 AndAlso KeyBtDe <> String.Empty Then
                    strBtnName = "Btn_Cell" & KeyBtDe
                    Try
                        GcMultiRow1.Rows(i).Cells(strBtnName).Style.BackColor = DeColor
                    Catch ex As Exception
                    End Try
                End If

                '------------------------------------
                'SetCodeボタンの設定
                '------------------------------------
                If flagPackStyleUse = True Then
                    Dim blnPackS As Boolean = False
                    If KeyBtPk <> String.Empty Then
                        strBtnName = "Btn_Cell" & KeyBtPk

                        ' DetailDrAry(i) is matched to grid row i, so the array must stay in grid
                        ' order. Rows with a matching package style get the change colours.
                        If dsExistData(dsPackStyle) Then

                            dr = DetailDrAry(i)
                            If getTargetPackageStyleInfo(dr, drAry) = True Then

                                Try
                                    GcMultiRow1.Rows(i).Cells(strBtnName).Style.BackColor = PkChangeColor
                                    GcMultiRow1.Rows(i).Cells(strBtnName).Style.ForeColor = PkForeChangeColor
                                    blnPackS = True
                                Catch ex As Exception
                                End Try

                            End If

                        End If

                        ' Rows without a match get the package colour with black text, which also
                        ' clears a change colour left from an earlier pass.
                        If blnPackS = False Then
                            Try
                                GcMultiRow1.Rows(i).Cells(strBtnName).Style.BackColor = PkColor
                                GcMultiRow1.Rows(i).Cells(strBtnName).Style.ForeColor = Color.Black
                            Catch ex As Exception
                            End Try

                        End If

                    End If
                End If

            Next

        Catch ex As Exception
            Throw New Exception("明細内ボタン色設定にて例外エラー発生(setButtonColor)" & vbCrLf & ex.Message)
        End Try

    End Sub

    '操作モードごとに動作を設定
    '全てのコントロールを読取専用に
    Private Sub AllControlNotInput()
        Try
            Dim ctlChild As Control
            Dim ctlEXF As IT2EXCtextBox
            ' Visible list text boxes become read-only with a white background.
            For Each ctlChild In grpList.Controls
                If TypeOf ctlChild Is IT2EXCtextBox Then
                    ctlEXF = CType(ctlChild, IT2EXCtextBox)
                    If ctlChild.Visible = True Then
                        ctlEXF.ReadOnly = True
                        ctlEXF.BackColor = Color.White
                    End If
                ElseIf TypeOf ctlChild Is IT2EXCcmbBox Then
                    If ctlChild.Visible = True Then
                        ctlChild.Visible = False
                        ' Each visible combo box is hidden and replaced by the control whose name
                        ' swaps "cbo" for "txt", for example cboX to txtX, carrying the combo
                        ' text. That text box must exist in grpList.
                        grpList.Controls(ctlChild.Name.Replace("cbo", "txt")).Visible = True
                        grpList.Controls(ctlChild.Name.Replace("cbo", "txt")).Text = ctlChild.Text
                    End If
                End If
            Next

            For Each Row As GrapeCity.Win.MultiRow.Row In GcMultiRow1.Rows

                For Each cell As GrapeCity.Win.MultiRow.Cell In Row.Cells
                    If TypeOf cell Is GrapeCity.Win.MultiRow.ButtonCell Then

                        ' Button cells are told apart by their caption, compared with configured
                        ' captions: store and package buttons stay clickable and delete is
                        ' disabled. Buttons with any other caption are left as they are.
                        Dim str As String = cell.Value.ToString
                        '登録ボタン
                        If str = scr.getExtraValue("BUTTON_STORE") Then
                            cell.Enabled = True
                            'SetCodeボタン
                        ElseIf str = scr.getExtraValue("BUTTON_PACKAGE") Then
                            cell.Enabled = True
                            '削除ボタン
                        ElseIf str = scr.getExtraValue("BUTTON_DELETE") Then
                            cell.Enabled = False
                        End If
                    Else
                        ' Every non-button cell becomes read-only with a white background,
                        ' whatever its previous colour.
                        cell.ReadOnly = True
                        cell.Style.BackColor = Color.White
                    End If
                Next

            Next

        Catch ex As Exception
            Throw New Exception("全コントロール読取専用処理エラー(AllControlNotInput)" & vbCrLf & ex.Message)
        End Try
    End Sub

    '画面を元に戻す
    '全てのコントロールを空に
    Private Sub NoDataShow()
        Dim ctlEXC As IT2EXCcmbBox

        ' setHandleOff runs before any control is cleared, and the key group is enabled only at
        ' the end.
        Try
            '処理を停止
            setHandleOff()

            ' Key items are reset only when DisplayMode is 0; otherwise the current key entries
            ' are kept.
            If DisplayMode = 0 Then
                scr.initInputMustBe(grpKeyItem.Controls)
            End If
            scr.initInputMustBe(grpList.Controls)
            grpList.Enabled = False
            ' Checking mode sets list object properties per key using DATA_MODE, while every other
            ' mode applies setGroupBoxAllObjectProperty with False to the whole list group.
            Select Case Info.CHAIN_MODE
                Case INP_CHAIN_MODE.CHECKING
                    setGroupBoxObjectPropertyForObjKey(grpList, DATA_MODE)
                Case Else
                    scr.setGroupBoxAllObjectProperty(grpList, False)
            End Select

            'データセットを新規に
            DataSet1.Dispose()
            ' The old data set is detached from the grid before rebinding. Clone copies only the
            ' structure of ds, so the grid is bound to an empty table with the same columns.
            DataSet1 = Nothing
            GcMultiRow1.DataSource = Nothing
            DataSet1 = ds.Clone

            'データグリッドを空に
            GcMultiRow1.DataSource = DataSet1.Tables(0)

            ListDr = Nothing
            ' DetailDrAry is left as Nothing, and the add button is disabled below, so no add can
            ' run until a new load refills the array and re-enables the button.
            DetailDrAry = Nothing
            GcMultiRow1.ValidateErrorCells.Clear()

            ' All change flags and the edited-index list are cleared, so no pending edits survive
            ' the reset.
            blnDataChange = False
            FlagListChange = False
            FlagDetailChange = False
            EditIndexAry.Clear()
            Me.txtTotal1.Text = "0"
            Me.txtTotal2.Text = "0"
            Me.txtTotal3.Text = "0"
            'ボタンの使用不可
            Me.btnRowAdd.Enabled = False
            ' Row add, switch and the detail group stay disabled until data is loaded again.
            Me.btnSwitch.Enabled = False
            Me.grpDetails.Enabled = False

            'ツールバー設定
            setToolButton()

            'コンボボックスの作成
            If scrMode = 1 Then
                ' Key combo boxes are rebuilt only in scrMode 1, and the back and next buttons are
                ' set only in scrMode 0.
                makeKeyCombo()
            End If

            '前後ボタンの設定
            If scrMode = 0 Then
                setBackNextButton()
            End If

            '関連するコントロールを初期化
            lblMessage1.Visible = False
            ' The message labels are hidden and emptied, so no text from the previous record
            ' remains.
            lblMessage1.Text = String.Empty
            lblMessage2.Visible = False
            lblMessage2.Text = String.Empty
            lblMessage3.Visible = False
            lblMessage3.Text = String.Empty
            lblMessageCenter.Visible = False
            lblMessageCenter.Text = String.Empty

            '最後に実行
            grpKeyItem.Enabled = True

            '自分以外の全コントロースッステータスを空に
            For Each ctl As Control In grpKeyItem.Controls
                ' Every control whose name contains "cbo" is cast to IT2EXCcmbBox. Only visible,
                ' enabled combos are cleared, so disabled key combos keep their text.
                If ctl.Name.ToString.IndexOf("cbo") >= 0 Then
                    ctlEXC = CType(ctl, IT2EXCcmbBox)
                    If ctlEXC.Visible = True AndAlso ctlEXC.Enabled = True Then
                        ctlEXC.Text = String.Empty
                    End If
                End If
            Next


        Catch ex As Exception
            Throw New Exception("画面初期化処理にて例外エラー発生(NoDataShow)" & vbCrLf & ex.Message)
        End Try

    End Sub

    '画面を空にする
    Private Sub NoDataShowFromList()

        Try
            ' In scrMode 1 a full NoDataShow is needed because buttons are switched, so the
            ' list-only reset below is skipped.
            If scrMode = 1 Then
                'ボタン切り替えがあるため全部初期化
                NoDataShow()
                Exit Sub
            End If

            'DB取り込み状態の場合処理の間は取り込み処理を中止させておく
            '更新２のを常に中止に
            setHandleOff()

            ' Outside scrMode 1, only the list group's required items are reset and the list is
            ' reloaded and shown again, so key selections are kept.
            scr.initInputMustBe(grpList.Controls)
            getListData()
            showDataFromList(True)
        Catch ex As Exception
            Throw New Exception("画面初期化処理にて例外エラー発生(NoDataShowFromList)" & vbCrLf & ex.Message)
        End Try

    End Sub
End Class
