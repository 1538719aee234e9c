' Lets a user fix outgoing shipment rows for a chosen delivery date, center and buyer, change or
' undo a batch fixed earlier, and print delivery statements. Four cascading combo boxes narrow the
' target. The create, change or delete action then loads matching rows into dsList, shows them in
' the grid, and sets procType and mode, which the save path reads. Saving writes the rows inside
' one transaction with a shared fix timestamp and center number, offers printing, and resets the
' screen. The filter strings strTargetDataWhere and strEditDataWhere are shared by list display,
' check-all, the pack-quantity dialog and saving.
Imports IT2CommonLib.clsCommon
Imports IT2CommonLib.clsChangeData
Imports IT2ScreenCtl
Imports JaldaTo.clsOrderShipCommon

''' <summary>
''' The screen moves between an idle state, where only the print bar ToolBar5 is shown, and an
''' editing state with check-all, save and cancel bars. The three *DataProc methods switch it into
''' editing, and initScreen switches it back.
''' </summary>
Public Class FrmV7ShipmentDataCreate
    ' 変更履歴---------------------------------------------------------------------------------------------
    ' v1.0.0            : 20110301 新規
    ' //////////////////////////////////////////////////////////////////////////////////////////////////

    Private dsList As New DataSet                           ' 一覧Dataset

    ''' <summary>
    ''' Built in WhereAddComboChanged from the narrowing combos, with the WHERE keyword removed.
    ''' Empty means no narrowing. Check-all and clear-all use it in preference to strEditDataWhere.
    ''' </summary>
    Private strTargetDataWhere As String = String.Empty     ' 対象データ検索パラメータ
    ''' <summary>
    ''' Set only when procType is 2. It selects the rows of the chosen fix timestamp plus rows
    ''' neither fixed nor sent. It stays empty for create and delete, so a Select with it returns
    ''' every row of dsList.
    ''' </summary>
    Private strEditDataWhere As String = String.Empty       ' 編集データ検索パラメータ

    ''' <summary>
    ''' Passed unchanged to FrmV7PackQuantInput. Only deleteDataProc sets it to 1.
    ''' </summary>
    Private mode As Integer = 0                             ' 画面編集モード 0⇒作成・変更 1⇒削除
    ''' <summary>
    ''' Selects the branch taken in DataSaveProc and decides whether setListDataShow builds the edit
    ''' filter. initScreen puts it back to 0, after which saving does nothing.
    ''' </summary>
    Private procType As Integer = 0                         ' 保存処理区分 1⇒作成 2⇒変更 3⇒削除

    ''' <summary>
    ''' DISPLAY_ID names the layout XML read in MakeInitDisplay, so it must be set here before
    ''' OnLoad runs.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは, Windows フォーム デザイナで必要です.
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化コードを追加します.
        DISPLAY_ID = "DISP_FrmV7ShipmentDataCreate"
        DISPLAY_NAME = "FrmV7ShipmentDataCreate"
    End Sub

    ''' <summary>
    ''' Replaces the base load step with MakeInitDisplay. MyBase.OnLoad is not called in this
    ''' override.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MakeInitDisplay()
    End Sub

    ''' <summary>
    ''' 画面項目の初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub MakeInitDisplay()
        ' The screen-control object must be created first, because every later step reads its
        ' layout and SQL definitions through it, including setComboWhereGroup and setMultiRow.
        Try
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The layout file path is DIR_CHAIN_XML joined with DISPLAY_ID plus .xml. If loading
            ' fails here, the Catch below shows the error and disposes the form.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()

            ' その他コントロール設定
            scr.setGroupBoxAllObjectProperty(GrpTarget, False)
            scr.setGroupBoxAllObjectProperty(GrpInputArea, False)
            scr.setGroupBoxAllObjectProperty(GrpWhereAdd, False)
            scr.setGroupBoxAllObjectProperty(grpList, False)

            ' Must follow the creation of scr. It binds the narrowing combos in GrpWhereAdd to
            ' their SQL conditions.
            setComboWhereGroup()

            ' マルチロウの設定を行う。 ※Init System.Data.DataSet DataSet1の設定
            MyDefaultTemplate = GcMultiRow1.Template
            ' The designer template is stored in MyDefaultTemplate before binding. The grid is
            ' bound to DataSet1.Tables(0), which setListShow fills later.
            scr.setMultiRow(GcMultiRow1, MyDefaultTemplate, DataSet1.Tables(0), MRDataGridName, "")

            ' SQL条件指定部初期化設定
            GrpWhereDate.Visible = False

            ' Passing Nothing adds no extra conditions, so the delivery-date list is loaded
            ' without a filter.
            scr.setComboBoxItem(cboTarget1, Nothing)

            ' TextMode 2 selects sort option 1, and any other mode selects option 0. The same rule
            ' is applied to cboTarget2 and to the narrowing combos in CboSort.
            If cboTarget1.TextMode = 2 Then
                cboTarget1.MySorted(1)
            Else
                cboTarget1.MySorted(0)
            End If

            ' Selecting the first date raises cboTarget1_SelectedIndexChanged. That handler
            ' cascades to fill cboTarget2, cboTarget3 and cboTarget4 before initScreen runs.
            If cboTarget1.Items.Count > 0 Then
                cboTarget1.SelectedIndex = 0
            End If

            ' Runs last so it clears the fix-timestamp selection left by the cascade and sets the
            ' idle toolbar state.
            initScreen()

            'ログ書込み
            Info.setProcHistory(Me.Text, "画面開始", 0)

        Catch ex As Exception
            ' Any setup failure shows the message with its stack trace and then disposes the form
            ' instead of leaving a half-built screen open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 画面初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub initScreen()
        Try
            ' Resets the screen to idle. The target combos become usable, the create, change and
            ' delete buttons are enabled, and only the print bar is shown. The input and list
            ' areas are locked, and all list and filter state is cleared. Called on load, by
            ' cancel and after every successful save.
            cboTarget1.Enabled = True

            ' With no delivery dates there is nothing to cascade from, so the dependent combos
            ' stay disabled.
            If cboTarget1.Items.Count = 0 Then
                cboTarget2.Enabled = False
                cboTarget3.Enabled = False
                cboTarget4.Enabled = False
            Else
                cboTarget2.Enabled = True
                cboTarget3.Enabled = True
                cboTarget4.Enabled = True
            End If

            ' No fix timestamp is selected after a reset. Create requires that none is chosen,
            ' while change, delete and print require one.
            cboTarget4.SelectedIndex = -1

            ToolBar1.Buttons(0).Enabled = True
            ToolBar1.Buttons(1).Enabled = True
            ToolBar1.Buttons(2).Enabled = True

            ctlToolBar2.Visible = False
            ToolBar3.Visible = False
            ToolBar4.Visible = False
            ToolBar5.Visible = True

            GrpInputArea.Enabled = False
            GrpWhereAdd.Enabled = False
            grpList.Enabled = False

            ' Only controls named txt* are cast to TextBox, and DirectCast throws for any other
            ' control type carrying such a name. Text is cleared here, whereas createDataProc and
            ' editDataProc unlock the same boxes without clearing them.
            For Each ctl As Control In GrpInputArea.Controls
                If ctl.Name Like "txt*" Then
                    Dim txt As TextBox = DirectCast(ctl, TextBox)
                    txt.BackColor = Color.LightCyan
                    txt.ReadOnly = False
                    txt.Text = String.Empty
                End If
            Next

            ' The center number box is shown only by change and delete, where it displays the
            ' stored value.
            GrpCenterNo.Visible = False

            ListDataDataRowAry = Nothing
            DataSet1.Tables(0).Clear()
            ' The dataset is released here. The next create, change or delete loads a new one
            ' through setListDataShow.
            dsList = Nothing    ' 一覧Dataset

            If Not AddWHash Is Nothing Then AddWHash.Clear()

            ' Both filters are emptied so the next list starts with no narrowing and no edit
            ' restriction.
            strTargetDataWhere = String.Empty
            strEditDataWhere = String.Empty

            ' A fresh table replaces the previous list conditions. mode and procType go back to 0,
            ' so save does nothing until a new action is chosen.
            ListWHash = New IT2CommonLib.IT2EXHashTable
            mode = 0
            procType = 0

        Catch ex As Exception
            ' Rethrown with the method name, so the caller's message box shows where the failure
            ' happened.
            Throw New Exception("画面表示設定に失敗しました：initScreen" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 納品日選択変更処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub cboTarget1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTarget1.SelectedIndexChanged
        ' Reloads the center list for the chosen date. The guard below returns when nothing is
        ' selected, for example at SelectedIndex -1.
        Try
            Dim setWhereAdd As New IT2CommonLib.IT2EXHashTable

            ' 納品日が未選択の場合RETURN
            If IsNothing(cboTarget1.SelectedItem) Then
                Exit Sub
            End If

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            setWhereAdd.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' 対象データ検索コンボボックスの初期化
            cboTarget2.Items.Clear()

            ' The center list is queried with only the date condition. Setting SelectedIndex 0
            ' below raises the center handler, which fills the buyer list in turn.
            scr.setComboBoxItem(cboTarget2, setWhereAdd)

            If cboTarget2.TextMode = 2 Then
                cboTarget2.MySorted(1)
            Else
                cboTarget2.MySorted(0)
            End If

            ' 先頭行を選択状態にする
            cboTarget2.SelectedIndex = 0
            ' When the center list is empty, setting SelectedIndex 0 above raises an exception.
            ' This line is then skipped and the Catch shows the message.
            cboTarget2.Enabled = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' センター選択変更処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub cboTarget2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTarget2.SelectedIndexChanged
        ' Reloads the buyer list for the chosen date and center, then selects the first buyer,
        ' which runs cboTarget3_Refresh through its handler.
        Try
            Dim setWhereAdd As New IT2CommonLib.IT2EXHashTable

            ' 納品日が未選択の場合RETURN
            If IsNothing(cboTarget1.SelectedItem) Then
                Exit Sub
            End If

            ' センターが未選択の場合RETURN
            If IsNothing(cboTarget2.SelectedItem) Then
                Exit Sub

            End If

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            setWhereAdd.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            setWhereAdd.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' 対象データ検索コンボボックスの初期化
            cboTarget3.Items.Clear()
            ' The center condition takes getSplitStringBf of the selected entry, while the date
            ' and buyer conditions use the item text as it is.
            scr.setComboBoxItem(cboTarget3, setWhereAdd)

            If cboTarget3.TextMode = 2 Then
                cboTarget3.MySorted(1)
            Else
                cboTarget3.MySorted(0)
            End If

            ' 先頭行を選択状態にする
            cboTarget3.SelectedIndex = 0
            cboTarget3.Enabled = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 発注者選択変更処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub cboTarget3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTarget3.SelectedIndexChanged
        Try
            ' The work is split into cboTarget3_Refresh so that ProcNew, ProcUpdate and ProcDelete
            ' can rebuild the fix-timestamp list after saving.
            cboTarget3_Refresh()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 発注者が変わったとき対象出荷データコンボの更新を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub cboTarget3_Refresh()
        ' All three selections must be present. If any is missing, the method returns before the
        ' timestamp list is cleared, so the list keeps its old items.
        Try
            Dim setWhereAdd As New IT2CommonLib.IT2EXHashTable

            ' 納品日が未選択の場合RETURN
            If IsNothing(cboTarget1.SelectedItem) Then
                Exit Sub
            End If

            ' センターが未選択の場合RETURN
            If IsNothing(cboTarget2.SelectedItem) Then
                Exit Sub
            End If

            ' 発注者が未選択の場合RETURN
            If IsNothing(cboTarget3.SelectedItem) Then
                Exit Sub
            End If

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            setWhereAdd.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            setWhereAdd.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' SQL文中の変数項目「対象データ条件」に発注者を追加する。
            setWhereAdd.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)

            ' 対象データ検索コンボボックスの初期化
            cboTarget4.Items.Clear()

            ' Loads the fix timestamps for the chosen date, center and buyer. Unlike the other
            ' combos, nothing is selected automatically, so the user picks one for change, delete
            ' or print.
            scr.setComboBoxItem(cboTarget4, setWhereAdd)

            ' Always uses sort option 1, whatever TextMode is.
            cboTarget4.MySorted(1)

            cboTarget4.Enabled = True

        Catch ex As Exception
            ' Passes the error up. The cboTarget3 handler shows it, and after a save it reaches
            ' the save method's own wrapper instead.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ボタン押下処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick, _
    ToolBar3.ButtonClick, ToolBar4.ButtonClick, ToolBar5.ButtonClick, ctlToolBar2.ButtonClick
        ' One handler serves all five toolbars. It dispatches first on the toolbar's Name and
        ' then, for bars with several buttons, on the index of the clicked button.
        Try
            Dim clickedBar As ToolBar = DirectCast(sender, ToolBar)
            Dim idx As Integer = 0

            Select Case clickedBar.Name
                Case ToolBar1.Name

                    ' ToolBar1 buttons are 0 create, 1 change and 2 delete. Each one prepares the
                    ' editing state and writes nothing to the database.
                    idx = ToolBar1.Buttons.IndexOf(e.Button)
                    Select Case idx
                        Case 0
                            createDataProc()

                        Case 1
                            editDataProc()

                        Case 2
                            deleteDataProc()
                    End Select

                ' ctlToolBar2 is shown only while editing for create or change. Button 0 checks
                ' every grid row, and button 1 clears every grid row.
                Case ctlToolBar2.Name

                    idx = ctlToolBar2.Buttons.IndexOf(e.Button)
                    Select Case idx
                        Case 0
                            checkBoxAllCheck()

                        Case 1
                            checkBoxAllCheckClear()
                    End Select

                Case ToolBar3.Name
                    ' ToolBar3 saves according to procType.
                    DataSaveProc()

                Case ToolBar4.Name
                    ' ToolBar4 abandons the edit. Nothing has been written yet, because writes
                    ' happen only in DataSaveProc.
                    initScreen()

                Case ToolBar5.Name
                    idx = ToolBar5.Buttons.IndexOf(e.Button)
                    Select Case idx
                        Case 0
                            ' ToolBar5 prints (0) or previews (1) the batch chosen in cboTarget4.
                            ' Passing afterFlag False makes that selection required.
                            printOut_DetailsList(0, False)

                        Case 1
                            printOut_DetailsList(1, False)
                    End Select
            End Select

        Catch ex As Exception
            ' Errors rethrown by the called procedures end up here. The form is disposed after the
            ' message.
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 新規作成ボタンクリック時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub createDataProc()
        ' Prepares a new fix batch. It checks the date, center and buyer, loads the rows for them
        ' and switches to editing. The fix timestamp must be left empty, because saving stamps a
        ' new one.
        Try
            Dim errMsg As String = String.Empty
            Dim WHash As New IT2CommonLib.IT2EXHashTable

            ' 納品日
            If cboTarget1.SelectedItem = String.Empty Then
                ' SelectedItem is an Object. When nothing is selected it is Nothing, which VB
                ' compares as equal to an empty string, so an unselected combo is reported here.
                errMsg &= "[" & lblTarget1.Text & "]が未選択です" & vbCrLf
            End If

            ' 仕向け先
            If cboTarget2.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget2.Text & "]が未選択です" & vbCrLf
            End If

            ' オーナー
            If cboTarget3.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget3.Text & "]が未選択です" & vbCrLf
            End If

            ' A chosen timestamp identifies an existing batch, so create rejects it.
            If Not cboTarget4.SelectedItem = String.Empty Then
                errMsg &= "新規作成時には[" & lblTarget4.Text & "]を選択する必要はありません" & vbCrLf
            End If

            ' All problems are collected first and shown together, and no state changes before
            ' this check passes.
            If errMsg <> String.Empty Then
                MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Set before setListDataShow. With a value of 1, no edit filter is built, so the whole
            ' query result is listed.
            procType = 1

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            WHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            WHash.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' SQL文中の変数項目「対象データ条件」に発注者を追加する。
            WHash.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」に出荷確定日時を追加する。
            WHash.Add(scr.getExtraValue("SHIP_FIX"), DBNull.Value)

            ' 一覧表示
            setListDataShow(WHash)

            ' With no rows, setListShow has already told the user and the screen stays idle,
            ' although procType stays at 1.
            If dsList.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' 任意入力項目入力不能を解除
            For Each ctl As Control In GrpInputArea.Controls
                ' Unlocks the optional inputs without clearing them. getInputDataFromMaster below
                ' may then fill the first two.
                If ctl.Name Like "txt*" Then
                    Dim txt As TextBox = DirectCast(ctl, TextBox)
                    txt.BackColor = Color.LightCyan
                    txt.ReadOnly = False
                End If
            Next

            ' マスター値取得処理をコール
            getInputDataFromMaster()

            ' The target is locked while editing, because getCenterNo and printing read these
            ' selections again at save time.
            cboTarget1.Enabled = False
            cboTarget2.Enabled = False
            cboTarget3.Enabled = False
            cboTarget4.Enabled = False
            ' Kept empty while creating. The print offered after saving uses the new timestamp
            ' instead.
            cboTarget4.SelectedIndex = -1

            ToolBar1.Buttons(0).Enabled = False
            ToolBar1.Buttons(1).Enabled = False
            ToolBar1.Buttons(2).Enabled = False

            ' Editing state: the check-all bar, save and cancel are shown and print is hidden. The
            ' F-key handlers test these same flags.
            ctlToolBar2.Visible = True
            ToolBar3.Visible = True
            ToolBar4.Visible = True
            ToolBar5.Visible = False

            GrpInputArea.Enabled = True
            GrpWhereAdd.Enabled = True
            grpList.Enabled = True

            mode = 0

        Catch ex As Exception
            Throw New Exception("新規作成画面設定処理に失敗しました：createDataProc" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 変更ボタンクリック時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub editDataProc()
        ' Reopens an existing batch. All four selections are required, and a batch is refused when
        ' IsShipTransData finds sent rows for it.
        Try
            Dim errMsg As String = String.Empty
            Dim WHash As New IT2CommonLib.IT2EXHashTable

            ' 納品日
            If cboTarget1.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget1.Text & "]が未選択です" & vbCrLf
            End If

            ' 仕向け先
            If cboTarget2.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget2.Text & "]が未選択です" & vbCrLf
            End If

            ' オーナー
            If cboTarget3.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget3.Text & "]が未選択です" & vbCrLf
            End If

            ' 作成日時
            If cboTarget4.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget4.Text & "]が未選択です" & vbCrLf
            End If

            If errMsg <> String.Empty Then
                MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Checked before anything is loaded. When sent rows exist, the message says that only
            ' printing is still possible.
            If (IsShipTransData()) Then
                MsgBox("送信済みの出荷データのため変更できません" & vbCrLf & _
                "※納入明細書印刷のみ行えます", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' Must be 2 before setListDataShow so that the edit filter is built from cboTarget4.
            procType = 2

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            WHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            WHash.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' SQL文中の変数項目「対象データ条件」に発注者を追加する。
            WHash.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)

            ' 一覧表示
            setListDataShow(WHash)

            If dsList.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' 任意入力項目入力不能を解除
            For Each ctl As Control In GrpInputArea.Controls
                If ctl.Name Like "txt*" Then
                    Dim txt As TextBox = DirectCast(ctl, TextBox)
                    txt.BackColor = Color.LightCyan
                    txt.ReadOnly = False
                End If
            Next

            ' Picks the rows of the chosen batch by exact fix timestamp. The item text is parsed
            ' and rewritten as a DataTable date literal in #yyyy/MM/dd HH:mm:ss# form. Index 0
            ' assumes at least one row matched; otherwise the indexer throws and the Catch wraps
            ' the error.
            Dim shipPlanDrAry As DataRow() = dsList.Tables(0).Select(scr.getExtraValue("SHIP_FIX") & _
                " = #" & Format(GetDateItem(cboTarget4.SelectedItem.ToString), "yyyy/MM/dd HH:mm:ss") & "#")
            Dim shipPlanDr As DataRow = shipPlanDrAry(0)

            ' The optional fields are filled from the batch's first row. On save, inputDataSet
            ' writes the edited values to every checked row.
            txtInput1.Text = GetStringItem(shipPlanDr(scr.getExtraValue("EXTRA_COL_NAME_1")))
            txtInput2.Text = GetStringItem(shipPlanDr(scr.getExtraValue("EXTRA_COL_NAME_2")))
            txtInput3.Text = GetStringItem(shipPlanDr(scr.getExtraValue("EXTRA_COL_NAME_3")))
            txtInput4.Text = GetStringItem(shipPlanDr(scr.getExtraValue("EXTRA_COL_NAME_4")))

            GrpCenterNo.Visible = True
            ' The stored center number is only shown here. ProcUpdate gives every checked row a
            ' new number from getCenterNo.
            txtCenterNo.Text = GetStringItem(shipPlanDr(scr.getExtraValue("CENTER_NO_COL_NAME")))
            txtCenterNo.ReadOnly = True
            txtCenterNo.BackColor = Color.White

            cboTarget1.Enabled = False
            cboTarget2.Enabled = False
            cboTarget3.Enabled = False
            cboTarget4.Enabled = False

            ToolBar1.Buttons(0).Enabled = False
            ToolBar1.Buttons(1).Enabled = False
            ToolBar1.Buttons(2).Enabled = False

            ctlToolBar2.Visible = True
            ToolBar3.Visible = True
            ToolBar4.Visible = True
            ToolBar5.Visible = False

            GrpInputArea.Enabled = True
            GrpWhereAdd.Enabled = True
            grpList.Enabled = True

            mode = 0

        Catch ex As Exception
            Throw New Exception("変更画面設定処理に失敗しました：editDataProc" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 削除ボタンクリック時処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub deleteDataProc()
        ' Prepares to unfix a whole batch. It uses the same checks as change, then lists only that
        ' batch's rows as read-only. Saving then clears their fix data.
        Try
            Dim errMsg As String = String.Empty
            Dim WHash As New IT2CommonLib.IT2EXHashTable


            ' 納品日
            If cboTarget1.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget1.Text & "]が未選択です" & vbCrLf
            End If

            ' 仕向け先
            If cboTarget2.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget2.Text & "]が未選択です" & vbCrLf
            End If

            ' オーナー
            If cboTarget3.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget3.Text & "]が未選択です" & vbCrLf
            End If

            ' 作成日時
            If cboTarget4.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget4.Text & "]が未選択です" & vbCrLf
            End If

            If errMsg <> String.Empty Then
                MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If (IsShipTransData()) Then
                MsgBox("送信済みの出荷データのため削除できません" & vbCrLf & _
                "※納入明細書印刷のみ行えます", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            procType = 3

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            WHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            WHash.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' SQL文中の変数項目「対象データ条件」に発注者を追加する。
            WHash.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」に出荷確定日時を追加する。
            WHash.Add(scr.getExtraValue("SHIP_FIX"), GetDateItem(cboTarget4.SelectedItem.ToString))

            ' 一覧表示
            setListDataShow(WHash)

            If dsList.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            ' Check boxes are disabled because a delete acts on every listed row whatever its
            ' check state.
            For Each rowT As GrapeCity.Win.MultiRow.Row In GcMultiRow1.Rows
                rowT("Chk_Cell1").Enabled = False
            Next

            ' 任意入力項目を入力不可にする
            For Each ctl As Control In GrpInputArea.Controls
                If ctl.Name Like "txt*" Then
                    Dim txt As TextBox = DirectCast(ctl, TextBox)
                    txt.BackColor = Color.White
                    txt.ReadOnly = True
                End If
            Next

            ' Shows the first row's optional fields for reference. ProcDelete writes nulls over
            ' them.
            Dim dr As DataRow = dsList.Tables(0).Rows(0)

            txtInput1.Text = GetStringItem(dr(scr.getExtraValue("EXTRA_COL_NAME_1")))
            txtInput2.Text = GetStringItem(dr(scr.getExtraValue("EXTRA_COL_NAME_2")))
            txtInput3.Text = GetStringItem(dr(scr.getExtraValue("EXTRA_COL_NAME_3")))
            txtInput4.Text = GetStringItem(dr(scr.getExtraValue("EXTRA_COL_NAME_4")))

            GrpCenterNo.Visible = True
            txtCenterNo.Text = GetStringItem(dr(scr.getExtraValue("CENTER_NO_COL_NAME")))
            txtCenterNo.ReadOnly = True
            txtCenterNo.BackColor = Color.White

            cboTarget1.Enabled = False
            cboTarget2.Enabled = False
            cboTarget3.Enabled = False
            cboTarget4.Enabled = False

            ToolBar1.Buttons(0).Enabled = False
            ToolBar1.Buttons(1).Enabled = False
            ToolBar1.Buttons(2).Enabled = False

            ' No check-all bar is shown in delete mode, because checks are ignored.
            ctlToolBar2.Visible = False
            ToolBar3.Visible = True
            ToolBar4.Visible = True
            ToolBar5.Visible = False

            GrpInputArea.Enabled = True
            GrpWhereAdd.Enabled = True
            grpList.Enabled = True

            ' This value is what FrmV7PackQuantInput receives if it is opened from the delete
            ' state.
            mode = 1

        Catch ex As Exception
            Throw New Exception("削除画面設定処理に失敗しました：deleteDataProc" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスソート処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CboSort()

        ' Applies the TextMode sort rule to the three narrowing combos filled from query rows.
        ' cboWhere3 and cboWhere5 are sorted in SetCodeListComboData instead.
        If cboWhere1.TextMode = 2 Then
            cboWhere1.MySorted(1)
        Else
            cboWhere1.MySorted(0)
        End If

        If cboWhere2.TextMode = 2 Then
            cboWhere2.MySorted(1)
        Else
            cboWhere2.MySorted(0)
        End If

        If cboWhere4.TextMode = 2 Then
            cboWhere4.MySorted(1)
        Else
            cboWhere4.MySorted(0)
        End If
    End Sub

    ''' <summary>
    ''' 抽出条件コンボボックス定義処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub setComboWhereGroup()
        Try

            ' Binds three of the five narrowing combos to SQL conditions. Conditions for cboWhere3
            ' and cboWhere5 are added by hand in WhereAddComboChanged.
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere1)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere2)
            scr.setComboSQLWhereGroup(GrpWhereAdd.Name, cboWhere4)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 抽出条件内コンボボックス初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub makeWhereAddCombo()
        Try

            ' Fills the bound narrowing combos from the current list rows, so it must run after
            ' setListDataShow has set ListDataDataRowAry.
            scr.setComboBoxItemFromDataRowGroup(GrpWhereAdd.Name, ListDataDataRowAry)
            CboSort()
            SetCodeListComboData()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' コードリスト使用コンボボックス初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCodeListComboData()
        Try
            ' Builds the two code-list combos from the list rows. Each gets one blank entry, then
            ' each distinct column value once, shown as value:label. For example, column values X,
            ' Y, X give a blank entry, X:label and Y:label.
            Dim where3AryColumn As ArrayList = New ArrayList
            Dim where5AryColumn As ArrayList = New ArrayList
            Dim where3Column As String = String.Empty     ' 抽出条件より追加列
            Dim where5Column As String = String.Empty     ' 抽出条件より追加列

            where3Column = scr.getExtraValue("DELV_SERVICE_column")
            where5Column = scr.getExtraValue("TRADE_NUMBER_CD_column")

            ' With no rows the method returns before clearing, so the previous items stay in
            ' place.
            If ListDataDataRowAry.Length = 0 Then
                Exit Sub
            End If

            cboWhere3.Items.Clear()
            cboWhere5.Items.Clear()

            cboWhere3.Items.Add("")
            cboWhere5.Items.Add("")
            Dim where3Value As String
            Dim where5Value As String
            Dim where3Codelist As String
            Dim where5Codelist As String
            For i As Integer = 0 To ListDataDataRowAry.Length - 1
                where3Value = ListDataDataRowAry(i)(where3Column).ToString
                where5Value = ListDataDataRowAry(i)(where5Column).ToString

                ' The label for each value is looked up in the named code list.
                where3Codelist = scr.getCodeListData("DELV_SERVICE_LIST", where3Value, 1, False)
                where5Codelist = scr.getCodeListData("TRADE_NUMBER_CD_LIST", where5Value, 1, False)

                ' The ArrayLists record values already added, so each value appears once whatever
                ' the row order.
                If Not where3AryColumn.Contains(where3Value) Then
                    where3AryColumn.Add(where3Value)
                    where3Codelist = ListDataDataRowAry(i)(where3Column).ToString & ":" & where3Codelist
                    cboWhere3.Items.Add(where3Codelist)
                End If
                If Not where5AryColumn.Contains(where5Value) Then
                    where5AryColumn.Add(where5Value)
                    where5Codelist = ListDataDataRowAry(i)(where5Column).ToString & ":" & where5Codelist
                    cboWhere5.Items.Add(where5Codelist)
                End If
            Next

            cboWhere3.MySorted(0)
            cboWhere5.MySorted(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 一覧表示処理
    ''' </summary>
    ''' <param name="WHash">一覧表示データハッシュ</param>
    ''' <remarks></remarks>
    Private Sub setListDataShow(ByVal WHash As IT2CommonLib.IT2EXHashTable)
        Try
            Dim editMode As String = String.Empty

            ' 編集時編集データ指定
            If procType = 2 Then
                ' Edit filter: rows of the selected batch, OR rows with no fix timestamp and no
                ' send mark. A change can therefore both add new rows to the batch and remove
                ' existing ones.
                editMode = scr.getExtraValue("SHIP_FIX") & _
                " = #" & Format(GetDateItem(cboTarget4.SelectedItem.ToString), "yyyy/MM/dd HH:mm:ss") & "#"

                editMode &= " OR (" & scr.getExtraValue("SHIP_FIX") & " IS NULL"

                editMode &= " AND " & scr.getExtraValue("SHIP_TRANS") & " IS NULL)"

                ' Stored for later use by narrowing, check-all, the pack-quantity dialog,
                ' ProcUpdate and ProcDelete.
                strEditDataWhere = editMode
            End If

            '' マルチロウデータ指定処理
            scr.setDispCommonWhere(WHash, "")

            ' The conditions are handed to the grid query, the result is fetched, and only then is
            ' it read into dsList. That order must be kept.
            scr.setGridDBData(MRDataGridName, WHash)
            scr.getGridDBDataSet(dsList, MRDataGridName, False)
            ListDataDataRowAry = Nothing

            ' An empty filter selects every row. The sort column comes from the screen XML.
            ListDataDataRowAry = dsList.Tables(0).Select(strEditDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            ListWHash = WHash
            ' Narrowing-combo events are switched off while their text is reset and refilled, so
            ' WhereAddComboChanged cannot run on partial state. They are switched back on at the
            ' end.
            setWhereAddComboHandle(False)

            ' 絞込み条件初期化
            cboWhere1.Text = String.Empty
            cboWhere2.Text = String.Empty
            cboWhere3.Text = String.Empty
            cboWhere4.Text = String.Empty
            cboWhere5.Text = String.Empty

            ' Extra narrowing conditions from the previous list are dropped.
            If Not AddWHash Is Nothing Then AddWHash.Clear()
            makeWhereAddCombo()

            ' Shows the rows starting from position 0.
            setListShow(0)

            setWhereAddComboHandle(True)

        Catch ex As Exception
            Throw New Exception("一覧データ表示に失敗しました：setListDataShow" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 必要値をDataTableに設定する
    ''' </summary>
    ''' <param name="TopDataRowNo">表示していく先頭データ位置</param>
    ''' <remarks></remarks>
    Public Overrides Sub setListShow(ByVal TopDataRowNo As Integer)
        ' データの件数を取得
        Try

            ' With no rows, the grid table is emptied and the user is told. Otherwise the selected
            ' rows are copied into the grid table Table1.
            If ListDataDataRowAry.Length = 0 Then
                DataSet1.Tables("Table1").Clear()
                MsgBox("該当データがありません", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            ' データの件数を取得している。（ListDataDataRowAry）
            ' データの件数分をDataTableに設定する。

            scr.setGirdDataBind(MRDataGridName, DataSet1.Tables("Table1"), ListDataDataRowAry, "")

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' マルチロウチェックボックス変更処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub MultiRow_FormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMultiRow1.CellEditedFormattedValueChanged
        Try
            Dim idxRow As Integer = 0

            ' Grid rows are copies, so the matching dsList row is found by its INDEX value, read
            ' from the grid's ColKey1. If no row matches, idxRow keeps its initial value of 0.
            Dim w_DATAROW() As DataRow = dsList.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & DataSet1.Tables(0).Rows(e.RowIndex)("ColKey1") & "'")
            If w_DATAROW.Length > 0 Then idxRow = dsList.Tables(0).Rows.IndexOf(w_DATAROW(0))


            ' Only check box edits are recorded.
            If TypeOf GcMultiRow1.CurrentCell Is GrapeCity.Win.MultiRow.CheckBoxCell Then
                Dim chk As String = ""
                ' The edited value is held as the String chk, and IIf converts it back to Boolean.
                ' Checked writes 1 to the check flag, and unchecked writes DBNull.
                If Not IsDBNull(GcMultiRow1.CurrentCell.EditedFormattedValue) Then chk = GcMultiRow1.CurrentCell.EditedFormattedValue

                If chk Is Nothing Then Exit Sub
                dsList.Tables(0).Rows(idxRow)(COL_CHK_FLAG) = IIf(chk, 1, DBNull.Value)

                ' コミット
                dsList.Tables(0).Rows(idxRow).AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 一覧選択チェックボックス全選択処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub checkBoxAllCheck()
        ' Checks every grid row and sets both the check flag and the update flag on the matching
        ' dsList rows. It uses the narrowing filter when one is active and the edit filter
        ' otherwise, with the same sort as the grid.
        Try
            Dim dRow() As DataRow = Nothing
            If strTargetDataWhere = String.Empty Then
                dRow = dsList.Tables(0).Select(strEditDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            Else
                dRow = dsList.Tables(0).Select(strTargetDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            End If

            ' dRow(i) is paired with grid row i by position. The selection above must therefore
            ' give the same rows in the same order as the grid, which is why both sort by
            ' GRID_SORT_COL.
            For i As Integer = 0 To Me.GcMultiRow1.RowCount - 1
                Me.GcMultiRow1.SetValue(i, "Chk_Cell1", True)
                DirectCast(Me.GcMultiRow1(i, "Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = True
                dRow(i)(COL_CHK_FLAG) = 1
                dRow(i)(COL_UPD_FLAG) = 1
            Next

            ' AcceptChanges stores the flags as current values without leaving the rows marked as
            ' modified.
            dsList.Tables(0).AcceptChanges()

        Catch ex As Exception
            Throw New Exception("チェックボックス全選択処理に失敗しました：checkBoxAllCheck" & vbCrLf & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' 一覧選択チェックボックス全解除処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub checkBoxAllCheckClear()
        Try
            Dim dRow() As DataRow = Nothing
            If strTargetDataWhere = String.Empty Then
                dRow = dsList.Tables(0).Select(strEditDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            Else
                dRow = dsList.Tables(0).Select(strTargetDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            End If

            ' Works like checkBoxAllCheck in reverse. Checks are cleared and the check flag is set
            ' to DBNull, while the update flag is still set to 1.
            For i As Integer = 0 To Me.GcMultiRow1.RowCount - 1
                Me.GcMultiRow1.SetValue(i, "Chk_Cell1", False)
                DirectCast(Me.GcMultiRow1(i, "Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = False
                dRow(i)(COL_CHK_FLAG) = DBNull.Value
                dRow(i)(COL_UPD_FLAG) = 1
            Next

            dsList.Tables(0).AcceptChanges()

        Catch ex As Exception
            Throw New Exception("チェックボックス全解除処理に失敗しました：checkBoxAllCheckClear" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 抽出条件コンボボックス選択変更処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Public Overrides Sub WhereAddComboChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Rebuilds the narrowing filter from all the narrowing combos and re-lists the dsList rows
        ' in memory. No database query is run.
        GrpWhereAdd.Focus()

        Try
            Dim sqlEdit As New IT2DBEngine.clsSQLEdit
            ' 抽出条件から、WHERE文を取得する。
            Dim where_detailWHash As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(Me.GrpWhereAdd.Name)

            ' コードリスト使用コンボボックスの条件追加

            If Not IsNothing(cboWhere3.SelectedItem) AndAlso cboWhere3.SelectedItem.ToString <> String.Empty Then
                ' The blank entry adds no condition. Otherwise getSplitStringBf of the value:label
                ' entry is used as the condition value.
                where_detailWHash.Add(scr.getExtraValue("DELV_SERVICE_column"), cboWhere3.getSplitStringBf)
            End If

            If Not IsNothing(cboWhere5.SelectedItem) AndAlso cboWhere5.SelectedItem.ToString <> String.Empty Then
                where_detailWHash.Add(scr.getExtraValue("TRADE_NUMBER_CD_column"), cboWhere5.getSplitStringBf)
            End If

            ' makeSQLWhere produces a WHERE clause. The keyword is removed so the text works as a
            ' DataTable.Select filter.
            strTargetDataWhere = sqlEdit.makeSQLWhere(where_detailWHash, "")

            strTargetDataWhere = Replace(strTargetDataWhere, "WHERE ", "")

            ' In change mode the edit filter is always kept. With no narrowing it is used on its
            ' own; otherwise it is appended as narrowing AND (edit filter).
            If procType = 2 Then
                If strTargetDataWhere = String.Empty Then
                    strTargetDataWhere &= strEditDataWhere
                Else
                    strTargetDataWhere &= " AND (" & strEditDataWhere & ")"
                End If
            End If

            ListDataDataRowAry = Nothing
            ListDataDataRowAry = dsList.Tables(0).Select(strTargetDataWhere, scr.getExtraValue("GRID_SORT_COL"))
            setListShow(0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 梱包個数入力／確認ボタンクリック時処理
    ''' </summary>
    ''' <param name="sender">イベントの発生元</param>
    ''' <param name="e">イベントアーカイブ</param>
    ''' <remarks></remarks>
    Private Sub btnPackQuant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPackQuant.Click
        Try
            Dim dRow() As DataRow = Nothing
            If strEditDataWhere = String.Empty Then
                ' Only checked rows are passed, and in change mode only those that also fall
                ' inside the edit filter.
                dRow = dsList.Tables(0).Select("CHECK_FLAG IS NOT NULL")
            Else
                dRow = dsList.Tables(0).Select("(" & strEditDataWhere & ") AND (CHECK_FLAG IS NOT NULL)")
            End If

            ' データ件数チェック
            If dRow.Length = 0 Then
                MsgBox("対象データが選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '// 梱包個数入力／確認画面処理コール
            Dim frmV7PackQuantInput As New FrmV7PackQuantInput(Info, dsList, strEditDataWhere, mode)
            ' The dialog receives dsList, the edit filter and mode. ProcNew and ProcUpdate later
            ' read PACK_QUANT_COL_NAME from the dsList rows. The form is re-enabled once the modal
            ' dialog closes.
            frmV7PackQuantInput.ShowDialog() : Me.Enabled = True
            frmV7PackQuantInput.Dispose()

        Catch ex As Exception
            MsgBox("梱包個数入力／確認画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' マスター値取得処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub getInputDataFromMaster()
        Try
            Dim dsInput As DataSet = New DataSet
            Dim WHash As New IT2CommonLib.IT2EXHashTable
            Dim dr As DataRow = Nothing

            ' Both conditions use the logged-in USER_CODE. The first returned row prefills the
            ' first two optional fields.
            WHash.Add(scr.getExtraValue("MASTER_WHERE_COL_1"), Info.USER_CODE)
            WHash.Add(scr.getExtraValue("MASTER_WHERE_COL_2"), Info.USER_CODE)
            scr.setSingleDBData("GET_SELLER_DATA", WHash)

            scr.getSingleDBDataSet(dsInput, "GET_SELLER_DATA")

            ' With no data the fields stay as they are. The empty Catch below also leaves them
            ' unchanged, with no message.
            If IsNothing(dsInput) OrElse dsInput.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            dr = dsInput.Tables(0).Rows(0)
            txtInput1.Text = GetStringItem(dr(scr.getExtraValue("INPUT_MASTER_DATA_COL_1")))
            txtInput2.Text = GetStringItem(dr(scr.getExtraValue("INPUT_MASTER_DATA_COL_2")))

        Catch ex As Exception
            ' エラーのときは空白表示
        End Try
    End Sub

    ''' <summary>
    ''' 保存処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataSaveProc()
        Try
            ' procType 0, which initScreen sets, matches no case, so the save does nothing.
            Select Case procType
                Case 1
                    ' 作成処理実行
                    ProcNew()

                Case 2
                    ' 変更処理実行
                    ProcUpdate()

                Case 3
                    ' 削除処理実行
                    ProcDelete()
            End Select

        Catch ex As Exception
            Throw New Exception("保存処理に失敗しました：DataSaveProc" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 保存処理新規作成処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcNew()
        ' Writes a new batch. Every checked row gets the same center number and fix timestamp and
        ' the optional field values, plus its own pack quantity and ship number, all in one
        ' transaction.
        Try
            Dim drs() As DataRow = Nothing                                  ' 一覧ページ表示データDataRow配列
            Dim date_Create As DateTime = Now()                             ' DB書込み時刻
            Dim WHASH As New IT2CommonLib.IT2EXHashTable                    ' 更新データハッシュ
            Dim KeyHash As New IT2CommonLib.IT2EXHashTable                  ' 更新キー設定ハッシュ
            Dim valueHash As New IT2CommonLib.IT2EXHashTable                ' setHashMapping使用のため
            Dim sStr As String = String.Empty
            Dim sql As New IT2DBEngine.clsSQLEdit

            Dim dr As DataRow = Nothing
            Dim centerNo As String = String.Empty

            ' チェック有データ一覧表示
            drs = dsList.Tables(0).Select("CHECK_FLAG IS NOT NULL", scr.getExtraValue("GRID_SORT_COL"))

            ' データ件数チェック
            If drs.Length = 0 Then
                MsgBox("作成対象データが選択されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The center number is computed once, before the transaction, and shared by every row
            ' of this batch.
            centerNo = getCenterNo()

            If (IsNothing(Info.DBECTL)) Then
                MsgBox("出荷データ新規作成保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The engine is chosen by the main engine name for the list group. The Nothing checks
            ' on either side end the save with a message before any write.
            Dim dbEngine As IT2DBEngine.clsBaseEngine = DirectCast(Info.DBECTL.getEngine(scr.getMainDBEngineName_G(grpList.Name)), IT2DBEngine.clsBaseEngine)

            If (IsNothing(dbEngine)) Then
                MsgBox("出荷データ新規作成保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Shared values are set once. date_Create is both the fix timestamp and the update
            ' time, and it later identifies the batch for printing.
            WHASH.Add(scr.getExtraValue("CENTER_NO_COL_NAME"), centerNo)
            WHASH.Add(scr.getExtraValue("SHIP_FIX"), date_Create)
            WHASH.Add(scr.getExtraValue("UP_DATE"), date_Create)

            ' True copies the four optional text boxes into the update values.
            inputDataSet(WHASH, True)

            ' All row updates run inside one transaction. The inner Catch rolls back and rethrows
            ' to the outer wrapper.
            dbEngine.engineTransStart()

            Try
            For Each row As DataRow In drs
                '新しいKEYを作成
                KeyHash = New IT2CommonLib.IT2EXHashTable

                If (KeyHash.Contains(scr.getExtraValue("INDEX"))) Then
                    KeyHash.Remove(scr.getExtraValue("INDEX"))
                End If

                KeyHash.Add(scr.getExtraValue("INDEX"), row(scr.getExtraValue("INDEX")))

                ' WHASH is reused across rows, so per-row entries are removed before being added
                ' again. KeyHash is new for each row and holds only the row INDEX.
                If (WHASH.Contains(scr.getExtraValue("PACK_QUANT_COL_NAME"))) Then
                    WHASH.Remove(scr.getExtraValue("PACK_QUANT_COL_NAME"))
                End If

                ' A null pack quantity stays null. Otherwise it is parsed as an integer, and text
                ' that does not parse becomes 0.
                If (IsDBNull(row(scr.getExtraValue("PACK_QUANT_COL_NAME")))) Then
                    WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), DBNull.Value)

                Else
                    WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), GetIntegerItem(row(scr.getExtraValue("PACK_QUANT_COL_NAME"))))
                End If

                If (WHASH.Contains(scr.getExtraValue("EXTRA_COL_NAME_5"))) Then
                    WHASH.Remove(scr.getExtraValue("EXTRA_COL_NAME_5"))
                End If

                ' EXTRA_COL_NAME_5 is given the row's ship number.
                WHASH.Add(scr.getExtraValue("EXTRA_COL_NAME_5"), GetStringItem(row(scr.getExtraValue("SHIP_NUMBER_COL_NAME"))))

                '値の更新
                dbEngine.makeDataRowUpdate(dr, "ORDERSHIP_LIST_SHIP_UPDATE")
                ' Builds an UPDATE statement from the value table and the INDEX key.
                sStr = sql.makeSQLUpdate(dr, WHASH, KeyHash, valueHash, "")

                ' SQL実行・確認
                If (dbEngine.executeSQL(sStr) > 0) Then
                    ' A positive executeSQL result counts as failure. The method rolls back, shows
                    ' the message and returns without committing or resetting the screen.
                    dbEngine.engineTransRollback()
                    MsgBox("出荷データ新規作成保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next
            Catch
                dbEngine.engineTransRollback()
                Throw
            End Try

            ' Reached only when every row update has passed.
            dbEngine.engineTransCommit()

            ' Printing straight after saving passes afterFlag True and date_Create, so the new
            ' batch prints without a cboTarget4 selection.
            If (MsgBox("保存が完了しました" & vbCrLf & "納入明細書を印刷しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes) Then
                printOut_DetailsList(0, True, date_Create)
            End If

            ' Resets the screen, then rebuilds the timestamp list so the new batch appears in
            ' cboTarget4.
            initScreen()
            cboTarget3_Refresh()

        Catch ex As Exception
            Throw New Exception("出荷データ新規作成保存処理に失敗しました：ProcNew" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 保存処理変更処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcUpdate()
        ' Saves a change to a batch. Each row inside the edit filter is handled separately within
        ' one transaction.
        Try
            Dim date_Create As DateTime = Now()             ' DB書込み時刻
            Dim WHASH As New IT2CommonLib.IT2EXHashTable    ' 更新データハッシュ
            Dim KeyHash As New IT2CommonLib.IT2EXHashTable  ' 更新キー設定ハッシュ
            Dim valueHash As New IT2CommonLib.IT2EXHashTable
            Dim sStr As String = String.Empty
            Dim sql As New IT2DBEngine.clsSQLEdit
            Dim r As DataRow = Nothing
            Dim centerNo As String = String.Empty

            ' No checked row left in the edit filter means the whole batch is being unchecked.
            ' After confirmation this becomes a delete, and ProcDelete clears every row that
            ' strEditDataWhere selects.
            If dsList.Tables(0).Select("(" & strEditDataWhere & ") AND CHECK_FLAG IS NOT NULL", scr.getExtraValue("GRID_SORT_COL")).Length = 0 Then
                If (MsgBox("出荷データ削除処理（出荷確定解除）を行います。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No) Then
                    Exit Sub
                End If

                '抽出データがゼロの場合
                ProcDelete()
                Exit Sub
            End If

            ' A new center number is drawn for this save and given to every checked row, including
            ' rows that were already fixed.
            centerNo = getCenterNo()

            If (IsNothing(Info.DBECTL)) Then
                MsgBox("出荷データ変更保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Dim dbEngine As IT2DBEngine.clsBaseEngine = DirectCast(Info.DBECTL.getEngine(scr.getMainDBEngineName_G(grpList.Name)), IT2DBEngine.clsBaseEngine)

            If (IsNothing(dbEngine)) Then
                MsgBox("出荷データ変更保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            dbEngine.engineTransStart()

            Try
            ' WHASH and KeyHash are recreated for each row, because the values written depend on
            ' that row's case.
            For Each dr As DataRow In dsList.Tables(0).Select(strEditDataWhere, scr.getExtraValue("GRID_SORT_COL"))

                ' 新しいKEYを作成
                KeyHash = New IT2CommonLib.IT2EXHashTable
                WHASH = New IT2CommonLib.IT2EXHashTable

                If (KeyHash.Contains(scr.getExtraValue("INDEX"))) Then
                    KeyHash.Remove(scr.getExtraValue("INDEX"))
                End If

                KeyHash.Add(scr.getExtraValue("INDEX"), dr(scr.getExtraValue("INDEX")))

                ' 出荷確定済みでチェックを外したデータは確定解除
                If Not IsDBNull(dr(scr.getExtraValue("SHIP_FIX"))) AndAlso IsDBNull(dr(COL_CHK_FLAG)) Then

                    ' Case 1, fixed and now unchecked: the center number, pack quantity, fix
                    ' timestamp and optional fields are set to null, which unfixes the row.
                    WHASH.Add(scr.getExtraValue("CENTER_NO_COL_NAME"), DBNull.Value)
                    WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), DBNull.Value)
                    WHASH.Add(scr.getExtraValue("SHIP_FIX"), DBNull.Value)
                    WHASH.Add(scr.getExtraValue("UP_DATE"), date_Create)

                    inputDataSet(WHASH, False)
                Else

                    ' Case 2, checked: the row is fixed, or fixed again, with the new center
                    ' number, date_Create, the current optional inputs, its ship number and its
                    ' pack quantity. Case 3, unfixed and unchecked: the row is skipped with no
                    ' write.
                    If Not IsDBNull(dr(COL_CHK_FLAG)) Then
                        WHASH.Add(scr.getExtraValue("CENTER_NO_COL_NAME"), centerNo)
                        WHASH.Add(scr.getExtraValue("SHIP_FIX"), date_Create)
                        WHASH.Add(scr.getExtraValue("UP_DATE"), date_Create)

                        inputDataSet(WHASH, True)

                        If (WHASH.Contains(scr.getExtraValue("EXTRA_COL_NAME_5"))) Then
                            WHASH.Remove(scr.getExtraValue("EXTRA_COL_NAME_5"))
                        End If

                        WHASH.Add(scr.getExtraValue("EXTRA_COL_NAME_5"), GetStringItem(dr(scr.getExtraValue("SHIP_NUMBER_COL_NAME"))))

                        If (WHASH.Contains(scr.getExtraValue("PACK_QUANT_COL_NAME"))) Then
                            WHASH.Remove(scr.getExtraValue("PACK_QUANT_COL_NAME"))
                        End If

                        If (IsDBNull(dr(scr.getExtraValue("PACK_QUANT_COL_NAME")))) Then
                            WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), DBNull.Value)

                        Else
                            WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), GetIntegerItem(dr(scr.getExtraValue("PACK_QUANT_COL_NAME"))))
                        End If
                    Else
                        Continue For
                    End If
                End If


                ' Same UPDATE building and failure rule as in ProcNew.
                dbEngine.makeDataRowUpdate(r, "ORDERSHIP_LIST_SHIP_UPDATE")
                sStr = sql.makeSQLUpdate(r, WHASH, KeyHash, valueHash, "")

                ' SQL実行・確認

                If (dbEngine.executeSQL(sStr) > 0) Then
                    ' 納品データの更新処理がエラー
                    dbEngine.engineTransRollback()
                    MsgBox("出荷データ変更保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If

            Next
            Catch
                dbEngine.engineTransRollback()
                Throw
            End Try

            dbEngine.engineTransCommit()

            If (MsgBox("保存が完了しました" & vbCrLf & "納入明細書を印刷しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes) Then
                printOut_DetailsList(0, True, date_Create)
            End If

            initScreen()
            cboTarget3_Refresh()

        Catch ex As Exception
            Throw New Exception("出荷データ変更保存処理に失敗しました：ProcUpdate" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 保存処理削除処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcDelete()
        ' Unfixes every dsList row selected by the edit filter, writing the same null values to
        ' each. In delete mode that filter is empty and dsList holds only the chosen batch. When
        ' called from ProcUpdate it is the change filter.
        Try
            Dim date_Create As DateTime = DateAndTime.Now                   ' DB書込み時刻
            Dim WHASH As New IT2CommonLib.IT2EXHashTable                    ' 更新データハッシュ
            Dim KeyHash As New IT2CommonLib.IT2EXHashTable                  ' 更新キー設定ハッシュ
            Dim valueHash As New IT2CommonLib.IT2EXHashTable                ' setHashMapping使用のため
            Dim sStr As String = String.Empty
            Dim sql As New IT2DBEngine.clsSQLEdit
            Dim r As DataRow = Nothing

            If (IsNothing(Info.DBECTL)) Then
                MsgBox("出荷データ削除保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If


            Dim dbEngine As IT2DBEngine.clsBaseEngine = DirectCast(Info.DBECTL.getEngine(scr.getMainDBEngineName_G(grpList.Name)), IT2DBEngine.clsBaseEngine)

            If (IsNothing(dbEngine)) Then
                MsgBox("出荷データ削除保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' The values are identical for every row, so the table is built once before the loop.
            WHASH.Add(scr.getExtraValue("CENTER_NO_COL_NAME"), DBNull.Value)
            WHASH.Add(scr.getExtraValue("PACK_QUANT_COL_NAME"), DBNull.Value)
            WHASH.Add(scr.getExtraValue("SHIP_FIX"), DBNull.Value)
            WHASH.Add(scr.getExtraValue("UP_DATE"), date_Create)

            inputDataSet(WHASH, False)

            dbEngine.engineTransStart()

            Try
            ' Rows are keyed only by INDEX. A positive executeSQL result rolls back and stops, as
            ' in the other save paths.
            For Each dr As DataRow In dsList.Tables(0).Select(strEditDataWhere, scr.getExtraValue("GRID_SORT_COL"))
                ' 新しいKEYを作成
                KeyHash = New IT2CommonLib.IT2EXHashTable

                If (KeyHash.Contains(scr.getExtraValue("INDEX"))) Then
                    KeyHash.Remove(scr.getExtraValue("INDEX"))
                End If

                KeyHash.Add(scr.getExtraValue("INDEX"), dr(scr.getExtraValue("INDEX")))

                'データの削除（確定解除）
                dbEngine.makeDataRowUpdate(r, "ORDERSHIP_LIST_SHIP_UPDATE")
                sStr = sql.makeSQLUpdate(r, WHASH, KeyHash, valueHash, "")

                ' SQL実行・確認
                If (dbEngine.executeSQL(sStr) > 0) Then
                    dbEngine.engineTransRollback()
                    MsgBox("出荷データ削除保存処理にてDBエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Next
            Catch
                dbEngine.engineTransRollback()
                Throw
            End Try

            dbEngine.engineTransCommit()

            MsgBox("削除（確定解除）が完了しました", MsgBoxStyle.Information, Me.Text)

            initScreen()
            cboTarget3_Refresh()

        Catch ex As Exception
            Throw New Exception("出荷データ削除保存処理に失敗しました：ProcDelete" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' センター納品書番号取得処理
    ''' </summary>
    ''' <returns>センター納品書番号</returns>
    ''' <remarks></remarks>
    Private Function getCenterNo() As String
        ' Builds a center number from the user's ID and a value from the GET_CENTER_NUMBER query
        ' for the chosen delivery date, padded to eight digits. With no row the value is 1. An
        ' eight-character ID contributes only its last two characters. For example, ID 12345678
        ' with MAX_VALUE 42 gives 7800000042, and a five-character ID ABCDE with no row gives
        ' ABCDE00000001.
        Try
            Dim dsCenterNo As New DataSet
            Dim drs() As DataRow = Nothing
            Dim WHash As New IT2CommonLib.IT2EXHashTable
            Dim idx As Integer = 1

            WHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)
            scr.setSingleDBData("GET_CENTER_NUMBER", WHash)

            scr.getSingleDBDataRowAry(drs, "GET_CENTER_NUMBER")

            If drs.Length = 0 Then
                If Info.USER_SBDH_ID.Length = 8 Then
                    ' MAX_VALUE is used unchanged, and one that does not parse gives 00000000
                    ' through GetIntegerItem.
                    Return Info.USER_SBDH_ID.Substring(6, 2) & String.Format("{0:D8}", idx)
                Else
                    Return Info.USER_SBDH_ID & String.Format("{0:D8}", idx)
                End If
            Else
                If Info.USER_SBDH_ID.Length = 8 Then
                    Return Info.USER_SBDH_ID.Substring(6, 2) & String.Format("{0:D8}", GetIntegerItem(drs(0)("MAX_VALUE")))
                Else
                    Return Info.USER_SBDH_ID & String.Format("{0:D8}", GetIntegerItem(drs(0)("MAX_VALUE")))
                End If
            End If

        Catch ex As Exception
            Throw New Exception("センター納品書番号取得処理に失敗しました：getCenterNo" & vbCrLf & ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 保存処理入力項目取得処理
    ''' </summary>
    ''' <param name="setHash">設定HashTable</param>
    ''' <param name="setFlag">更新データフラグ</param>
    ''' <remarks></remarks>
    Private Sub inputDataSet(ByRef setHash As IT2CommonLib.IT2EXHashTable, ByVal setFlag As Boolean)
        Try
            ' True adds the four optional text values as strings, with empty text giving an empty
            ' string. False adds nulls. setHash is passed ByRef, but only its contents change.
            If setFlag Then
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_1"), GetStringItem(txtInput1.Text))
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_2"), GetStringItem(txtInput2.Text))
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_3"), GetStringItem(txtInput3.Text))
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_4"), GetStringItem(txtInput4.Text))
            Else
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_1"), DBNull.Value)
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_2"), DBNull.Value)
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_3"), DBNull.Value)
                setHash.Add(scr.getExtraValue("EXTRA_COL_NAME_4"), DBNull.Value)
            End If
        Catch ex As Exception
            Throw New Exception("任意入力項目更新データ取得処理に失敗しました：inputDataSet" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 印刷・プレビュー処理
    ''' </summary>
    ''' <param name="intType">処理区分(補足「 0:印刷   1:プレビュー」)</param>
    ''' <remarks></remarks>
    Private Sub printOut_DetailsList(ByVal intType As Integer, ByVal afterFlag As Boolean, Optional ByVal shipFixDate As Date = Nothing)
        ' Loads print rows for the date, center, buyer and fix timestamp and sends them to the
        ' report as print (0) or preview (1). With afterFlag True, the timestamp comes from
        ' shipFixDate and no cboTarget4 choice is needed.
        Try
            Dim Print As New SelsaRex.clsPrintOutProc(Info)
            Dim dataXsd As New SelsaRex.clsBelnedexDeliveryListXSD
            Dim errMsg As String = String.Empty
            Dim wHash As New IT2CommonLib.IT2EXHashTable

            ' 納品日
            If cboTarget1.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget1.Text & "]が未選択です" & vbCrLf
            End If

            ' 仕向け先
            If cboTarget2.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget2.Text & "]が未選択です" & vbCrLf
            End If

            ' オーナー
            If cboTarget3.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget3.Text & "]が未選択です" & vbCrLf
            End If

            ' The timestamp is required only for prints started by the user, not for the print
            ' offered after a save.
            If Not afterFlag AndAlso cboTarget4.SelectedItem = String.Empty Then
                errMsg &= "[" & lblTarget4.Text & "]が未選択です" & vbCrLf
            End If

            If errMsg <> String.Empty Then
                MsgBox(errMsg, MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' SQL文中の変数項目「対象データ条件」に納品日を追加する。
            wHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)

            ' SQL文中の変数項目「対象データ条件」にセンターコードを追加する。
            wHash.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)

            ' SQL文中の変数項目「対象データ条件」に発注者を追加する。
            wHash.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)

            If afterFlag Then
                ' SQL文中の変数項目「対象データ条件」に出荷確定日時を追加する。
                wHash.Add(scr.getExtraValue("SHIP_FIX"), shipFixDate)
            Else
                ' SQL文中の変数項目「対象データ条件」に出荷確定日時を追加する。
                wHash.Add(scr.getExtraValue("SHIP_FIX"), GetDateItem(cboTarget4.SelectedItem.ToString))
            End If

            ' データ抽出
            scr.setSingleDBData("GET_PRINT_DATA", wHash)
            ' The print data is read into dsList, replacing the list dataset. It is disposed and
            ' set to Nothing at the end, so no list remains afterwards.
            scr.getSingleDBDataSet(dsList, "GET_PRINT_DATA")

            '// 印刷処理初期化
            If Not Print.initPrint(scr.getExtraValue("PRINT_OUT_REPORT_ID")) Then
                ' Initialization uses the report ID from the screen XML, and a failure shows the
                ' printer object's ERR_MSG.
                MsgBox("印刷処理に失敗しました" & vbCrLf & Print.ERR_MSG)
                Exit Sub
            End If

            ' The empty-result check runs only after printing has been initialized.
            If dsList.Tables(0).Rows.Count = 0 Then
                MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If

            If Not Print.setXsdDsFromSimgleDs(Print.printDs) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & Print.ERR_MSG)
                Exit Sub
            End If

            ' When setXsd returns False, the method ends without a message from here.
            If Not dataXsd.setXsd(dsList, Print.strXsdFile, Print.printDs) Then
                Exit Sub
            End If

            ' The form is disabled while the report runs and enabled again afterwards.
            Me.Enabled = False

            Select Case intType
                Case 0
                    Print.startPrintOut(False, True)

                Case 1
                    Print.startPrintOut(True, True)
            End Select

            Me.Enabled = True

            dsList.Dispose()
            dsList = Nothing    ' 一覧Dataset

            Print = Nothing
            dataXsd = Nothing
            ' Drops the print objects and forces a collection once printing has finished.
            System.GC.Collect()

        Catch ex As Exception
            Throw New Exception("印刷・プレビュー処理に失敗しました：printOut_DetailsList" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷データ送信判定処理
    ''' </summary>
    ''' <returns>True⇒送信済データ存在 False⇒送信済データなし</returns>
    ''' <remarks></remarks>
    Private Function IsShipTransData() As Boolean
        ' Counts sent rows for the full four-part selection. It returns True unless the query
        ' returns no row or CNT is 0. A CNT that does not parse as an integer counts as 0.
        Try
            Dim dsCenterNo As New DataSet
            Dim drs() As DataRow = Nothing
            Dim WHash As New IT2CommonLib.IT2EXHashTable

            WHash.Add(scr.getExtraValue("FINL_DELV_DATE"), cboTarget1.SelectedItem.ToString)
            WHash.Add(scr.getExtraValue("DIRCT_DELV_CD"), cboTarget2.getSplitStringBf)
            WHash.Add(scr.getExtraValue("BUYER_NAME"), cboTarget3.SelectedItem.ToString)
            WHash.Add(scr.getExtraValue("SHIP_FIX"), GetDateItem(cboTarget4.SelectedItem.ToString))

            scr.setSingleDBData("GET_TRANS_DATA_COUNT", WHash)

            scr.getSingleDBDataRowAry(drs, "GET_TRANS_DATA_COUNT")

            If drs.Length = 0 Then
                Return False
            Else
                If GetIntegerItem(drs(0)("CNT")) = 0 Then
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw New Exception("送信済判定処理に失敗しました：IsShipTransData" & vbCrLf & ex.Message)
        End Try

        ' Reached only when CNT is not zero.
        Return True
    End Function

    ''' <summary>
    ''' 画面終了時処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ' On close, if any rows are waiting to be sent, the user may open the sending screen
            ' modally. MyBase.OnClosed is not called in this override.
            If checkShipTransData() _
            AndAlso MsgBox("出荷送信対象のデータがあります" & vbCrLf & "出荷送信画面を開きますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
                Dim frmv7ShipTrans As New FrmV7ShipTrans(Info)
                frmv7ShipTrans.ShowDialog() : Me.Enabled = True
                frmv7ShipTrans.Dispose()
            End If

        Catch ex As Exception
            MsgBox("画面終了処理に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 出荷送信確認処理
    ''' </summary>
    ''' <returns>True⇒送信対象データ存在 False⇒送信対象データなし</returns>
    ''' <remarks></remarks>
    Private Function checkShipTransData() As Boolean
        Try
            Dim drs() As DataRow = Nothing
            Dim WHash As New IT2CommonLib.IT2EXHashTable

            ' Runs with an empty condition table, and any returned row counts as data waiting to
            ' be sent. An error is shown and treated as none.
            scr.setSingleDBData("getShipTransData", WHash)
            scr.getSingleDBDataRowAry(drs, "getShipTransData", WHash)

            If drs.Length = 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' データ存在判定処理（文字列）
    ''' </summary>
    ''' <param name="obj">処理対象データ</param>
    ''' <returns>取得データ</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try

            ' DBNull gives an empty string. Passing Nothing makes ToString throw, and the Catch
            ' also returns an empty string.
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString
            End If

        Catch
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' データ存在判定処理（数値）
    ''' </summary>
    ''' <param name="obj">処理対象データ</param>
    ''' <param name="OverFlowDec">オーバーフロー用</param>
    ''' <returns>取得データ</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim num As Decimal = 0

            ' DBNull gives 0. Text that does not parse gives OverFlowDec, which defaults to 0; for
            ' example, abc with OverFlowDec 9 returns 9.
            If IsDBNull(obj) Then
                Return 0
            End If

            If Decimal.TryParse(obj, num) Then
                Return num
            End If

            Return OverFlowDec

        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' データ存在判定処理（整数）
    ''' </summary>
    ''' <param name="obj">処理対象データ</param>
    ''' <returns>取得データ</returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim int As Integer = 0

            ' DBNull, text that is not a whole number, values outside the Integer range and errors
            ' all give 0. For example, 3.5 gives 0, because Integer.TryParse accepts only whole
            ' numbers.
            If IsDBNull(obj) Then
                Return 0
            End If

            If Integer.TryParse(obj, int) Then
                Return int
            End If

            Return 0

        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' データ存在判定処理（日付）
    ''' </summary>
    ''' <param name="obj">処理対象データ</param>
    ''' <returns>取得データ</returns>
    ''' <remarks></remarks>
    Private Function GetDateItem(ByVal obj As Object) As DateTime
        Try
            Dim dt As DateTime = Nothing

            ' Returns Nothing, which for DateTime is DateTime.MinValue, for DBNull and for text
            ' that does not parse. Callers format that value into filters and conditions
            ' unchanged.
            If IsDBNull(obj) Then
                Return Nothing
            End If

            If DateTime.TryParse(obj, dt) Then
                Return dt
            End If

            Return Nothing

        Catch
            Return Nothing
        End Try
    End Function

#Region " Public Function "

    ''' <summary>
    ''' Each F-key repeats a toolbar action, gated by the same enabled or visible flag, so a key
    ''' cannot start an action that the current state hides.
    ''' </summary>
    Public Overrides Sub KEY_F2_Press()
        Try

            If ToolBar1.Buttons(0).Enabled Then
                ' 作成処理実行
                createDataProc()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F3 starts a change only while the change button is enabled.
    ''' </summary>
    Public Overrides Sub KEY_F3_Press()
        Try

            If ToolBar1.Buttons(1).Enabled Then
                ' 変更処理実行
                editDataProc()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F4 saves only while the save bar ToolBar3 is visible, which is during editing.
    ''' </summary>
    Public Overrides Sub KEY_F4_Press()
        Try

            If ToolBar3.Visible Then
                DataSaveProc()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F5 prints only in the idle state, where ToolBar5 is visible.
    ''' </summary>
    Public Overrides Sub KEY_F5_Press()
        Try

            If ToolBar5.Visible Then
                printOut_DetailsList(0, False)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' F6 previews under the same condition as F5.
    ''' </summary>
    Public Overrides Sub KEY_F6_Press()
        Try

            If ToolBar5.Visible Then
                printOut_DetailsList(1, False)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F8 starts a delete only while the delete button is enabled.
    ''' </summary>
    Public Overrides Sub KEY_F8_Press()
        Try

            If ToolBar1.Buttons(2).Enabled Then
                ' 削除処理実行
                deleteDataProc()
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F9 cancels editing, since ToolBar4 is visible only while editing.
    ''' </summary>
    Public Overrides Sub KEY_F9_Press()
        Try

            If ToolBar4.Visible Then
                initScreen()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F10 checks all rows only when the check-all bar is shown, which is during create and change
    ''' but not delete.
    ''' </summary>
    Public Overrides Sub KEY_F10_Press()
        Try

            If ctlToolBar2.Visible Then
                checkBoxAllCheck()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' F11 clears all checks under the same condition as F10.
    ''' </summary>
    Public Overrides Sub KEY_F11_Press()
        Try

            If ctlToolBar2.Visible Then
                checkBoxAllCheckClear()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
        End Try
    End Sub

#End Region

End Class
