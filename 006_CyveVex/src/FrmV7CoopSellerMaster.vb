' Maintains seller master rows keyed by a user company code in a two-step Windows Forms screen.
' OnLoad builds scr from an XML screen definition, loads the full list into DtSellerList and the
' code combo, and starts in the key state. New, update and delete, from the toolbar or function
' keys, go through LP_ControlEvent: LP_DataCheckProc validates the key, LP_DataReadProc checks
' whether the code exists and fills the data panel, and the form switches to the data state. Save
' then runs an insert, a delete followed by an insert, or a delete on the MASTER engine, reloads
' the list and returns to the key state. PANEL_CTL and FLG_MODE carry that state between calls,
' and intInMode, fixed by the constructor, decides whether the key starts filled with the
' logged-in user's code and which actions are offered.
Imports IT2CommonLib
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.DateAndTime

Public Class FrmV7CoopSellerMaster

#Region "宣言部"

    'メンバー変数////////////////////////////////////////////////////////////////////////////////////////////////
    Private info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in OnLoad and cleared on closing; every screen-definition lookup, binding and query
    ''' below goes through it, so those methods depend on OnLoad having created it first.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl             '画面制御クラス
    ''' <summary>
    ''' The definition is read from an XML file of this name under info.DIR_CHAIN_XML.
    ''' </summary>
    Const DISPLAY_ID As String = "DISP_FrmV7CoopSellerMaster"   '画面項目定義体
    ''' <summary>
    ''' "KEY" while the key panel is active, "DATA" while a record is open; LP_SetDisplayStatus and
    ''' LP_DataCheckProc both branch on it.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty     'パネル制御用
    ''' <summary>
    ''' "NEW", "UPDATE", "DELETE", or empty when no record is open; cleared again when a read fails
    ''' or a save finishes.
    ''' </summary>
    Private FLG_MODE As String = String.Empty              '制御モード
    ''' <summary>
    ''' Holds the time of the current save; stays empty until the first save.
    ''' </summary>
    Private strNow As String = String.Empty                '現在日時格納用
    Private strSellerCTL As String = String.Empty          '売上先連動用コード制御値格納用
    ''' <summary>
    ''' Set to "1" once OnClosing lets the form close.
    ''' </summary>
    Private strExitMode As String = String.Empty           '終了モード
    ''' <summary>
    ''' Name passed to info.DBECTL.getEngine for every insert and delete.
    ''' </summary>
    Private Const c_ENGINE_NAME As String = "MASTER"
    ''' <summary>
    ''' Query ID used both to look up the record for the entered code and, in LP_DeleteProc, to read
    ''' that record set back when building the DELETE.
    ''' </summary>
    Private Const c_DATA_ID_ONE As String = "GRP1"      'データID
    Private Const c_DATA_ID_TWO As String = "GRP2"      'データID
    ''' <summary>
    ''' Query ID of the full list that fills DtSellerList and the code combo.
    ''' </summary>
    Private Const c_Data_ID_SELLER_LIST As String = "SELLER_LIST_ID"
    ''' <summary>
    ''' Passed to setDBWhereHashChainCode so the chain-code key columns for this table are added to
    ''' the parameters.
    ''' </summary>
    Private Const c_TABLE_NAME As String = "SELLER_MASTER"  'テーブル名
    ''' <summary>
    ''' Key looked up through scr.getExtraValue to get the row layout from which the INSERT is
    ''' built.
    ''' </summary>
    Private Const c_SQL_INSERT As String = "SQL_INSERT"
    Private Const c_SQL_UPDATE As String = "SQL_UPDATE"
    ''' <summary>
    ''' When True, LP_DeleteProc leaves its transaction uncommitted so a following insert can commit
    ''' both together; when False each delete commits on its own.
    ''' </summary>
    Private Del_Ins_Flg As Boolean = False
    ''' <summary>
    ''' Raised only for the duration of the first LP_SetDisplayStatus call in OnLoad.
    ''' </summary>
    Private Load_Flg As Boolean = False
    ''' <summary>入力モード　0：自社　1:取引先</summary>
    ''' <remarks></remarks>
    Private intInMode As Integer = 0

    '画面項目格納用
    Private COL_CODE As String = String.Empty
    Private COL_GLN As String = String.Empty
    ''' <summary>
    ''' Copy of the list query result; CreateUserCodeCombo fills the combo from it, and it is
    ''' reloaded after every save so new or removed codes appear.
    ''' </summary>
    Private DtSellerList As New DataTable()
    ''' <summary>
    ''' Both public fields are set only after a successful insert in LP_ControlEvent: blnEnter
    ''' becomes True and strSelCd takes the inserted code.
    ''' </summary>
    Public blnEnter As Boolean = False
    Public strSelCd As String = String.Empty

#End Region

#Region "フォームイベント"


    ''' <summary>
    ''' prmInfo supplies the database engines, chain and user codes and the XML folder; prmMode
    ''' becomes intInMode.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo, Optional ByVal prmMode As Integer = 0)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        info = prmInfo
        intInMode = prmMode

    End Sub



    '***************************************************************
    '*  機能      :   画面起動時の動作
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Order matters here: scr must be created and its XML definition loaded before any control
        ' is configured or a bound column name is asked for, and COL_CODE must be known before the
        ' list is sorted into the combo.
        Try

            Me.Refresh()

            'パネル制御の初期化をKEYにセットする
            PANEL_CTL = "KEY"

            'コントロールの設定
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            'スクリーンクラスの内部変数を初期化
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' The title comes from the screen definition and is reused as the caption of every
            ' message box and as the history label on closing.
            Me.Text = scr.getMyTitle

            '利用会社コード
            scr.setSimpleObjectProperty(lblUserCode)

            '売上先コード
            scr.setSimpleObjectProperty(lblSellerCode)

            '帳合企業コード
            scr.setSimpleObjectProperty(lblAccountCode)

            '会社名称
            scr.setSimpleObjectProperty(lblUserName)

            '会社名称カナ
            scr.setSimpleObjectProperty(lblUserNameKana)

            '作成日の時
            scr.setSimpleObjectProperty(lblCreate)

            '更新日の時
            scr.setSimpleObjectProperty(lblUpdate)

            '利用会社コード
            scr.setSimpleObjectProperty(cmbUserCode)

            '売上先コード
            scr.setSimpleObjectProperty(txtSellerCode)

            '帳合企業コード
            scr.setSimpleObjectProperty(txtAccountCode)

            '会社名称
            scr.setSimpleObjectProperty(txtUserName)

            '会社名称カナ
            scr.setSimpleObjectProperty(txtUserNameKana)

            '作成日の時
            scr.setSimpleObjectProperty(txtCreate_DT)

            '更新日の時
            scr.setSimpleObjectProperty(txtUpdate_DT)

            '受注先帳合先コード
            scr.setSimpleObjectProperty(lblClaimCode)

            '受注先帳合先コード
            scr.setSimpleObjectProperty(txtClaimCode)

            'AE取引先コード
            scr.setSimpleObjectProperty(lblAECode)

            'AE取引先コード
            scr.setSimpleObjectProperty(txtAECode)


            ' Column bound to the code combo; used as the sort key for the combo items.
            COL_CODE = scr.getSingleBindDBColumnName(cmbUserCode.Name)

            getSellerMasterList()

            CreateUserCodeCombo(Nothing)

            ' Mode 0 pre-fills the key with the logged-in user's code and LP_SetDisplayStatus then
            ' locks the combo; other modes start with an empty key.
            If intInMode = 0 Then
                Me.cmbUserCode.Text = info.USER_CODE
            Else
                Me.cmbUserCode.Text = String.Empty
            End If


            Load_Flg = True
            'ボタンコントロール
            LP_SetDisplayStatus()
            Load_Flg = False

            ' Level 0 logs a normal start; the catch below logs level 9.
            info.setProcHistory("自社マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory("自社マスタ", "画面作成エラー", 9)
            ' A form that fails to build disposes itself rather than staying open half-configured.
            Dispose()
            Exit Sub

        End Try

    End Sub

    '***************************************************************
    '*  機能      :   OnClosing
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' The key panel is disabled only while a record is open in the data state, so the prompt
        ' appears only when edits could be lost; answering No cancels the close.
        Try

            '閉じる場合の警告メッセージ追加
            If ctlKeyPanel.Enabled = False Then
                If MsgBox("編集中です。編集内容を破棄して終了してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            strExitMode = "1"

            'コントロール破棄
            scr = Nothing

            info.setProcHistory(Me.Text, "画面終了", 0)

        Catch ex As Exception
            MsgBox("画面の終了処理にてエラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub

        End Try

    End Sub

    '***************************************************************
    '*  機能      :   OnClosed
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        ' OnClosing normally clears scr already; this repeats it once the form has closed.
        Try

            'コントロール破棄
            scr = Nothing

        Catch ex As Exception
            MsgBox("画面の終了処理にてエラー" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub

        End Try

    End Sub

#End Region

#Region "ユーザー定義関数"


    '***************************************************************
    '*  機能      :   getSellerMasterList
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Sub getSellerMasterList()

        ' Runs the list query and keeps a copy of its first table; copying lets DtSellerList
        ' outlive the DataSet disposed in Finally. Indexing Tables(0) throws if the result has no
        ' table, and every error is passed on to the caller.
        Dim dsList As New DataSet

        Try

            ' setSingleDBData is called before getSingleDBDataSet with the same ID, the same
            ' pairing LP_DataReadProc uses for GRP1.
            scr.setSingleDBData(c_Data_ID_SELLER_LIST)

            'SELECT結果の取得
            scr.getSingleDBDataSet(dsList, c_Data_ID_SELLER_LIST)

            DtSellerList = New DataTable
            DtSellerList = dsList.Tables(0).Copy

        Catch ex As Exception
            Throw ex

        Finally
            If Not (dsList Is Nothing) Then
                dsList.Dispose()
                dsList = Nothing
            End If


        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the combo from DtSellerList each time, so it reflects the last getSellerMasterList
    ''' call.
    ''' </summary>
    Private Sub CreateUserCodeCombo(Optional ByVal strCode As String = Nothing)

        Try

            Dim drData() As DataRow = Nothing
            Dim sKey As String = String.Empty

            Me.cmbUserCode.Items.Clear()

            ' An empty filter selects every row, sorted ascending by COL_CODE; an empty table just
            ' leaves the combo empty.
            drData = DtSellerList.Select(sKey, COL_CODE)


            'コンボボックスセット
            scr.setComboBoxItemFromDataRow(drData, cmbUserCode, False)

        Catch ex As Exception
            Throw ex

        End Try

    End Sub


    '***************************************************************
    '*  機能      :   LP_SetDisplayStatus
    '*            :   ボタンの表示
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Sub LP_SetDisplayStatus()

        ' Derives toolbar and panel state from PANEL_CTL, FLG_MODE and intInMode; it is called at
        ' the end of each completed action so the screen matches those fields.
        Try

            Dim strErrMsg As String = String.Empty

            Select Case PANEL_CTL

                Case "KEY"
                    ' In the key state, mode 0 allows only updating, mode 1 only creating, and
                    ' mode 2 every action; for any other mode the method returns without touching
                    ' the controls.
                    Select Case intInMode

                        Case 0  'システム設定時には新規と削除を制御
                            tbbNew.Enabled = False
                            tbbUpdate.Enabled = True
                            tbbDelete.Enabled = False
                            cmbUserCode.Enabled = False


                        Case 1
                            tbbNew.Enabled = True
                            tbbUpdate.Enabled = False
                            tbbDelete.Enabled = False
                            cmbUserCode.Enabled = True


                        Case 2
                            tbbNew.Enabled = True
                            tbbUpdate.Enabled = True
                            tbbDelete.Enabled = True
                            cmbUserCode.Enabled = True


                        Case Else
                            Exit Sub

                    End Select

                    tbbExit.Enabled = True
                    tbbHome.Enabled = False
                    tbbCommit.Enabled = False

                    ctlKeyPanel.Enabled = True
                    ctlDataPanel.Enabled = False
                    cmbUserCode.Focus()

                ' In the data state only Home, whose F9 key cancels, and Commit stay usable, so
                ' the user must save or cancel before starting another action.
                Case "DATA"
                    tbbExit.Enabled = True
                    tbbHome.Enabled = True
                    tbbNew.Enabled = False
                    tbbUpdate.Enabled = False
                    tbbDelete.Enabled = False
                    tbbCommit.Enabled = True

                    ctlKeyPanel.Enabled = False
                    ctlDataPanel.Enabled = True
                    '削除モード時の制御
                    If FLG_MODE = "DELETE" Then
                        ' Delete mode shows the loaded record read-only; only Commit carries out
                        ' the delete.
                        ctlDataPanel.Enabled = False
                    Else
                        ctlDataPanel.Enabled = True
                    End If

                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        txtSellerCode.Focus()
                    End If

            End Select

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

#End Region

#Region "イベント"

    '***************************************************************
    '*  機能      :   ボタン処理コントロールイベント
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick

        ' Two toolbars share this handler; the sender's name picks between closing the form and
        ' dispatching by button index, so renaming either toolbar breaks the match. Exceptions
        ' from the actions end here as a message box.
        Try

            Select Case CType(sender, Windows.Forms.Control).Name

                Case Is = "ctlToolBar_Exit"
                    Me.Close()

                Case Is = "ctlToolBar"
                    LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))

            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub

        End Try

    End Sub

    '***************************************************************
    '*  機能      :   ボタン処理
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Sub LP_ControlEvent(ByVal para As Integer)

        ' para is a button position: 0 cancel, 1 new, 2 update, 3 delete, 4 save; ProcessCmdKey
        ' maps function keys to the same numbers, so the toolbar's button order must match. A
        ' failed validation exits before LP_SetDisplayStatus, leaving the screen as it was; any
        ' other number only refreshes the display.
        Try

            Dim strErrMsg As String = String.Empty

            Select Case para
                Case 0 '取消
                    Me.FLG_MODE = String.Empty
                    'キーコントロールに移行
                    PANEL_CTL = "KEY"

                    '初期化処理
                    Call LP_InitForm()


                ' New, update and delete share one pattern: validate the key panel (PANEL_CTL is
                ' still KEY), set FLG_MODE, then let LP_DataReadProc check existence; on failure
                ' the mode is cleared again so the key panel stays active.
                Case 1 '新規
                    'データチェック
                    If Not LP_DataCheckProc() Then
                        Exit Sub
                    End If
                    ' Must be set before LP_DataReadProc, whose existence check for NEW is the
                    ' opposite of the one for the other modes.
                    FLG_MODE = "NEW"

                    'キーマスタ読込
                    If LP_DataReadProc(strErrMsg) = True Then
                        'データコントロールに移行
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If


                Case 2 '変更
                    'データチェック
                    If Not LP_DataCheckProc() Then
                        Exit Sub
                    End If

                    FLG_MODE = "UPDATE"

                    'キーマスタ読込
                    If LP_DataReadProc(strErrMsg) = True Then
                        'データコントロールに移行
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 3 '削除
                    'データチェック
                    If Not LP_DataCheckProc() Then
                        Exit Sub
                    End If

                    'キーマスタ読込
                    FLG_MODE = "DELETE"
                    If LP_DataReadProc(strErrMsg) = True Then
                        'データコントロールに移行
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If


                ' Save validates the data panel this time, because PANEL_CTL is DATA; if reached
                ' in the key state it validates the key panel and then does nothing else.
                Case 4 '保存
                    'データチェック
                    If Not LP_DataCheckProc() Then
                        Exit Sub
                    End If

                    ' Formatted as yyyy/MM/dd HH:mm:ss and taken once per save, so the create and
                    ' update dates written by LP_InsertProc in this save match.
                    strNow = Format(System.DateTime.Now(), "yyyy/MM/dd HH:mm:ss")

                    '基本情報の処理
                    If PANEL_CTL <> "KEY" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                If Not LP_InsertProc() Then '追加処理
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                Else

                                    Me.blnEnter = True
                                    strSelCd = cmbUserCode.Text

                                    ' In mode 1 a successful insert ends the screen; the key panel
                                    ' is re-enabled first so OnClosing sees no open edit and does
                                    ' not ask for confirmation.
                                    If intInMode = 1 Then
                                        ctlKeyPanel.Enabled = True
                                        Me.Close()
                                        Exit Sub
                                    End If
                                End If


                            Case "UPDATE"
                                If Not LP_UpdateProc() Then 'データの更新
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If

                            Case "DELETE"
                                If Not LP_DeleteProc() Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If

                        End Select

                        ' Reached whether the write succeeded or failed: the form returns to the
                        ' key state, the list and combo are reloaded and the inputs cleared.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty

                        getSellerMasterList()
                        CreateUserCodeCombo(Nothing)

                        LP_InitForm()

                    End If


            End Select

            'ボタンコントロール
            LP_SetDisplayStatus()

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    '***************************************************************
    '*  機能      :   画面項目の初期化
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Sub LP_InitForm()

        ' Passes both panels' controls to scr.initInputMustBe, restores the key exactly as OnLoad
        ' sets it for the current intInMode, and empties every data field. Clearing txtCreate_DT
        ' matters because LP_InsertProc treats an empty create date as a new record and stamps it
        ' with strNow.
        Try

            'KEY画面
            scr.initInputMustBe(ctlKeyPanel.Controls)

            'DATA画面
            scr.initInputMustBe(ctlDataPanel.Controls)


            If intInMode = 0 Then
                Me.cmbUserCode.Text = info.USER_CODE
            Else
                Me.cmbUserCode.Text = String.Empty
            End If

            txtSellerCode.Text = String.Empty
            txtAccountCode.Text = String.Empty
            txtClaimCode.Text = String.Empty
            txtUserName.Text = String.Empty
            txtUserNameKana.Text = String.Empty
            txtCreate_DT.Text = String.Empty
            txtUpdate_DT.Text = String.Empty
            txtAECode.Text = String.Empty


            cmbUserCode.Focus()

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    '***************************************************************
    '*  機能      :   データチェック処理
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Function LP_DataCheckProc() As Boolean
        ' Validates whichever panel PANEL_CTL points to: scr.checkInputMustBe returns a list of
        ' messages, and the length checks run only when that list is empty. Each code must fill
        ' its MaxLength exactly; with MaxLength 8, "1234567" adds a message and "12345678" passes.
        Dim ErrList As ArrayList

        Dim strMsg As String = String.Empty

        Try

            If PANEL_CTL = "KEY" Then
                'KEY　NULLチェック
                ErrList = scr.checkInputMustBe(ctlKeyPanel.Controls)

                If ErrList.Count = 0 Then
                    If Me.cmbUserCode.Text.Length <> Me.cmbUserCode.MaxLength Then
                        ErrList.Add(lblUserCode.Text & "は" & cmbUserCode.MaxLength & "桁を設定してください。")
                    End If
                End If

            Else
                'DATA NULLチェック
                ErrList = scr.checkInputMustBe(ctlDataPanel.Controls)

                If ErrList.Count = 0 Then
                    If Me.txtSellerCode.Text.Length <> txtSellerCode.MaxLength Then
                        ErrList.Add(lblSellerCode.Text & "は" & txtSellerCode.MaxLength & "桁を設定してください。")
                    End If

                    If Me.txtAccountCode.Text.Length <> txtAccountCode.MaxLength Then
                        ErrList.Add(lblAccountCode.Text & "は" & txtAccountCode.MaxLength & "桁を設定してください。")
                    End If

                    If Me.txtClaimCode.Text.Length <> txtClaimCode.MaxLength Then
                        ErrList.Add(lblClaimCode.Text & "は" & txtClaimCode.MaxLength & "桁を設定してください。")
                    End If

                End If

            End If

            If ErrList.Count = 0 Then
                Return True

            Else
                ' All messages go into one box, each followed by a line break, and False is
                ' returned.
                For i As Integer = 0 To ErrList.Count - 1
                    strMsg = strMsg & ErrList.Item(i).ToString & vbCrLf
                Next
                MsgBox(strMsg, MsgBoxStyle.Exclamation, Me.Text)
                Return False

            End If


        Catch ex As Exception
            Throw ex

        End Try

    End Function

    '***************************************************************
    '*  機能      :   データ読込
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean

        ' Looks up the record whose key column equals the combo text; returns True when the result
        ' fits FLG_MODE and otherwise puts a message for the user in errMsg.
        Dim dr As DataRow = Nothing

        Try

            Dim ColCode As String = String.Empty
            Dim htWhere As IT2CommonLib.IT2EXHashTable
            Dim WhereCode As String = String.Empty
            Dim IP_COL_CODE As String = String.Empty

            ColCode = scr.getSingleBindDBColumnName(Me.cmbUserCode.Name)

            '抽出テーブル作成
            htWhere = New IT2CommonLib.IT2EXHashTable

            '利用会社コード入力
            WhereCode = Me.cmbUserCode.Text

            htWhere.Add(ColCode, WhereCode)

            scr.setSingleDBData(c_DATA_ID_ONE, htWhere)
            ' dr stays Nothing when no row matches.
            scr.getSingleDBDataRow(dr, c_DATA_ID_ONE, htWhere, 0)

            ' NEW succeeds only if the code is unused; UPDATE and DELETE need an existing row,
            ' whose values are then copied into the data panel.
            If FLG_MODE = "NEW" Then '新規の場合
                If dr Is Nothing Then
                    Return True
                Else
                    errMsg = lblUserCode.Text & "[" & WhereCode & "]は既に登録済みです"
                    Return False
                End If

            Else '新規以外の場合
                If dr Is Nothing Then
                    errMsg = lblUserCode.Text & "[" & WhereCode & "]は登録されていません"
                    Return False

                Else
                    ' The stored create date is bound into txtCreate_DT here, which lets
                    ' LP_InsertProc keep it when an update re-inserts the row.
                    scr.setSingleObjectDataBind(Me.txtSellerCode.Name, txtSellerCode, dr)
                    scr.setSingleObjectDataBind(Me.txtAccountCode.Name, txtAccountCode, dr)
                    scr.setSingleObjectDataBind(Me.txtClaimCode.Name, txtClaimCode, dr)
                    scr.setSingleObjectDataBind(Me.txtUserName.Name, txtUserName, dr)
                    scr.setSingleObjectDataBind(Me.txtUserNameKana.Name, txtUserNameKana, dr)
                    scr.setSingleObjectDataBind(Me.txtCreate_DT.Name, txtCreate_DT, dr)
                    scr.setSingleObjectDataBind(Me.txtUpdate_DT.Name, txtUpdate_DT, dr)
                    scr.setSingleObjectDataBind(Me.txtAECode.Name, txtAECode, dr)

                    Return True

                End If
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    '***************************************************************
    '*  機能      :   データ追加処理
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Function LP_InsertProc() As Boolean

        ' Collects column and value pairs from the form into htParam, builds an INSERT from the
        ' row layout named by SQL_INSERT, and runs it in its own transaction on the MASTER engine.
        ' A non-zero result from executeSQL counts as failure: the engine's message is shown, the
        ' transaction rolled back and False returned; exceptions propagate.
        Dim dr As DataRow = Nothing

        Try

            Dim do_insearch As New IT2DBEngine.clsSQLEdit
            Dim eg As IT2DBEngine.clsBaseEngine
            Dim htParam As New IT2CommonLib.IT2EXHashTable
            Dim sqlmsg As String = String.Empty
            Dim upd_code As String = String.Empty
            Dim IP_COL_CODE As String = String.Empty
            Dim IP_COL_CREATE As String = String.Empty

            eg = info.DBECTL.getEngine(c_ENGINE_NAME)
            ' The engine is started only when its status is False, so an engine that is already
            ' running is reused.
            If Not eg Is Nothing Then
                If eg.engineStatus = False Then
                    eg.engineStart(True)
                End If
            End If
            Dim dsDataSet As DataSet = Nothing

            'Where句の要素（自動設定要素）を追加
            scr.setDBWhereHashChainCode(c_TABLE_NAME, htParam)

            '利用会社コードの設定
            scr.setDBWhereHashWithComboBox(cmbUserCode, htParam, "")

            'コントロールコードの設定
            htParam.Add(scr.getExtraValue("USER_CD"), cmbUserCode.Text)
            ' The combo code is written to both the USER_CD and CTL_CD columns, whose names come
            ' from the screen definition.
            htParam.Add(scr.getExtraValue("CTL_CD"), cmbUserCode.Text)

            scr.setDBWhereHashWithTextBox(txtSellerCode, htParam, "")
            scr.setDBWhereHashWithTextBox(txtAccountCode, htParam, "")
            scr.setDBWhereHashWithTextBox(txtClaimCode, htParam, "")

            '会社名称
            scr.setDBWhereHashWithTextBox(txtUserName, htParam, "")

            ' Name and kana are each written twice: to the column bound to the text box and to the
            ' extra SELLER_NAME or SELLER_KANA column.
            htParam.Add(scr.getExtraValue("SELLER_NAME"), txtUserName.Text)

            '会社名称かな
            scr.setDBWhereHashWithTextBox(txtUserNameKana, htParam, "")

            htParam.Add(scr.getExtraValue("SELLER_KANA"), txtUserNameKana.Text)

            'AE取引先コード
            scr.setDBWhereHashWithTextBox(txtAECode, htParam, "")

            IP_COL_CREATE = String.Empty

            ' An empty create date marks a new record and gets strNow; on update the date loaded
            ' by LP_DataReadProc is kept. The update date is set to strNow in both cases.
            If String.IsNullOrEmpty(Me.txtCreate_DT.Text) Then
                IP_COL_CREATE = strNow
            Else
                IP_COL_CREATE = txtCreate_DT.Text
            End If

            '作成日
            htParam.Add(scr.getSingleBindDBColumnName(Me.txtCreate_DT.Name), IP_COL_CREATE)

            '更新日
            htParam.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            ' The transaction is opened only after every parameter is built, so an exception above
            ' leaves no transaction open.
            eg.engineTransStart()

            'rowデータを作る
            eg.makeDataRowInsert(dr, scr.getExtraValue(c_SQL_INSERT))

            'SQL文作成
            sqlmsg = do_insearch.makeSQLInsert(dr, htParam)


            If eg.executeSQL(sqlmsg) > 0 Then
                MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                eg.engineTransRollBack()
                Return False
            End If

            eg.engineTransCommit()

            Return True

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    '***************************************************************
    '*  機能      :   データ更新処理
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Function LP_UpdateProc() As Boolean

        ' Updates by deleting the existing row and inserting the edited values; if the delete
        ' fails no insert is tried. With Del_Ins_Flg False each step commits in its own
        ' transaction.
        Try
            '既存データを削除
            If Not LP_DeleteProc() Then
                Return False
            End If

            'テーブルに追加
            If Not LP_InsertProc() Then
                Return False
            End If


            Return True

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    '***************************************************************
    '*  機能      :   データ削除処理
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Private Function LP_DeleteProc() As Boolean

        ' Builds a DELETE from the GRP1 data set up in LP_DataReadProc plus the chain code and
        ' USER_CD equal to the combo text, then runs it in a transaction; a non-zero result from
        ' executeSQL shows the engine's message, rolls back and returns False.
        Try

            Dim do_insearch As New IT2DBEngine.clsSQLEdit
            Dim eg As IT2DBEngine.clsBaseEngine
            Dim sqlmsg As String = String.Empty
            Dim htParam As New IT2CommonLib.IT2EXHashTable

            eg = info.DBECTL.getEngine(c_ENGINE_NAME)
            If Not eg Is Nothing Then
                If eg.engineStatus = False Then
                    eg.engineStart(True)
                End If
            End If

            Dim dsDataSet As New DataSet
            scr.getSingleDBDataSet(dsDataSet, c_DATA_ID_ONE)

            'Where句の要素（自動設定要素）を追加
            scr.setDBWhereHashChainCode(c_TABLE_NAME, htParam)

            htParam.Add(scr.getExtraValue("USER_CD"), cmbUserCode.Text)

            'SQL文を作る（引数の三つ目は取得する属性が入る）
            sqlmsg = do_insearch.makeSelectDs2DeleteSQL(dsDataSet, htParam, String.Empty)

            eg.engineTransStart()

            If eg.executeSQL(sqlmsg) > 0 Then
                MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                eg.engineTransRollBack()
                Return False
            End If
            'コード変更用の場合は最後一括でコミット
            If Not Del_Ins_Flg Then
                eg.engineTransCommit()
            End If

            Return True

        Catch ex As Exception
            Throw ex

        End Try


    End Function

    '***************************************************************
    '*  機能      :   添加キー制御    
    '*            :   
    '*            :   
    '*            :   
    '*  戻り値    :   void     
    '*  機能説明  :   
    '*            :   
    '*  備考      :   
    '*  更新      :   
    '*            :   
    '***************************************************************
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Function keys mirror the toolbar: F2 new, F3 update, F4 save, F8 delete, F9 cancel, F12
        ' close, each running only when its button is enabled. Handled keys return True even when
        ' nothing ran, so they never reach the focused control; F10 is swallowed and other keys go
        ' to the base class.
        Try
            ' KeyPreview is off while an action runs, and the Finally turns it back on, also after
            ' an error.
            Me.KeyPreview = False
            Select Case keyData

                Case Windows.Forms.Keys.F2
                    If tbbNew.Enabled Then
                        LP_ControlEvent(1)
                    End If

                    Return True

                Case Windows.Forms.Keys.F3
                    If tbbUpdate.Enabled Then
                        LP_ControlEvent(2)
                    End If

                    Return True


                Case Windows.Forms.Keys.F4
                    If tbbCommit.Enabled Then
                        LP_ControlEvent(4)
                    End If

                    Return True

                Case Windows.Forms.Keys.F8
                    If tbbDelete.Enabled Then
                        LP_ControlEvent(3)
                    End If

                    Return True

                Case Windows.Forms.Keys.F9
                    If tbbHome.Enabled Then
                        LP_ControlEvent(0)
                    End If

                    Return True

                Case Windows.Forms.Keys.F10 'インポート
                    Return True

                Case Windows.Forms.Keys.F12
                    Me.Close()
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select

        Catch ex As Exception
            ' After an error the function returns False, so the key counts as unhandled.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, Me.Text)
            Exit Function

        Finally
            Me.KeyPreview = True

        End Try

    End Function

#End Region


End Class
