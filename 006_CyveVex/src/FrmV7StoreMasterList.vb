' Shows the store master records in a MultiRow grid and lets the user add or edit them through
' FrmV7StoreMaster, delete checked rows, check or clear every row, and print or preview a report.
' On load, MakeInitDisplay builds the screen controller from the chain's XML definition and sets
' up the grid template. The list is then read through that controller and bound to
' DataSet1.Tables(0). The toolbar buttons and the keys F2, F5, F6, F8, F10, F11 and F12 lead to
' the same private procedures. Deletion runs in one transaction on the "MASTER" engine, and
' DelTransFlg is shared between goDel and DelStoreMaster to signal whether that transaction is
' still open.
Option Explicit On 

Imports System.IO
Imports System.ComponentModel
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine.clsBaseEngine
Imports IT2DBEngine.clsDBEngineCtl
Imports GrapeCity.Win.MultiRow


Public Class FrmV7StoreMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Session info passed in by the caller; it supplies the DB control, chain and user codes, the
    ''' chain's XML directory and the history log.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller created in MakeInitDisplay; every grid call, extra-value lookup and
    ''' report-ID lookup goes through it, so MakeInitDisplay must run before any other use.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    ''' <summary>
    ''' Engine that holds the delete transaction; goDel obtains it and DelStoreMaster runs its
    ''' statements on it.
    ''' </summary>
    Private MyEngine_Del As IT2DBEngine.clsBaseEngine
    ''' <summary>
    ''' True while the delete transaction is open. DelStoreMaster clears it after a rollback so
    ''' goDel knows not to commit, and the Catch in goDel checks it so it does not roll back a
    ''' second time.
    ''' </summary>
    Private DelTransFlg As Boolean = False

    ''' <summary>
    ''' Rows read by getGridDBDataRowAry and passed to setGirdDataBind for display.
    ''' </summary>
    Private ListDataDataRowAry() As DataRow
    Private ListWHash As IT2CommonLib.IT2EXHashTable

    '明細初期表示フラグ
    Private DetailCtlFlg As Boolean = False

    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template
    Private StoreMaster As FrmV7StoreMaster
    ''' <summary>
    ''' Filled by the print helper's getDBdata in makePrintDataSet, then checked for rows and passed
    ''' to setXsdDsFromSimgleDs.
    ''' </summary>
    Public ParentDs As System.Data.DataSet

    Private SelectReportID As String

    ''' <summary>
    ''' Grid name passed to every scr grid call; it links the template set up in MakeInitDisplay to
    ''' the data loaded and bound later.
    ''' </summary>
    Private Const MRDataGridName As String = "MrTmpl_List2"

    '画面表示ID
    Private Const DISPLAY_ID As String = "DISP_FrmV7StoreMasterList"

    '表示画面名（デフォルト）
    Private DISPLAY_NAME As String = "StoreMasterList"

    ''' <summary>
    ''' Leaves Info unset, but loading reads Info.DBECTL and the other Info members, which only the
    ''' other constructor sets.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        InitializeComponent()
        Info = paraInfo
    End Sub

    ''' <summary>
    ''' Any failure while building or filling the list shows the message and stack trace, then
    ''' disposes the form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            Call DataReadProc()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: MakeInitDisplay must run first because it creates scr, which the data and
    ''' binding steps use.
    ''' </summary>
    Private Sub DataReadProc()
        Try

            Call MakeInitDisplay()

            '表示内容を取得

            ' マスター検索時には、Select系プロシージャでマスターデータをグリッドに設定する
            Call scr.setGridDBData(MRDataGridName)

            Call scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)    'リストデータセット

            ' setListShow never reads its argument; binding always covers the whole row array.
            Call setListShow(0)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a fresh controller on every call, so a reload from goNew also reinitializes the grid
    ''' from the XML and writes another "screen start" history entry.
    ''' </summary>
    Private Sub MakeInitDisplay()
        Try

            '画面初期設定処理
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            Call scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, "DISP_FrmV7StoreMasterList.xml"))

            'フォーム基本設定
            Me.Text = scr.getMyTitle

            ' The designer's template is kept and handed to setMultiRow as the grid layout.
            MyDefaultTemplate = Me.GcMultiRow1.Template

            Call scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, "")

            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    Private Sub setListShow(ByVal TopDataRowNo As Integer)
        Try
            Call scr.setGirdDataBind(MRDataGridName, DataSet1.Tables(0), ListDataDataRowAry, "")

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' A failed history write is only reported; e.Cancel is never set, so the form still closes.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try

            Info.setProcHistory(Me.Text, "画面終了", 0)

        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox("画面の終了処理に失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Button index 0 opens the edit form and 1 deletes. Any exception from either, including a
    ''' delete error rethrown after a rollback, is shown and the form is disposed.
    ''' </summary>
    Private Sub ctlToolBar_InsDel_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_InsDel.ButtonClick
        Try

            ' 新規/変更の場合
            Select Case ctl_ToolBar_InsDel.Buttons.IndexOf(e.Button)
                Case 0     '新規/変更
                    Call goNew()
                Case 1     '削除
                    Call goDel()
                Case Else
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Call Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the store master rows that match the chain code, DELV_CD and DELV_GLN on
    ''' MyEngine_Del, whose transaction goDel must already have started.
    ''' </summary>
    Private Sub DelStoreMaster(ByVal CHAIN_CD As String, ByVal DELV_CD As String, ByVal DELV_GLN As String)

        Try
            'DELETE文作成用オブジェクト
            Dim tmpSQLEdit As New IT2DBEngine.clsSQLEdit
            Dim SQLStrage As String

            '更新条件Hash
            Dim ArgHash As New IT2CommonLib.IT2EXHashTable

            ' The keys are column names read from the screen XML's extra values, so the hash maps
            ' each column name to its value for the delete condition.
            ArgHash.Add(Me.scr.getExtraValue("CHAIN_CD"), CHAIN_CD)
            ArgHash.Add(Me.scr.getExtraValue("DELV_CD"), DELV_CD)
            ArgHash.Add(Me.scr.getExtraValue("DELV_GLN"), DELV_GLN)

            ' The DataSet table is renamed to the configured table name before
            ' makeSelectDs2DeleteSQL builds the SQL from it.
            Me.DataSet1.Tables(0).TableName = Me.scr.getExtraValue("TABLE_NAME")

            'Delete（SQL作成）
            SQLStrage = tmpSQLEdit.makeSelectDs2DeleteSQL(Me.DataSet1, ArgHash, String.Empty)

            '更新可否メッセージ
            If MyEngine_Del.executeSQL(SQLStrage) <> 0 Then
                'エラーなら終了
                Call MyEngine_Del.engineTransRollBack()
                ' A nonzero result from executeSQL is treated as failure. The rollback has already
                ' happened at this point, and clearing the flag passes that fact back to goDel.
                DelTransFlg = False

                ' After this message goDel stops its loop and does not reach the commit.
                MsgBox("更新処理に失敗しました" & vbCrLf & _
                        MyEngine_Del.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
            End If
        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the edit form modally with the same session info, then reloads the whole list so the
    ''' grid matches the database again.
    ''' </summary>
    Private Sub goNew()

        Try
            StoreMaster = New FrmV7StoreMaster(Info)
            StoreMaster.ShowDialog() : Me.Enabled = True
            StoreMaster.Dispose()
            Call DataReadProc()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes every checked row in one transaction and then reloads the grid. If any single delete
    ''' fails, none of the earlier deletes in the loop are committed.
    ''' </summary>
    Private Sub goDel()

        Try

            ' Only a Yes answer proceeds; No leaves both the grid and the database untouched.
            If CStr(MsgBox("削除対象にチェックされている納品マスタを削除します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text)) = MsgBoxResult.Yes Then
                Dim tmpCnt As Integer = 0

                ' Checks that at least one row is marked. In VB, And binds tighter than Or, so a
                ' row counts when its DataSet column 1 reads "True" or when its checkbox shows
                ' checked. For example, three rows with only row 2 ticked give tmpCnt = 1.
                For upmi As Integer = 0 To GcMultiRow1.RowCount - 1
                    If DataSet1.Tables(0).Rows(upmi).Item(1).ToString <> Nothing And DataSet1.Tables(0).Rows(upmi).Item(1).ToString.Equals("True") _
                    Or CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue = True Then
                        tmpCnt = 1
                    End If
                Next

                If tmpCnt = 0 Then
                    MsgBox("削除を行うには、削除対象チェックボックスにチェックを付けてから削除ボタンを押してください。", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

                ' The transaction starts only after this check, so an empty selection never opens
                ' one.
                MyEngine_Del = Info.DBECTL.getEngine("MASTER")

                Call MyEngine_Del.engineTransStart()
                DelTransFlg = True

                Dim tmpCHAIN_CD As String
                Dim tmpDELV_CD As String
                Dim tmpDELV_GLN As String

                ' The chain code comes from the session rather than the grid, so every delete is
                ' limited to the current chain.
                tmpCHAIN_CD = Info.CHAIN_CODE

                ' This loop picks rows by the checkbox's edited value alone. It reads DELV_CD from
                ' Txt_Cell2 and DELV_GLN from Txt_Cell3 of the same row.
                For upmi As Integer = 0 To GcMultiRow1.RowCount - 1
                    If CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue = True Then
                        tmpDELV_CD = CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Txt_Cell2"), GrapeCity.Win.MultiRow.TextBoxCell).Value
                        tmpDELV_GLN = CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Txt_Cell3"), GrapeCity.Win.MultiRow.TextBoxCell).Value

                        Call DelStoreMaster(tmpCHAIN_CD, tmpDELV_CD, tmpDELV_GLN)
                        ' DelStoreMaster has already rolled back and shown the message, so the
                        ' loop ends here without committing or reloading.
                        If Not DelTransFlg Then Exit Sub
                    End If
                Next

                ' Reached only when the delete for every checked row succeeded; the grid is then
                ' reloaded from the database so the deleted rows disappear.
                MyEngine_Del.engineTransCommit()
                DelTransFlg = False

                ' マスター検索時には、Select系プロシージャでマスターデータをグリッドに設定する
                Call scr.setGridDBData(MRDataGridName)

                Call scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)    'リストデータセット

                Call setListShow(0)

            End If
        Catch ex As Exception
            ' An exception while the transaction is still open rolls it back first. The error is
            ' then passed on to the toolbar handler or ProcessCmdKey, which shows it.
            If DelTransFlg Then
                DelTransFlg = False
                Call MyEngine_Del.engineTransRollBack()
            End If
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' The form is disabled while printing and re-enabled on both the normal and the failure path.
    ''' Because outPrint's early exits return normally, they also reach the re-enable line.
    ''' </summary>
    Private Sub ctlToolBar_Print_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_Print.ButtonClick
        Try
            Me.Enabled = False
            ' Button index 0 prints and 1 previews, which matches outPrint's intType.
            Call outPrint(ctl_ToolBar_Print.Buttons.IndexOf(e.Button))
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the report steps in order: initPrint with the configured report ID, makePrintDataSet to
    ''' fill ParentDs, an empty-data check, makeXsdDs, then startPrintOut. An intType of 0 prints
    ''' and 1 previews; for example, 1 calls startPrintOut(True, True). Any other value skips the
    ''' empty-data check and starts no output.
    ''' </summary>
    Private Sub outPrint(ByVal intType As Integer)

        Try
            Dim printProc As New SelsaRex.clsPrintOutProc(Info)      ' 共通部品
            ' The report ID comes from the screen XML's extra values and is upper-cased before
            ' initPrint.
            SelectReportID = scr.getExtraValue("Rpt_ID")

            If Not printProc.initPrint(SelectReportID.ToUpper()) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' 印刷用データセット作成処理

            If Not makePrintDataSet(printProc) Then
                Exit Sub
            End If

            ' 取得データが存在しない場合はメッセージ表示して処理終了
            Select Case intType
                Case 0
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("印刷対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
                Case 1
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("プレビュー対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
            End Select

            If Not makeXsdDs(printProc) Then
                Exit Sub
            End If

            Select Case intType
                Case 0
                    'デザイン印刷
                    Call printProc.startPrintOut(False, True)
                Case 1
                    'プレビュー時
                    Call printProc.startPrintOut(True, True)
            End Select

            printProc = Nothing
            System.GC.Collect()

        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns False after showing the helper's ERR_MSG, so outPrint stops without printing.
    ''' </summary>
    Private Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        Try
            If Not printProc.setXsdDsFromSimgleDs(ParentDs) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    ''' <summary>
    ''' Fetches the report data into ParentDs with an empty condition hash, so nothing from the
    ''' grid's checkbox selection is passed to the query.
    ''' </summary>
    Private Function makePrintDataSet(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        Try
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            If Not printProc.getDBdata(ParentDs, True, False, tmpHash) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Index 0 checks every row and 1 clears every row; errors are shown, but the form stays open.
    ''' </summary>
    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_check.ButtonClick
        Try

            Select Case ctl_ToolBar_check.Buttons.IndexOf(e.Button)
                Case 0
                    Call setCheckBoxChecked(True)
                Case 1
                    Call setCheckBoxChecked(False)
                Case Else
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Both the stored value and the editing value of each checkbox are written, because goDel
    ''' reads EditedFormattedValue when it decides which rows to delete.
    ''' </summary>
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)
        Try

            For upmi As Integer = 0 To GcMultiRow1.RowCount - 1
                If CheckedFlg = True Then
                    CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).Value = True
                    CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = True
                Else
                    CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).Value = False
                    CType(CType(GcMultiRow1.Rows(upmi), GrapeCity.Win.MultiRow.Section)("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = False
                End If
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the function keys to the same actions as the toolbar and returns True so handled keys
    ''' go no further; F4 is consumed with no action. KeyPreview is turned off while a handler runs
    ''' and restored in Finally. Any exception is shown and the method returns False.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            KeyPreview = False

            Select Case keyData
                Case Keys.F2    '新規/変更
                    Call KEY_F2_Press()
                    Return True
                Case Keys.F4    '変更
                    Return True
                Case Keys.F5    '全印刷
                    Call KEY_F5_Press()
                    Return True
                Case Keys.F6    '全プレビュー
                    Call KEY_F6_Press()
                    Return True
                Case Keys.F8    '削除
                    Call KEY_F8_Press()
                    Return True
                Case Keys.F10   '全選択
                    Call KEY_F10_Press()
                    Return True
                Case Keys.F11   '選択解除
                    Call KEY_F11_Press()
                    Return True
                Case Keys.F12   '閉じる
                    Call KEY_F12_Press()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        Finally
            KeyPreview = True
        End Try
    End Function

    Private Sub KEY_F2_Press()      '新規/変更
        Try
            Call goNew()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the print button at index 0: the form is disabled while printing and re-enabled
    ''' before any error is rethrown.
    ''' </summary>
    Private Sub KEY_F5_Press()      '全印刷
        Try
            Me.Enabled = False
            Call outPrint(0)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw (ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the print button at index 1, which is preview, with the same disable and re-enable
    ''' handling.
    ''' </summary>
    Private Sub KEY_F6_Press()      '全プレビュー
        Try
            Me.Enabled = False
            Call outPrint(1)
            Me.Enabled = True
        Catch ex As Exception
            Me.Enabled = True
            Throw (ex)
        End Try
    End Sub

    Private Sub KEY_F8_Press()      '削除
        Try
            Call goDel()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub KEY_F10_Press()     '全選択
        Try
            Call setCheckBoxChecked(True)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub KEY_F11_Press()     '選択解除
        Try
            Call setCheckBoxChecked(False)
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub KEY_F12_Press()     '閉じる
        Try
            Me.Close()
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

End Class
