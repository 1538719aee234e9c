' Maintains branch codes and their names, which are stored in a general-purpose XML file, using a
' key panel and a data panel. The form switches between a key state, where a code is entered or
' picked in the combo box and New, Update or Delete is chosen, and a data state, where the name is
' edited or shown and then committed. PANEL_CTL holds the state and FLG_MODE the chosen operation,
' and LP_SetDisplayStatus turns the pair into enabled toolbar buttons and panels. Toolbar clicks
' and function keys both go through LP_ControlEvent, which validates input, reads any existing
' entry, and on commit changes gnXml, writes the file, rebuilds the combo box and returns to the
' key state. OnLoad must create scr and load gnXml before the combo box is filled, because the
' fill uses both.
Imports IT2ScreenCtl
Imports IT2CommonLib

Public Class FrmV7CoopPostBranchMaster
    Inherits System.Windows.Forms.Form

#Region " メンバー"
    ''' <summary>
    ''' Shared session information passed in through the constructor; it supplies the database
    ''' control, the chain and user codes, the XML directory and the history logger.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl ' 画面制御クラス
    ''' <summary>
    ''' Holds the branch entries in memory; every change made through it only reaches disk when
    ''' xmlFileMake is called.
    ''' </summary>
    Private gnXml As IT2CommonLib.clsGeneralXml
#End Region

#Region " メンバー定数"
    ''' <summary>
    ''' The screen definition is loaded from this ID plus ".xml" in the chain XML directory.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopPostBranchMaster" ' DISPID
    ''' <summary>
    ''' The branch data file is loaded from this ID plus ".xml" in the same directory.
    ''' </summary>
    Private Const GN_FILE_ID As String = "GN_PostBranchManage" ' 汎用XMLファイルID 
    Private Const c_KEY2 As String = "KEY2"
    Private Const c_VALUE As String = "VALUE"
    Private Const c_POST_BRANCH_CD As String = "POST_BRANCH_CD"
    Private Const c_POST_BRANCH_NAME As String = "POST_BRANCH_NAME"
#End Region

    ''' <summary>
    ''' The shared info is only stored here; all screen and XML setup waits until OnLoad.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()
        'この呼び出しは必要です。
        InitializeComponent()
        ' 共通情報を設定
        Me.info = prmInfo
    End Sub

    '=================== ストラクチャー定義
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Holds "NEW", "UPDATE", "DELETE" or empty; it is set before LP_DataReadProc runs, because
    ''' that read checks it, and it is cleared again when the read fails or a commit finishes.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' When true, a combo box rebuild also clears the typed text; when false, one rebuild keeps the
    ''' text and sets the flag back to true.
    ''' </summary>
    Private CMB_EMPTY_FLG As Boolean = True
    ''' <summary>
    ''' Name of the extra value in the screen definition that selects which rows of the XML file
    ''' fill the key combo box.
    ''' </summary>
    Private Const CD_KEY As String = "CD_KEY"
    '#########################################################################################
    '#   Name        :   OnLoad
    '#   Description :   画面起動時処理 
    '#########################################################################################
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            '-- コントロールの表示を初期化
            Me.PANEL_CTL = "KEY"

            ' 画面表示情報を初期化し表示
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' scr has to be initialised here before the setSimpleObjectProperty calls and before
            ' CreateKeyCodeCmbBox, which reads the CD_KEY extra value from it.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle() ' タイトル設定

            ' 初期入力項目制御情報を設定します
            scr.setSimpleObjectProperty(Me.lblKeyCode)
            scr.setSimpleObjectProperty(Me.lblKeyName)
            scr.setSimpleObjectProperty(Me.cmbKeyCode)
            scr.setSimpleObjectProperty(Me.txtKeyName)

            ' If initWriteXml fails, the exception below ends loading and the catch disposes the
            ' form, so the combo box is never filled from a file that failed to load.
            Me.gnXml = New clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, GN_FILE_ID & ".xml"))

            ' XMLファイルの読込 読込エラーは終了 
            If (Me.gnXml.initWriteXml() = False) Then
                ' XMLファイル読込失敗時
                Throw New Exception("発注者情報ファイルの読み込みに失敗しました")
            End If

            '--コンボボックスに中身を設定
            CreateKeyCodeCmbBox()

            '-- 画面表示項目を設定 
            LP_SetDisplayStatus()
            ' History level 0 marks a normal start; the catch logs level 9 for a failed start.
            info.setProcHistory("部支所マスタ", "画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory("部支所マスタ", "画面作成エラー", 9)
            Me.Dispose()
        End Try
    End Sub

    '// ===============================================================================
    '//	機能	: 画面クローズ可否判定
    '//	機能説明：終了時に実行				
    '//	返り値	：
    '//
    '//	機能定義：
    '//	備考	：
    '// ===============================================================================
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' The data panel is only enabled for NEW and UPDATE, so the discard prompt appears
            ' only there; in DELETE mode the panel is disabled and the form closes without asking.
            If Me.ctlDataPanel.Enabled = True Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", _
                    MsgBoxStyle.Question Or MsgBoxStyle.YesNo, _
                    Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            ' The close is logged only when the form really closes, because the cancel path exits
            ' before this line.
            info.setProcHistory("部支所マスタ", "画面終了", 0)

        Catch ex As Exception
            MsgBox("履歴の書き込みに失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '// ===============================================================================
    '//	機能	: 画面クローズ時処理
    '//	機能説明：終了時に実行		
    '//	返り値	：
    '//
    '//	機能定義：
    '//	備考	：
    '// ===============================================================================
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ' Releases the screen controller once the form is closed; gnXml is not cleared here.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '#########################################################################################
    '#   Name        :   CreateKeyCodeCmbBox
    '#   Description :   KEY種別変更
    '#########################################################################################
    Private Sub CreateKeyCodeCmbBox()
        ' Rebuilds the key combo box. The list starts with one empty entry, followed by each
        ' distinct VALUE from the rows that match the CD_KEY extra value. For example, rows with
        ' values "10", "05" and "10" give the items "", "10" and "05" before the sort.
        Try
            Dim rowList() As DataRow = Nothing
            Dim targetList As New ArrayList()
            Dim item As String = String.Empty
            Dim idx As Integer = 0

            ' The typed key is cleared here only while the flag is true; the Else path keeps the
            ' text for this one rebuild and sets the flag back.
            If CMB_EMPTY_FLG = True Then
                Me.cmbKeyCode.Text = String.Empty
            Else
                CMB_EMPTY_FLG = True
            End If

            Me.cmbKeyCode.Items.Clear()
            Me.cmbKeyCode.Items.Add(String.Empty)

            ' rowList stays Nothing when no rows are returned, and the check below then leaves
            ' only the empty item.
            Me.gnXml.getDataRowAry(rowList, scr.getExtraValue(CD_KEY))

            If IsNothing(rowList) = False Then
                ' 取得した一覧を画面のコンボボックスに追加します
                For Each l_row As DataRow In rowList
                    item = CStr(l_row(c_VALUE)) ' 汎用コードの「管理キー」の項目と一致する項目に追加します
                    ' targetList records values already added, so a value repeated across several
                    ' rows gets only one combo box entry.
                    idx = targetList.IndexOf(item)
                    If idx < 0 Then
                        Me.cmbKeyCode.Items.Add(l_row(c_VALUE))
                        targetList.Add(item)
                    End If
                Next
                ' ソート
                Me.cmbKeyCode.MySorted(0)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    '#########################################################################################
    '#   Name        :   LP_SetDisplayStatus
    '#   Description :   画面表示項目設定 
    '#########################################################################################
    Private Sub LP_SetDisplayStatus()
        Try
            ' "KEY" enables New, Update and Delete and the key panel. "DATA" enables only Cancel
            ' (tbbHome) and Commit, locks the key panel so the key cannot change while editing,
            ' and enables the data panel except in DELETE mode, where the record is only shown.
            Select Case Me.PANEL_CTL
                Case "KEY"
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = False
                    Me.tbbNew.Enabled = True
                    Me.tbbUpdate.Enabled = True
                    Me.tbbDelete.Enabled = True
                    Me.tbbCommit.Enabled = False
                    Me.ctlKeyPanel.Enabled = True
                    Me.ctlDataPanel.Enabled = False
                    Me.cmbKeyCode.Focus()
                Case "DATA"
                    Me.tbbExit.Enabled = True
                    Me.tbbHome.Enabled = True
                    Me.tbbNew.Enabled = False
                    Me.tbbUpdate.Enabled = False
                    Me.tbbDelete.Enabled = False
                    Me.tbbCommit.Enabled = True
                    Me.ctlKeyPanel.Enabled = False
                    If Me.FLG_MODE = "DELETE" Then
                        Me.ctlDataPanel.Enabled = False
                    Else
                        Me.ctlDataPanel.Enabled = True
                    End If

                    If (Me.FLG_MODE = "NEW" Or _
                        Me.FLG_MODE = "UPDATE") Then Me.txtKeyName.Focus()
            End Select
        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, _
                            ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        Try
            ' Both toolbars share this handler and are told apart by control name. Exceptions
            ' thrown by the processing methods end up here and are shown in a message box.
            Select Case CType(sender, Windows.Forms.Control).Name
                Case "ctlToolBar_Exit"

                    Me.Close()

                Case "ctlToolBar"

                    ' ヘッドツールバー
                    LP_ControlEvent(Me.ctlToolBar.Buttons.IndexOf(e.Button))

            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '#########################################################################################
    '#   Name        :   LP_ControlEvent
    '#   Description :   各ボタン処理 
    '#########################################################################################
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Try
            Dim errMsg As String = String.Empty

            ' para is the position of the button in ctlToolBar.Buttons (0 cancel, 1 new, 2 update,
            ' 3 delete, 4 commit), so the order of the buttons must match these cases;
            ' ProcessCmdKey passes the same numbers.
            Select Case para

                '-- 取消 
                Case 0
                    Me.FLG_MODE = String.Empty    '変更区分
                    Me.PANEL_CTL = "KEY"
                    LP_InitForm()

                    '-- 新規 
                Case 1
                    ' In the key state this validates the key panel, so New, Update and Delete all
                    ' need a key before the read runs.
                    If LP_DataCheckProc() = False Then Exit Sub
                    Me.FLG_MODE = "NEW"
                    '---- 情報取得
                    If LP_DataReadProc(errMsg) = True Then
                        '---- データ画面を表示 
                        Me.PANEL_CTL = "DATA"
                    Else
                        Me.FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                    '-- 更新 
                Case 2
                    If LP_DataCheckProc() = False Then Exit Sub
                    Me.FLG_MODE = "UPDATE"
                    '---- 情報取得 
                    If LP_DataReadProc(errMsg) = True Then
                        '---- データ画面を表示 
                        Me.PANEL_CTL = "DATA"
                    Else
                        Me.FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                    '-- 削除 
                Case 3
                    If LP_DataCheckProc() = False Then Exit Sub
                    Me.FLG_MODE = "DELETE"
                    '---- 情報取得 
                    If LP_DataReadProc(errMsg) = True Then
                        '---- データ画面を表示 
                        Me.PANEL_CTL = "DATA"
                    Else
                        Me.FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                    '-- 実行 
                Case 4
                    If LP_DataCheckProc() = False Then Exit Sub
                    ' Commit only acts in the data state, where the LP_DataCheckProc call above
                    ' checked txtKeyName. If an insert, update or delete throws, the exception
                    ' leaves this method before the reset below, and the form stays in the data
                    ' state.
                    If Me.PANEL_CTL <> "KEY" Then
                        Select Case Me.FLG_MODE
                            Case "NEW"
                                '---- データ追加
                                If LP_InsertProc() = False Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case "UPDATE"
                                '---- データ更新
                                If LP_UpdateProc() = False Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case "DELETE"
                                '---- データ削除
                                If LP_DeleteProc() = False Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                        End Select
                        '---- KEY表示へ初期化
                        Me.PANEL_CTL = "KEY"
                        Me.FLG_MODE = String.Empty
                        ' The combo box is rebuilt so that a code just added or deleted appears in
                        ' the list, or disappears from it, at once.
                        CreateKeyCodeCmbBox()
                        LP_InitForm()
                    End If
            End Select
            LP_SetDisplayStatus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '#########################################################################################
    '#   Name        :   LP_InitForm
    '#   Description :   画面初期化
    '#########################################################################################
    Private Sub LP_InitForm()
        Try
            Me.cmbKeyCode.Text = String.Empty
            Me.txtKeyName.Text = String.Empty

            ' Clears the required-input marks on both panels so that errors from the last check do
            ' not stay shown.
            scr.initInputMustBe(Me.ctlKeyPanel.Controls)
            scr.initInputMustBe(Me.ctlDataPanel.Controls)

            Me.cmbKeyCode.Focus()

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub

    '#########################################################################################
    '#   Name        :   LP_DataCheckProc
    '#   Description :   チェック処理 
    '#########################################################################################
    Private Function LP_DataCheckProc() As Boolean
        Dim errMsgList As ArrayList
        Try
            Dim errMsg As String = Nothing
            Dim errFlg As Boolean = False

            ' In the key state, every required control in the key panel is checked and only the
            ' first message is shown. In the data state, only txtKeyName is checked, and Nothing
            ' from that check means the input is valid.
            If Me.PANEL_CTL = "KEY" Then
                errMsgList = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
            Else
                errFlg = True
                errMsg = Me.scr.checkInputMustBe(Me.txtKeyName)
            End If

            If errFlg = False Then

                If errMsgList.Count = 0 Then
                    Return True
                Else
                    MsgBox(errMsgList(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

            Else
                If errMsg Is Nothing Then
                    Return True
                Else
                    MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    '#########################################################################################
    '#   Name        :   LP_DataReadProc
    '#   Description :   データ取得 
    '#########################################################################################
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        Try
            Dim rowList() As DataRow = Nothing
            Dim keyVal As String = Me.cmbKeyCode.Text

            ' データ取得
            Me.gnXml.getDataRowAry(rowList, c_POST_BRANCH_CD, keyVal)

            ' The outcome depends on both whether the code exists and the mode. For a code that
            ' exists, NEW fails with "already registered" while UPDATE and DELETE load the name
            ' into txtKeyName. For a code that does not exist, NEW succeeds and the others fail
            ' with "not registered". For example, NEW with key "01" already in the file returns
            ' False and sets errMsg to the label text followed by "[01]は既に登録済みです".
            If IsNothing(rowList) = False Then

                If rowList.Length > 0 Then ' データあり

                    Select Case Me.FLG_MODE
                        Case "NEW"
                            errMsg = Me.lblKeyCode.Text & "[" & keyVal & "]は既に登録済みです"
                            Return False
                        Case Else
                            '---- データセット 
                            Me.txtKeyName.Text = Me.gnXml.getValue(c_POST_BRANCH_NAME, keyVal)
                    End Select

                    Return True

                Else ' データなし

                    Select Case Me.FLG_MODE
                        Case "NEW"
                            ' 新規モードはOK
                            Return True
                        Case Else
                            errMsg = Me.lblKeyCode.Text & "[" & keyVal & "]は登録されていません"
                            Return False
                    End Select

                End If
            Else ' データなし

                Select Case Me.FLG_MODE
                    Case "NEW"
                        ' 新規モードはOK
                        Return True
                    Case Else
                        errMsg = Me.lblKeyCode.Text & "[" & keyVal & "]は登録されていません"
                        Return False
                End Select

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '#########################################################################################
    '#   Name        :   LP_InsertProc
    '#   Description :   データ追加処理 
    '#########################################################################################
    Private Function LP_InsertProc() As Boolean
        Try
            ' Each branch is stored as two entries keyed by its code: POST_BRANCH_CD, whose value
            ' is the code itself and which LP_DataReadProc uses to test existence, and
            ' POST_BRANCH_NAME, whose value is the name.
            Dim keyVal As String = Me.cmbKeyCode.Text
            ' データ追加
            Me.gnXml.setNewData(c_POST_BRANCH_CD, keyVal, keyVal)
            Me.gnXml.setNewData(c_POST_BRANCH_NAME, keyVal, Me.txtKeyName.Text)

            ' ファイル書込
            If Me.gnXml.xmlFileMake() = False Then
                ' A failed write throws with the library's message instead of returning False, so
                ' the caller's "add failed" message box is not reached and the exception is shown
                ' by the toolbar or key handler.
                Throw New Exception(Me.gnXml.ERR_MSG)
            Else
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '#########################################################################################
    '#   Name        :   LP_UpdateProc
    '#   Description :   データ更新処理 
    '#########################################################################################
    Private Function LP_UpdateProc() As Boolean
        ' An update removes both entries for the key and adds them again with the current name.
        ' The delete and the insert each write the file already, so this final write runs after
        ' both and saves the same data again.
        Try
            ' データ更新
            LP_DeleteProc()
            LP_InsertProc()

            ' ファイル書込
            If Me.gnXml.xmlFileMake() = False Then
                Throw New Exception(Me.gnXml.ERR_MSG)
            Else
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '#########################################################################################
    '#   Name        :   LP_DeleteProc
    '#   Description :   データ削除処理 
    '#########################################################################################
    Private Function LP_DeleteProc() As Boolean
        Try
            ' Removes both the code entry and the name entry for the key, so a later existence
            ' check for this code finds no rows.
            Dim keyVal As String = Me.cmbKeyCode.Text

            ' データ削除
            Me.gnXml.delValue(c_POST_BRANCH_CD, keyVal)
            Me.gnXml.delValue(c_POST_BRANCH_NAME, keyVal)

            ' ファイル書込
            If Me.gnXml.xmlFileMake() = False Then
                Throw New Exception(Me.gnXml.ERR_MSG)
            Else
                Return True
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '#########################################################################################
    '#   Name        :   ProcessCmdKey
    '#   Description :   キーボード割り当て より上位にてキーイベント取得 
    '#########################################################################################
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' KeyPreview is turned off while the command runs and turned back on in Finally,
            ' whatever branch is taken or whatever is thrown.
            Me.KeyPreview = False '子に渡さないように設定
            Select Case keyData 'キーコード判定
                ' Each function key acts only when its toolbar button is enabled, so the keys
                ' follow the same key and data states as the toolbar, and they return True either
                ' way so the key goes no further.
                Case Keys.F2 ' 新規
                    If Me.tbbNew.Enabled Then LP_ControlEvent(1)
                    Return True
                Case Keys.F3 ' 変更
                    If Me.tbbUpdate.Enabled Then LP_ControlEvent(2)
                    Return True
                Case Keys.F4 ' 保存
                    If Me.tbbCommit.Enabled Then LP_ControlEvent(4)
                    Return True
                Case Keys.F8 ' 削除
                    If Me.tbbDelete.Enabled Then LP_ControlEvent(3)
                    Return True
                Case Keys.F9 ' 取消
                    If Me.tbbHome.Enabled Then LP_ControlEvent(0)
                    Return True
                Case Keys.F10 'カーソルをコマンドラインへ
                    ' F10 is taken and ignored, so it does not reach the base handling.
                    Return True
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    ' Every other key goes to the default processing, which also covers normal
                    ' typing in the panels.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function


End Class
