' Lists store delivery master records in a MultiRow grid and lets the user open the master edit
' form, delete checked records, print or preview the list, and check or clear every row. A shared
' screen-control object (scr), built in OnLoad from a per-screen XML file, supplies the title, the
' grid setup, the list query and named extra values used by every other method. Toolbar buttons
' and function keys both lead to the same private methods. Deletion shares an engine and a failure
' flag between DeleteStoreData and DelStoreMaster. Printing fills ParentDs first and then reads
' it. The screen writes a history entry on opening and another on closing.
Imports System.ComponentModel
Imports IT2DBEngine.clsDBEngineCtl
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib.clsCommon
Imports IT2ShareInfo.clsCHAR
Imports System.IO

''' <summary>
''' Delete, edit and print all read the grid rows and the scr extra values, so scr must be set in
''' OnLoad before any of them runs.
''' </summary>
Public Class FrmV7CoopStoreMasterList
    Private info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl

    ''' <summary>
    ''' Never assigned or read here; the deletion engine is taken from info.DBECTL instead.
    ''' </summary>
    Dim dbeCtl As IT2DBEngine.clsDBEngineCtl    'データベースエンジン格納クラス

    '納品マスタ定義用
    Dim MyEngine_Del As IT2DBEngine.clsBaseEngine    '納品マスタのエンジン
    ''' <summary>
    ''' Reset to False before the delete loop and set to True only by DelStoreMaster when a DELETE
    ''' fails, after that method has already rolled back the transaction.
    ''' </summary>
    Dim blnDelFailed As Boolean    '削除処理失敗フラグ
    ''' <summary>
    ''' Filled by scr.getGridDBDataRowAry and then handed to setGirdDataBind, so it always holds the
    ''' most recently read list.
    ''' </summary>
    Dim ListDataDataRowAry() As DataRow     '画面一覧用データテーブルの行配列オブジェクト

    'このFORMのID
    Const DISPLAY_ID As String = "DISP_FrmV7CoopStoreMasterList"
    ''' <summary>
    ''' Key that names this grid in every scr call: setup, clearing, loading and binding.
    ''' </summary>
    Private Const MRDataGridName As String = "MrTmpl_CoopStoreList"
    ''' <summary>
    ''' Taken from the designer's grid in OnLoad and passed to scr.setMultiRow as the template to
    ''' use.
    ''' </summary>
    Private MyDefaultTemplate As GrapeCity.Win.MultiRow.Template

    'Screenオーナーフォーム定義
    Dim StoreMaster As FrmV7StoreMaster
    ''' <summary>
    ''' Filled by makePrintDataSet and then read by outPrint for the row-count check and by
    ''' makeXsdDs, so it must be filled before either of those reads it.
    ''' </summary>
    Public ParentDs As DataSet

    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        info = prmInfo

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：フォームロードイベント時処理
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The order matters: scr must be built and initialised from <chain XML
        ' dir>\DISP_FrmV7CoopStoreMasterList.xml before the grid is set up and data is loaded. Any
        ' failure shows the error and disposes the form.
        Try
            'ini情報セット
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle

            'マルチロウ初期化
            MyDefaultTemplate = GcMultiRow1.Template
            ' Links GcMultiRow1, its template and DataSet1.Tables(0) under the name
            ' MRDataGridName, which is the name the later load and bind calls use.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, "")

            'データロード
            Call DataReadProc()

            '画面表示開始履歴書込み
            info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Dispose()
        End Try

    End Sub

    '------------------------------------------------------
    '   DB情報取得～セット
    '   機能
    '       DB情報の取得と行配列オブジェクトのDataBindを行う
    '------------------------------------------------------
    Private Sub DataReadProc()

        ' Clears the grid data, reads it again from the DB into ListDataDataRowAry, then rebinds.
        ' Exceptions go up to the caller, for example OnLoad, which reports them and disposes the
        ' form.
        Try
            'スクリーンのグリッド情報をゼロクリア
            scr.setGridDBData(MRDataGridName)
            'DBデータ取得
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            '取得データを画面へ再表示セット
            setListShow()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：グリッド表示データ設定処理（すべてのスクリーングリッド用）
    '　引数：INT　：Ｉ：表示開始行番号
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub setListShow(Optional ByVal TopDataRowNo As Integer = 0)

        Try

            ' Binds the row array read from the DB into DataSet1.Tables(0), the table behind the
            ' grid.
            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables(0), ListDataDataRowAry, "")
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：フォームクロージングイベント時処理
    '　引数：CancelEventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        ' A failure to write the closing history only shows a message; e.Cancel is never set, so
        ' the form still closes.
        Try
            '画面表示終了履歴書込み
            info.setProcHistory(Me.Text, "画面終了", 0)
        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：フォームクロージング後イベント時処理
    '　引数：EventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        Try
            ' Drops the screen control after the form closes; any handler that reaches scr after
            ' this point would fail.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（更新・削除ボタン）
    '　引数：Object　：イベントの発生元
    '　　　：ToolBarButtonEventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ctlToolBar_InsDel_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_InsDel.ButtonClick

        ' Button position decides the action: 0 opens the edit form and 1 deletes; other positions
        ' do nothing. An exception from either action is reported and the whole form is disposed.
        Try

            '押されたボタンで処理分け
            Select Case ctl_ToolBar_InsDel.Buttons.IndexOf(e.Button)
                Case 0 : Call gotoMasterManageForm()    '編集ボタン押下時処理
                Case 1 : Call DeleteStoreData()         '削除ボタン押下時処理
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Dispose()
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（印刷／プレビューボタン）
    '　引数：Object　：イベントの発生元
    '　　　：ToolBarButtonEventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ctlToolBar_Print_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_Print.ButtonClick

        Try

            ' The form is disabled while output runs so that no second print or other action can
            ' start; it is enabled again on both the normal path and the error path. An early Exit
            ' Sub inside outPrint still returns here normally.
            Me.Enabled = False
            Call outPrint(ctl_ToolBar_Print.Buttons.IndexOf(e.Button))
            Me.Enabled = True

        Catch ex As Exception
            Me.Enabled = True
            MsgBox("印刷処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（選択チェックボタン）
    '　引数：Object　：イベントの発生元
    '　　　：ToolBarButtonEventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ctlToolBar_check_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctl_ToolBar_check.ButtonClick

        ' Position 0 checks every row and position 1 clears every row.
        Try

            '押されたボタンで処理分け
            Select Case ctl_ToolBar_check.Buttons.IndexOf(e.Button)
                Case 0   '全選択ボタン押下時処理
                    '全ての行を選択するメソッドを呼ぶ
                    setCheckBoxChecked(True)
                Case 1   '選択解除ボタン押下時処理
                    '全ての行の選択を解除するメソッドを呼ぶ
                    setCheckBoxChecked(False)
            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（閉じるボタン）
    '　引数：Object　：イベントの発生元
    '　　　：ToolBarButtonEventArgs　：イベント
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        ' Close raises OnClosing, which writes the closing history, and then OnClosed.
        Try
            '画面を閉じる
            Me.Close()

        Catch ex As Exception
            MsgBox("画面の終了処理に失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（新規／変更呼び出し）
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub gotoMasterManageForm()

        ' ShowDialog blocks until the edit form closes. Only then is the list read again, so the
        ' grid shows whatever that form saved.
        Try
            StoreMaster = New FrmV7StoreMaster(info)
            StoreMaster.ShowDialog() : Me.Enabled = True
            StoreMaster.Dispose()
            '一覧再表示
            DataReadProc()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ボタンクリック時処理（削除ボタン操作時処理）
    '　引数：なし
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub DeleteStoreData()

        ' Marks whether a transaction is open, so that the Catch block rolls back only when one
        ' was started and not yet committed.
        Dim blnTransStarted As Boolean = False
        Try
            ' The first pass only checks whether any row is marked at all. A row counts if table
            ' column 1 reads "True" or the grid checkbox's edited value is True. VB gives And
            ' higher precedence than Or, so the column-1 text test and the edited-value test are
            ' alternatives. The table row is looked up by the grid row number.
            Dim intChkFlg As Integer = 0

            'チェック有のデータをチェック
            For intRowNo As Integer = 0 To GcMultiRow1.RowCount - 1
                If DataSet1.Tables(0).Rows(intRowNo).Item(1).ToString <> String.Empty And DataSet1.Tables(0).Rows(intRowNo).Item(1).ToString.Equals("True") _
                Or CType(GcMultiRow1.Rows(intRowNo).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue = True Then
                    intChkFlg = 1
                    Exit For
                End If
            Next intRowNo

            'チェック有が無かった時はメッセージを出して終了
            If intChkFlg = 0 Then
                MsgBox("削除を行うには、削除対象チェックボックスにチェックを付けてから削除ボタンを押してください。", _
                       MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            '削除してよいかの確認
            If (MsgBox("削除対象にチェックされている納品マスタ情報を削除します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No) Then
                Exit Sub
            End If

            Dim strDELV_CD As String            '直送コード
            Dim strDELV_GLN As String           '直送GLNコード

            ' All DELETEs go through the "MASTER" engine inside one transaction, so they succeed
            ' or fail as a group.
            MyEngine_Del = info.DBECTL.getEngine("MASTER")

            '納品・納品詳細ｴﾝｼﾞﾝを作成する
            MyEngine_Del.engineTransStart()
            blnTransStarted = True
            blnDelFailed = False

            'チェック付きの行のデータのDB削除処理実施
            For intRowNo As Integer = 0 To GcMultiRow1.RowCount - 1
                If CType(GcMultiRow1.Rows(intRowNo).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditedFormattedValue = True Then
                    '納品マスタの削除
                    strDELV_CD = CType(GcMultiRow1.Rows(intRowNo).Cells("Txt_Cell2"), GrapeCity.Win.MultiRow.TextBoxCell).Value
                    strDELV_GLN = CType(GcMultiRow1.Rows(intRowNo).Cells("Txt_Cell3"), GrapeCity.Win.MultiRow.TextBoxCell).Value
                    Call DelStoreMaster(strDELV_CD, strDELV_GLN)
                    ' DelStoreMaster has already rolled back and shown the error, so the method
                    ' just stops without committing. No exception is raised, so the Catch block
                    ' does not roll back a second time.
                    If blnDelFailed Then
                        Exit Sub
                    End If
                End If
            Next intRowNo

            '納品・納品詳細エンジンのDBの処理をcommit
            Call MyEngine_Del.engineTransCommit()
            blnTransStarted = False

            scr.setGridDBData(MRDataGridName)
            'DBデータ取得
            scr.getGridDBDataRowAry(ListDataDataRowAry, MRDataGridName, True)
            setListShow()

        Catch ex As Exception
            ' Undoes every DELETE made so far when an exception occurs before the commit; the
            ' exception then goes up to the toolbar or key handler.
            If blnTransStarted Then
                MyEngine_Del.engineTransRollBack()
            End If
            Throw ex
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '納品マスタのデータ削除処理
    '-------------------------------------------------------------------------------
    Private Sub DelStoreMaster(ByVal pDELV_CD As String, ByVal pDELV_GLN As String)

        ' Builds one DELETE for a single record and runs it on the engine and transaction that
        ' DeleteStoreData opened.
        Try
            Dim EDI_SQL As New IT2DBEngine.clsSQLEdit
            Dim strSQL As String
            Dim hsh As New IT2CommonLib.IT2EXHashTable

            'SQLのパラメータ情報のカラム名セット
            hsh.Add(scr.getExtraValue("CHAIN_CD"), info.CHAIN_CODE)
            hsh.Add(scr.getExtraValue("DELV_CD"), pDELV_CD)
            hsh.Add(scr.getExtraValue("DELV_GLN"), pDELV_GLN)

            'DELETE文用SQL文を取得
            DataSet1.Tables(0).TableName = scr.getExtraValue("TABLE_NAME")
            strSQL = EDI_SQL.makeSelectDs2DeleteSQL(DataSet1, hsh, String.Empty)

            'SQL実行
            If (MyEngine_Del.executeSQL(strSQL) <> 0) Then
                MyEngine_Del.engineTransRollBack()
                MsgBox("削除処理に失敗しました" + vbCrLf + MyEngine_Del.ERR_MSG, _
                        MsgBoxStyle.Exclamation, Me.Text)
                blnDelFailed = True
                Exit Sub
            End If

        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：データの印刷処理
    '　引数：int　：Ｉ：0.全印刷　1.全プレビュー
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub outPrint(ByVal intType As Integer)
        ' intType 0 prints without preview and 1 shows a preview. Any other value runs the data
        ' steps but starts no output. The steps must run in this order: initPrint,
        ' makePrintDataSet (fills ParentDs), the empty-data check, makeXsdDs, then startPrintOut.
        Try
            Dim PrintClass As SelsaRex.clsPrintOutProc   '印刷処理用クラス
            Dim PrintReportID As String                     '帳票ID

            '印刷で使用するＸＭＬ取得
            PrintReportID = scr.getExtraValue("Rpt_ID")

            '印刷用クラスインスタンス生成
            PrintClass = New SelsaRex.clsPrintOutProc(info)

            '印刷初期セット処理
            If Not PrintClass.initPrint(PrintReportID.ToUpper) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & PrintClass.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '印刷ＤＳ作成（複数ＤＳ）
            '（モノＤＳの場合このメソッドはつけない）
            If Not makePrintDataSet(PrintClass) Then
                Exit Sub
            End If

            ' Both modes stop with a message when the query returned no rows, so XSD generation
            ' and output run only when data exists.
            Select Case intType
                Case 0
                    'ALL.対象なしの場合はメッセージを表示し終了
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("印刷対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If

                Case 1
                    'LIST.対象なしの場合はメッセージを表示し終了
                    If ParentDs.Tables(0).Rows.Count = 0 Then
                        MsgBox("プレビュー対象データがありません", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    End If
            End Select

            'ＸＳＤＤＳ生成
            If Not makeXsdDs(PrintClass) Then
                Exit Sub
            End If

            ' The first startPrintOut argument switches preview on or off; both modes pass True as
            ' the second argument.
            Select Case intType
                Case 0
                    'ALL PRINT処理 True=プレビューON False=プレビューOFF
                    PrintClass.startPrintOut(False, True)
                Case 1
                    'LIST PRINT処理 True=プレビューON False=プレビューOFF
                    PrintClass.startPrintOut(True, True)
            End Select

            ' The print object is released and a garbage collection is forced after each run.
            PrintClass = Nothing
            System.GC.Collect()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：印刷用ＸＳＤＤＳ生成処理
    '　引数：clsPrintOutProc　：Ｉ：印刷処理用クラス
    '　戻値：TRUE:正常　FALSE：エラー
    '-------------------------------------------------------------------------------
    Private Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        ' Converts the single-table ParentDs filled by makePrintDataSet into the XSD-based data
        ' set for the report. Returns False after showing ERR_MSG on failure.
        Try

            'シングルDS型からＸＳＤＤＳを生成する
            If Not printProc.setXsdDsFromSimgleDs(ParentDs) Then
                MsgBox("印刷処理に失敗しました" + vbCrLf + printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
            Return True

        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　機能：印刷用ＤＳ作成処理（複数明細型用）
    '　引数：clsPrintOutProc　：Ｉ：印刷処理用クラス
    '　戻値：TRUE:正常　FALSE：エラー
    '-------------------------------------------------------------------------------
    Private Function makePrintDataSet(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean

        ' Fills ParentDs through getDBdata, passing an empty IT2EXHashTable. Returns False after
        ' showing ERR_MSG on failure, and outPrint then stops quietly.
        Try

            Dim ext As New IT2CommonLib.IT2EXHashTable

            '印刷データのDB検索～シングルＤＳ作成
            If Not printProc.getDBdata(ParentDs, True, False, ext) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True     '戻り値セット

        Catch ex As Exception
            Throw ex
        Finally
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　機能：印刷要チェックボックスチェックメソッド
    '　引数：Boolean　：Ｉ：1.TRUE（全選択）2.FALSE（選択解除）
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub setCheckBoxChecked(ByVal CheckedFlg As Boolean)

        ' Sets both the stored Value and EditingCellFormattedValue. A cell that is in edit mode
        ' then also shows the new state, and DeleteStoreData's EditedFormattedValue check agrees
        ' with it.
        Try
            For intRowCount As Integer = 0 To GcMultiRow1.RowCount - 1
                If CheckedFlg = True Then
                    'チェックボックスセルにTRUE
                    CType(GcMultiRow1.Rows(intRowCount).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).Value = True
                    '編集中セールにセット
                    CType(GcMultiRow1.Rows(intRowCount).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = True
                Else
                    'チェックボックスセルにFALSE
                    CType(GcMultiRow1.Rows(intRowCount).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).Value = False
                    '編集中セールにセット
                    CType(GcMultiRow1.Rows(intRowCount).Cells("Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = False
                End If
            Next

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    'キー操作イベントハンドラー
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' KeyPreview is switched off while a key is handled and switched back on in Finally, even
        ' after an error. Returning True marks the key as handled. F4 is swallowed with no action,
        ' and keys not listed go to the base form. Exceptions from the F-key methods end up here:
        ' they are shown, and False is returned.
        Try
            '個別キー処理
            Me.KeyPreview = False
            Select Case keyData
                Case System.Windows.Forms.Keys.F2
                    ' F2 through F12 run the same private methods as the toolbar buttons. Unlike a
                    ' toolbar error, an error here does not dispose the form.
                    Call KEY_F2_Press()     '新規／変更ボタン
                    Return True
                Case System.Windows.Forms.Keys.F4
                    Return True
                Case System.Windows.Forms.Keys.F5
                    Call KEY_F5_Press()     '全印刷ボタン
                    Return True
                Case System.Windows.Forms.Keys.F6
                    Call KEY_F6_Press()     '全プレビュー
                    Return True
                Case System.Windows.Forms.Keys.F8
                    Call KEY_F8_Press()     '削除ボタンボタン
                    Return True
                Case System.Windows.Forms.Keys.F10
                    Call KEY_F10_Press()    '全選択ボタン
                    Return True
                Case System.Windows.Forms.Keys.F11
                    Call KEY_F11_Press()    '選択解除ボタン
                    Return True
                Case System.Windows.Forms.Keys.F12
                    Call KEY_F12_Press()    '閉じるボタン
                    Return True
                Case Else
                    '親のキープロセスをコール
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try

    End Function
    '######################ファンクション######################
    'F2..更新
    Private Sub KEY_F2_Press()

        Try
            '新規/変更処理メソッドを呼出し
            Call gotoMasterManageForm()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    'F5..全印刷
    Private Sub KEY_F5_Press()
        Try
            ' Output runs with the form disabled, as with the print toolbar; this path prints
            ' without preview.
            Me.Enabled = False
            '印刷データ作成処理メソッド
            Call outPrint(0)
            Me.Enabled = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'F6..全プレビュー
    Private Sub KEY_F6_Press()
        Try
            ' Same as F5 but runs outPrint in preview mode.
            Me.Enabled = False
            '印刷データ作成処理メソッド
            Call outPrint(1)
            Me.Enabled = True
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'F8..削除ボタン
    Private Sub KEY_F8_Press()
        ' Runs the same check, confirm, delete and reload sequence as the toolbar delete button.
        Try
            'データ削除処理メソッドコール
            Call DeleteStoreData()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'F10..全選択
    Private Sub KEY_F10_Press()
        ' Checks every grid row so that the next delete covers all of them.
        Try
            '全ての行を選択するメソッドを呼ぶ
            Call setCheckBoxChecked(True)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'F11..選択解除
    Private Sub KEY_F11_Press()
        Try
            '全ての行の選択を解除するメソッドを呼ぶ
            Call setCheckBoxChecked(False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    'F12..閉じるボタン
    Private Sub KEY_F12_Press()
        Try
            ' Closing runs OnClosing, which writes the closing history, and then OnClosed, which
            ' releases scr.
            Me.Close()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
