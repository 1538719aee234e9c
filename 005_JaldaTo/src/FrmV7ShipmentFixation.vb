' Lists order/shipment rows as either unfixed (ship-fix date null) or fixed (date set), and lets
' the user tick rows and stamp or clear that date in one database transaction. A search through
' the two radio buttons sets proc_mode, loads the grid and saves the base filter in ListWHash; the
' extra-condition combos then narrow that result. SetFixation pairs each ticked grid row with the
' same position in ListDataDataRowAry and updates it by its INDEX value. It then calls NoDataShow,
' so the screen returns to its pre-search state. Toolbar buttons and F6/F7/F9/F10/F11 all call the
' same few methods, gated by the enabled state that setButtonEnabled derives from proc_mode.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports IT2ScreenCtl.clsScreenCtl.SortMode
Imports IT2ScreenCtl.clsScreenCtl.DispMode
Imports IT2CommonLib.clsLibrary
Imports IT2Logger
Imports IT2CommonLib
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib.clsIniFile
Imports IT2DBEngine

Public Class FrmV7ShipmentFixation
    Inherits IT2ScreenCtl.frmBaseListMR

    ''' <summary>
    ''' These three keys are not column names themselves; each is passed to scr.getExtraValue to get
    ''' the real column name used in filters, SET clauses and row lookups.
    ''' </summary>
    Private ex_SHIP_FIX As String = "SHIP_FIX"
    Private ex_INDEX As String = "INDEX"
    Private ex_UP_DATE As String = "UP_DATE"


    ''' <summary>
    ''' 0:未確定データリストモード 1:確定データリストモード
    ''' </summary>
    ''' <remarks></remarks>
    Private proc_mode As Integer = 0

    ''' <summary>
    ''' 画面コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' DISPLAY_ID and DISPLAY_NAME are set after InitializeComponent, so the base screen
        ' settings see this screen's identifiers only once the designer controls exist.
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        ' InitializeComponent() の呼び出しは、MyBase.New() の呼び出しの後に必要です。
        InitializeComponent()
        DISPLAY_ID = "DISP_FrmV7ShipmentFixation"
        DISPLAY_NAME = "FrmV7ShipmentFixation"
    End Sub

    ''' <summary>
    ''' フォームの表示
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        '商品IDのMakeInitDisplayで画面初期化
        MakeInitDisplay()
        ' Fix, release, select-all, clear-all and cancel stay disabled until a search loads rows;
        ' SearchButtonClick turns them on.
        setButtonEnabled(False)
        Try
            ' The message label is shown and given screen styling only for the V7Business chain;
            ' other chains leave it in its designer state.
            If Info.CHAIN_MODE = eChainMode.V7Business Then
                lblMsg.Visible = True
                scr.setSimpleObjectProperty(lblMsg)
            End If
        Catch ex As Exception
            MsgBox("画面表示処理にて例外エラー発生", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 検索ボタン押下
    ''' </summary>
    ''' <param name="reSearch">再表示フラグ</param>
    ''' <remarks></remarks>
    Overrides Sub SearchButtonClick(Optional ByVal reSearch As Boolean = False)

        Dim exWhereHash As IT2EXHashTable
        Try
            ' With neither radio button checked there is no filter on the ship-fix date, so the
            ' search does nothing.
            If rdbNoFix.Checked = False And rdbFixed.Checked = False Then
                Return
            End If

            exWhereHash = New IT2EXHashTable
            '初期検索時に確定日付がnullであること
            If rdbFixed.Checked Then
                ' Fixed mode filters for a ship-fix date that is NOT NULL and stores EDIT in
                ' proc_mode, which enables only the release button.
                exWhereHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value, "NOT")
                proc_mode = eDispMode.EDIT
            ElseIf rdbNoFix.Checked Then
                ' Unfixed mode filters for a NULL ship-fix date and stores NEW_ENTRY, which
                ' enables only the fix button.
                exWhereHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)
                proc_mode = eDispMode.NEW_ENTRY
            End If

            ' The common screen conditions are merged into the same hash before the grid query
            ' runs, so ListWHash keeps the full filter. SetFixation later reuses it as the base
            ' WHERE of its updates.
            scr.setDispCommonWhere(exWhereHash, "")
            scr.setGridDBData(MRDataGridName, exWhereHash)

            '抽出条件を記憶してく
            ListWHash = exWhereHash
            '初期表示時に追加条件による再表示を抑止するため
            setWhereAddComboHandle(False)

            'テキストボックスを初期化する
            cboWhere1.Text = String.Empty
            ' The combos are cleared while their change handler is off; otherwise each change
            ' would fire WhereAddComboChanged and query again.
            cboWhere2.Text = String.Empty
            cboWhere3.Text = String.Empty
            cboWhere4.Text = String.Empty
            cboWhere5.Text = String.Empty

            If Not AddWHash Is Nothing Then AddWHash.Clear()

            '追加条件用の内容を設定
            makeWhereAddCombo()
            'コンボボックスのソート
            CboSort()
            'データを表示
            setListShow(0)
            '追加条件による再表示を可能にする

            setWhereAddComboHandle(True)

            ' The date filter group is locked while results are shown, so the radio choice cannot
            ' change under the loaded rows. NoDataShow unlocks it.
            GrpWhereDate.Enabled = False
            setButtonEnabled(True)
            setListEnabled(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub


    ''' <summary>コンボボックスのソート</summary>
    ''' <remarks></remarks>
    Private Sub CboSort()

        ' Drop-down combos are sorted as text; any other mode is sorted by value, so numeric
        ' entries order as numbers (2 before 10) rather than as strings.
        If cboWhere1.TextMode = DropDown Then
            cboWhere1.MySorted(eSortMode.Text)
        Else
            cboWhere1.MySorted(eSortMode.Val)
        End If

        If cboWhere2.TextMode = DropDown Then
            cboWhere2.MySorted(eSortMode.Text)
        Else
            cboWhere2.MySorted(eSortMode.Val)
        End If

        If cboWhere3.TextMode = DropDown Then
            cboWhere3.MySorted(eSortMode.Text)
        Else
            cboWhere3.MySorted(eSortMode.Val)
        End If

        If cboWhere4.TextMode = DropDown Then
            cboWhere4.MySorted(eSortMode.Text)
        Else
            cboWhere4.MySorted(eSortMode.Val)
        End If

        If cboWhere5.TextMode = DropDown Then
            cboWhere5.MySorted(eSortMode.Text)
        Else
            cboWhere5.MySorted(eSortMode.Val)
        End If

    End Sub

    ''' <summary>追加抽出条件用のコンボボックスを作成する</summary>
    ''' <remarks></remarks>
    Overrides Sub makeWhereAddCombo()

        Try
            ' Reads the rows just loaded into the grid and fills every combo in the
            ' extra-condition group from them, so each combo offers only values present in the
            ' current result.
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the row list whenever an extra-condition combo changes; the new rows are shown from
    ''' the top.
    ''' </summary>
    Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            '追加された検索条件を得る
            AddWHash = scr.getComboSQLWhere(GrpWhereAdd.Name)

            ' getComboSQLWhere returns only the combo conditions, so the fixed/unfixed date
            ' condition is added again here. Without it the narrowed list would mix fixed and
            ' unfixed rows.
            If rdbFixed.Checked Then
                AddWHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value, "NOT")
            ElseIf rdbNoFix.Checked Then
                AddWHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)
            End If

            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, AddWHash, False, "")

            setListShow(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub toolBer_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer.ButtonClick
        Try
            ' Buttons are told apart by their position in the toolbar, so reordering them changes
            ' which action runs.
            Select Case ctlToolBer.Buttons.IndexOf(e.Button)
                Case 0
                    '確定は　TRUE
                    SetFixation(True)
                Case 1
                    '確定解除は　FALSE
                    SetFixation(False)
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Stamps (FixFlag True) or clears (False) the ship-fix date on every ticked row inside one
    ''' transaction. Any validation or SQL failure rolls back all rows. Exceptions are rethrown to
    ''' the caller, whose handler shows the message and disposes the form.
    ''' </summary>
    Private Sub SetFixation(ByVal FixFlag As Boolean)

        Dim CheckFlag As Boolean
        Dim oSetHash As IT2EXHashTable
        Dim clsSet As IT2DBEngine.clsSQLEdit
        Dim drHead As DataRow
        Dim sqlME As String = String.Empty
        Dim whereHash As IT2EXHashTable
        Dim keyHash As IT2EXHashTable
        ' The formatted string is converted back to a Date, which drops the fraction of a second.
        ' The same value is written to every updated row, both as the fix date and as the update
        ' date.
        Dim nowTime As Date = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")
        Dim Engine As clsBaseEngine = Nothing
        Dim inTrans As Boolean = False
        Try
            CheckFlag = False
            oSetHash = New IT2EXHashTable
            clsSet = New clsSQLEdit
            drHead = Nothing
            whereHash = New IT2EXHashTable
            keyHash = Nothing

            If IsNothing(ListDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '確定選択がない場合は処理を中止する
            For Each drItem As GrapeCity.Win.MultiRow.Row In GcMultiRow1.Rows
                ' EditedFormattedValue is read instead of Value, so a checkbox the user has just
                ' clicked but not yet committed still counts as ticked.
                If CBool(CType(drItem.Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue) = True Then
                    CheckFlag = True
                    Exit For
                End If
            Next
            If CheckFlag = False Then
                ' Which "nothing selected" message appears depends on proc_mode from the last
                ' search, not on which button was pressed.
                Select Case proc_mode
                    Case eDispMode.NEW_ENTRY
                        MsgBox("確定対象がありません", MsgBoxStyle.Information, Me.Text)
                    Case eDispMode.EDIT
                        MsgBox("確定解除対象がありません", MsgBoxStyle.Information, Me.Text)
                End Select
                Exit Sub
            End If

            '確定日付をセットする
            If IsNothing(Info.DBECTL) Then
                MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The engine is chosen by the database engine name configured for the list group, so
            ' the updates go to the same database the grid was loaded from.
            Engine = Info.DBECTL.getEngine(scr.getMainDBEngineName_G(grpList.Name))
            If IsNothing(Engine) Then
                MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '確定解除の場合、確定日付をクリアする
            If FixFlag Then
                ' Release writes DBNull into the ship-fix column, which returns the row to the
                ' unfixed list on the next search.
                oSetHash.Add(scr.getExtraValue(ex_SHIP_FIX), nowTime)
            Else
                oSetHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)

            End If
            oSetHash.Add(scr.getExtraValue(ex_UP_DATE), nowTime)


            ' Starts from the search filter but drops the ship-fix condition, so the WHERE matches
            ' rows whatever their current fix date is. INDEX is then set per row, which narrows
            ' each UPDATE to one record plus the search conditions.
            whereHash = ListWHash
            If whereHash.Contains(scr.getExtraValue(ex_SHIP_FIX)) Then
                whereHash.Remove(scr.getExtraValue(ex_SHIP_FIX))
            End If
            ' inTrans records whether the catch block must roll back. It is cleared only after
            ' commit.
            Engine.engineTransStart()
            inTrans = True

            Dim Line As Integer = 0
            For Each drItem As DataRow In ListDataDataRowAry
                ' Grid row Line is assumed to be the same record as the Line-th entry of
                ' ListDataDataRowAry. Both must have the same order and count, or the wrong record
                ' is updated.
                If CBool(CType(CType(GcMultiRow1.Rows(Line), GrapeCity.Win.MultiRow.Row).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue) = True Then
                    ' The INDEX entry is removed before it is added again because whereHash is
                    ' reused for every ticked row.
                    If whereHash.Contains(scr.getExtraValue(ex_INDEX)) Then
                        whereHash.Remove(scr.getExtraValue(ex_INDEX))
                    End If
                    whereHash.Add(scr.getExtraValue(ex_INDEX), drItem(scr.getExtraValue(ex_INDEX)))
                    If Info.CHAIN_MODE = eChainMode.V7Center Then
                        ' Only for the V7Center chain with shipment sending turned off, each
                        ' ticked row needs a center delivery slip number of exactly 10 characters.
                        ' A null, or a value such as "123456789" (9 characters), rolls back every
                        ' row already updated in this run and stops.
                        If Info.USER_SHIPSEND_USED = eShipSend.NO_USED Then
                            '出荷送信使用しない時
                            If drItem("OL_DELV_SHIP_NUMBER") Is DBNull.Value Then
                                MsgBox("[センター納品書番号]が入力されていないデータが含まれています。" & ControlChars.CrLf & _
                                       "対象データの[センター納品書番号]を取引番号別数量訂正画面で入力し出荷確定を行ってください。", MsgBoxStyle.Exclamation, "センター納品書番号チェック")
                                Engine.engineTransRollBack()
                                Exit Sub
                            ElseIf drItem("OL_DELV_SHIP_NUMBER").ToString.Length <> 10 Then
                                MsgBox("[センター納品書番号]が10桁以下のデータが含まれています。" & ControlChars.CrLf & _
                                       "[センター納品書番号]は10桁を指定してください。" & ControlChars.CrLf & _
                                      "対象データの[センター納品書番号]を取引番号別数量訂正画面で訂正し出荷確定を行ってください。", MsgBoxStyle.Exclamation, "センター納品書番号チェック")
                                Engine.engineTransRollBack()
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Only when confirming in V2WeltaLor mode: route "01" when the direct and
                    ' final delivery codes are equal, "02" when they differ or the direct code is
                    ' null.
                    If Info.CHAIN_MODE = eChainMode.V2WeltaLor Then
                        ' ROUTE_CD is set only when fixing. On release oSetHash has no ROUTE_CD
                        ' entry, so the column is left as it is.
                        If FixFlag Then
                            If Not drItem(scr.getExtraValue("DIRCT_DELV_CD")) Is DBNull.Value Then
                                If (drItem(scr.getExtraValue("DIRCT_DELV_CD")) = drItem(scr.getExtraValue("FINL_DELV_CD"))) Then
                                    ' setHashTable is used instead of Add because oSetHash is
                                    ' shared across loop passes, and a second ticked row would
                                    ' otherwise add the same key twice.
                                    setHashTable(oSetHash, scr.getExtraValue("ROUTE_CD"), "01")
                                Else
                                    setHashTable(oSetHash, scr.getExtraValue("ROUTE_CD"), "02")
                                End If
                            Else
                                setHashTable(oSetHash, scr.getExtraValue("ROUTE_CD"), "02")
                            End If

                        End If
                    End If
                    Engine.makeDataRowUpdate(drHead, "ORDERSHIP_LIST_SHIP_FIX_UPDATE")
                    sqlME = clsSet.makeSQLUpdate(drHead, oSetHash, whereHash, keyHash, "")

                    ' A result greater than zero from executeSQL is treated as failure, and the
                    ' whole transaction is rolled back.
                    If Engine.executeSQL(sqlME) > 0 Then
                        MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Engine.engineTransRollBack()
                        Exit Sub
                    End If

                End If
                Line = Line + 1
            Next
            Engine.engineTransCommit()
            inTrans = False

            ' The success message again follows proc_mode. The screen is then cleared, so the user
            ' must search again to see the updated lists.
            Select Case proc_mode
                Case eDispMode.NEW_ENTRY
                    MsgBox("確定しました", MsgBoxStyle.Information, Me.Text)
                Case eDispMode.EDIT
                    MsgBox("確定解除しました", MsgBoxStyle.Information, Me.Text)
            End Select
            NoDataShow()
        Catch ex As Exception
            ' Rolls back only if the transaction was started and not yet committed. Failures
            ' before engineTransStart have nothing to undo.
            If inTrans Then
                Engine.engineTransRollBack()
            End If
            Throw New Exception("確定処理・確定解除処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the value when the key exists and adds it otherwise, so repeated calls for one key
    ''' leave a single entry.
    ''' </summary>
    Private Sub setHashTable(ByRef setHash As IT2EXHashTable, ByVal Key As String, ByVal value As Object)
        Try
            If setHash.ContainsKey(Key) Then
                setHash.Item(Key) = value
            Else
                setHash.Add(Key, value)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 全選択、未選択クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer2.ButtonClick
        Try
            ' Index 0 ticks every row and index 1 clears every row in the second toolbar.
            Select Case ctlToolBer2.Buttons.IndexOf(e.Button)
                Case 0 '全選択
                    setCheckBoxChecked(True)
                Case 1 '選択解除
                    setCheckBoxChecked(False)
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try
            ' A null row array means no search has loaded data, so there is nothing to tick.
            If IsNothing(ListDataDataRowAry) Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            For i As Integer = 0 To GcMultiRow1.RowCount - 1
                ' Both the stored value and the editing value are set, so a cell that is in edit
                ' mode also shows the new state. SetFixation reads that edited value.
                Dim check As CheckBoxCell = CType(CType(GcMultiRow1.Rows(i), Section).Cells("Chk_Cell1"), CheckBoxCell)

                check.Value = CheckedFlg
                check.EditingCellFormattedValue = CheckedFlg
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Cancel drops the loaded rows and returns the screen to its pre-search state without touching
    ''' the database.
    ''' </summary>
    Private Sub toolBtnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnCancel.ButtonClick
        Try
            NoDataShow()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Resets the screen to its pre-search state: no rows, empty combos, action buttons disabled,
    ''' date filter unlocked. It runs after cancel, after F9 and after a successful fix or release.
    ''' </summary>
    Private Sub NoDataShow()
        Try
            setWhereAddComboHandle(False)

            ' Setting the row array to Nothing is what later makes SetFixation and
            ' setCheckBoxChecked report that no data was loaded.
            ListDataDataRowAry = Nothing
            DataSet1.Tables(0).Clear()

            'テキストボックスを初期化する
            cboWhere1.Text = String.Empty
            cboWhere2.Text = String.Empty
            cboWhere3.Text = String.Empty
            cboWhere4.Text = String.Empty
            cboWhere5.Text = String.Empty

            If Not AddWHash Is Nothing Then AddWHash.Clear()
            '検索ボタンしか押下できない状態にする
            setButtonEnabled(False)
            '検索時検索条件を選択できにする
            GrpWhereDate.Enabled = True
            'ボタン以外の操作を不可にする
            setListEnabled(False)
            ' The combo handler is switched on again only after the combos are emptied, so
            ' clearing them does not trigger a new query.
            setWhereAddComboHandle(True)


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' ボタンのイネーブル設定を行う
    ''' </summary>
    ''' <param name="EnabledFlg"></param>
    ''' <remarks></remarks>
    Private Sub setButtonEnabled(ByVal EnabledFlg As Boolean)

        Try
            toolbtnAllCheck.Enabled = EnabledFlg
            toolbtnAllClear.Enabled = EnabledFlg
            ToolBar2.Enabled = EnabledFlg
            toolbtnCancel.Enabled = EnabledFlg

            ' Fix and release are never enabled together. In EDIT mode (fixed list) only release
            ' is on; in any other mode only fix is on. With EnabledFlg False both are off.
            If EnabledFlg Then
                If proc_mode = eDispMode.EDIT Then
                    toolbtnFix.Enabled = False
                    toolbtnReleace.Enabled = True
                Else
                    toolbtnFix.Enabled = True
                    toolbtnReleace.Enabled = False
                End If
            Else
                toolbtnFix.Enabled = False
                toolbtnReleace.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' フォームのクローズ
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ' The prompt is skipped when shipment sending is in use. Otherwise, if rows for
            ' shipment sending exist, the user may open a sending screen.
            If Info.USER_SHIPSEND_USED = eShipSend.USED Then
                Exit Sub
            End If


            If checkShipTransData() Then
                If MsgBox("出荷送信対象のデータがあります" & ControlChars.CrLf & "出荷送信画面を開きますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
                    ' V2Ralterel opens the non-pack transmission screen; every other chain opens
                    ' the normal one. Both are modal and disposed after closing.
                    If Info.CHAIN_MODE = eChainMode.V2Ralterel Then
                        Dim paraFrom As New FrmV7NonPackShipTrans(Info)

                        ' ShowDialog blocks until the sending screen closes. The form is then
                        ' re-enabled and the dialog disposed.
                        paraFrom.ShowDialog() : Me.Enabled = True
                        paraFrom.Dispose()
                    Else

                        Dim paraFrom As New FrmV7ShipTrans(Info)

                        paraFrom.ShowDialog() : Me.Enabled = True
                        paraFrom.Dispose()
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox("画面終了処理に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 現在の出荷確定後の送信対象データ有無チェック
    ''' </summary>
    ''' <returns>UNKNOWN_ERRORの場合、false</returns>
    ''' <remarks></remarks>
    Private Function checkShipTransData() As Boolean

        ' Runs the getShipTransData query with no extra conditions and returns True when it yields
        ' at least one row. On any exception it shows the message and returns False.
        Try
            Dim whereHash As New IT2EXHashTable
            Dim shipTransDataRowAry() As DataRow = Nothing

            scr.setSingleDBData("getShipTransData", whereHash)

            scr.getSingleDBDataRowAry(shipTransDataRowAry, "getShipTransData", whereHash)

            If shipTransDataRowAry.Length = 0 Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>F6が押された時の処理</summary>
    Public Overrides Sub KEY_F6_Press()
        Try
            ' F6 fixes only when the fix button is enabled and the unfixed list is selected, the
            ' same gating as the toolbar button.
            If toolbtnFix.Enabled = True And rdbNoFix.Checked Then
                SetFixation(True)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>F7が押された時の処理</summary>
    Public Overrides Sub KEY_F7_Press()
        Try
            ' F7 releases only when the release button is enabled and the fixed list is selected.
            If toolbtnReleace.Enabled = True And rdbFixed.Checked Then
                SetFixation(False)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>F9が押された時の処理</summary>
    Public Overrides Sub KEY_F9_Press()
        Try
            ' F9 clears results only while the cancel button is enabled, that is, only after a
            ' search.
            If toolbtnCancel.Enabled = True Then
                NoDataShow()
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>F10が押された時の処理</summary>
    Public Overrides Sub KEY_F10_Press()
        Try
            ' F10 ticks all rows only while the select-all button is enabled.
            If toolbtnAllCheck.Enabled = True Then
                setCheckBoxChecked(True)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>F11が押された時の処理</summary>
    Public Overrides Sub KEY_F11_Press()
        Try
            ' F11 clears all ticks only while the clear-all button is enabled.
            If toolbtnAllClear.Enabled = True Then
                setCheckBoxChecked(False)
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

End Class
