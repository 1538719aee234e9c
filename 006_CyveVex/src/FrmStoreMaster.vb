' Maintains store and center delivery-destination master records through a two-stage screen: a key
' panel where a code is picked from a combo box and an action chosen, and a data panel where that
' record's fields are edited before a commit. The clsScreenCtl instance, built from an XML
' definition when the form loads, supplies control properties, required-input checks, combo
' contents and the column names used to fill where and edit hash tables. Two string fields,
' PANEL_CTL ("KEY" or "DATA") and FLG_MODE ("", "NEW", "UPDATE" or "DELETE"), carry state between
' toolbar clicks and decide which panel and buttons are enabled. A commit writes only while the
' data panel is active. It dispatches by mode to an insert, update or delete routine, each of
' which runs one SQL statement in a transaction on the "MASTER" engine, and then the screen
' returns to the key panel.
Partial Public Class FrmStoreMaster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared information set only by the constructor that takes prmInfo. OnLoad reads its DB
    ''' control, chain and user codes, XML directory and OEM flag, and both OnLoad and OnClosing log
    ''' history through it, so the form must be built with that constructor.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in OnLoad and set to Nothing in OnClosed; every internal routine below calls into
    ''' it, so none of them can run before a successful load.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    ''' <summary>
    ''' Names the screen definition file, resolved to DISP_FrmStoreMaster.xml inside
    ''' Info.DIR_CHAIN_XML.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmStoreMaster"
    ''' <summary>
    ''' Starts as the class name and is replaced by the window title from the XML after initScreen
    ''' succeeds; it is the caption of most message boxes and the screen name in history entries.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmStoreMaster"

    ''' <summary>
    ''' "KEY" while the key panel is active, "DATA" after a successful lookup; LP_SetDisplayStatus
    ''' and LP_DataCheckProc both branch on it.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Empty when no action is pending; otherwise the toolbar action (NEW, UPDATE, DELETE) whose
    ''' data panel is open, consumed by the commit dispatch.
    ''' </summary>
    Private FLG_MODE As String = String.Empty

    ''' <summary>
    ''' Timestamp captured once per commit in "yyyy/MM/dd HH:mm:ss" form, so an inserted row gets
    ''' the same value in its create and update columns.
    ''' </summary>
    Dim strNow As String

    ''' <summary>
    ''' Delivery kind: 0 for store and 1 for center, set from the radio buttons and defaulting to 0.
    ''' It filters the combo list and is written on insert.
    ''' </summary>
    Private intDELV_KIND As Integer

#Region "初期処理"
    Public Sub New()
        MyBase.New()

        'この呼び出しはデザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The constructor to use at run time; the parameterless one leaves Info as Nothing.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しはデザイナで必要です。
        InitializeComponent()
        '共通情報格納クラス
        Info = prmInfo

    End Sub

#End Region

#Region "フォームイベント処理"
    ''' <summary>
    ''' フォームがロードされる時の処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        '初期値表示
        Me.Refresh()
        ' Set before anything else so the combo fill and display status at the end of the Try
        ' start in the key state.
        PANEL_CTL = "KEY"

        Try
            '-------------------------------------------------------------------------
            'ＸＭＬ定義体をもとに画面作成クラスを生成
            '-------------------------------------------------------------------------
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' Reads the XML definition; every later scr call depends on this having run.
            Call scr.initScreen(IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID + ".xml"))

            'OEM
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' OEM builds swap the form icon, background and panel styling, and the exit button
                ' uses the first image of oemImageList.
                Call scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, Me.ctlKeyPanel, Me.ctlDataPanel)
                'OEM画像に切替える
                Me.ctlToolBar_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            '-------------------------------------------------------------------------
            'フォームタイトルの設定
            '-------------------------------------------------------------------------
            Me.Text = scr.getMyTitle
            ' From here on, messages and history use the title taken from the XML; a failure
            ' before this point reports under the class name.
            DISPLAY_NAME = Me.Text

            ' Applies the XML-defined properties to each control one by one; a control left out of
            ' this list keeps its designer settings.
            Call scr.setSimpleObjectProperty(Me.grpKind)
            Call scr.setSimpleObjectProperty(Me.rdbStore)
            Call scr.setSimpleObjectProperty(Me.rdbCenter)

            Call scr.setSimpleObjectProperty(Me.cmbStoreCd)
            Call scr.setSimpleObjectProperty(Me.txtStoreGLN)
            Call scr.setSimpleObjectProperty(Me.txtStoreNM)
            Call scr.setSimpleObjectProperty(Me.txtStoreKANA)

            Call scr.setSimpleObjectProperty(Me.lblSoreCD)
            Call scr.setSimpleObjectProperty(Me.lblStoreGLN)
            Call scr.setSimpleObjectProperty(Me.lblStoreNM)
            Call scr.setSimpleObjectProperty(Me.lblStoreKANA)

            ' The combo is filled for intDELV_KIND 0 before the display status enables the key
            ' panel.
            Call SetStoreCmbBox()
            Call LP_SetDisplayStatus()

            ' History status 0 marks a normal start; the error path below logs status 9.
            Call Info.setProcHistory(DISPLAY_NAME, "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + ControlChars.NewLine + ex.Message + ControlChars.NewLine + ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Call Info.setProcHistory(DISPLAY_NAME, "画面作成エラー", 9)
            ' Disposing inside OnLoad closes the form, so a definition failure never leaves a
            ' half-built screen open.
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' フォームのクロース処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Call Info.setProcHistory("納品先マスタ", "画面終了", 0)
    End Sub

    ''' <summary>
    ''' フォームが閉じられたあとの処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        'スクリーンクラス開放
        scr = Nothing

    End Sub

#End Region

#Region "コントロールイベント処理"

    '------------------------------------------------------------------------------------------------
    '　ﾂｰﾙﾊﾞｰイベント
    '------------------------------------------------------------------------------------------------
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick

        ' One handler serves both toolbars, told apart by the sender control's name; the exit
        ' toolbar skips the display-status refresh at the end.
        Select Case CType(sender, Control).Name

            Case "ctlToolBar_Exit"

                'ツールバー終了処理
                Me.Close()

            Case "ctlToolBar"

                ' Buttons are identified by their position in ctlToolBar.Buttons (0 home, 1 new, 2
                ' update, 3 delete, 4 commit), so reordering them in the designer changes which
                ' action runs.
                Select Case Me.ctlToolBar.Buttons.IndexOf(e.Button)
                    Case 0   't_HOME
                        '取消
                        FLG_MODE = ""
                        ' Cancels any pending action and clears all inputs without touching the
                        ' database.
                        PANEL_CTL = "KEY"
                        Call LP_InitForm()

                    Case 1   't_New
                        '新規
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        Else
                            ' The mode must be set before LP_DataReadProc, which uses it both to
                            ' build the filter and to decide the result: for NEW, True means no
                            ' matching row exists yet.
                            FLG_MODE = "NEW"
                            If LP_DataReadProc() = True Then
                                PANEL_CTL = "DATA"
                            Else
                                ' A failed lookup clears the mode, so the screen stays in the key
                                ' panel with no action pending.
                                FLG_MODE = ""
                                MsgBox("該当するデータが既にあります", MsgBoxStyle.Information, DISPLAY_NAME)
                            End If
                        End If

                    Case 2   't_Update
                        '更新
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        Else
                            ' For UPDATE, a successful read has already copied the row's values
                            ' into the data text boxes.
                            FLG_MODE = "UPDATE"
                            If LP_DataReadProc() = True Then
                                PANEL_CTL = "DATA"
                            Else
                                FLG_MODE = ""
                                MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                            End If
                        End If

                    Case 3   't_DELETE
                        '削除
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        Else
                            ' DELETE also loads the row, but LP_SetDisplayStatus keeps the data
                            ' panel disabled so it is only shown for confirmation.
                            FLG_MODE = "DELETE"
                            If LP_DataReadProc() = True Then
                                PANEL_CTL = "DATA"
                            Else
                                FLG_MODE = ""
                                MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                            End If
                        End If

                    ' Commit is enabled only in the DATA state, so the check here validates the
                    ' data panel's required inputs.
                    Case 4   't_COMMIT
                        '確定

                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        Else
                            '実行スナップ
                            strNow = Date.Now.ToString
                            ' The formatted value is the one the insert and update routines write.
                            strNow = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")

                            Select Case PANEL_CTL
                                ' In the key state there is nothing to write and the status is
                                ' left unchanged.
                                Case "KEY"
                                    '何もしない
                                Case Else
                                    Select Case FLG_MODE
                                        Case "NEW"
                                            '新規モード
                                            If LP_InsertProc() = False Then
                                                MsgBox("データの追加に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                            End If
                                        Case "UPDATE"
                                            '更新モード
                                            If LP_UpdateProc() = False Then
                                                MsgBox("データ更新に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                            End If
                                        Case "DELETE"
                                            '削除モード
                                            If LP_DeleteProc() = False Then
                                                MsgBox("データ削除に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                            End If
                                    End Select

                                    ' After any commit, whether the write succeeded or not, the
                                    ' screen returns to the key state and the combo is rebuilt, so
                                    ' added or deleted codes show up in the list.
                                    PANEL_CTL = "KEY"
                                    FLG_MODE = ""
                                    Call SetStoreCmbBox()

                                    Call LP_InitForm()

                            End Select
                        End If

                End Select

                ' Runs after every ctlToolBar button, including the paths that only showed a
                ' message, so buttons and panels always match PANEL_CTL and FLG_MODE.
                Call LP_SetDisplayStatus()

        End Select

    End Sub

    ''' <summary>
    ''' Handles the Click of both radio buttons: a checked rdbStore means kind 0, anything else
    ''' means kind 1. The combo is then rebuilt for that kind and all inputs cleared; PANEL_CTL and
    ''' FLG_MODE are left as they are.
    ''' </summary>
    Private Sub rdbStore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbStore.Click, rdbCenter.Click
        If rdbStore.Checked = True Then
            intDELV_KIND = 0
            Call SetStoreCmbBox()                               ' 2009/09/11
            Call LP_InitForm()
        Else
            intDELV_KIND = 1
            Call SetStoreCmbBox()                               ' 2009/09/11
            Call LP_InitForm()
        End If

    End Sub

#End Region

#Region "内部処理"

    '------------------------------------------------------------------------------------------------
    '　店舗／センターコード ComboBox
    '------------------------------------------------------------------------------------------------
    Private Sub SetStoreCmbBox()

        ' Clears both the typed text and the list before rebuilding, so no code from the other
        ' kind stays selected.
        cmbStoreCd.Text = String.Empty
        cmbStoreCd.Items.Clear()
        Me.rdbStore.TabStop = False
        Me.rdbCenter.TabStop = False
        '一覧作成
        Dim dr() As DataRow
        ' The column bound to rdbStore holds the delivery kind. GRP1 rows are filtered on it as a
        ' string, so with kind 1 only center codes are listed.
        Dim strColName As Object = scr.getSingleBindDBColumnName(rdbStore.Name)
        Dim htWhere As New IT2CommonLib.IT2EXHashTable


        htWhere.Add(strColName, CStr(intDELV_KIND))

        ' GRP1 is loaded first and then narrowed by the filter; the combo is rebuilt only from the
        ' matching rows.
        Call scr.setSingleDBData("GRP1")
        Call scr.getSingleDBDataRowAry(dr, "GRP1", htWhere)

        Call scr.setComboBoxItemFromDataRow(dr, Me.cmbStoreCd, False)

    End Sub

    '------------------------------------------------------------------------------------------------
    '　画面の表示状態を設定
    '------------------------------------------------------------------------------------------------
    Private Sub LP_SetDisplayStatus()

        ' Any PANEL_CTL value other than "KEY" or "DATA" leaves every control as it was.
        Select Case PANEL_CTL
            Case "KEY"
                Me.tbbExit.Enabled = True
                Me.tbbHome.Enabled = True
                Me.tbbNew.Enabled = True
                Me.tbbUpdate.Enabled = True
                Me.tbbDelete.Enabled = True
                Me.tbbCommit.Enabled = False
                Me.ctlKeyPanel.Enabled = True
                Me.ctlDataPanel.Enabled = False

            Case "DATA"
                Me.tbbExit.Enabled = True
                Me.tbbHome.Enabled = True
                Me.tbbNew.Enabled = False
                Me.tbbUpdate.Enabled = False
                Me.tbbDelete.Enabled = False
                Me.tbbCommit.Enabled = True
                Me.ctlKeyPanel.Enabled = False
                ' Delete shows the loaded values read-only; new and update open the data panel
                ' with the cursor in the GLN box.
                If FLG_MODE = "DELETE" Then
                    Me.ctlDataPanel.Enabled = False
                Else
                    Me.ctlDataPanel.Enabled = True
                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        Me.txtStoreGLN.Focus()
                    End If
                End If

        End Select

    End Sub

    '------------------------------------------------------------------------------------------------
    '　入力フォーム初期処理
    '------------------------------------------------------------------------------------------------
    Private Sub LP_InitForm()

        '入力項目(Key)初期化
        cmbStoreCd.Text = ""

        '入力項目(DATA)初期化
        txtStoreGLN.Text = ""
        ' Only the inputs are cleared; PANEL_CTL, FLG_MODE and intDELV_KIND are not changed here,
        ' so callers set the state themselves.
        txtStoreNM.Text = ""
        txtStoreKANA.Text = ""
        txtCreate_DT.Text = ""
        txtUpdate_DT.Text = ""

        'カーソルセット
        Me.cmbStoreCd.Focus()
        '必須色を元に戻す
        Call scr.initInputMustBe(Me.ctlKeyPanel.Controls)
        ' Both panels are reset so no required-field highlight from an earlier check remains.
        Call scr.initInputMustBe(Me.ctlDataPanel.Controls)

    End Sub

    '------------------------------------------------------------------------------------------------
    '　入力データ内容チェック処理
    '------------------------------------------------------------------------------------------------
    Private Function LP_DataCheckProc() As Boolean
        ' The panel checked follows PANEL_CTL, so a toolbar action checks the key inputs and a
        ' commit checks the data inputs.
        Dim ary As ArrayList
        Select Case PANEL_CTL
            Case "KEY"
                ary = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
            Case Else
                ary = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
        End Select

        ' An empty list means every required input is filled; otherwise only the first message is
        ' shown and the caller stops.
        If ary.Count = 0 Then
            LP_DataCheckProc = True
        Else
            MsgBox(ary(0), MsgBoxStyle.Information, "入力チェック")
            LP_DataCheckProc = False
        End If

    End Function

    '------------------------------------------------------------------------------------------------
    '　レコード有無チェック
    '------------------------------------------------------------------------------------------------
    Private Function LP_DataReadProc() As Boolean
        ' Looks up the record for the code in the combo and reports, per FLG_MODE, whether the
        ' requested action can go ahead; for update and delete it also fills the data panel.
        Dim drA As DataRow

        Try
            Dim strColName As Object = scr.getSingleBindDBColumnName(rdbStore.Name)
            Dim htWhere As New IT2CommonLib.IT2EXHashTable

            ' For NEW the delivery kind is not part of the filter, so a code already stored under
            ' the other kind also counts as existing; for example, adding a store code that exists
            ' as a center code returns False.
            If FLG_MODE <> "NEW" Then
                htWhere.Add(strColName, CStr(intDELV_KIND))
            End If

            ' Adds the combo's code to the filter under its bound column.
            Call scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, htWhere)
            Call scr.getSingleDBDataRow(drA, "GRP1", htWhere)

            ' The meaning flips by mode: NEW succeeds only when no row is found, UPDATE and DELETE
            ' only when one is.
            If FLG_MODE = "NEW" Then
                If IsNothing(drA) Then
                    Return True
                Else
                    Return False
                End If
            Else
                If IsNothing(drA) Then
                    Return False
                Else
                    ' Each text box receives the value of its bound column from the found row,
                    ' including the read-only create and update dates.
                    Call scr.setSingleObjectDataBind(txtStoreGLN.Name, txtStoreGLN, drA)
                    Call scr.setSingleObjectDataBind(txtStoreNM.Name, txtStoreNM, drA)
                    Call scr.setSingleObjectDataBind(txtStoreKANA.Name, txtStoreKANA, drA)
                    Call scr.setSingleObjectDataBind(txtCreate_DT.Name, txtCreate_DT, drA)
                    Call scr.setSingleObjectDataBind(txtUpdate_DT.Name, txtUpdate_DT, drA)
                    Return True
                End If
            End If
        Catch oExcept As Exception
            ' After this message the caller also treats False as a failed lookup and shows its own
            ' message.
            MsgBox("データ読込エラー:" & oExcept.Message.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

    '------------------------------------------------------------------------------------------------
    '　レコード更新処理
    '　注）SQL生成処理が複雑な場合は、サブクエリをコールするように作成すること
    '------------------------------------------------------------------------------------------------
    Private Function LP_UpdateProc() As Boolean

        ' Builds an UPDATE keyed on user code, chain code and the combo code, and writes the three
        ' text fields plus the update date inside a transaction.
        Dim cSQL As New IT2DBEngine.clsSQLEdit
        Dim strSQL As String
        Dim dr As DataRow

        Dim cDB As IT2DBEngine.clsBaseEngine
        Dim WhereTags As New IT2CommonLib.IT2EXHashTable
        Dim EditDatas As New IT2CommonLib.IT2EXHashTable
        Dim WheretagsUnv As New IT2CommonLib.IT2EXHashTable
        Dim blnTrans As Boolean = False

        Try


            '更新SQL
            cDB = Info.DBECTL.getEngine("MASTER")
            ' The engine is started only when it is not already running.
            If Not IsNothing(cDB) Then
                If cDB.engineStatus = False Then
                    cDB.engineStart(True)
                End If
            End If

            ' The where tags hold user, chain and store code; the delivery kind is not part of the
            ' key.
            Call scr.setDBWhereHashUserCode("RECEIVER_MASTER", WhereTags)
            Call scr.setDBWhereHashChainCode("RECEIVER_MASTER", WhereTags)
            Call scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, WhereTags)

            ' The ForUpdate variant puts the text values into the edit set that becomes the
            ' columns to change.
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtStoreGLN, EditDatas)
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtStoreNM, EditDatas)
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtStoreKANA, EditDatas)

            ' Only the update date is stamped; the create date is never in the edit set, so it
            ' keeps its stored value.
            EditDatas.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            cDB.engineTransStart()
            blnTrans = True
            ' The statement comes from the "UPDATE_STORE" definition combined with the edit and
            ' where sets; WheretagsUnv is passed empty.
            cDB.makeDataRowUpdate(dr, "UPDATE_STORE")
            strSQL = cSQL.makeSQLUpdate(dr, EditDatas, WhereTags, WheretagsUnv)
            ' A result above zero is treated as failure: the engine's error text is shown and the
            ' transaction rolled back.
            If cDB.executeSQL(strSQL) > 0 Then
                MsgBox(cDB.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                cDB.engineTransRollBack()
                Return False
            End If

            cDB.engineTransCommit()

            Return True
        Catch oExcept As Exception
            ' Rolls back only if the transaction was actually started, since an exception can come
            ' from the preparation steps before it.
            If blnTrans Then cDB.engineTransRollBack()
            MsgBox(oExcept.Message.ToString + oExcept.StackTrace.ToString)
            Return False
        End Try

    End Function

    '------------------------------------------------------------------------------------------------
    '　レコード追加処理
    '　注）SQL生成処理が複雑な場合は、サブクエリをコールするように作成すること
    '------------------------------------------------------------------------------------------------
    Private Function LP_InsertProc() As Boolean
        '変数宣言
        Dim cSQL As New IT2DBEngine.clsSQLEdit
        Dim strSQL As String
        Dim dr As DataRow

        Dim cDB As IT2DBEngine.clsBaseEngine
        Dim EditDatas As New IT2CommonLib.IT2EXHashTable
        Dim blnTrans As Boolean = False

        Try

            ' Builds an INSERT from the "INSERT_STORE" definition with all column values collected
            ' in one edit set, inside a transaction.
            cDB = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(cDB) Then
                If cDB.engineStatus = False Then
                    cDB.engineStart(True)
                End If
            End If

            ' User code, chain code and the combo code go into the edit set as column values of
            ' the new row, not as where conditions.
            Call scr.setDBWhereHashUserCode("RECEIVER_MASTER", EditDatas)
            Call scr.setDBWhereHashChainCode("RECEIVER_MASTER", EditDatas)
            Call scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, EditDatas)

            Call scr.setDBWhereHashWithTextBox(Me.txtStoreGLN, EditDatas)
            Call scr.setDBWhereHashWithTextBox(Me.txtStoreNM, EditDatas)
            Call scr.setDBWhereHashWithTextBox(Me.txtStoreKANA, EditDatas)

            ' The delivery kind is stored as an integer here, while the read filters add it as a
            ' string.
            EditDatas.Add(scr.getSingleBindDBColumnName(Me.rdbStore.Name), intDELV_KIND)
            ' Create and update dates both take strNow, so a new row starts with equal timestamps.
            EditDatas.Add(scr.getSingleBindDBColumnName(Me.txtCreate_DT.Name), strNow)
            EditDatas.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            cDB.engineTransStart()
            blnTrans = True
            cDB.makeDataRowInsert(dr, "INSERT_STORE")
            strSQL = cSQL.makeSQLInsert(dr, EditDatas)
            ' A result above zero means failure: the error is shown and the transaction rolled
            ' back.
            If cDB.executeSQL(strSQL) > 0 Then
                MsgBox(cDB.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                cDB.engineTransRollBack()
                Return False
            End If

            cDB.engineTransCommit()
            Return True

        Catch oExcept As Exception
            If blnTrans Then cDB.engineTransRollBack()
            MsgBox(oExcept.Message.ToString + oExcept.StackTrace.ToString)
            Return False
        End Try

    End Function

    '------------------------------------------------------------------------------------------------
    '　レコード削除処理
    '　注）SQL生成処理が複雑な場合は、サブクエリをコールするように作成すること
    '------------------------------------------------------------------------------------------------
    Private Function LP_DeleteProc() As Boolean
        '変数宣言
        Dim cSQL As New IT2DBEngine.clsSQLEdit
        Dim strSQL As String
        Dim cDB As IT2DBEngine.clsBaseEngine
        Dim WhereTags As New IT2CommonLib.IT2EXHashTable

        Try

            ' Deletes the row keyed by user code, chain code and the combo code on the "MASTER"
            ' engine.
            cDB = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(cDB) Then
                If cDB.engineStatus = False Then
                    cDB.engineStart(True)
                End If
            End If

            Dim ds As New DataSet
            ' The GRP1 dataset is passed to makeSelectDs2DeleteSQL together with the where tags to
            ' produce the DELETE statement.
            Call scr.getSingleDBDataSet(ds, "GRP1")

            Call scr.setDBWhereHashUserCode("RECEIVER_MASTER", WhereTags)
            Call scr.setDBWhereHashChainCode("RECEIVER_MASTER", WhereTags)
            Call scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, WhereTags)

            strSQL = cSQL.makeSelectDs2DeleteSQL(ds, WhereTags)

            cDB.engineTransStart()
            ' A result above zero is treated as failure: the engine's error text is shown and the
            ' transaction rolled back.
            If cDB.executeSQL(strSQL) > 0 Then
                MsgBox(cDB.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                cDB.engineTransRollBack()
                Return False
            End If

            cDB.engineTransCommit()
            Return True

        Catch oExcept As Exception
            MsgBox(oExcept.Message.ToString + oExcept.StackTrace.ToString)
            Return False
        End Try

    End Function

#End Region

End Class
