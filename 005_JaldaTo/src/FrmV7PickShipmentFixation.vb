' Lists picking shipment summary rows filtered on whether their SHIP_FIX column is null (unfixed)
' or not null (fixed). The user ticks rows, and their SHIP_FIX is set or cleared inside one
' database transaction. SearchButtonClick builds the base condition, keeps it in ListWHash, fills
' the add-condition combos, loads the rows and shows the list; WhereAddComboChanged narrows that
' list. proc_mode, set only by a search, decides which of the fix and release actions is enabled
' and which follow-up step SetFixation runs. NoDataShow returns the screen to its pre-search state
' after each fix or release, and closing may offer the shipment send screen.
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2InOutCtl
Imports IT2History
Imports CyveVex
Imports SelsaRex
Imports IT2ShareInfo
Imports IT2Communication
Imports IT2DBctl
Public Class FrmV7PickShipmentFixation
    Inherits frmBaseListMR

    '取り込み対象項目の宣言
    ''集計表_出荷確定 SHIP_FIX
    ''集計表_更新日付 UP_DATE
    ''集計表_インデックス INDEX
    '' EX_は拡張項目
    Protected ex_SHIP_FIX As String = "SHIP_FIX"
    Protected ex_INDEX As String = "INDEX"
    Protected ex_UP_DATE As String = "UP_DATE"
    ''' <summary>
    ''' Set to 0 after a search for unfixed rows and to 1 after a search for fixed rows.
    ''' setButtonEnabled and SetFixation read it, so it reflects the last search and not the radio
    ''' buttons' current state.
    ''' </summary>
    Protected proc_mode As Integer = 0

    Public Sub New(ByRef paraInfo As clsShareInfo)
        MyBase.New(paraInfo)

        InitializeComponent()
        Me.DISPLAY_ID = "DISP_FrmV7PickShipmentFixation"
        Me.DISPLAY_NAME = "FrmV7PickShipmentFixation"
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.MakeInitDisplay()
        ' No list has been fetched yet, so every action button starts disabled until a search
        ' enables them.
        Call setButtonEnabled(False)
    End Sub

    ''データの表示（検索時処理）
    Public Overrides Sub SearchButtonClick(Optional ByVal reSearch As Boolean = False)
        Try
            ''未確定・確定済選択チェック
            If rdbNoFix.Checked = False And rdbFixed.Checked = False Then
                Exit Sub
            End If
            ''条件文の作成
            Dim DBParams As New IT2CommonLib.IT2EXHashTable
            ' Fixed rows are those with SHIP_FIX not null (the "NOT" operand); unfixed rows are
            ' those with SHIP_FIX null.
            If rdbFixed.Checked = True Then
                DBParams.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value, "NOT")
                proc_mode = 1
            ElseIf rdbNoFix.Checked = True Then
                DBParams.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)
                proc_mode = 0
            End If

            ''基本条件で作成されたWHERE文とパラメータから、SetBaseWhere関数を使って実際に発行するWhere文のテキストとパラメータを作る
            scr.setDispCommonWhere(DBParams, "")

            ''Gridのデータと条件データの設定（エンジンに送る）
            scr.setGridDBData(Me.MRDataGridName, DBParams)

            'リスト画面の条件として設定
            Me.ListWHash = DBParams

            '追加条件で作られる条件コンボの作成
            ''条件コンボの初期化
            setWhereAddComboHandle(False)
            ''条件コンボの選択を解除
            Me.cboWhere1.Text = String.Empty
            Me.cboWhere2.Text = String.Empty
            Me.cboWhere3.Text = String.Empty
            Me.cboWhere4.Text = String.Empty
            Me.cboWhere5.Text = String.Empty
            ' Dropping the old extra conditions keeps a previous combo filter from narrowing the
            ' new search.
            If (Not AddWHash Is Nothing) Then AddWHash.Clear()
            ''条件コンボ作成（中で表示データの取得も行っている）
            makeWhereAddCombo()
            ''コンボのソート順設定
            Call CboSort()

            ''実際にデータを取得して表示（検索時や列のヘッダクリック）
            setListShow(0)
            ''イベント再設定
            setWhereAddComboHandle(True)
            ' The search-condition group stays locked while a list is shown; NoDataShow unlocks it
            ' again.
            Me.GrpWhereDate.Enabled = False
            Call setButtonEnabled(True)
            Call setListEnabled(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Sorts each of the five condition combos by its own match mode, partial or forward.
    ''' </summary>
    Private Sub CboSort()
        If Me.cboWhere1.TextMode = IT2ScreenCtl.TMODE.PARTIALMATCH Then
            Me.cboWhere1.MySorted(IT2ScreenCtl.TMODE.PARTIALMATCH)
        Else
            Me.cboWhere1.MySorted(IT2ScreenCtl.TMODE.FORWARDMATCH)
        End If
        If Me.cboWhere2.TextMode = IT2ScreenCtl.TMODE.PARTIALMATCH Then
            Me.cboWhere2.MySorted(IT2ScreenCtl.TMODE.PARTIALMATCH)
        Else
            Me.cboWhere2.MySorted(IT2ScreenCtl.TMODE.FORWARDMATCH)
        End If
        If Me.cboWhere3.TextMode = IT2ScreenCtl.TMODE.PARTIALMATCH Then
            Me.cboWhere3.MySorted(IT2ScreenCtl.TMODE.PARTIALMATCH)
        Else
            Me.cboWhere3.MySorted(IT2ScreenCtl.TMODE.FORWARDMATCH)
        End If
        If Me.cboWhere4.TextMode = IT2ScreenCtl.TMODE.PARTIALMATCH Then
            Me.cboWhere4.MySorted(IT2ScreenCtl.TMODE.PARTIALMATCH)
        Else
            Me.cboWhere4.MySorted(IT2ScreenCtl.TMODE.FORWARDMATCH)
        End If
        If Me.cboWhere5.TextMode = IT2ScreenCtl.TMODE.PARTIALMATCH Then
            Me.cboWhere5.MySorted(IT2ScreenCtl.TMODE.PARTIALMATCH)
        Else
            Me.cboWhere5.MySorted(IT2ScreenCtl.TMODE.FORWARDMATCH)
        End If
    End Sub

    ''' <summary>
    ''' Loads the grid's data rows into ListDataDataRowAry and fills the add-condition combos from
    ''' them. SetFixation and setCheckBoxChecked later read that array, so a search must run this
    ''' before either can act.
    ''' </summary>
    Public Overrides Sub makeWhereAddCombo()
        Try
            scr.getGridDBDataRowAry(ListDataDataRowAry, Me.MRDataGridName, True)
            scr.setComboBoxItemFromDataRowGroup(Me.GrpWhereAdd.Name, ListDataDataRowAry)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the extra condition from the combos and adds the same SHIP_FIX null or not-null
    ''' test as the search, so narrowing never mixes fixed and unfixed rows. The rows are then
    ''' fetched again into ListDataDataRowAry and redisplayed.
    ''' </summary>
    Public Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            '表示条件（追加条件接続テキストコンボクリック時）
            AddWHash = scr.getComboSQLWhere(Me.GrpWhereAdd.Name)
            If rdbFixed.Checked = True Then
                AddWHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value, "NOT")
            ElseIf rdbNoFix.Checked = True Then
                AddWHash.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)
            End If
            scr.getGridDBDataRowAry(ListDataDataRowAry, Me.MRDataGridName, AddWHash, False, "")
            setListShow(0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#Region "確定処理・確定解除"
    ''' <summary>
    ''' Picks the action by the button's position in the toolbar: index 0 fixes and index 1
    ''' releases. Any exception, including the one SetFixation rethrows, is shown and then closes
    ''' the screen.
    ''' </summary>
    Private Sub toolBer_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer.ButtonClick
        Try
            Select Case ctlToolBer.Buttons.IndexOf(e.Button)
                Case 0
                    Call SetFixation(True) ''確定処理
                Case 1
                    Call SetFixation(False) ''確定解除処理
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' FixFlag decides the value written to SHIP_FIX: the current time when fixing, or null when
    ''' releasing. proc_mode decides the messages and whether the merge batch runs. Each ticked grid
    ''' row is updated by its INDEX value within one transaction, and the screen is cleared
    ''' afterwards.
    ''' </summary>
    Private Sub SetFixation(ByVal FixFlag As Boolean)
        Try
            Dim noDataFlg As Boolean = False '対象データの存在有無フラグの宣言及び初期化
            Dim DBParams As New IT2EXHashTable
            Dim SetSQL As New clsSQLEdit
            Dim DBTargetDR As DataRow = Nothing '対象データのデータ行の宣言及び初期化
            Dim DBTable As String = String.Empty '対象テーブル名の宣言及び初期化
            Dim Where As IT2EXHashTable = Nothing
            Dim ListWHash As New IT2EXHashTable
            ' Formatting to whole seconds and parsing back drops the fractional second. The same
            ' whole-second value is then written to SHIP_FIX and UP_DATE and passed to the merge
            ' batch.
            Dim CurrentTime As DateTime
            ''現在の日付を取得する
            CurrentTime = CDate(Format(Date.Now, "yyyy/MM/dd HH:mm:ss"))
            ''データエラーチェック
            If IsNothing(ListDataDataRowAry) = True Then ''集計表データに問題（Nothing）がある場合
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub ''処理中断
            End If
            ''対象データが存在するか確認する
            For Each r As GrapeCity.Win.MultiRow.Row In GcMultiRow1.Rows
                ' EditedFormattedValue is read so that a tick still being edited also counts.
                ' noDataFlg becomes True as soon as one ticked row is found.
                If CBool(CType(CType(r, GrapeCity.Win.MultiRow.Section).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue) = True Then
                    noDataFlg = True
                    Exit For
                End If
            Next
            ' With nothing ticked, no transaction is started and nothing is written.
            If noDataFlg = False Then
                ''対象データ無し
                Select Case proc_mode
                    Case 0 ''確定処理の時
                        MsgBox("確定対象がありません", MsgBoxStyle.Information, Me.Text)
                    Case 1 ''確定解除処理の時
                        MsgBox("確定解除対象がありません", MsgBoxStyle.Information, Me.Text)
                End Select
                Exit Sub
            End If
            ''データベースエラーチェック
            If IsNothing(Info.DBECTL) = True Then
                MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' The engine comes from the main DB engine name of the list group, and it carries the
            ' transaction used for every update below.
            Dim MainEngine As clsBaseEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_G(Me.grpList.Name))
            If IsNothing(MainEngine) = True Then
                MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ''確定のより抽出条件を一時保管（エンジンに送るためのもの）
            If FixFlag = True Then
                ' SET values: SHIP_FIX gets the time when fixing and null when releasing, and
                ' UP_DATE gets the same time in both cases.
                DBParams.Add(scr.getExtraValue(ex_SHIP_FIX), CurrentTime)
            Else
                DBParams.Add(scr.getExtraValue(ex_SHIP_FIX), DBNull.Value)
            End If
            DBParams.Add(scr.getExtraValue(ex_UP_DATE), CurrentTime)
            ListWHash = Me.ListWHash
            ' The SHIP_FIX null or not-null test is removed from the WHERE condition. Each row is
            ' then matched by the search's remaining conditions plus its own INDEX.
            If ListWHash.Contains(scr.getExtraValue(ex_SHIP_FIX)) Then ListWHash.Remove(scr.getExtraValue(ex_SHIP_FIX))

            ' The updates below run inside this transaction, which is committed only after all of
            ' them succeed and, when fixing, after a successful merge.
            Call MainEngine.engineTransStart() ''トランザクション開始
            '' 確定処理・確定解除処理対象データ更新用SQL文作成
            Dim rowcount As Integer = 0
            ' rowcount pairs each DataRow with the grid row at the same position, so the grid must
            ' hold the same rows in the same order as ListDataDataRowAry. For example, the third
            ' DataRow (rowcount 2) is updated only if grid row 2 is ticked.
            For Each r As DataRow In ListDataDataRowAry
                If CBool(CType(CType(GcMultiRow1.Rows(rowcount), GrapeCity.Win.MultiRow.Section).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue) = True Then
                    ''更新条件の追加
                    If ListWHash.Contains(scr.getExtraValue(ex_INDEX)) Then ListWHash.Remove(scr.getExtraValue(ex_INDEX))
                    ' INDEX is removed and added again for each ticked row, so the condition
                    ' targets only the current row's INDEX value.
                    ListWHash.Add(scr.getExtraValue(ex_INDEX), r(scr.getExtraValue(ex_INDEX)))
                    ''DataRowの作成
                    Call MainEngine.makeDataRowUpdate(DBTargetDR, "PICKING_ORDERSHIP_LIST_SHIP_FIX_UPDATE")
                    ''SQL分の作成（実際のSQLコマンドのテキスト化）
                    DBTable = SetSQL.makeSQLUpdate(DBTargetDR, DBParams, ListWHash, Where, "")
                    ''SQL文の実行 DBエラーの場合処理中断
                    If (MainEngine.executeSQL(DBTable) > 0) Then
                        ' A positive return from executeSQL is treated as a failure and stops the
                        ' loop before any commit.
                        MsgBox("確定処理・確定解除処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                End If
                rowcount += 1
            Next
            ''確定処理・確定解除の後処理
            Select Case proc_mode
                Case 0 ''確定処理の時
                    ''集計表マージバッチを呼び出す（確定と同じトランザクションで。マージできなければ確定も取り消す）
                    If Me.Info.CHAIN_MODE <> 16001 Then
                        ' Skipped when CHAIN_MODE is 16001; in that case the fix is committed
                        ' straight away.
                        Dim batPickMerge As New batV7PickMerge(Me.Info)
                        Dim merged As Boolean = False
                        ' merged stays False if PickMerge throws, so the Finally rolls back both
                        ' on a False return and on an exception. An exception then passes to the
                        ' outer Catch, which wraps it and rethrows.
                        Try
                            merged = batPickMerge.PickMerge(CurrentTime)
                        Finally
                            If Not merged Then Call MainEngine.engineTransRollBack()
                        End Try
                        If Not merged Then
                            MsgBox("集計表マージ処理に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    End If
                    Call MainEngine.engineTransCommit() ''トランザクションコミット
                    MsgBox("確定しました", MsgBoxStyle.Information, Me.Text)
                Case 1 ''確定解除処理の時
                    Call MainEngine.engineTransCommit() ''トランザクションコミット
                    MsgBox("確定解除しました", MsgBoxStyle.Information, Me.Text)
            End Select
            ' The list is cleared after commit because the shown rows no longer match the filter,
            ' so a new search is needed before the next fix or release.
            NoDataShow()
        Catch ex As Exception
            Throw New Exception("確定処理・確定解除処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "全選択・選択のとりけし"
    ''' <summary>
    ''' Index 0 ticks every row and index 1 clears every tick; an exception closes the screen after
    ''' the message.
    ''' </summary>
    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer2.ButtonClick
        Try
            Select Case ctlToolBer2.Buttons.IndexOf(e.Button)
                Case 0
                    Call setCheckBoxChecked(True)  ''全チェック処理
                Case 1
                    Call setCheckBoxChecked(False) ''全チェッククリア処理
            End Select
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works on the grid rows themselves. ListDataDataRowAry is only checked for Nothing, which
    ''' stops the call when no list has been fetched.
    ''' </summary>
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try
            ''datagridの行数分、チェック操作を繰り返す
            If IsNothing(ListDataDataRowAry) = True Then
                MsgBox("データが正しく取得できていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            For i As Integer = 0 To GcMultiRow1.RowCount - 1
                Dim ChkCell As CheckBoxCell = CType(CType(GcMultiRow1.Rows(i), GrapeCity.Win.MultiRow.Section).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell)
                ChkCell.Value = CheckedFlg '一度チェックを入れないと、チェックが反映されない
                ChkCell.EditingCellFormattedValue = CheckedFlg
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "画面クリア"
    ''' <summary>
    ''' Clears the shown list without touching the database.
    ''' </summary>
    Private Sub toolBtnCancel_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles toolbtnCancel.ButtonClick
        Try
            NoDataShow()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the screen to its pre-search state: rows and extra conditions are dropped, action
    ''' buttons disabled and search conditions unlocked. Combo event handling is switched off while
    ''' the combo texts are cleared and switched back on at the end.
    ''' </summary>
    Private Sub NoDataShow()
        Try
            ''条件コンボの初期化
            setWhereAddComboHandle(False)
            ''取得データのヌル化
            ListDataDataRowAry = Nothing
            ''dataGridTableの初期化
            DataSet1.Tables(0).Clear()
            ''条件コンボの選択を解除
            Me.cboWhere1.Text = String.Empty
            Me.cboWhere2.Text = String.Empty
            Me.cboWhere3.Text = String.Empty
            Me.cboWhere4.Text = String.Empty
            Me.cboWhere5.Text = String.Empty
            If (Not AddWHash Is Nothing) Then AddWHash.Clear()

            Call setButtonEnabled(False)
            Me.GrpWhereDate.Enabled = True
            Call setListEnabled(False)
            ''イベントの再設定
            setWhereAddComboHandle(True)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "ボタンの有効無効設定"
    ''' <summary>
    ''' Select-all, clear-all and cancel follow EnabledFlg directly. When enabling, proc_mode 1
    ''' allows only release and 0 allows only fix, so a list of fixed rows cannot be fixed again.
    ''' </summary>
    Private Sub setButtonEnabled(ByVal EnabledFlg As Boolean)
        Try
            Me.toolbtnAllCheck.Enabled = EnabledFlg
            Me.toolbtnAllClear.Enabled = EnabledFlg
            Me.ToolBar2.Enabled = EnabledFlg
            Me.toolbtnCancel.Enabled = EnabledFlg
            If EnabledFlg = True Then
                If proc_mode = 1 Then
                    Me.toolbtnFix.Enabled = False
                    Me.toolbtnReleace.Enabled = True
                Else
                    Me.toolbtnFix.Enabled = True
                    Me.toolbtnReleace.Enabled = False
                End If
            Else
                Me.toolbtnFix.Enabled = False
                Me.toolbtnReleace.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Runs on every close. When CHAIN_MODE is not 16001 and checkShipTransData finds rows, the
    ''' user may open the shipment send screen as a modal dialog.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            'ホスト連携モードの場合は実行しない
            If Info.CHAIN_MODE = 16001 Then Exit Sub
            ''出荷送信ファイル作成対象データ存在判定処理
            If checkShipTransData() = True Then
                If MsgBox("出荷送信対象のデータがあります" & vbCrLf & _
                  "集計表出荷送信画面を開きますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.Yes Then
                    Dim ShowForm As New FrmV7ShipTrans(Info)
                    ShowForm.ShowDialog() : Me.Enabled = True
                    ShowForm.Dispose()
                End If
            End If
        Catch ex As Exception
            MsgBox("画面終了処理に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the getShipTransData query returns at least one row. Any error is shown
    ''' and counted as no data, so the close carries on without the prompt.
    ''' </summary>
    Private Function checkShipTransData() As Boolean
        Try
            Dim p As New IT2EXHashTable
            Dim ListDataDataRowAry() As DataRow = Nothing
            scr.setSingleDBData("getShipTransData", p)
            scr.getSingleDBDataRowAry(ListDataDataRowAry, "getShipTransData", p)
            If ListDataDataRowAry.Length = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

#Region "F6キー（確定）処理"
    ''' <summary>
    ''' Mirrors the fix button: the key is ignored while that button is disabled, and it runs only
    ''' when the unfixed radio button is checked.
    ''' </summary>
    Public Overrides Sub KEY_F6_Press()
        Try
            ''ボタンが使用出来ない場合は（主に未検索状態）処理を中止
            If toolbtnFix.Enabled = False Then Exit Sub
            ''未確定データの時のみ処理実行
            If rdbNoFix.Checked = True Then
                Call SetFixation(True) ''確定処理
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "F7キー（確定解除）処理"
    ''' <summary>
    ''' Mirrors the release button: the key is ignored while that button is disabled, and it runs
    ''' only when the fixed radio button is checked.
    ''' </summary>
    Public Overrides Sub KEY_F7_Press()
        Try
            ''ボタンが使用出来ない場合は（主に未検索状態）処理を中止
            If toolbtnReleace.Enabled = False Then Exit Sub
            ''確定データの時のみ処理実行
            If rdbFixed.Checked = True Then
                Call SetFixation(False) ''確定解除処理
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Clears the list the same way as the cancel button, but only while that button is enabled.
    ''' </summary>
    Public Overrides Sub KEY_F9_Press()
        Try
            ''ボタンが使用出来ない場合は（主に未検索状態）処理を中止
            If toolbtnCancel.Enabled = False Then Exit Sub
            NoDataShow()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

#Region "F10キー（全選択）処理"
    ''' <summary>
    ''' Ticks every grid row, but only while the select-all button is enabled.
    ''' </summary>
    Public Overrides Sub KEY_F10_Press()
        Try
            ''ボタンが使用出来ない場合は（主に未検索状態）処理を中止
            If toolbtnAllCheck.Enabled = False Then Exit Sub
            Call setCheckBoxChecked(True) ''全選択
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region "F11キー（全選択解除）処理"
    ''' <summary>
    ''' Clears every tick, but only while the clear-all button is enabled.
    ''' </summary>
    Public Overrides Sub KEY_F11_Press()
        Try
            ''ボタンが使用出来ない場合は（主に未検索状態）処理を中止
            If toolbtnAllClear.Enabled = False Then Exit Sub
            Call setCheckBoxChecked(False) ''全選択解除
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region
End Class
