''' <summary>
''' A screen that fills in four-digit sequence numbers on the rows of a configured table that have
''' no number yet, once the user ticks a checkbox and confirms a dialog. OnLoad builds the screen
''' controller from a chain-specific XML file, and the later methods read every table name, column
''' name and filter value from its extra values. The submit handler gets a database engine and calls
''' getTargetData to load the unnumbered rows, sorted by two key columns. It then calls
''' updateDeliverySlipNumber, which continues from the highest number already stored and updates
''' each row inside one transaction. Both helpers write failures to the processing history and
''' rethrow them for the click handler to show, while the toolbar button and F12 log the end of the
''' screen and dispose the form.
''' </summary>
Public Class FrmV7SetDeliverySlipNumberForNewTorleren

    Dim log As IT2logger.clsLogger
    ''' <summary>
    ''' Shared session data passed to the constructor; it supplies the engine control, the chain and
    ''' user codes used to scope every query, the XML directory, and the processing-history writer.
    ''' </summary>
    Dim info As IT2ShareInfo.clsShareInfo
    Dim dbeCtl As IT2DBEngine.clsDBEngineCtl
    ''' <summary>
    ''' Created in OnLoad; every later handler reads its configuration through it, so those handlers
    ''' rely on the load having succeeded.
    ''' </summary>
    Dim scr As IT2ScreenCtl.clsScreenCtl
    Dim GnXml As IT2CommonLib.clsGeneralXml

#Region "定数宣言"
    'ディスプレイID
    Const DISPLAY_ID As String = "DISP_FrmV7SetDeliverySlipNumberForNewTorleren"
    ''' <summary>
    ''' Not a constant because OnLoad replaces it with the form title; it serves as the message box
    ''' caption, so a failure before the title is set shows the class name instead.
    ''' </summary>
    Dim DISPLAY_NAME As String = "FrmV7SetDeliverySlipNumberForNewTorleren"
    'クラスID
    Const CLASS_ID As String = "JaldaTo"
#End Region

    ''' <summary>
    ''' New
    ''' </summary>
    ''' <param name="paraInfo">クラス共有情報</param>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        'デザイナーの初期化
        InitializeComponent()
        ' The constructor keeps the caller's object rather than a copy, so history entries and
        ' codes come from the same shared session.
        info = paraInfo
        log = New IT2logger.clsLogger(CLASS_ID)
    End Sub


    ''' <summary>
    ''' フォームがロードされた時のイベント
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try
            'ScreenCtlの初期化
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The definition file is the chain XML directory joined with DISPLAY_ID plus ".xml",
            ' for example <DIR_CHAIN_XML>\DISP_FrmV7SetDeliverySlipNumberForNewTorleren.xml.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID + ".xml"))
            'タイトル設定
            Me.Text = scr.getMyTitle()
            DISPLAY_NAME = MyBase.Text
            'ボタンオブジェクトの初期化
            scr.setSimpleObjectProperty(Me.btnSubmit)
            ' Submit stays disabled until the attention checkbox is ticked;
            ' chkAttention_CheckedChanged is what enables it.
            Me.btnSubmit.Enabled = False
            '画面処理履歴を「画面開始」処理とする
            info.setProcHistory(Me.Text, "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            '画面処理履歴を「画面開始に失敗」処理とする
            info.setProcHistory(Me.Text, "画面開始に失敗：" & ex.Message, 9)
            ' On a load failure the form disposes itself, and the failure is written to history
            ' with status 9 rather than 0.
            Me.Dispose()
            Exit Sub
        End Try

    End Sub


    ''' <summary>
    ''' 閉じるボタンでの終了時処理
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            '画面処理履歴を「画面終了」処理とする
            info.setProcHistory(Me.Text, "画面終了", 0)
            ' The history entry is written before Dispose, while Me.Text still holds the screen
            ' title.
            Me.Dispose()
            Exit Sub
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' チェックボックスの状態に応じて、ボタンが押せるかを設定
    ''' </summary>
    Private Sub chkAttention_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAttention.CheckedChanged
        Dim chkChecked As CheckBox

        Try
            chkChecked = CType(sender, CheckBox)
            ' The button tracks the box in both directions, so clearing the check disables submit
            ' again.
            btnSubmit.Enabled = chkChecked.Checked

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 設定ボタンのクリックイベント
    ''' </summary>
    Private Sub btnSubmit_Click(sender As Object, e As System.EventArgs) Handles btnSubmit.Click
        Dim engine As IT2DBEngine.clsBaseEngine

        Try
            Dim errMessage As String = String.Empty
            Dim targetDataDs As New DataSet

            'エンジン
            Dim tmpEngine As String = scr.getExtraValue("ENGINE_NAME")

            ' Choosing No returns before any history entry or database access takes place.
            If (MsgBox("以下の条件に合致するデータのセンター納品書番号を設定します。" & vbCrLf _
                    & "・出荷未送信の受注データ" & vbCrLf _
                    & "・処理種別が'00'、'01'、'71'、'73'の受注データ" & vbCrLf _
                    & "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, Me.Text)) =  _
                MsgBoxResult.No Then

                Return
            End If

            '画面処理履歴を「設定開始」処理とする
            info.setProcHistory("センター納品書番号一括設定処理", "処理開始", 0)

            'エンジン取得
            engine = info.DBECTL.getEngine(tmpEngine)
            'エンジンスタート
            If Not engine.engineStatus() Then engine.engineStart(True)

            ' A False result means only that the query found zero rows; query failures arrive as
            ' exceptions caught below.
            If Not getTargetData(engine, targetDataDs) Then
                '画面処理履歴を「対象データなし」処理とする
                info.setProcHistory("センター納品書番号一括設定処理", "正常終了：対象データなし", 0)
                MsgBox("対象データが存在しません。", MsgBoxStyle.Information, Me.Text)
                Return
            End If

            ' Failures inside the update come back as exceptions whose message chains the helper's
            ' own text.
            If Not updateDeliverySlipNumber(engine, targetDataDs) Then
                Return
            End If

            '画面処理履歴を「設定完了」処理とする
            info.setProcHistory("センター納品書番号一括設定処理", "正常終了", 0)
            MsgBox("センター納品書番号一括設定が完了しました。", MsgBoxStyle.Information, Me.Text)

            'メモリーの解放
            targetDataDs.Dispose()
            targetDataDs = Nothing
            GC.Collect()

        Catch ex As Exception
            ' The message shows the wrapped text, for example "...[updateDeliverySlipNumber]"
            ' followed by the inner message.
            MsgBox("センター納品書番号設定処理中に例外エラーが発生しました。" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' Only the local reference is dropped here; the engine is neither stopped nor
            ' released.
            engine = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' 対象データ取得
    ''' </summary>
    Private Function getTargetData(ByVal tmpEngine As IT2DBEngine.clsBaseEngine, ByRef targetDataDs As DataSet) As Boolean
        Try
            ' The configured table name is used both in the FROM clause and as the name of the
            ' DataSet table being filled.
            Dim tempDataDefine As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim whereCmd As String = String.Empty
            Dim dataTable As String = String.Empty
            Dim chainCodeCol As String = scr.getExtraValue("CHAIN_CD_COL")
            Dim userCodeCol As String = scr.getExtraValue("USER_CD_COL")
            Dim selectWhereKey1 As String = scr.getExtraValue("SELECT_WHERE_KEY_1")
            Dim selectWhereKey2 As String = scr.getExtraValue("SELECT_WHERE_KEY_2")
            Dim selectWhereKey3 As String = scr.getExtraValue("SELECT_WHERE_KEY_3")
            Dim selectWhereKey3Value1 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_1")
            Dim selectWhereKey3Value2 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_2")
            Dim selectWhereKey3Value3 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_3")
            Dim selectWhereKey3Value4 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_4")
            Dim finlDelvCd As String = scr.getExtraValue("FINL_DELV_CD_COL")
            Dim finlDelvDate As String = scr.getExtraValue("FINL_DELV_DATE_COL")
            Dim sql As String = String.Empty
            Dim msg As String = String.Empty

            dataTable = "SELECT * FROM " & tempDataDefine

            ' Every condition is scoped to the session's chain code and user code, so other
            ' chains' or users' rows are never selected.
            whereCmd = " WHERE " & chainCodeCol & " = '" & info.CHAIN_CODE & "'"
            whereCmd = whereCmd & " AND " & userCodeCol & " = '" & info.USER_CODE & "'"
            'チェックＮｏが空で、納品元からの直出荷でない、処理種別が「00」(通常)、「01」(訂正)、「71」(検品等)、「73」(発注解除)のデータを抽出
            whereCmd = whereCmd & " AND (" & selectWhereKey1 & " IS NULL "
            ' A row counts as unnumbered when the number column is NULL or contains only blanks.
            whereCmd = whereCmd & " OR TRIM(" & selectWhereKey1 & ") = '')"
            ' The second key column must be NULL for a row to qualify.
            whereCmd = whereCmd & " AND " & selectWhereKey2 & " IS NULL"
            ' The third key column must equal one of four configured values; these are built as
            ' quoted literals joined by OR inside one parenthesised group.
            whereCmd = whereCmd & " AND (" & selectWhereKey3 & " = '" & selectWhereKey3Value1 & "'"
            whereCmd = whereCmd & " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value2 & "'"
            whereCmd = whereCmd & " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value3 & "'"
            whereCmd = whereCmd & " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value4 & "')"
            'ソートキーを指定
            whereCmd = whereCmd & " ORDER BY " & finlDelvCd & "," & finlDelvDate

            ' The sort on the two key columns matters: updateDeliverySlipNumber assumes that rows
            ' sharing a key pair are adjacent.
            sql = dataTable & whereCmd

            'Sqlは１行コマンドで記述（複数行の場合実行時エラーとなります）
            targetDataDs = New DataSet
            ' getDataDataSet reports failure by returning False and leaving its reason in ERR_MSG.
            If Not tmpEngine.getDataDataSet(targetDataDs, tempDataDefine, sql) Then
                '画面処理履歴を「エラー発生」処理とする
                info.setProcHistory("センター納品書番号一括設定処理", "異常終了：" + tmpEngine.ERR_MSG, 0)
                Throw New Exception("データ取得処理にてエラーが発生しました。" & vbCrLf &
                                    tmpEngine.ERR_MSG)
            End If

            ' The result lands in Tables(0); an empty result is the only case that returns False.
            If targetDataDs.Tables(0).Rows.Count = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            '画面処理履歴を「エラー発生」処理とする
            info.setProcHistory("センター納品書番号一括設定処理", "異常終了：" + ex.Message, 0)
            ' Errors from this method are logged to history and then rethrown wrapped; a failed
            ' query is therefore logged twice, once above and once here.
            Throw New Exception("対象データ取得エラー[getTargetData]" & vbCrLf & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' センター納品書番号更新
    ''' </summary>
    Private Function updateDeliverySlipNumber(ByVal tmpEngine As IT2DBEngine.clsBaseEngine, ByRef targetDataDs As DataSet) As Boolean
        ' Tracks whether a transaction is open, so that the catch block rolls back only when one
        ' is.
        Dim inTrans As Boolean = False
        Try

            Dim msg As String = String.Empty
            Dim sql As String = String.Empty
            Dim finlDelvCd As String = String.Empty
            Dim finlDelvDate As String = String.Empty
            ' A single timestamp is taken for the whole run, and both update columns 2 and 3
            ' receive this same full date-and-time string.
            Dim nowTime As String = Format(Now, "yyyy/MM/dd HH:mm:ss")
            Dim currentCheckNo As String = String.Empty
            Dim currentCheckNoInt As Integer = 0
            Dim beforeKey As String = String.Empty
            Dim currentKey As String = String.Empty

            Dim dataOutTable As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim finalDelvCdCol As String = scr.getExtraValue("FINL_DELV_CD_COL")
            Dim finalDelvDateCol As String = scr.getExtraValue("FINL_DELV_DATE_COL")
            Dim updateColumn1 As String = scr.getExtraValue("UPDATE_COLUMN1")         'チェックＮｏ（センター納品書番号）
            Dim updateColumn2 As String = scr.getExtraValue("UPDATE_COLUMN2")         '出荷日（日付）
            Dim updateColumn3 As String = scr.getExtraValue("UPDATE_COLUMN3")         '出荷時刻
            Dim updateColumn4 As String = scr.getExtraValue("UPDATE_COLUMN4")
            Dim chainCdCol As String = scr.getExtraValue("CHAIN_CD_COL")
            Dim userCdCol As String = scr.getExtraValue("USER_CD_COL")
            Dim updateWhereKey1 As String = scr.getExtraValue("UPDATE_WHERE_KEY_1")

            '値の取得初期化
            Dim selectDs As New DataSet
            Dim selectWhereKey1 As String = scr.getExtraValue("SELECT_WHERE_KEY_1")
            Dim selectWhereKey2 As String = scr.getExtraValue("SELECT_WHERE_KEY_2")
            Dim selectWhereKey3 As String = scr.getExtraValue("SELECT_WHERE_KEY_3")
            Dim selectWhereKey3Value1 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_1")
            Dim selectWhereKey3Value2 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_2")
            Dim selectWhereKey3Value3 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_3")
            Dim selectWhereKey3Value4 As String = scr.getExtraValue("SELECT_WHERE_KEY_3_VALUE_4")

            'SQL作成   既設定されているセンター納品書番号の最大値
            sql = "SELECT MAX(" & selectWhereKey1 & ") AS CHECK_NO_MAX FROM " & dataOutTable
            sql += " WHERE " & chainCdCol & " = '" & info.CHAIN_CODE & "'"
            sql += " AND " & userCdCol & " = '" & info.USER_CODE & "'"
            'チェックＮｏが空でない、納品元からの直出荷でない、処理種別が「00」(通常)、「01」(訂正)、「71」(検品等)、「73」(発注解除)のデータを抽出
            sql += " AND " & selectWhereKey1 & " IS NOT NULL AND TRIM(" & selectWhereKey1 & ") <> '' "
            sql += " AND " & selectWhereKey2 & " IS NULL"
            sql += " AND (" & selectWhereKey3 & " = '" & selectWhereKey3Value1 & "'"
            sql += " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value2 & "'"
            sql += " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value3 & "'"
            sql += " OR " & selectWhereKey3 & " = '" & selectWhereKey3Value4 & "')"

            If Not tmpEngine.getDataDataSet(selectDs, dataOutTable, sql) Then
                '画面処理履歴を「エラー発生」処理とする
                info.setProcHistory("センター納品書番号一括設定処理", "異常終了：" + tmpEngine.ERR_MSG, 0)
                Throw New Exception("データ取得処理にてエラーが発生しました。" & vbCrLf &
                                    tmpEngine.ERR_MSG)
            Else
                ' MAX over no matching rows still returns one row, holding NULL; that case starts
                ' numbering from 0, so the first new number is 0001.
                If Not IsDBNull(selectDs.Tables(0).Rows(0).Item("CHECK_NO_MAX")) Then
                    ' A non-numeric maximum stops the run before any transaction starts, so
                    ' nothing is updated.
                    If Not IsNumeric(GetStringItem(selectDs.Tables(0).Rows(0).Item("CHECK_NO_MAX"))) Then
                        '画面処理履歴を「エラー発生」処理とする
                        info.setProcHistory("センター納品書番号一括設定処理", "異常終了：既に設定されているチェックNo（センター納品書番号）に数値以外の値が設定されているためエラーが発生しました。", 0)
                        Throw New Exception("既に設定されているチェックNo（センター納品書番号）に数値以外の値が設定されているためエラーが発生しました。" & vbCrLf &
                                            "サポートデスクまでご連絡ください。")
                    Else
                        ' The text is parsed to an integer, for example "0042" becomes 42 and the
                        ' next new number will be 43.
                        currentCheckNoInt = GetIntegerItem(selectDs.Tables(0).Rows(0).Item("CHECK_NO_MAX"))
                    End If
                Else
                    '該当データが存在しない場合
                    currentCheckNoInt = 0
                End If
            End If

            ' The transaction opens only after the maximum is read, so the read is not part of it.
            tmpEngine.engineTransStart()
            inTrans = True

            'チェックNo採番
            For Each tempRow As DataRow In targetDataDs.Tables(0).Rows

                ' The two sort columns together form the grouping key; DBNull values become empty
                ' strings.
                finlDelvCd = GetStringItem(tempRow(finalDelvCdCol))
                finlDelvDate = GetStringItem(tempRow(finalDelvDateCol))

                'キーに設定されている情報を連結
                currentKey = finlDelvCd & finlDelvDate

                ' A new number is drawn only when the key changes. For example, rows (A,0501),
                ' (A,0501), (B,0501) after a maximum of 42 receive 0043, 0043 and 0044.
                If Not beforeKey.Equals(currentKey) Then

                    currentCheckNoInt += 1
                    ' Going past 9999 rolls back every update made in this run, not just the
                    ' current row.
                    If currentCheckNoInt > 9999 Then
                        tmpEngine.engineTransRollBack()
                        ' The flag is cleared so that the catch block does not roll back a second
                        ' time.
                        inTrans = False
                        '画面処理履歴を「エラー発生」処理とする
                        info.setProcHistory("センター納品書番号一括設定処理", "異常終了：チェックNo（センター納品書番号）の設定値が9999を超えました。", 0)
                        Throw New Exception("チェックNo（センター納品書番号）の設定値が9999を超えました。" & vbCrLf &
                                            "サポートデスクまでご連絡ください。")
                    End If
                End If

                ' Left-pads to four digits: 7 gives Left("0000",3)="000" and so "0007"; 9999 gives
                ' Left("0000",0)="" and so "9999".
                currentCheckNo = Strings.Left("0000", 4 - currentCheckNoInt.ToString.Length) & currentCheckNoInt.ToString

                sql = "UPDATE " & dataOutTable
                sql += " SET "
                sql += updateColumn1 & " = '" & currentCheckNo & "',"
                sql += updateColumn2 & " = '" & nowTime & "',"
                sql += updateColumn3 & " = '" & nowTime & "'"
                sql += " WHERE " & chainCdCol & " = '" & info.CHAIN_CODE & "'"
                sql += " AND " & userCdCol & " = '" & info.USER_CODE & "'"
                ' Each row is updated through its UPDATE_WHERE_KEY_1 value, with single quotes
                ' doubled so the value stays a valid SQL literal.
                sql += " AND " & updateWhereKey1 & " = '" & GetStringItem(tempRow(updateWhereKey1)).Replace("'", "''") & "'"

                ' Any non-zero return from executeSQL is treated as a failure and undoes the whole
                ' batch.
                If tmpEngine.executeSQL(sql) <> 0 Then
                    tmpEngine.engineTransRollBack()
                    inTrans = False
                    '画面処理履歴を「エラー発生」処理とする
                    info.setProcHistory("センター納品書番号一括設定処理", "異常終了：" + tmpEngine.ERR_MSG, 0)
                    Throw New Exception("データベース更新処理に失敗しました。" & vbCrLf &
                                        tmpEngine.ERR_MSG)
                End If

                ' Remembers the key so the next row reuses this number when its key pair is the
                ' same.
                beforeKey = currentKey
            Next

            ' All row updates are committed together; only after this does the method return True.
            tmpEngine.engineTransCommit()
            inTrans = False

            Return True

        Catch ex As Exception
            '画面処理履歴を「エラー発生」処理とする
            If inTrans Then tmpEngine.engineTransRollBack()
            ' The rollback happens before logging, so the history entry records a run that left no
            ' partial updates.
            info.setProcHistory("センター納品書番号一括設定処理", "異常終了：" + ex.Message, 0)
            Throw New Exception("センター納品書番号一括設定処理エラー[updateDeliverySlipNumber]" & vbCrLf _
                               & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' ファンクションキーイベント
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' Key preview is switched off while a key is handled and is switched back on in
            ' Finally, even if handling throws.
            Me.KeyPreview = False
            Select Case keyData
                ' F4 and F10 are swallowed: returning True stops further processing, and no action
                ' is taken.
                Case Windows.Forms.Keys.F4
                    ProcessCmdKey = True
                Case Windows.Forms.Keys.F10
                    ProcessCmdKey = True
                Case Windows.Forms.Keys.F12
                    ' F12 closes the screen by the same steps as the toolbar button.
                    Call KEY_F12_Press()
                    ProcessCmdKey = True
                Case Else
                    ' All other keys go to the default handling.
                    ProcessCmdKey = MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

    ''' <summary>
    ''' F12：閉じる処理
    ''' </summary>
    Private Sub KEY_F12_Press()
        Try

            '画面処理履歴を「画面終了」処理とする
            info.setProcHistory(Me.Text, "画面終了", 0)
            ' Disposing the form is what closes the screen.
            Me.Dispose()
            Exit Sub

        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 文字列取得
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull becomes an empty string, which lets callers concatenate and compare without
            ' null checks.
            If IsDBNull(obj) Then
                Return String.Empty
            End If

            ' Any exception from ToString, such as one raised on Nothing, falls through to the
            ' catch and also yields an empty string.
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' 整数値取得
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim retVal As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            End If

            ' The Object argument is converted implicitly for TryParse; text that is not a whole
            ' number or lies outside Integer range, such as "12.5", yields 0.
            If Integer.TryParse(obj, retVal) Then
                Return retVal
            End If

            Return 0
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
