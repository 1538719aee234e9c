' Handles the edit, delete, cancel and save actions of the order-correction form. All of them work
' through shared form state: procMode (0 create, 1 update, 2 delete), DisplayMode, scrMode,
' ListDr, blnDataStatus and the file-input flags. Edit and delete load the selected slip with
' getListData, show notices about its status, display it and switch the toolbars, leaving procMode
' set for the later save. SaveAs asks for confirmation, opens a transaction on the engine named
' for grpList, and dispatches on procMode to procCreateData, procUpdateData or procDeleteData,
' committing only when that routine returns True. Afterwards the key and filter combos are rebuilt
' and the saved key is reselected, or the screen is reset.
Imports IT2CommonLib.IT2CommonClass
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2ScreenCtl.IT2EXECMultiRow.GcMultiRow
Partial Public Class FrmV7OrderDataCorrect
    Inherits System.Windows.Forms.Form

    '************************* 変数定義 *******************************

    ''************************* 変更ボタン処理 *******************************
    Private Sub ProcEditButton()
        ' procMode is set to 1 here so that a later SaveAs routes to procUpdateData; key inputs
        ' are validated only in DisplayMode 0, because the list display does not use the key
        ' group.
        Try
            If DisplayMode = 0 Then
                If IsCheckInputError(Me.grpKeyItem) Then Exit Sub
            End If
            procMode = 1

            getListData()
            ' ListDr is Nothing when no slip matched the keys; the user is told the slip does not
            ' exist and the toolbars are left unchanged.
            If IsNothing(ListDr) Then
                MsgBox("選択された伝票データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
            ' Outside CHAIN_MODE_22001, file-input data of type 0 ends the edit with a notice that
            ' only deletion is possible. Type 1 only shows a notice that packing details alone may
            ' be entered, and the edit continues. Under 22001 a plain notice is shown.
            If blnFileInputData Then
                If CInt(Info.CHAIN_MODE) <> CHAIN_MODE_22001 Then
                    If CInt(flagFileInputDataType) = 0 Then
                        MsgBox("該当データはファイル入力データのため、削除のみ行うことができます", MsgBoxStyle.Information, Me.Text)
                        Exit Sub
                    ElseIf CInt(flagFileInputDataType) = 1 Then
                        MsgBox("該当データはファイル入力データのため、荷姿情報入力のみ行うことができます", MsgBoxStyle.Information, Me.Text)
                    End If
                Else
                    MsgBox("該当データはファイル入力データです", MsgBoxStyle.Information, Me.Text)
                End If
            End If
            ' These status messages only inform and never stop the edit: 1 is shipment confirmed,
            ' and 2 (checked for 22001 and 25001) is shipment sent. SaveAs asks again before
            ' anything is written.
            If DisplayMode = 0 Then
                If blnDataStatus = 1 Then
                    MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                End If

                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                    If blnDataStatus = 2 Then
                        MsgBox("該当データは出荷送信済データです", MsgBoxStyle.Information, Me.Text)
                    End If
                End If
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_25001 Then
                    If blnDataStatus = 2 Then
                        MsgBox("該当データは出荷送信済データです", MsgBoxStyle.Information, Me.Text)
                    End If
                End If
            End If
            ' KeyIndex takes the detail key from the ListDr column bound to txtDetailKey.
            KeyIndex = Me.GetStringItem(ListDr(scr.getSingleBindDBColumnName(txtDetailKey.Name)))
            If scrMode = 1 Then

                '今回はデータ送信を含まないため
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                    ' For 22001 the business type, read from the column named by the
                    ' DISPLAY_COLOMN extra value, picks the layout before showData runs. Type 2,
                    ' or type 1 already sent (status 2), uses the file grid; for example, type 1
                    ' with status 0 gets the TEL grid.
                    Dim businessType As Integer = GetIntegerItem(ListDr(scr.getExtraValue("DISPLAY_COLOMN")))
                    If (((businessType = 1) AndAlso (blnDataStatus = 2)) OrElse
                        (businessType = 2)) Then
                        DATA_MODE = DATA_MODE_FILE
                        GRID_NAME = GRID_NAME_FILE
                    Else
                        DATA_MODE = DATA_MODE_TEL
                        GRID_NAME = GRID_NAME_TEL
                    End If
                End If
                showData()
                Me.ToolBar1.Visible = False
                Me.ToolBar2.Visible = False
                Me.ToolBar3.Visible = False
                Me.ToolBar4.Visible = False
                Me.ToolBar6.Visible = True
                ' Row adding is off for file-input data; under 22001 it is also off once the slip
                ' has been sent (status 2).
                If blnFileInputData Then
                    btnRowAdd.Enabled = Not (blnFileInputData)
                Else
                    btnRowAdd.Enabled = True
                End If

                '2009/11/20   追加       「追加ボタン」追加する制限
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                    If blnFileInputData Then
                        btnRowAdd.Enabled = Not (blnFileInputData)
                    Else
                        If blnDataStatus = 2 Then
                            btnRowAdd.Enabled = False
                        Else
                            btnRowAdd.Enabled = True
                        End If
                    End If
                End If

            Else
                ' Outside scrMode 1, setDisplayShow("") fills the screen; if it returns False, the
                ' toolbars and key group stay as they were.
                If Not setDisplayShow("") Then
                    Exit Sub
                End If
                Me.ToolBar3.Visible = False
                Me.ToolBar6.Visible = True
                Me.ToolBar5.Visible = False
            End If

            If scrMode = 1 OrElse DisplayMode = 1 Then
                Me.grpKeyItem.Enabled = False
            End If
        Catch ex As Exception
            ' Only the message text of the caught exception is carried into the new one, prefixed
            ' with the method name; the original type and stack are not attached.
            Throw New Exception("変更ボタン処理にて例外エラー発生(ProcEditButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* 削除ボタン処理 *******************************
    Private Sub ProcDeleteButton()
        ' Same load sequence as ProcEditButton, but with procMode 2 and no file-input restriction,
        ' so file-input slips can always be deleted.
        Try
            If DisplayMode = 0 Then
                If IsCheckInputError(Me.grpKeyItem) Then Exit Sub
            End If
            procMode = 2
            getListData()

            If IsNothing(ListDr) Then
                MsgBox("選択された伝票データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
            If DisplayMode = 0 Then
                If blnDataStatus = 1 Then
                    MsgBox("該当データは出荷確定済データです", MsgBoxStyle.Information, Me.Text)
                End If
            End If

            KeyIndex = Me.GetStringItem(ListDr(scr.getSingleBindDBColumnName(txtDetailKey.Name)))

            ' Unlike the edit path, a False from showData stops here before the toolbars switch.
            If Not showData() Then
                Exit Sub
            End If

            Me.ToolBar1.Visible = False
            Me.ToolBar2.Visible = False
            Me.ToolBar3.Visible = False
            Me.ToolBar4.Visible = False
            ' Delete shows ToolBar5 and ToolBar6 in every mode, and always disables row adding and
            ' locks the key group.
            Me.ToolBar5.Visible = True
            Me.ToolBar6.Visible = True
            btnRowAdd.Enabled = False
            Me.grpKeyItem.Enabled = False
        Catch ex As Exception

            Throw New Exception("削除ボタン処理にて例外エラー発生(ProcDeleteButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* 取消ボタン処理 *******************************
    Private Sub ProcCancelButton()
        Try
            ' Nothing is cleared when DataNextEditCheck returns False.
            If Not DataNextEditCheck() Then
                Exit Sub
            End If
            If DisplayMode = 0 Then
                If scrMode = 0 Then
                    'キー項目、絞込条件欄クリア処理（⑤検索一覧取消処理時は不要）
                    setKeyNoComboHandle(False)
                    ' In scrMode 0 the key and filter combo handling is switched off around
                    ' NoDataShow and switched back on afterwards; in other scrModes it is left
                    ' alone.
                    setWhereComboHandle(False)
                End If
                NoDataShow()
                If scrMode = 0 Then
                    setKeyNoComboHandle(True)
                    setWhereComboHandle(True)
                End If
            ElseIf DisplayMode = 1 Then
                NoDataShowFromList()
            End If
        Catch ex As Exception
            Throw New Exception("取消ボタン処理にて例外エラー発生(ProcCancelButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* 保存ボタン処理 *******************************
    Private Sub ProcSaveButton()
        Try
            ' A failure in SaveAs reaches the caller with both this prefix and SaveAs's own prefix
            ' in the message.
            SaveAs()
        Catch ex As Exception
            Throw New Exception("保存ボタン処理にて例外エラー発生(ProcSaveButton)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* データ保存処理 *******************************
    Private Sub SaveAs()
        Try

            'データ変更の有無確認
            If procMode = 2 Then
                ' A delete of a confirmed slip (status 1), or of a sent slip (status 2) under
                ' 22001 or 25001, needs a Yes; answering No returns before any database work.
                If blnDataStatus = 1 Then
                    If MsgBox("出荷確定済データの削除を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、削除しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 OrElse CInt(Info.CHAIN_MODE) = CHAIN_MODE_25001 Then
                    If blnDataStatus = 2 Then
                        If MsgBox("削除対象は出荷送信済データです。" & vbCrLf & "削除を実行しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                End If

            Else
                ' Updates and creates must have pending changes and pass validation of grpList and
                ' then grpDetails; any failed check returns without a transaction.
                If Not blnDataChange Then
                    MsgBox("データは変更されていません", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If
                If IsCheckInputError(Me.grpList) Then Exit Sub
                ' A grid cell still in edit mode is committed with EndEdit before grpDetails is
                ' validated, so the pending value is checked too; the user is then asked whether
                ' to continue saving.
                If GcMultiRow1.IsCurrentCellInEditMode = True Then
                    GcMultiRow1.EndEdit()
                    If IsCheckInputError(Me.grpDetails) Then Exit Sub
                    If MsgBox("取引明細情報の編集中に保存ボタンが押されました" & vbCrLf & "保存処理を続行してもよろしいですか？", vbYesNo + vbQuestion, Me.Text) = vbNo Then
                        Exit Sub
                    End If
                Else
                    If IsCheckInputError(Me.grpDetails) Then Exit Sub
                End If
                'MultiRow1にデータがセットされているかチェック
                If procMode = 0 AndAlso Not editMeisai Then
                    MsgBox("明細を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
                If blnDataStatus = 1 Then
                    If MsgBox("出荷確定済データの変更を行うには、出荷確定解除を行なう必要があります" & vbCrLf & "出荷確定解除を行い、変更を保存しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                '「▼「22001：出荷データ入力（携帯）」の場合で担当者出荷送信済の場合は変更する」
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 OrElse CInt(Info.CHAIN_MODE) = CHAIN_MODE_25001 Then
                    If blnDataStatus = 2 Then
                        '出荷送信済場合
                        If Not IsDBNull(ListDr("OL_SHIPTRANS_DATE")) Then
                            If MsgBox("出荷送信済データの変更を行うには、出荷確定解除及び出荷未送信の状態に戻す必要があります" & vbCrLf & "変更を保存しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
            '****************************DBエンジン設定**************************
            If IsNothing(Info.DBECTL) Then
                MsgBox("更新処理にてDBエラーが発生しました.", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            Dim MyEngine As IT2DBEngine.clsBaseEngine
            MyEngine = Info.DBECTL.getEngine(scr.getMainDBEngineName_S(Me.grpList.Name))
            If IsNothing(MyEngine) Then
                MsgBox("更新処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            'トランザクション開始
            MyEngine.engineTransStart()
            ' A False from the chosen routine rolls back and returns without a message here. An
            ' exception rolls back and is rethrown, then wrapped by the outer Catch, so the commit
            ' below runs only after success.
            Try
            Select Case procMode
                Case 0
                    If Not procCreateData(MyEngine) Then
                        MyEngine.engineTransRollBack()
                        Exit Sub
                    End If
                Case 1
                    If Not procUpdateData(MyEngine) Then
                        MyEngine.engineTransRollBack()
                        Exit Sub
                    End If
                Case 2
                    If Not procDeleteData(MyEngine) Then
                        MyEngine.engineTransRollBack()
                        Exit Sub
                    End If
            End Select
            Catch
                MyEngine.engineTransRollBack()
                Throw
            End Try
            'コミット処理
            MyEngine.engineTransCommit()
            ' The automatic number is committed only after the database commit, so a rolled-back
            ' save does not consume it.
            If AutoMode Then
                inOutAuto.CommitAutoNumber()
            End If
            blnDataChange = False
            ' A history entry is written only for deletes, and only under 22001 or 25001, each
            ' with its own set of slip columns; other chain modes record nothing.
            If procMode = 2 Then
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                    Info.setProcHistory("データ削除", "伝票番号=[" & GetStringItem(ListDr("OL_ADD_TRADE_NUMBER")) & _
                                                       "] 最終納品先コード=[" & GetStringItem(ListDr("OL_FINL_DELV_CD")) & _
                                                       "] 指定納品日=[" & GetStringItem(ListDr("OL_DIRCT_DELV_DATE")) & "]", 0)
                End If
                If CInt(Info.CHAIN_MODE) = CHAIN_MODE_25001 Then
                    Info.setProcHistory("データ削除", "伝票番号=[" & GetStringItem(ListDr("OL_TRADE_NUMBER")) & _
                                                                "] 企業コード=[" & GetStringItem(ListDr("OL_BUYER_CD")) & _
                                                                "] 納品店舗コード=[" & GetStringItem(ListDr("OL_DIRCT_DELV_CD")) & _
                                                                "] 納品指定日=[" & GetStringItem(ListDr("OL_FINL_DELV_DATE")) & "]", 0)
                End If
                MsgBox("削除が完了しました", MsgBoxStyle.Information, Me.Text)
            Else
                MsgBox("保存が完了しました", MsgBoxStyle.Information, Me.Text)
            End If
            ' After a delete opened from the list (DisplayMode 1), the form closes, because there
            ' is no slip left to show.
            If DisplayMode = 1 AndAlso procMode = 2 Then
                Me.Close()
                Exit Sub
            End If
            If DisplayMode = 0 Then
                If scrMode = 0 Then
                    ' The current key text is captured before makeKeyCombo and setKeyItemCombo
                    ' replace the combo items, so the saved slip can be found again afterwards.
                    Dim tmpKey = cboKeyItem1.Text.Trim
                    Me.ToolBar5.Visible = False
                    setKeyNoComboHandle(False)
                    makeKeyCombo()
                    'キー項目？？セット処理
                    whereComboClearAndSet()
                    Dim SetWhere = scr.getComboSQLWhere(grpWhere.Name)
                    scr.getGroupDBDataRowArray(ComboMakeDataDrAry, Me.grpKeyItem.Name, SetWhere)
                    setKeyItemCombo()
                    setKeyNoComboHandle(True)
                    'データ更新後
                    If cboKeyItem1.Items.Contains(tmpKey) Then
                        Dim cnt As Integer = 0
                        For Each dr In ComboMakeDataDrAry
                            If tmpKey = dr(scr.getSingleBindDBColumnName("cboKeyItem1")) Then
                                cnt += 1
                            End If
                        Next

                        If cnt > 1 Then
                            MsgBox(lblKeyItem1.Text & "[" & tmpKey & "]が複数データ存在するため画面を初期化します", MsgBoxStyle.Information, "画面初期化")
                            NoDataShow()
                        Else
                            Me.cboKeyItem1.SelectedItem = tmpKey
                        End If


                    Else
                        MsgBox("更新した伝票情報は絞込条件に合致しないため画面を初期化します", MsgBoxStyle.Information, "画面初期化")
                        NoDataShow()
                    End If
                Else
                    ' Outside scrMode 0, and in DisplayMode 0, the screen is simply cleared after
                    ' every save.
                    NoDataShow()
                End If
            ElseIf DisplayMode = 1 Then

                NoDataShowFromList()
            End If
        Catch ex As Exception
            Throw New Exception("保存処理にて例外エラー発生(SaveAs)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* 伝票番号絞込条件再作成処理 *******************************
    Private Sub whereComboClearAndSet()
        Try

            ' Text is captured only from filter combos that are both visible and enabled; the
            ' others keep an empty value and are not restored.
            Dim tmpCboWhere1 As String = String.Empty
            Dim tmpCboWhere2 As String = String.Empty
            Dim tmpCboWhere3 As String = String.Empty
            Dim tmpCboWhere4 As String = String.Empty
            Dim tmpCboWhere5 As String = String.Empty
            If cboWhere1.Visible AndAlso cboWhere1.Enabled Then
                tmpCboWhere1 = cboWhere1.Text
            End If
            If cboWhere2.Visible AndAlso cboWhere2.Enabled Then
                tmpCboWhere2 = cboWhere2.Text
            End If
            If cboWhere3.Visible AndAlso cboWhere3.Enabled Then
                tmpCboWhere3 = cboWhere3.Text
            End If
            If cboWhere4.Visible AndAlso cboWhere4.Enabled Then
                tmpCboWhere4 = cboWhere4.Text
            End If
            If cboWhere5.Visible AndAlso cboWhere5.Enabled Then
                tmpCboWhere5 = cboWhere5.Text
            End If

            ' makeWhereCombo rebuilds the lists. Combo handling stays off while selections are
            ' restored and is switched back on only at the end.
            makeWhereCombo()
            setWhereComboHandle(False)

            ' Restore rule: reselect the previous text if it is still offered. Otherwise select
            ' the first item when the list has one that is not an empty entry; otherwise keep
            ' whatever makeWhereCombo set.
            If Not tmpCboWhere1.Equals(String.Empty) Then
                If Me.cboWhere1.Items.Contains(tmpCboWhere1) Then
                    Me.cboWhere1.SelectedItem = tmpCboWhere1
                ElseIf Me.cboWhere1.Items.Count > 0 Then
                    If Not Me.cboWhere1.Items(0).Equals(String.Empty) Then
                        Me.cboWhere1.SelectedIndex = 0
                    End If
                End If
            End If
            ' Combos 2 to 5 follow the same rule as cboWhere1, each on its own captured text.
            If Not tmpCboWhere2.Equals(String.Empty) Then

                If Me.cboWhere2.Items.Contains(tmpCboWhere2) Then
                    Me.cboWhere2.SelectedItem = tmpCboWhere2

                ElseIf Me.cboWhere2.Items.Count > 0 Then
                    If Not Me.cboWhere2.Items(0).Equals(String.Empty) Then
                        Me.cboWhere2.SelectedIndex = 0

                    End If
                End If
            End If
            If Not tmpCboWhere3.Equals(String.Empty) Then

                If Me.cboWhere3.Items.Contains(tmpCboWhere3) Then
                    Me.cboWhere3.SelectedItem = tmpCboWhere3

                ElseIf Me.cboWhere3.Items.Count > 0 Then
                    If Not Me.cboWhere3.Items(0).Equals(String.Empty) Then
                        Me.cboWhere3.SelectedIndex = 0

                    End If
                End If
            End If
            If Not tmpCboWhere4.Equals(String.Empty) Then

                If Me.cboWhere4.Items.Contains(tmpCboWhere4) Then
                    Me.cboWhere4.SelectedItem = tmpCboWhere4

                ElseIf Me.cboWhere4.Items.Count > 0 Then
                    If Not Me.cboWhere4.Items(0).Equals(String.Empty) Then
                        Me.cboWhere4.SelectedIndex = 0

                    End If
                End If
            End If
            If Not tmpCboWhere5.Equals(String.Empty) Then

                If Me.cboWhere5.Items.Contains(tmpCboWhere5) Then
                    Me.cboWhere5.SelectedItem = tmpCboWhere5

                ElseIf Me.cboWhere5.Items.Count > 0 Then
                    If Not Me.cboWhere5.Items(0).Equals(String.Empty) Then
                        Me.cboWhere5.SelectedIndex = 0

                    End If
                End If
            End If

            setWhereComboHandle(True)
        Catch ex As Exception
            Throw New Exception("伝票番号絞込条件再作成処理にて例外エラー発生(whereComboClearAndSet)" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''************************* 新規データ作成処理 *******************************
    Private Function procCreateData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            ' Creation goes entirely through setTelData; a False from it returns False, so SaveAs
            ' rolls the transaction back.
            If Not setTelData(MyEngine) Then Return False
            Return True
        Catch ex As Exception
            Throw New Exception("新規データ作成処理に失敗しました(procCreateData)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''************************* 既存データ更新処理 *******************************
    Private Function procUpdateData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            ' Routing for updates: scrMode 1 with file-input data uses UpdateFileAndSendData under
            ' 22001 and UpdateFileInputData otherwise. Non-file data under 22001 with status 2
            ' also uses UpdateFileAndSendData; any other scrMode 1 update uses setTelData. For
            ' example, a file-input slip under 25001 goes to UpdateFileInputData.
            If scrMode = 1 Then
                If blnFileInputData Then
                    If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                        If Not UpdateFileAndSendData(MyEngine) Then Return False
                    Else
                        If Not UpdateFileInputData(MyEngine) Then Return False
                    End If
                Else

                    '伝票入力区分の判定
                    If CInt(Info.CHAIN_MODE) = CHAIN_MODE_22001 Then
                        'データが出荷送信済でる場合のチェック
                        If blnDataStatus = 2 Then
                            If Not UpdateFileAndSendData(MyEngine) Then Return False
                        Else
                            If Not setTelData(MyEngine) Then Return False
                        End If
                    Else
                        If Not setTelData(MyEngine) Then Return False
                    End If
                End If
            Else
                ' Any scrMode other than 1 updates through UpdateOnlineData, whatever the
                ' file-input flag or status.
                If Not UpdateOnlineData(MyEngine) Then Return False
            End If
            Return True
        Catch ex As Exception
            Throw New Exception("既存データ更新処理に失敗しました(procUpdateData)" & vbCrLf & ex.Message)
        End Try
    End Function

    ''************************* 既存データ削除処理 *******************************
    Private Function procDeleteData(ByRef MyEngine As IT2DBEngine.clsBaseEngine) As Boolean
        Try
            ' Deletion calls the same setTelData as creation with only the engine passed; any
            ' False from it makes SaveAs roll back.
            If Not setTelData(MyEngine) Then Return False
            Return True
        Catch ex As Exception
            Throw New Exception("既存データ削除処理に失敗しました(procDeleteData)" & vbCrLf & ex.Message)
        End Try
    End Function
End Class
