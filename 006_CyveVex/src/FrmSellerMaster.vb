' Maintains the seller master rows of one claim code through a two-panel Windows Forms screen. The
' user picks a claim code on the key panel and chooses New, Update or Delete on the toolbar.
' LP_DataCheckProc validates the choice, and LP_DataReadProc loads the matching rows into the
' inputs and into an in-memory list table built by SetGridData before the data panel opens. The
' list buttons edit that table locally, and the commit button writes it through LP_InsertProc,
' LP_UpdateProc or LP_DeleteProc inside a transaction on the MASTER engine. PANEL_CTL and FLG_MODE
' carry the screen state between these handlers, and LP_InitForm and LP_SetDisplayStatus then
' return the screen to the key panel.
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2DBEngine.clsDBEngineCtl
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2CommonLib.IT2EXHashTable
Imports IT2CommonLib.IT2EXCcmbBox
Imports IT2CommonLib.IT2EXCtextBox


Public Class FrmSellerMaster

    Inherits System.Windows.Forms.Form
    '-----------------------------------------------------------
    '　Public / Private 変数
    '-----------------------------------------------------------

    Private Info As IT2ShareInfo.clsShareInfo           '共通情報
    ''' <summary>
    ''' Built in OnLoad. The screen-definition lookups, input checks and where-hash helpers below
    ''' all go through it, so the handlers that use it need OnLoad to have succeeded.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl            '画面項目制御
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl        'IT2DBEngine制御モジュール
    ''' <summary>
    ''' Created anew in SetGridData and used there to pass each loaded database value through
    ''' DB2String.
    ''' </summary>
    Private cmnFunc As IT2CommonLib.ClsFuncDataSet      '汎用関数

    ''' <summary>
    ''' Base name of the screen definition file: OnLoad reads DISPLAY_ID + ".xml" from the chain XML
    ''' directory, giving DISP_FrmSellerMaster.xml.
    ''' </summary>
    Const DISPLAY_ID As String = "DISP_FrmSellerMaster"
    ''' <summary>
    ''' Starts as the class name and is replaced in OnLoad by the window title from the screen
    ''' definition. It is the caption of most message boxes.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmSellerMaster"
    ''' <summary>
    ''' Table name shared by the list DataTable built in SetGridData and the table style of
    ''' SetMutiUseGridProperty; the two must match for the column layout to apply.
    ''' </summary>
    Private GRID_NAME As String = "MULTIUSER"
    ''' <summary>
    ''' Screen state: "KEY" while the claim code is being chosen and "DATA" once a record is open.
    ''' LP_SetDisplayStatus enables controls from it, and the commit button acts only when it is not
    ''' "KEY".
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Pending operation chosen on the toolbar: "NEW", "UPDATE", "DELETE", or empty when none. It
    ''' is set before LP_DataReadProc, which branches on it, and is reset to empty on cancel, on a
    ''' failed read and after commit.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' Timestamp of the commit, taken just before the write. On insert it fills both the create and
    ''' the update date columns; on update it fills the update date.
    ''' </summary>
    Private strNow As String
    ''' <summary>
    ''' Create date of the loaded record, kept so LP_UpdateProc can reinsert list rows with their
    ''' original create date. When it is empty, strNow is used instead.
    ''' </summary>
    Private strPreCreateDT As String
    ''' <summary>
    ''' True when the read returned more than one row for the claim code. It decides between
    ''' single-record binding and the list, and only LP_InitForm clears it.
    ''' </summary>
    Private blnMulti As Boolean = False
    Private dr2 As DataRow
    ''' <summary>
    ''' Rows read for the selected claim code by LP_DataReadProc. SetGridData copies them into the
    ''' list, and row 0 supplies the claim-level fields.
    ''' </summary>
    Private drSelectData() As DataRow
    ''' <summary>
    ''' Number of rows in drSelectData, or 0 when the read returned Nothing. Commit uses it to ask
    ''' before deleting a claim with several trade codes.
    ''' </summary>
    Private intTrdCount As Integer = 0
    ''' <summary>
    ''' List row count captured by LP_DataCheckProc on the data panel; the commit handler reads it
    ''' right after that call.
    ''' </summary>
    Private intdtgCnt As Integer
    ''' <summary>
    ''' Mode passed to the constructor, 0 by default. With 0 the key panel and the New and Delete
    ''' buttons stay disabled, the claim list is built through setDBWhereHashUserCode, and its
    ''' second entry is preselected.
    ''' </summary>
    Private intInMode As Integer
    ''' <summary>
    ''' True between the first and second click of btnUpdate, while a list row is copied into the
    ''' inputs for editing and the list is locked.
    ''' </summary>
    Private blnSelectMode As Boolean

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' The caller's shared-info object is kept in Info, and prmMode goes to intInMode, which
    ''' selects the mode-0 or the full key-panel behaviour.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo, Optional ByVal prmMode As Integer = 0)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '取得した共通情報をローカル変数に格納
        Info = prmInfo

        intInMode = prmMode
    End Sub

    'OnFormLoad
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' The order of steps matters. scr must exist and load the screen definition before the
        ' control properties, the list style and the claim combo are set up, and
        ' LP_SetDisplayStatus runs last so the key-panel state applies to the configured controls.
        ' Any failure shows the message with its stack trace, logs level 9 and disposes the form.
        Try

            '画面の初期化
            Me.Refresh()

            '初期モードはキーパネル
            PANEL_CTL = "KEY"

            ' The screen controller receives the shared engine control and the chain and user
            ' codes of this session.
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID + ".xml"))

            ' For OEM builds scr restyles the icon, background and both panels, and the exit
            ' button takes its image from oemImageList.
            If Info.SYSTEM_OEM_FLG = 1 Then
                'OEM制御を行う
                Me.scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.ctlKeyPanel, Me.ctlDataPanel)
                Me.ctlToolBar_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            'タイトルを表示用クラスに置き換える
            Me.Text = scr.getMyTitle()
            ' From here DISPLAY_NAME holds the title supplied by the definition, so message
            ' captions match the window caption.
            DISPLAY_NAME = Me.Text
            ' Each label, input, list and button is passed to setSimpleObjectProperty so the
            ' screen definition can apply its settings to that control.
            Me.scr.setSimpleObjectProperty(lblClaimCd)
            Me.scr.setSimpleObjectProperty(lblClaimGln)
            Me.scr.setSimpleObjectProperty(lblClaimName)
            Me.scr.setSimpleObjectProperty(lblClaimKANA)
            Me.scr.setSimpleObjectProperty(lblTrdCd)
            Me.scr.setSimpleObjectProperty(lblTrdGln)
            Me.scr.setSimpleObjectProperty(lblTrdName)
            Me.scr.setSimpleObjectProperty(lblTrdKANA)
            Me.scr.setSimpleObjectProperty(lblTrdBranch)
            Me.scr.setSimpleObjectProperty(lblShipCd)
            Me.scr.setSimpleObjectProperty(lblCreate_DT)
            Me.scr.setSimpleObjectProperty(lblUpdate_DT)
            Me.scr.setSimpleObjectProperty(cmbClaimCd)
            Me.scr.setSimpleObjectProperty(txtClaimGln)
            Me.scr.setSimpleObjectProperty(txtClaimNAME)
            Me.scr.setSimpleObjectProperty(txtClaimKANA)
            Me.scr.setSimpleObjectProperty(txtTrdCd)
            Me.scr.setSimpleObjectProperty(txtTrdGln)
            Me.scr.setSimpleObjectProperty(txtTrdNAME)
            Me.scr.setSimpleObjectProperty(txtTrdKANA)
            Me.scr.setSimpleObjectProperty(txtTrdBranch)
            Me.scr.setSimpleObjectProperty(txtShipCd)
            Me.scr.setSimpleObjectProperty(txtCreate_DT)
            Me.scr.setSimpleObjectProperty(txtUpdate_DT)
            Me.scr.setSimpleObjectProperty(chbMultiFlg)
            Me.scr.setSimpleObjectProperty(grpMulti)
            Me.scr.setSimpleObjectProperty(dgdTrdCd)
            Me.scr.setSimpleObjectProperty(btnInsert)
            Me.scr.setSimpleObjectProperty(btnDelete)
            Me.scr.setSimpleObjectProperty(btnUpdate)
            Me.scr.setSimpleObjectProperty(lblPersonName)
            Me.scr.setSimpleObjectProperty(lblPersonKANA)
            Me.scr.setSimpleObjectProperty(lblTEL)
            Me.scr.setSimpleObjectProperty(lblFAX)
            Me.scr.setSimpleObjectProperty(txtPersonName)
            Me.scr.setSimpleObjectProperty(txtPersonKANA)
            Me.scr.setSimpleObjectProperty(txtTEL)
            Me.scr.setSimpleObjectProperty(txtFAX)
            Me.scr.setSimpleObjectProperty(cmbChain_Issue)
            Me.scr.setSimpleObjectProperty(cmbUser_Issue)
            Me.scr.setSimpleObjectProperty(txtChain_SBDH)
            Me.scr.setSimpleObjectProperty(txtUser_SBDH)

            'コントロール列表示項目及びレイアウト初期化
            Call SetMutiUseGridProperty()
            ' The claim codes are loaded before LP_SetDisplayStatus, so in mode 0 the disabled key
            ' panel already shows a chosen claim code.
            Call SetClaimCombobox()

            LP_SetDisplayStatus()


            ' Level 0 records a normal event; the error path below uses level 9.
            Info.setProcHistory("取引先管理マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & ControlChars.NewLine & ex.Message & ControlChars.NewLine & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Info.setProcHistory("取引先管理マスタ", "画面作成エラー", 9)
            Dispose()

        End Try
    End Sub

    '終了時イベント
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        ' Logs the end of the screen; this handler does not cancel the close.
        Info.setProcHistory("取引先管理マスタ", "画面終了", 0)

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As EventArgs)

        ' Drops the screen controller once the form is closed.
        scr = Nothing

    End Sub

#Region "ツールバーイベント"

    ''' <summary>
    ''' One handler serves both toolbars. The exit toolbar closes the form. On the main toolbar the
    ''' button index picks the action: 0 cancel, 1 new, 2 update, 3 delete, 4 commit. A failed check
    ''' jumps to QUIT_CONT, which skips LP_SetDisplayStatus so the panels stay as they were.
    ''' </summary>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
        Handles CtlToolBar_Exit.ButtonClick, CtlToolBar.ButtonClick
        ' Case "ctlToolBar" has no body, so it leaves this Select and reaches the index dispatch
        ' below; any other sender ends the handler.
        Select Case CType(sender, ToolBar).Name
            Case "ctlToolBar_Exit"
                Me.Close()
                Exit Sub
            Case "ctlToolBar"
            Case Else
                Exit Sub
        End Select

        Select Case Me.CtlToolBar.Buttons.IndexOf(e.Button)
            Case 0
                '取消しボタンが押されたらクリアする
                FLG_MODE = ""

                ' Cancel drops the pending operation and clears the screen without saving. List
                ' edits made on the data panel are discarded along with the bound DataSet.
                PANEL_CTL = "KEY"
                LP_InitForm()

            Case 1

                '新規作成ボタンが押されたら起動する
                If LP_DataCheckProc() = False Then
                    GoTo QUIT_CONT
                End If

                ' FLG_MODE must be set before LP_DataReadProc, which reads it to decide whether
                ' existing rows mean failure (NEW) or success.
                FLG_MODE = "NEW"

                ' For NEW the read succeeds only when no row exists yet for the claim code, so
                ' False here means the claim code is already registered.
                If LP_DataReadProc() = True Then
                    PANEL_CTL = "DATA"
                Else
                    FLG_MODE = ""
                    MsgBox("該当するデータが既にあります", MsgBoxStyle.Information, DISPLAY_NAME)
                End If

            Case 2

                '更新ボタンが押されたら起動する "UPDATE"
                If LP_DataCheckProc() = False Then
                    GoTo QUIT_CONT
                End If
                FLG_MODE = "UPDATE"

                ' For UPDATE and DELETE the read succeeds only when at least one row exists for
                ' the claim code.
                If LP_DataReadProc() = True Then
                    PANEL_CTL = "DATA"
                Else
                    FLG_MODE = ""
                    MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                End If

            Case 3

                '削除ボタンが押されたら起動する
                If LP_DataCheckProc() = False Then
                    GoTo QUIT_CONT
                End If

                FLG_MODE = "DELETE"

                ' Delete opens the same data panel, with its inputs locked, so the user sees what
                ' will be removed before committing.
                If LP_DataReadProc() = True Then
                    PANEL_CTL = "DATA"
                Else
                    FLG_MODE = ""
                    MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                End If

            Case 4

                '確定ボタンが押されたら起動する
                If LP_DataCheckProc() = False Then
                    GoTo QUIT_CONT
                End If

                ' intdtgCnt was just refreshed by LP_DataCheckProc. While a btnUpdate edit is open
                ' and the list has more than one row, the values in the inputs have not been
                ' written back to the list, so the user is asked before committing without them.
                If blnSelectMode = True And intdtgCnt > 1 Then
                    If MsgBox("取引先コード一覧データが修正中です" + ControlChars.CrLf + "変更中のデータは反映されませんが、よろしいですか。", vbInformation + vbYesNo, DISPLAY_NAME) = vbNo Then
                        GoTo QUIT_CONT
                    End If
                End If

                strNow = Date.Now.ToString
                ' Replaces the culture-dependent text with a fixed format. The same value goes
                ' into every row written by this commit.
                strNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

                ' Commit acts only on the data panel. On the key panel it falls through to
                ' LP_SetDisplayStatus without writing.
                If PANEL_CTL <> "KEY" Then
                    Select Case FLG_MODE
                        ' When list rows are present, they are what gets inserted, so only an
                        ' empty list forces the inputs to be complete.
                        Case "NEW"
                            '新規追加処理
                            If DataCheckForNew() = False Then
                                GoTo QUIT_CONT
                            End If

                            If LP_InsertProc() = False Then
                                MsgBox("データの追加に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                            End If

                        Case "UPDATE"

                            If LP_UpdateProc() = False Then
                                MsgBox("データ更新に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                            End If

                        Case "DELETE"
                            '請求先コードの一括削除を行う。
                            If intTrdCount > 1 Then
                                ' intTrdCount comes from the read that opened the panel. Answering
                                ' No leaves the data panel open with nothing deleted.
                                If MsgBox("該当の請求取引先コードには、複数の取引先コードが登録されています。" & ControlChars.CrLf & _
                                          "削除してもよろしいですか", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "削除確認") = DialogResult.No Then
                                    GoTo QUIT_CONT
                                End If
                            End If

                            If LP_DeleteProc() = False Then
                                MsgBox("データ削除に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                            End If

                    End Select
                    ' After every commit attempt, whether it succeeded or not, the screen returns
                    ' to the key panel and the claim list is reloaded so it shows claim codes just
                    ' added or deleted.
                    PANEL_CTL = "KEY"
                    FLG_MODE = ""
                    Call SetClaimCombobox()
                    LP_InitForm()
                End If

        End Select

        ' Runs after every main-toolbar action that did not jump to QUIT_CONT, including cancel
        ' and failed reads, so the toolbar and panels follow PANEL_CTL.
        LP_SetDisplayStatus()

QUIT_CONT:

    End Sub

#End Region

#Region "画面定義"

    ''' <summary>
    ''' Defines the list layout once at load. Each column's MappingName must equal a column name
    ''' created by SetGridData. The order of the Add calls fixes the column positions that
    ''' btnUpdate_Click and btnTrdListDelete_Click read: 0 trade code, 4 branch, 5 ship code, 9 FAX.
    ''' </summary>
    Private Sub SetMutiUseGridProperty()

        Dim ts1 As New DataGridTableStyle

        ts1.MappingName = GRID_NAME
        dgdTrdCd.CaptionText = "取引先コード一覧"

        Dim colTrdCd As New DataGridTextBoxColumn
        Dim colTrdGln As New DataGridTextBoxColumn
        Dim colTrdNAME As New DataGridTextBoxColumn
        Dim colTrdKANA As New DataGridTextBoxColumn
        Dim colTrdBranch As New DataGridTextBoxColumn
        Dim colShipCd As New DataGridTextBoxColumn
        Dim colPersonName As New DataGridTextBoxColumn
        Dim colPersonKANA As New DataGridTextBoxColumn
        Dim colTEL As New DataGridTextBoxColumn
        Dim colFAX As New DataGridTextBoxColumn

        ' The list is read-only and cannot be sorted, so grid row indexes stay equal to DataTable
        ' row indexes, which the list buttons use to address dt.Rows.
        ts1.ReadOnly = True
        ts1.AllowSorting = False

        colTrdCd.MappingName = "SM_TRD_CD"
        colTrdCd.HeaderText = "取引先コード"
        colTrdCd.Width = 90
        colTrdGln.MappingName = "SM_TRD_GLN"
        colTrdGln.HeaderText = "取引先GLN"
        colTrdGln.Width = 90
        colTrdNAME.MappingName = "SM_TRD_NAME"
        colTrdNAME.HeaderText = "取引先名(漢字)"
        colTrdNAME.Width = 100
        colTrdKANA.MappingName = "SM_TRD_KANA"
        colTrdKANA.HeaderText = "取引先名(カナ)"
        colTrdKANA.Width = 100
        colTrdBranch.MappingName = "SM_BRANCHE"
        colTrdBranch.HeaderText = "枝番"
        colTrdBranch.Width = 45
        colShipCd.MappingName = "SM_SHIP_CD"
        colShipCd.HeaderText = "出荷コード"
        colShipCd.Width = 65
        colPersonName.MappingName = "SM_PERSON_NAME"
        colPersonName.HeaderText = "担当者(漢字)"
        colPersonName.Width = 100
        colPersonKANA.MappingName = "SM_PERSON_KANA"
        colPersonKANA.HeaderText = "担当者(カナ)"
        colPersonKANA.Width = 100
        colTEL.MappingName = "SM_TEL"
        colTEL.HeaderText = "TEL"
        colTEL.Width = 80
        colFAX.MappingName = "SM_FAX"
        colFAX.HeaderText = "FAX"
        colFAX.Width = 80

        With ts1.GridColumnStyles
            .Add(colTrdCd)
            .Add(colTrdGln)
            .Add(colTrdNAME)
            .Add(colTrdKANA)
            .Add(colTrdBranch)
            .Add(colShipCd)
            .Add(colPersonName)
            .Add(colPersonKANA)
            .Add(colTEL)
            .Add(colFAX)
        End With

        dgdTrdCd.TableStyles.Add(ts1)

    End Sub

    ''' <summary>
    ''' Rebuilds the list as a new DataSet holding one table named GRID_NAME with ten string
    ''' columns. It fills the table from drSelectData except in NEW mode and binds it to the grid.
    ''' Each call replaces the previous binding, so list edits not yet committed are lost. When
    ''' building fails it shows the error and returns False, and callers then reset the form.
    ''' </summary>
    Private Function SetGridData() As Boolean

        Dim i As Integer

        Try
            'データセットテーブルの作成
            Dim dsWK As New DataSet("dsWK")
            Dim tbl1 As New DataTable
            ' Collects the key columns. The three assigned below (trade code, branch, ship code)
            ' become the table's primary key, so the list cannot hold two rows with the same
            ' combination.
            Dim col1(3) As DataColumn
            Dim newCol As DataColumn
            Dim newRow As DataRow

            cmnFunc = New IT2CommonLib.ClsFuncDataSet

            tbl1.TableName = GRID_NAME

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_TRD_CD"
            tbl1.Columns.Add(newCol)
            col1(0) = newCol

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_TRD_GLN"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_TRD_NAME"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_TRD_KANA"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_BRANCHE"
            tbl1.Columns.Add(newCol)
            col1(1) = newCol

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_SHIP_CD"
            tbl1.Columns.Add(newCol)
            col1(2) = newCol

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_PERSON_NAME"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_PERSON_KANA"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_TEL"
            tbl1.Columns.Add(newCol)

            newCol = New DataColumn
            newCol.DataType = System.Type.GetType("System.String")
            newCol.ColumnName = "SM_FAX"
            tbl1.Columns.Add(newCol)

            ' From here, adding or editing a row that repeats a key raises ConstraintException,
            ' which btnInsert_Click and btnUpdate_Click catch.
            tbl1.PrimaryKey = col1

            ' In NEW mode the read found no rows for the claim code, so the loop is skipped and
            ' the list starts empty.
            If FLG_MODE <> "NEW" Then

                For i = 0 To drSelectData.Length - 1
                    newRow = tbl1.NewRow()
                    ' Database columns named SM_SELLER_* are mapped to the list's SM_TRD_* names,
                    ' and each value passes through DB2String.
                    newRow("SM_TRD_CD") = cmnFunc.DB2String(drSelectData(i).Item("SM_SELLER_CD"))
                    newRow("SM_TRD_GLN") = cmnFunc.DB2String(drSelectData(i).Item("SM_SELLER_GLN"))
                    newRow("SM_TRD_NAME") = cmnFunc.DB2String(drSelectData(i).Item("SM_SELLER_NAME"))
                    newRow("SM_TRD_KANA") = cmnFunc.DB2String(drSelectData(i).Item("SM_SELLER_KANA"))
                    newRow("SM_BRANCHE") = cmnFunc.DB2String(drSelectData(i).Item("SM_SELLER_BRANCH"))
                    ' The write methods store blank branch and ship codes as a single space.
                    ' Trimming turns such a value back into an empty string, so a loaded row and a
                    ' newly typed row without a branch compare equal under the primary key. For
                    ' example, a stored " " becomes "".
                    If CType(newRow("SM_BRANCHE"), String).Trim = String.Empty Then
                        newRow("SM_BRANCHE") = ""
                    End If
                    newRow("SM_SHIP_CD") = cmnFunc.DB2String(drSelectData(i).Item("SM_SHIP_CODE"))
                    If CType(newRow("SM_SHIP_CD"), String).Trim = String.Empty Then
                        newRow("SM_SHIP_CD") = ""
                    End If
                    newRow("SM_PERSON_NAME") = cmnFunc.DB2String(drSelectData(i).Item("SM_PERSON"))
                    newRow("SM_PERSON_KANA") = cmnFunc.DB2String(drSelectData(i).Item("SM_PERSON_KANA"))
                    newRow("SM_TEL") = cmnFunc.DB2String(drSelectData(i).Item("SM_TEL"))
                    newRow("SM_FAX") = cmnFunc.DB2String(drSelectData(i).Item("SM_FAX"))
                    tbl1.Rows.Add(newRow)
                Next

            End If

            dsWK.Tables.Add(tbl1)

            ' Binding by table name lets the table style named GRID_NAME take effect.
            dgdTrdCd.SetDataBinding(dsWK, GRID_NAME)

            Return True

        Catch ex As Exception

            MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)
            Return False

        End Try

    End Function

#End Region

#Region "属性変更"

    ''' <summary>
    ''' Checking the box turns on list editing: the group, the list and its three buttons.
    ''' Unchecking disables the list and the buttons but leaves grpMulti as it is. The input group
    ''' stays enabled either way.
    ''' </summary>
    Private Sub chbMultiFlg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbMultiFlg.CheckedChanged

        If chbMultiFlg.Checked = True Then
            grpMulti.Enabled = True
            btnInsert.Enabled = True
            btnDelete.Enabled = True
            btnUpdate.Enabled = True
            grpTargetData.Enabled = True
            dgdTrdCd.Enabled = True
        Else
            btnInsert.Enabled = False
            btnDelete.Enabled = False
            btnUpdate.Enabled = False
            grpTargetData.Enabled = True
            dgdTrdCd.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Handles CurrentCellChanged rather than Click. Whenever the current cell moves, the whole row
    ''' is selected, so the highlighted row is the one CurrentRowIndex reports to the list buttons.
    ''' </summary>
    Private Sub dgdTrdCd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgdTrdCd.CurrentCellChanged

        Dim intSelectRowIdx As Integer = dgdTrdCd.CurrentRowIndex

        dgdTrdCd.Select(intSelectRowIdx)

    End Sub

    ''' <summary>
    ''' Adds the inputs as a new list row after the required-input check on grpTargetData; only the
    ''' first message from checkInputMustBe is shown. The row lives only in the DataSet bound by
    ''' SetGridData until commit, and the inputs are not cleared afterwards.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsert.Click

        Try

            Dim newDr As DataRow
            Dim dt As DataTable

            dt = CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME)

            Dim arrChkString As ArrayList

            arrChkString = scr.checkInputMustBe(grpTargetData.Controls)

            If arrChkString.Count <> 0 Then
                MsgBox(arrChkString.Item(0))
                Exit Sub
            End If

            ' All ten values are taken as typed. Blank branch and ship codes become a single space
            ' only when the row is written to the database.
            newDr = dt.NewRow
            newDr.Item("SM_TRD_CD") = txtTrdCd.Text
            newDr.Item("SM_TRD_GLN") = txtTrdGln.Text
            newDr.Item("SM_TRD_NAME") = txtTrdNAME.Text
            newDr.Item("SM_TRD_KANA") = txtTrdKANA.Text
            newDr.Item("SM_BRANCHE") = txtTrdBranch.Text
            newDr.Item("SM_SHIP_CD") = txtShipCd.Text
            newDr.Item("SM_PERSON_NAME") = txtPersonName.Text
            newDr.Item("SM_PERSON_KANA") = txtPersonKANA.Text
            newDr.Item("SM_TEL") = txtTEL.Text
            newDr.Item("SM_FAX") = txtFAX.Text

            ' A duplicate trade code, branch and ship code violates the grid's primary key. The
            ' row is not added, and the inputs are kept so they can be corrected.
            ' Under Mono a read-only DataGrid moves to the first row of its empty table before it
            ' has that row, fails and can no longer move its current row, so the first row is
            ' added unbound.
            Try
                If dt.Rows.Count = 0 Then dgdTrdCd.DataSource = Nothing
                dt.Rows.Add(newDr)
                ' dt.DataSet is the DataSet created by SetGridData, so rebinding restores the same
                ' table and its style.
                If dgdTrdCd.DataSource Is Nothing Then dgdTrdCd.SetDataBinding(dt.DataSet, GRID_NAME)
            Catch ex As ConstraintException
                MsgBox("取引先コード一覧に既に同一の取引先コード、枝番、出荷先コードが存在します。" + ControlChars.CrLf + _
                       "追加対象データを確認して下さい", MsgBoxStyle.Exclamation)
            End Try


        Catch ex As Exception

            MsgBox("取引先コード一覧追加エラー：" + ControlChars.CrLf + ex.Message.ToString, MsgBoxStyle.Critical)

        End Try

    End Sub

    ''' <summary>
    ''' Works as a two-click toggle driven by blnSelectMode. The first click copies the current list
    ''' row into the inputs and locks the list, the other list buttons and the multi checkbox. The
    ''' second click checks the inputs, writes them back into the same row and unlocks. Because the
    ''' list is disabled between the clicks, CurrentRowIndex still points at the row that was
    ''' copied.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        Try

            Dim intRow As Integer
            Dim strCon(9) As String
            Dim ii As Integer
            Dim arrChkString As ArrayList

            Dim dt As DataTable

            dt = CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME)

            If dt.Rows.Count = 0 Then
                MsgBox("修正対象のデータが一覧にありません", MsgBoxStyle.Information, DISPLAY_NAME)
                Exit Sub
            End If

            intRow = dgdTrdCd.CurrentRowIndex

            If blnSelectMode = False Then

                ' Cells are read by position, in the column order of SetMutiUseGridProperty, and
                ' DBNull cells become empty strings.
                For ii = 0 To dgdTrdCd.VisibleColumnCount - 1
                    If IsDBNull(dgdTrdCd(intRow, ii)) Then
                        strCon(ii) = ""
                    Else
                        strCon(ii) = CStr(dgdTrdCd(intRow, ii))
                    End If
                Next
                txtTrdCd.Text = strCon(0)
                txtTrdGln.Text = strCon(1)
                txtTrdNAME.Text = strCon(2)
                txtTrdKANA.Text = strCon(3)
                txtTrdBranch.Text = strCon(4)
                txtShipCd.Text = strCon(5)
                txtPersonName.Text = strCon(6)
                txtPersonKANA.Text = strCon(7)
                txtTEL.Text = strCon(8)
                txtFAX.Text = strCon(9)

                btnUpdate.Text = "変更データで更新"

                dgdTrdCd.Enabled = False
                btnInsert.Enabled = False
                btnDelete.Enabled = False
                chbMultiFlg.Enabled = False
                ' Set only after the copy and the locking have succeeded; an exception above
                ' leaves the handler in selection state for the next click.
                blnSelectMode = True

            Else

                ' A failed check keeps the edit open with the inputs as typed.
                arrChkString = scr.checkInputMustBe(grpTargetData.Controls)

                If arrChkString.Count > 0 Then
                    MsgBox(arrChkString.Item(0))
                    Exit Sub
                End If

                ' The three key columns change inside one edit, so the primary key is checked once
                ' at EndEdit. On a clash, CancelEdit restores the row's previous key values and
                ' the edit stays open.
                Try
                    dt.Rows(intRow).BeginEdit()
                    dt.Rows(intRow).Item("SM_TRD_CD") = txtTrdCd.Text
                    dt.Rows(intRow).Item("SM_TRD_GLN") = txtTrdGln.Text
                    dt.Rows(intRow).Item("SM_TRD_NAME") = txtTrdNAME.Text
                    dt.Rows(intRow).Item("SM_TRD_KANA") = txtTrdKANA.Text
                    dt.Rows(intRow).Item("SM_BRANCHE") = txtTrdBranch.Text
                    dt.Rows(intRow).Item("SM_SHIP_CD") = txtShipCd.Text
                    dt.Rows(intRow).EndEdit()
                Catch ex As ConstraintException
                    dt.Rows(intRow).CancelEdit()
                    MsgBox("更新データの取引先コード、枝番、出荷先コードが、取引先コード一覧に既に存在します。" + ControlChars.CrLf + _
                       "更新データを確認して下さい", MsgBoxStyle.Exclamation)
                    Exit Sub
                End Try

                ' Non-key columns cannot break the primary key, so they are set outside the
                ' guarded edit.
                dt.Rows(intRow).Item("SM_PERSON_NAME") = txtPersonName.Text
                dt.Rows(intRow).Item("SM_PERSON_KANA") = txtPersonKANA.Text
                dt.Rows(intRow).Item("SM_TEL") = txtTEL.Text
                dt.Rows(intRow).Item("SM_FAX") = txtFAX.Text
                ' AcceptChanges only resets the row state; the commit methods read every list row
                ' whatever its state.
                dt.Rows(intRow).AcceptChanges()

                blnSelectMode = False

                btnUpdate.Text = "変更データを選択"

                dgdTrdCd.Enabled = True
                btnInsert.Enabled = True
                btnDelete.Enabled = True
                chbMultiFlg.Enabled = True

                ' The inputs are emptied so the next first click starts from a clean selection.
                txtTrdCd.Text = ""
                txtTrdGln.Text = ""
                txtTrdNAME.Text = ""
                txtTrdKANA.Text = ""
                txtTrdBranch.Text = ""
                txtShipCd.Text = ""
                txtPersonName.Text = ""
                txtPersonKANA.Text = ""
                txtTEL.Text = ""
                txtFAX.Text = ""

            End If

        Catch ex As Exception

            MsgBox("取引先コード一覧データの選択・更新でエラーがありました。" _
                   + ControlChars.CrLf + ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)

        End Try

    End Sub

    ''' <summary>
    ''' Removes the current list row after confirmation. The row is first copied into the inputs,
    ''' with grpTargetData disabled, so the user sees what is about to be deleted. Whatever the
    ''' answer, the inputs are then cleared and the group is enabled again. Only the local list
    ''' changes; the database is written at commit.
    ''' </summary>
    Private Sub btnTrdListDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Try

            Dim intRow As Integer
            Dim strCon(9) As String
            Dim ii As Integer
            Dim dt As DataTable

            dt = CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME)

            If dt.Rows.Count = 0 Then
                MsgBox("削除対象のデータが一覧にありません", MsgBoxStyle.Information, DISPLAY_NAME)
                Exit Sub
            End If

            grpTargetData.Enabled = False

            intRow = dgdTrdCd.CurrentRowIndex

            For ii = 0 To dgdTrdCd.VisibleColumnCount - 1
                If IsDBNull(dgdTrdCd(intRow, ii)) Then
                    strCon(ii) = ""
                Else
                    strCon(ii) = CStr(dgdTrdCd(intRow, ii))
                End If
            Next
            txtTrdCd.Text = strCon(0)
            txtTrdGln.Text = strCon(1)
            txtTrdNAME.Text = strCon(2)
            txtTrdKANA.Text = strCon(3)
            txtTrdBranch.Text = strCon(4)
            txtShipCd.Text = strCon(5)
            txtPersonName.Text = strCon(6)
            txtPersonKANA.Text = strCon(7)
            txtTEL.Text = strCon(8)
            txtFAX.Text = strCon(9)

            If MsgBox("下記対象データを取引先コード一覧リストから削除します。" + ControlChars.CrLf + "よろしいですか",
                    MsgBoxStyle.Information + MsgBoxStyle.YesNo, "一覧削除確認") = DialogResult.Yes Then

                Try

                    ' Under Mono deleting the current last row leaves the position past the end, and
                    ' the grid can no longer move its current row, so the row above becomes current.
                    If intRow > 0 And intRow = dt.Rows.Count - 1 Then dgdTrdCd.CurrentRowIndex = intRow - 1
                    dt.Rows(intRow).Delete()
                    ' AcceptChanges after Delete removes the row from the table, so later indexes
                    ' stay in step with the grid and the insert loops at commit do not meet a
                    ' deleted row.
                    dt.AcceptChanges()

                Catch ex As Exception

                    MsgBox("一覧からの削除に失敗しました:" + ControlChars.CrLf + _
                            ex.Message.ToString, MsgBoxStyle.Critical)

                End Try

            End If

            grpTargetData.Enabled = True
            txtTrdCd.Text = String.Empty
            txtTrdGln.Text = String.Empty
            txtTrdNAME.Text = String.Empty
            txtTrdKANA.Text = String.Empty
            txtTrdBranch.Text = String.Empty
            txtShipCd.Text = String.Empty
            txtPersonName.Text = String.Empty
            txtPersonKANA.Text = String.Empty
            txtTEL.Text = String.Empty
            txtFAX.Text = String.Empty


        Catch ex As Exception

            MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)

        End Try

    End Sub

    ''' <summary>
    ''' grp1 is enabled only while chbUpdate is checked; LP_DataCheckProc runs the required-input
    ''' check on grp1's controls on the data panel.
    ''' </summary>
    Private Sub chbUpdate_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbUpdate.CheckedChanged

        If chbUpdate.Checked = True Then
            grp1.Enabled = True
        Else
            grp1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reloads the claim code list from the GRP1 query. Mode 0 first fills the where hash through
    ''' setDBWhereHashUserCode; other modes query with an empty hash. It is called at load and after
    ''' each commit.
    ''' </summary>
    Private Sub SetClaimCombobox()

        cmbClaimCd.Text = String.Empty
        cmbClaimCd.Items.Clear()

        Dim DR1() As DataRow = Nothing

        Dim ht1 As New IT2CommonLib.IT2EXHashTable

        If intInMode = 0 Then
            scr.setDBWhereHashUserCode("SELLER_MASTER", ht1)

            scr.setSingleDBData("GRP1", ht1)

            scr.getSingleDBDataRowAry(DR1, "GRP1")

            scr.setComboBoxItemFromDataRow(DR1, cmbClaimCd, False)
            ' Index 1 is preselected only when there are at least two items. For example, with
            ' three items the second is chosen, and with one item or none nothing is selected.
            If cmbClaimCd.Items.Count > 1 Then
                cmbClaimCd.SelectedIndex = 1
            End If

        Else

            scr.setSingleDBData("GRP1", ht1)

            scr.getSingleDBDataRowAry(DR1, "GRP1")

            scr.setComboBoxItemFromDataRow(DR1, cmbClaimCd, False)

        End If

    End Sub
#End Region

#Region "内部処理"

    'パネルの表示設定処理
    Private Sub LP_SetDisplayStatus()

        '設定
        Select Case PANEL_CTL

            ' Key panel: in mode 0 only Update is available, and the claim code is the preselected
            ' combo entry because the key panel is disabled. Other modes also allow New and
            ' Delete. Commit is off and the data panel is locked.
            Case "KEY"

                If intInMode = 0 Then
                    ctlKeyPanel.Enabled = False
                    tbbNew.Enabled = False
                    tbbDelete.Enabled = False
                Else
                    ctlKeyPanel.Enabled = True
                    tbbNew.Enabled = True
                    tbbDelete.Enabled = True
                End If

                tbbExit.Enabled = True
                tbbHome.Enabled = True
                tbbUpdate.Enabled = True
                tbbCommit.Enabled = False

                ctlDataPanel.Enabled = False

            ' Data panel: only Exit, the home button and Commit stay on. This runs after
            ' LP_DataReadProc, so setting the list's Enabled to True here replaces the value
            ' LP_MutiUseDisplay set during the read.
            Case "DATA"

                tbbExit.Enabled = True
                tbbHome.Enabled = True
                tbbNew.Enabled = False
                tbbUpdate.Enabled = False
                tbbDelete.Enabled = False
                tbbCommit.Enabled = True
                ctlKeyPanel.Enabled = False
                dgdTrdCd.Enabled = True
                ' Delete shows the loaded data with the data panel disabled, so its inputs cannot
                ' be changed before the delete is committed.
                If FLG_MODE = "DELETE" Then
                    ctlDataPanel.Enabled = False
                Else
                    ctlDataPanel.Enabled = True
                End If

                If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                    txtClaimGln.Focus()
                End If


        End Select

    End Sub

    '画面項目の初期化処理
    Private Sub LP_InitForm()

        ' Mono's DataGrid keeps its selected row over the next table it shows and fails on it when
        ' that table is shorter, so the current row is unselected while it is still shown.
        If dgdTrdCd.DataSource IsNot Nothing AndAlso getDataGridCount() > 0 Then dgdTrdCd.UnSelect(dgdTrdCd.CurrentRowIndex)
        ' Both branches clear every input, unbind the list, reset the list flags and the update
        ' button caption, call initInputMustBe on the three control sets, and reset the issue
        ' combos and chbUpdate. Mode 0 keeps the claim list and reselects its second entry; other
        ' modes clear the combo text instead.
        If intInMode = 0 Then
            'フォームモード
            PANEL_CTL = "KEY"
            txtClaimGln.Text = ""
            txtClaimNAME.Text = ""
            txtClaimKANA.Text = ""
            txtTrdCd.Text = ""
            txtTrdGln.Text = ""
            txtTrdNAME.Text = ""
            txtTrdGln.Text = ""
            txtTrdKANA.Text = ""
            txtTrdBranch.Text = ""
            txtShipCd.Text = ""
            txtPersonName.Text = ""
            txtPersonKANA.Text = ""
            txtTEL.Text = ""
            txtFAX.Text = ""
            txtCreate_DT.Text = ""
            txtUpdate_DT.Text = ""
            chbMultiFlg.Checked = False
            ' After this the list has no DataSource, so getDataGridCount and the list buttons need
            ' SetGridData to run again first.
            dgdTrdCd.DataSource = Nothing

            ' blnMulti is cleared only here, so every read starts in single mode.
            blnMulti = False
            blnSelectMode = False

            btnUpdate.Text = "変更データを選択"

            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)
            scr.initInputMustBe(grpTargetData.Controls)

            If cmbClaimCd.Items.Count > 1 Then
                cmbClaimCd.SelectedIndex = 1
            End If
            cmbChain_Issue.SelectedIndex = -1
            txtChain_SBDH.Text = ""
            cmbUser_Issue.SelectedIndex = -1
            txtUser_SBDH.Text = ""
            chbUpdate.Checked = False

        Else

            'フォームモード
            PANEL_CTL = "KEY"
            cmbClaimCd.Text = ""
            txtClaimGln.Text = ""
            txtClaimNAME.Text = ""
            txtClaimKANA.Text = ""
            txtTrdCd.Text = ""
            txtTrdGln.Text = ""
            txtTrdNAME.Text = ""
            txtTrdGln.Text = ""
            txtTrdKANA.Text = ""
            txtTrdBranch.Text = ""
            txtShipCd.Text = ""
            txtPersonName.Text = ""
            txtPersonKANA.Text = ""
            txtTEL.Text = ""
            txtFAX.Text = ""
            txtCreate_DT.Text = ""
            txtUpdate_DT.Text = ""
            chbMultiFlg.Checked = False
            dgdTrdCd.DataSource = Nothing

            blnMulti = False
            blnSelectMode = False

            btnUpdate.Text = "変更データを選択"

            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)
            scr.initInputMustBe(grpTargetData.Controls)
            cmbChain_Issue.SelectedIndex = -1
            txtChain_SBDH.Text = ""
            cmbUser_Issue.SelectedIndex = -1
            txtUser_SBDH.Text = ""
            chbUpdate.Checked = False

        End If

    End Sub

    '画面チェック
    Private Function LP_DataCheckProc() As Boolean

        ' On the key panel only the key inputs are checked. On the data panel the data panel is
        ' checked first, then grp1, then grpTargetData, but grpTargetData only when some trade
        ' input is filled and the list holds exactly one row. The first failing set shows its
        ' first message and returns False. A result of Nothing or an empty list returns True.
        Dim ary1 As ArrayList = Nothing

        If PANEL_CTL = "KEY" Then
            ary1 = scr.checkInputMustBe(ctlKeyPanel.Controls)
        Else
            ary1 = scr.checkInputMustBe(ctlDataPanel.Controls)

            If Not IsNothing(ary1) Then
                If ary1.Count <> 0 Then
                    MsgBox(ary1.Item(0), Microsoft.VisualBasic.MsgBoxStyle.Information, "入力チェック")
                    Return False
                End If
            End If

            ary1 = Nothing

            ary1 = scr.checkInputMustBe(grp1.Controls)

            If Not IsNothing(ary1) Then
                If ary1.Count <> 0 Then
                    MsgBox(ary1.Item(0), Microsoft.VisualBasic.MsgBoxStyle.Information, "入力チェック")
                    Return False
                End If
            End If

            ary1 = Nothing

            ' Stored for the commit handler, which reads it right after this call returns.
            intdtgCnt = getDataGridCount()

            ' Examples: one list row and a typed trade code means the inputs must be complete; one
            ' row and blank inputs means the row stands and no check is made; two or more rows
            ' means the trade inputs are not checked here.
            If LP_SpaceCheck() = True And intdtgCnt = 1 Then
                ary1 = scr.checkInputMustBe(grpTargetData.Controls)
            End If

        End If

        If Not IsNothing(ary1) Then
            If ary1.Count = 0 Then
                Return True
            Else
                MsgBox(ary1.Item(0), Microsoft.VisualBasic.MsgBoxStyle.Information, "入力チェック")
                Return False
            End If
        Else
            Return True
        End If

    End Function

    '新規追加作業の時のチェック
    Private Function DataCheckForNew() As Boolean

        ' When list rows are present, the insert takes them and the inputs need no check. With an
        ' empty list the inputs are the only source, so they must pass the required-input check on
        ' grpTargetData.
        Dim arrChkString As ArrayList

        If CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME).Rows.Count > 0 Then
            Return True
        Else
            arrChkString = scr.checkInputMustBe(grpTargetData.Controls)

            If arrChkString.Count > 0 Then
                MsgBox(arrChkString.Item(0), Microsoft.VisualBasic.MsgBoxStyle.Information, "入力チェック")
                Return False
            Else
                Return True
            End If
        End If

    End Function

    'データの読み込み
    Private Function LP_DataReadProc() As Boolean

        ' Queries GRP1 for the selected claim code and reads the result according to FLG_MODE. NEW
        ' succeeds only with no rows and opens an empty list with default issue settings. UPDATE
        ' and DELETE need at least one row; they bind row 0's claim fields and fill either the
        ' single-record inputs or, with several rows, the list. Any exception shows the error and
        ' returns False.
        Try

            Dim ht1 As New IT2CommonLib.IT2EXHashTable

            scr.setDBWhereHashWithComboBox(cmbClaimCd, ht1, "")

            scr.getSingleDBDataRowAry(drSelectData, "GRP1", ht1)

            ' A result of Nothing from the query counts as zero rows.
            If IsNothing(drSelectData) Then
                'no data
                intTrdCount = 0
            Else
                intTrdCount = drSelectData.Length()
            End If

            If FLG_MODE = "NEW" Then
                If intTrdCount > 0 Then
                    Return False
                Else

                    'データグリッドデータの設定
                    If SetGridData() = False Then
                        LP_InitForm()
                        Return False
                    End If

                    LP_MutiUseDisplay(blnMulti)

                    ' A new record starts with index 0 in both issue combos, the chain code as
                    ' chain SBDH, and as user SBDH the first part of the claim combo text split at
                    ' SplitChr. For a text made of a code, the split character and a name, only
                    ' the code is taken.
                    cmbChain_Issue.SelectedIndex = 0
                    txtChain_SBDH.Text = Info.CHAIN_CODE
                    cmbUser_Issue.SelectedIndex = 0
                    txtUser_SBDH.Text = cmbClaimCd.Text.Split(cmbClaimCd.SplitChr)(0)

                    Return True
                End If
            Else
                If intTrdCount = 0 Then
                    Return False
                Else
                    ' Checking chbMultiFlg here also raises its CheckedChanged handler, which
                    ' enables the list and its buttons.
                    If intTrdCount > 1 Then
                        blnMulti = True
                        chbMultiFlg.Checked = True
                    End If
                    If blnMulti = False Then

                        ' Text change events of the trade inputs are switched off while the loaded
                        ' values are bound, and switched on again afterwards.
                        txtTrdCd.setTextChangeEvent(False)
                        txtTrdGln.setTextChangeEvent(False)
                        txtTrdNAME.setTextChangeEvent(False)
                        txtTrdKANA.setTextChangeEvent(False)
                        txtTrdBranch.setTextChangeEvent(False)
                        txtShipCd.setTextChangeEvent(False)
                        txtPersonName.setTextChangeEvent(False)
                        txtPersonKANA.setTextChangeEvent(False)
                        txtTEL.setTextChangeEvent(False)
                        txtFAX.setTextChangeEvent(False)

                        scr.setSingleObjectDataBind(txtClaimGln.Name, txtClaimGln, drSelectData(0))
                        scr.setSingleObjectDataBind(txtClaimNAME.Name, txtClaimNAME, drSelectData(0))
                        scr.setSingleObjectDataBind(txtClaimKANA.Name, txtClaimKANA, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTrdCd.Name, txtTrdCd, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTrdGln.Name, txtTrdGln, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTrdNAME.Name, txtTrdNAME, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTrdKANA.Name, txtTrdKANA, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTrdBranch.Name, txtTrdBranch, drSelectData(0))
                        ' Blank branch and ship codes, stored as a single space, are shown as
                        ' empty, as in SetGridData.
                        If txtTrdBranch.Text.Trim = String.Empty Then
                            txtTrdBranch.Text = ""
                        End If
                        scr.setSingleObjectDataBind(txtShipCd.Name, txtShipCd, drSelectData(0))
                        If txtShipCd.Text.Trim = String.Empty Then
                            txtShipCd.Text = ""
                        End If
                        scr.setSingleObjectDataBind(txtPersonName.Name, txtPersonName, drSelectData(0))
                        scr.setSingleObjectDataBind(txtPersonKANA.Name, txtPersonKANA, drSelectData(0))
                        scr.setSingleObjectDataBind(txtTEL.Name, txtTEL, drSelectData(0))
                        scr.setSingleObjectDataBind(txtFAX.Name, txtFAX, drSelectData(0))
                        scr.setSingleObjectDataBind(txtCreate_DT.Name, txtCreate_DT, drSelectData(0))
                        scr.setSingleObjectDataBind(txtUpdate_DT.Name, txtUpdate_DT, drSelectData(0))
                        ' Kept for LP_UpdateProc, which may delete and reinsert the rows and must
                        ' keep the original create date.
                        strPreCreateDT = txtCreate_DT.Text

                        txtTrdCd.setTextChangeEvent(True)
                        txtTrdGln.setTextChangeEvent(True)
                        txtTrdNAME.setTextChangeEvent(True)
                        txtTrdKANA.setTextChangeEvent(True)
                        txtTrdBranch.setTextChangeEvent(True)
                        txtShipCd.setTextChangeEvent(True)
                        txtPersonName.setTextChangeEvent(True)
                        txtPersonKANA.setTextChangeEvent(True)
                        txtTEL.setTextChangeEvent(True)
                        txtFAX.setTextChangeEvent(True)

                        'データグリッドデータの設定
                        If SetGridData() = False Then
                            LP_InitForm()
                            Return False
                        End If

                        LP_MutiUseDisplay(blnMulti)

                    Else

                        ' With several rows the trade inputs stay empty. Only the claim fields and
                        ' dates are bound, and the list carries the trade rows.
                        grpTargetData.Enabled = True

                        scr.setSingleObjectDataBind(txtClaimGln.Name, txtClaimGln, drSelectData(0))
                        scr.setSingleObjectDataBind(txtClaimNAME.Name, txtClaimNAME, drSelectData(0))
                        scr.setSingleObjectDataBind(txtClaimKANA.Name, txtClaimKANA, drSelectData(0))
                        scr.setSingleObjectDataBind(txtCreate_DT.Name, txtCreate_DT, drSelectData(0))
                        scr.setSingleObjectDataBind(txtUpdate_DT.Name, txtUpdate_DT, drSelectData(0))
                        strPreCreateDT = txtCreate_DT.Text

                        'データグリッドデータの設定
                        If SetGridData() = False Then
                            LP_InitForm()
                            Return False
                        End If

                        LP_MutiUseDisplay(blnMulti)

                    End If
                    ' The stored publisher is shown as combo index 1 when it is "GLN" and index 0
                    ' otherwise; row 0 stands for all rows of the claim.
                    If drSelectData(0).Item("SM_CHAIN_SBDH_ID_PUBLISHER") = "GLN" Then
                        cmbChain_Issue.SelectedIndex = 1
                    Else
                        cmbChain_Issue.SelectedIndex = 0
                    End If
                    scr.setSingleObjectDataBind(txtChain_SBDH.Name, txtChain_SBDH, drSelectData(0))
                    If drSelectData(0).Item("SM_USER_SBDH_ID_PUBLISHER") = "GLN" Then
                        cmbUser_Issue.SelectedIndex = 1
                    Else
                        cmbUser_Issue.SelectedIndex = 0
                    End If
                    scr.setSingleObjectDataBind(txtUser_SBDH.Name, txtUser_SBDH, drSelectData(0))
                    Return True
                End If

            End If

        Catch ex As Exception
            MsgBox("データ読込エラー:" & ex.Message.ToString & ControlChars.CrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

   
    ''' <summary>
    ''' Sets the list controls after a read. Single mode disables the list and its buttons, leaves
    ''' the inputs usable and keeps the checkbox enabled so the user can switch to list editing.
    ''' Multi mode enables grpMulti, and the list buttons stay as the checkbox handler left them.
    ''' </summary>
    Private Sub LP_MutiUseDisplay(ByVal prmblnMuti As Boolean)

        If prmblnMuti = False Then
            dgdTrdCd.Enabled = False
            btnInsert.Enabled = False
            btnDelete.Enabled = False
            btnUpdate.Enabled = False
            grpTargetData.Enabled = True
            chbMultiFlg.Enabled = True
        Else
            grpMulti.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Returns True when at least one of the ten trade inputs holds non-blank text, and False only
    ''' when all are blank after trimming. For example, only a TEL entry gives True. Callers use it
    ''' to decide whether the inputs or the list rows are the data to save.
    ''' </summary>
    Private Function LP_SpaceCheck() As Boolean

        If txtTrdCd.Text.Trim = String.Empty And txtTrdGln.Text.Trim = String.Empty And _
        txtTrdNAME.Text.Trim = String.Empty And txtTrdKANA.Text.Trim = String.Empty And _
        txtTrdBranch.Text.Trim = String.Empty And txtShipCd.Text.Trim = String.Empty And _
        txtPersonName.Text.Trim = String.Empty And txtPersonKANA.Text.Trim = String.Empty And _
        txtTEL.Text.Trim = String.Empty And txtFAX.Text.Trim = String.Empty Then

            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Row count of the list table. It needs the DataSet bound by SetGridData, so it is called on
    ''' the data panel or after a DataSource check.
    ''' </summary>
    Private Function getDataGridCount() As Integer

        Return CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME).Rows.Count

    End Function

    ''' <summary>
    ''' Writes the new claim's rows in one transaction on the MASTER engine, starting the engine
    ''' first if it is not running. Every row repeats the chain and user codes, the claim code, the
    ''' claim names, the issue settings and the SBDH values from the inputs, and strNow fills both
    ''' dates. An executeSQL result above 0 counts as failure: the error text is shown, the
    ''' transaction is rolled back and False is returned.
    ''' </summary>
    Private Function LP_InsertProc() As Boolean

        Dim drInsert As DataRow = Nothing

        Try

            Dim cSQL As New IT2DBEngine.clsSQLEdit
            Dim SQL1 As String
            Dim intIdx As Integer
            Dim ctlInsert0 As New IT2CommonLib.IT2EXHashTable
            Dim ctlWhere As New IT2CommonLib.IT2EXHashTable

            Dim eg1 As IT2DBEngine.clsBaseEngine
            eg1 = Info.DBECTL.getEngine("MASTER")

            If Not IsNothing(eg1) Then
                If eg1.engineStatus = False Then
                    eg1.engineStart(True)
                End If
            End If

            Dim dtSellerMaster As DataTable

            dtSellerMaster = CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME)

            ' With more than one grid row, or one grid row and blank inputs, every grid row is
            ' inserted in one transaction. Otherwise the values come from the input controls and
            ' the grid row is not read.
            If dtSellerMaster.Rows.Count > 1 Or (dtSellerMaster.Rows.Count = 1 And LP_SpaceCheck() = False) Then
                ' With one list row, filled inputs take the inputs path, so the values in the text
                ' boxes are saved rather than the list row.
                eg1.engineTransStart()

                ' The insert template row for INSERT_SELLER is made once and reused for each list
                ' row.
                eg1.makeDataRowInsert(drInsert, "INSERT_SELLER")

                For intIdx = 0 To dtSellerMaster.Rows.Count - 1

                    ' A fresh hash for each row, so no value from the previous row is carried
                    ' over.
                    Dim ctlInsert As New IT2CommonLib.IT2EXHashTable

                    scr.setDBWhereHashChainCode("SELLER_MASTER", ctlInsert)
                    scr.setDBWhereHashUserCode("SELLER_MASTER", ctlInsert)

                    scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimGln, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimNAME, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimKANA, ctlInsert, "")
                    scr.setDBWhereHashWithComboBox(cmbChain_Issue, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtChain_SBDH, ctlInsert, "")
                    scr.setDBWhereHashWithComboBox(cmbUser_Issue, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtUser_SBDH, ctlInsert, "")

                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdCd.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_CD"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdGln.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_GLN"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdNAME.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_NAME"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdKANA.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_KANA"))
                    ' A blank branch or ship code is written as a single space; SetGridData and
                    ' LP_DataReadProc turn it back into empty text on the next read.
                    If Trim(CType(dtSellerMaster.Rows(intIdx).Item("SM_BRANCHE"), String)) = String.Empty Then
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), " ")
                    Else
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), dtSellerMaster.Rows(intIdx).Item("SM_BRANCHE"))
                    End If
                    If Trim(CType(dtSellerMaster.Rows(intIdx).Item("SM_SHIP_CD"), String)) = String.Empty Then
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), " ")
                    Else
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), dtSellerMaster.Rows(intIdx).Item("SM_SHIP_CD"))
                    End If
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtPersonName.Name), dtSellerMaster.Rows(intIdx).Item("SM_PERSON_NAME"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtPersonKANA.Name), dtSellerMaster.Rows(intIdx).Item("SM_PERSON_KANA"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTEL.Name), dtSellerMaster.Rows(intIdx).Item("SM_TEL"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtFAX.Name), dtSellerMaster.Rows(intIdx).Item("SM_FAX"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtCreate_DT.Name), strNow)
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)

                    SQL1 = cSQL.makeSQLInsert(drInsert, ctlInsert)

                    If eg1.executeSQL(SQL1) > 0 Then
                        MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                        eg1.engineTransRollBack()
                        Return False
                    End If
                    ctlInsert = Nothing
                Next
                eg1.engineTransCommit()
            Else

                ' Inputs path: the trade fields come from the text boxes instead of a list row,
                ' with a single statement in its own transaction.
                eg1.engineTransStart()

                Dim ctlInsert As New IT2CommonLib.IT2EXHashTable

                scr.setDBWhereHashChainCode("SELLER_MASTER", ctlInsert)
                scr.setDBWhereHashUserCode("SELLER_MASTER", ctlInsert)
                scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtClaimGln, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtClaimNAME, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtClaimKANA, ctlInsert, "")
                scr.setDBWhereHashWithComboBox(cmbChain_Issue, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtChain_SBDH, ctlInsert, "")
                scr.setDBWhereHashWithComboBox(cmbUser_Issue, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtUser_SBDH, ctlInsert, "")

                scr.setDBWhereHashWithTextBox(txtTrdCd, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtTrdGln, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtTrdNAME, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtTrdKANA, ctlInsert, "")
                ' The same single-space rule for blank branch and ship codes as on the list path.
                If txtTrdBranch.Text.Trim = String.Empty Then
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), " ")
                Else
                    scr.setDBWhereHashWithTextBox(txtTrdBranch, ctlInsert, "")
                End If

                If txtShipCd.Text.Trim = String.Empty Then
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), " ")
                Else
                    scr.setDBWhereHashWithTextBox(txtShipCd, ctlInsert, "")
                End If
                scr.setDBWhereHashWithTextBox(txtPersonName, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtPersonKANA, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtTEL, ctlInsert, "")
                scr.setDBWhereHashWithTextBox(txtFAX, ctlInsert, "")
                ctlInsert.Add(scr.getSingleBindDBColumnName(txtCreate_DT.Name), strNow)
                ctlInsert.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)

                eg1.makeDataRowInsert(drInsert, "INSERT_SELLER")

                SQL1 = cSQL.makeSQLInsert(drInsert, ctlInsert)

                If eg1.executeSQL(SQL1) > 0 Then
                    MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                    eg1.engineTransRollBack()
                    Return False
                End If

                eg1.engineTransCommit()
            End If

            Return True

        Catch ex As Exception

            MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Chooses between an in-place UPDATE of a single row and a delete-and-reinsert of the whole
    ''' claim. Blank inputs with an empty list stop early with a message; Exit Function then returns
    ''' False, so the caller also reports a failed update.
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean

        Dim drUpdate As DataRow = Nothing

        Try

            Dim cSQL As New IT2DBEngine.clsSQLEdit
            Dim SQL1 As String
            Dim intIdx As Integer
            Dim ctlUpdate As New IT2CommonLib.IT2EXHashTable
            Dim ctlWhere As New IT2CommonLib.IT2EXHashTable
            Dim ctlControl As New IT2CommonLib.IT2EXHashTable
            Dim blnChk As Boolean

            Dim eg1 As IT2DBEngine.clsBaseEngine
            eg1 = Info.DBECTL.getEngine("MASTER")

            If Not IsNothing(eg1) Then
                If eg1.engineStatus = False Then
                    eg1.engineStart(True)
                End If
            End If

            Dim dtSellerMaster As DataTable

            dtSellerMaster = CType(dgdTrdCd.DataSource, DataSet).Tables(GRID_NAME)

            blnChk = LP_SpaceCheck()

            If blnChk = False And dtSellerMaster.Rows.Count = 0 Then
                MsgBox("取引先コードに関する情報が入力されていません", MsgBoxStyle.Exclamation, Nothing)
                Exit Function
            End If

            ' A record read without a create date gets the commit time as its create date.
            If strPreCreateDT = String.Empty Then
                strPreCreateDT = strNow
            End If

            ' In-place path: inputs filled, not in multi mode, exactly one list row. Every other
            ' case, such as list mode, blank inputs with one list row, or several rows, falls
            ' through to delete-and-reinsert below.
            If blnChk = True And blnMulti = False And dtSellerMaster.Rows.Count = 1 Then

                'blnMultiがfalseの時、単一データの更新組
                '通常は、SM_TRD_CDが更新データにひっついていないので、ここではWHERE句のデータとしてしようする為、
                'SM_TRD_CDをWHEREに含めずUPDATEデータに含め、更新を行う。
                'updateデータに、SM_TRD_CDが含まれている為、このキーデータをWHEREに付与するとupdateできない為
                'where句データに、シーラーコードデータを基本キーとして設定し、cmdTrdCdのデータを更新データに設定する。

                scr.setDBWhereHashChainCode("SELLER_MASTER", ctlWhere)
                scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlWhere, "")
                ''-----------------------------------------------------
                scr.setDBWhereHashWithTextBoxForUpdate(txtClaimGln, ctlUpdate, "")
                scr.setDBWhereHashWithTextBoxForUpdate(txtClaimNAME, ctlUpdate, "")
                scr.setDBWhereHashWithTextBoxForUpdate(txtClaimKANA, ctlUpdate, "")
                scr.setDBWhereHashWithTextBoxForUpdate(txtTrdCd, ctlUpdate, "")
                scr.setDBWhereHashWithComboBox(cmbChain_Issue, ctlUpdate, "")
                scr.setDBWhereHashWithTextBoxForUpdate(txtChain_SBDH, ctlUpdate, "")
                scr.setDBWhereHashWithComboBox(cmbUser_Issue, ctlUpdate, "")
                scr.setDBWhereHashWithTextBoxForUpdate(txtUser_SBDH, ctlUpdate, "")

                ' Blank trade fields are written as empty strings, while branch and ship code use
                ' a single space, as on insert.
                If txtTrdGln.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtTrdGln.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtTrdGln, ctlUpdate, "")
                End If

                If txtTrdNAME.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtTrdNAME.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtTrdNAME, ctlUpdate, "")
                End If

                If txtTrdKANA.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtTrdKANA.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtTrdKANA, ctlUpdate, "")
                End If

                If txtTrdBranch.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), " ")
                Else
                    scr.setDBWhereHashWithTextBox(txtTrdBranch, ctlUpdate, "")
                End If

                If txtShipCd.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), " ")
                Else
                    scr.setDBWhereHashWithTextBox(txtShipCd, ctlUpdate, "")
                End If

                If txtPersonName.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtPersonName.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtPersonName, ctlUpdate, "")
                End If

                If txtPersonKANA.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtPersonKANA.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtPersonKANA, ctlUpdate, "")
                End If

                If txtTEL.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtTEL.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtTEL, ctlUpdate, "")
                End If

                If txtFAX.Text.Trim = String.Empty Then
                    ctlUpdate.Add(scr.getSingleBindDBColumnName(txtFAX.Name), "")
                Else
                    scr.setDBWhereHashWithTextBox(txtFAX, ctlUpdate, "")
                End If

                ' Only the update date is set; the create date is not part of this update.
                ctlUpdate.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)

                ' The update runs in its own transaction. Any exception rolls it back and returns
                ' False without reaching the reinsert path.
                Try
                    eg1.engineTransStart()

                    eg1.makeDataRowUpdate(drUpdate, "UPDATE_SELLER")

                    SQL1 = cSQL.makeSQLUpdate(drUpdate, ctlUpdate, ctlWhere, ctlControl, "")

                    If eg1.executeSQL(SQL1) > 0 Then

                        MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                        eg1.engineTransRollBack()
                        Return False
                    End If
                    eg1.engineTransCommit()
                    Return True

                Catch ex As Exception
                    eg1.engineTransRollBack()
                    MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)
                    Return False

                End Try

            End If

            ' マルチモードにはなっていないが、
            'データが複数読み込まれている組も、ここで処理する。

            Try

                ' Delete-and-reinsert runs in one transaction, so a failure at any step rolls back
                ' both. For example, if the claim had 3 rows and one was removed from the list,
                ' the delete removes 3 and the loop inserts 2. With an empty list the delete runs
                ' and the loop inserts nothing.
                eg1.engineTransStart()
                '詳細情報変更組なので、１度取引先コード一覧を全行削除する。

                '更新の為のSELLER_CDの指定を取り出す為に、チェックした時にデータを取得した行を
                'データセットとして取り出す
                Dim dsR1 As New DataSet

                ' dsR1 holds the GRP1 query result, which makeSelectDs2DeleteSQL combines with
                ' ctlWhere to build the delete statement.
                scr.getSingleDBDataSet(dsR1, "GRP1")

                '続いて、キーのシーラーコードを指定
                scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlWhere, "")

                'そして主キーの指定を行う
                scr.setDBWhereHashChainCode("SELLER_MASTER", ctlWhere)

                SQL1 = cSQL.makeSelectDs2DeleteSQL(dsR1, ctlWhere, "")

                If eg1.executeSQL(SQL1) > 0 Then
                    MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                    eg1.engineTransRollBack()
                    Return False
                End If

                'イメージで行く。

                eg1.makeDataRowInsert(drUpdate, "INSERT_SELLER")

                For intIdx = 0 To dtSellerMaster.Rows.Count - 1

                    Dim ctlInsert As New IT2CommonLib.IT2EXHashTable

                    scr.setDBWhereHashChainCode("SELLER_MASTER", ctlInsert)
                    scr.setDBWhereHashUserCode("SELLER_MASTER", ctlInsert)
                    scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimGln, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimNAME, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtClaimKANA, ctlInsert, "")
                    scr.setDBWhereHashWithComboBox(cmbChain_Issue, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtChain_SBDH, ctlInsert, "")
                    scr.setDBWhereHashWithComboBox(cmbUser_Issue, ctlInsert, "")
                    scr.setDBWhereHashWithTextBox(txtUser_SBDH, ctlInsert, "")

                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdCd.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_CD"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdGln.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_GLN"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdNAME.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_NAME"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdKANA.Name), dtSellerMaster.Rows(intIdx).Item("SM_TRD_KANA"))

                    If Trim(CType(dtSellerMaster.Rows(intIdx).Item("SM_BRANCHE"), String)) = String.Empty Then
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), " ")
                    Else
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtTrdBranch.Name), dtSellerMaster.Rows(intIdx).Item("SM_BRANCHE"))
                    End If
                    If Trim(CType(dtSellerMaster.Rows(intIdx).Item("SM_SHIP_CD"), String)) = String.Empty Then
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), " ")
                    Else
                        ctlInsert.Add(scr.getSingleBindDBColumnName(txtShipCd.Name), dtSellerMaster.Rows(intIdx).Item("SM_SHIP_CD"))
                    End If

                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtPersonName.Name), dtSellerMaster.Rows(intIdx).Item("SM_PERSON_NAME"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtPersonKANA.Name), dtSellerMaster.Rows(intIdx).Item("SM_PERSON_KANA"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtTEL.Name), dtSellerMaster.Rows(intIdx).Item("SM_TEL"))
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtFAX.Name), dtSellerMaster.Rows(intIdx).Item("SM_FAX"))
                    ' Reinserted rows keep the create date read with the record and get strNow as
                    ' their update date.
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtCreate_DT.Name), strPreCreateDT)
                    ctlInsert.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)

                    SQL1 = cSQL.makeSQLInsert(drUpdate, ctlInsert)

                    If eg1.executeSQL(SQL1) > 0 Then
                        MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                        eg1.engineTransRollBack()
                        Return False
                    End If
                    ctlInsert = Nothing

                Next

                eg1.engineTransCommit()

            Catch ex As Exception
                eg1.engineTransRollBack()
                MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)
                Return False

            End Try

            Return True

        Catch ex As Exception

            MsgBox(ex.Message.ToString + ControlChars.CrLf + ex.StackTrace.ToString)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Deletes the rows of the selected claim code for this chain in one transaction. The statement
    ''' is built from the GRP1 data set and the claim and chain where entries, as in the reinsert
    ''' path of LP_UpdateProc. The list is not read, so rows added or removed in it make no
    ''' difference.
    ''' </summary>
    Private Function LP_DeleteProc() As Boolean

        Try

            Dim cSQL As New IT2DBEngine.clsSQLEdit
            Dim SQL1 As String
            Dim ctlWhere As New IT2CommonLib.IT2EXHashTable

            Dim eg1 As IT2DBEngine.clsBaseEngine
            eg1 = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(eg1) Then
                If eg1.engineStatus = False Then
                    eg1.engineStart(True)
                End If
            End If

            Dim dsR1 As New DataSet
            scr.getSingleDBDataSet(dsR1, "GRP1")

            scr.setDBWhereHashWithComboBox(cmbClaimCd, ctlWhere, "")
            scr.setDBWhereHashChainCode("SELLER_MASTER", ctlWhere)

            ' The statement is built before the transaction starts; a failure while building it
            ' ends in the outer catch with no transaction to roll back.
            SQL1 = cSQL.makeSelectDs2DeleteSQL(dsR1, ctlWhere, "")

            eg1.engineTransStart()

            If eg1.executeSQL(SQL1) > 0 Then

                MsgBox(eg1.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                eg1.engineTransRollBack()
                Return False

            End If

            eg1.engineTransCommit()

            Return True

        Catch ex As Exception

            MsgBox(ex.Message.ToString + ex.StackTrace.ToString)
            Return False

        End Try

    End Function

#End Region


End Class
