''' <summary>
''' Maintains item master records keyed by a GTIN/JAN code, in two phases driven by toolbar buttons.
''' In the key phase the user picks a code and chooses new, update or delete. The form then checks
''' the key panel and looks the code up, and on the expected outcome it switches to the data phase.
''' In the data phase the commit button checks the data panel, runs an insert, update or delete
''' inside a transaction on the "MASTER" engine, and returns to the key phase with a cleared form.
''' PANEL_CTL and FLG_MODE carry this state between clicks, LP_SetDisplayStatus turns it into
''' enabled buttons and panels, and the screen control built in OnLoad supplies input checks, combo
''' data, data binding and column names for every step.
''' </summary>
Public Class FrmItemMaster
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Supplies the database engine controller, the chain and user codes, the XML directory, the
    ''' OEM flag and the history log used throughout the form.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo 'クライアント共通情報クラス
    ''' <summary>
    ''' Created in OnLoad and released in OnClosed; the combo, check, read and write methods all
    ''' dereference it, so they depend on OnLoad having created it.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl         'スクリーンコントロールクラス

    ''' <summary>
    ''' Base name of the screen definition file; OnLoad appends ".xml" and loads it from the chain
    ''' XML directory.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmItemMaster"
    ''' <summary>
    ''' Caption for every message box; OnLoad replaces the initial value with the title read through
    ''' the screen control.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmItemMaster" '画面名
    ''' <summary>
    ''' Holds "KEY" in the lookup phase or "DATA" in the commit phase; LP_SetDisplayStatus and
    ''' LP_DataCheckProc branch on it.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty 'パネルコントロールモード
    ''' <summary>
    ''' Holds empty, "NEW", "UPDATE" or "DELETE"; the lookup buttons set it, and LP_DataReadProc,
    ''' LP_SetDisplayStatus and the commit branch read it.
    ''' </summary>
    Private FLG_MODE As String = String.Empty  'フラグモード 
    ''' <summary>
    ''' Timestamp text taken when commit is clicked and written to the date columns, so on insert
    ''' the create and update dates are identical.
    ''' </summary>
    Private strNow As String = String.Empty

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Keeps the shared info reference; OnLoad, the history log calls and the engine lookups all
    ''' read it through Info.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        Me.Info = prmInfo   '共通情報をセット

    End Sub

    ''' <summary>
    ''' フォームがロードされる時のイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' The base call comes first so the Load event is raised before the screen setup below.
        MyBase.OnLoad(e)

        Try

            Me.Refresh()    '一度画面を更新する

            ' Start in the key phase; LP_SetDisplayStatus at the end of the Try applies it.
            PANEL_CTL = "KEY"

            'スクリーンコントロールインスタンス作成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' Path.Combine joins the chain XML directory with "DISP_FrmItemMaster.xml", the file
            ' name built from DISPLAY_ID.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEMロゴ対応 2009/01/07
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' With the OEM flag at 1, the screen control receives the icon, background image
                ' and both panels, and the exit toolbar switches to the OEM image list, showing
                ' its first image.
                scr.setOEMProperty(Me.Icon, Me.BackgroundImage, Me.ctlKeyPanel, Me.ctlDataPanel)
                Me.ctlToolBar_Exit.ImageList = Me.oemImageList
                Me.tbbExit.ImageIndex = 0
            End If

            '画面のTitle取得
            Me.Text = scr.getMyTitle()
            ' The screen title becomes the caption for every later MsgBox, including the error
            ' message in the Catch.
            DISPLAY_NAME = Me.Text

            'コントロールのプロパティ設定
            scr.setSimpleObjectProperty(Me.cmbGtin)
            scr.setSimpleObjectProperty(Me.txtOrd_Itmcd)
            scr.setSimpleObjectProperty(Me.txtTrd_Itmcd)
            scr.setSimpleObjectProperty(Me.cmbItemKind)
            scr.setSimpleObjectProperty(Me.txtItmKind)
            scr.setSimpleObjectProperty(Me.txtItemNM)
            scr.setSimpleObjectProperty(Me.txtItemKANA)
            scr.setSimpleObjectProperty(Me.txtSpecNM)
            scr.setSimpleObjectProperty(Me.txtSpecKANA)

            scr.setSimpleObjectProperty(Me.txtOrgnlPrice)
            scr.setSimpleObjectProperty(Me.txtSellPrice)
            scr.setSimpleObjectProperty(Me.txtUnit)
            scr.setSimpleObjectProperty(Me.txtOrderUnits)
            scr.setSimpleObjectProperty(Me.txtOptionPrice)
            scr.setSimpleObjectProperty(Me.cmbUnitCD)

            scr.setSimpleObjectProperty(Me.txtColorCD)
            scr.setSimpleObjectProperty(Me.txtColorNM)
            scr.setSimpleObjectProperty(Me.txtColorKANA)

            scr.setSimpleObjectProperty(Me.txtSizeCD)
            scr.setSimpleObjectProperty(Me.txtSizeNM)
            scr.setSimpleObjectProperty(Me.txtSizeKANA)

            scr.setSimpleObjectProperty(Me.txtExtra1)
            scr.setSimpleObjectProperty(Me.txtExtra2)
            scr.setSimpleObjectProperty(Me.txtExtra3)
            scr.setSimpleObjectProperty(Me.txtExtra4)

            scr.setSimpleObjectProperty(Me.txtCreate_DT)
            scr.setSimpleObjectProperty(Me.txtUpdate_DT)

            scr.setSimpleObjectProperty(Me.lblGtin)
            scr.setSimpleObjectProperty(Me.lblOrd_Itemcd)
            scr.setSimpleObjectProperty(Me.lblTrd_Itemcd)
            scr.setSimpleObjectProperty(Me.lblItemKind)
            scr.setSimpleObjectProperty(Me.lblItemNAME)
            scr.setSimpleObjectProperty(Me.lblItemKANA)
            scr.setSimpleObjectProperty(Me.lblSpecNAME)
            scr.setSimpleObjectProperty(Me.lblSpecKANA)

            scr.setSimpleObjectProperty(Me.lblOrgnlPrice)
            scr.setSimpleObjectProperty(Me.lblSellPrice)
            scr.setSimpleObjectProperty(Me.lblUnit)
            scr.setSimpleObjectProperty(Me.lblOrderUnits)
            scr.setSimpleObjectProperty(Me.lblOptionPrice)
            scr.setSimpleObjectProperty(Me.lblUnitCD)

            scr.setSimpleObjectProperty(Me.lblColorCD)
            scr.setSimpleObjectProperty(Me.lblColorNM)
            scr.setSimpleObjectProperty(Me.lblColorKANA)

            scr.setSimpleObjectProperty(Me.lblSizeCD)
            scr.setSimpleObjectProperty(Me.lblSizeNM)
            scr.setSimpleObjectProperty(Me.lblSizeKANA)

            scr.setSimpleObjectProperty(Me.lblExtra1)
            scr.setSimpleObjectProperty(Me.lblExtra2)
            scr.setSimpleObjectProperty(Me.lblExtra3)
            scr.setSimpleObjectProperty(Me.lblExtra4)

            scr.setSimpleObjectProperty(Me.lblCreate_DT)
            scr.setSimpleObjectProperty(Me.lblUpdate_DT)


            ' Combos are filled after property setup and before the display status is applied, so
            ' the key panel opens with the GTIN list loaded.
            Call SetGtinCmbBox()    'GTIN/JANコンボボックスセット

            Call SetXMLCombBox()       'コンボボックスXML

            Call LP_SetDisplayStatus() 'フォームの状態設定

            ' Screen start is logged with 0 as the third argument; the failure path below logs
            ' with 9.
            Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面開始", 0)

        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbCrLf & _
            ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面作成エラー", 9)
            ' On any setup failure the form is disposed right after the message, so a
            ' half-configured screen does not stay open.
            Me.Dispose()

        End Try

    End Sub
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Writes the end-of-screen history entry whenever the form closes, whether through the
        ' exit button or otherwise.
        Info.setProcHistory("商品ﾏｽﾀﾒﾝﾃ", "画面終了", 0)

    End Sub

    ''' <summary>
    ''' Drops the reference to the screen control once the form has closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        'フォームが閉じられる時
        '自分自身のインスタンスの解放
        scr = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves both toolbars. The sender's control name picks the toolbar, and on the
    ''' main toolbar the button index picks the action: 0 cancel, 1 new, 2 update, 3 delete, 4
    ''' commit. The order of ctlToolBar's Buttons must therefore match these indexes.
    ''' </summary>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        '共通ボタンクリック時
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case "ctlToolBar"

                Select Case Me.ctlToolBar.Buttons.IndexOf(e.Button)

                    Case 0
                        '取消ボタンがクリックされた場合
                        FLG_MODE = ""
                        ' Back to the key phase; LP_InitForm clears every field and resets the
                        ' background colours on both panels.
                        Me.PANEL_CTL = "KEY"
                        LP_InitForm()

                    Case 1
                        '新規ボタンがクリックされた場合
                        FLG_MODE = "NEW"
                        ' FLG_MODE is set before the check because LP_DataReadProc reads it. A
                        ' failed check exits with PANEL_CTL still "KEY", so the commit button
                        ' stays disabled.
                        If LP_DataCheckProc() = False Then Exit Sub
                        ' In NEW mode LP_DataReadProc returns True only when no row exists for the
                        ' chosen code, so True here means the code is free to register.
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            MsgBox("該当するデータが既にあります", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 2
                        '変更ボタンがクリックされた場合
                        FLG_MODE = "UPDATE"
                        If LP_DataCheckProc() = False Then Exit Sub
                        ' In UPDATE mode True means the row exists and its values are already
                        ' copied into the data panel controls.
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 3
                        '削除ボタンがクリックされた場合
                        FLG_MODE = "DELETE"
                        If LP_DataCheckProc() = False Then Exit Sub
                        ' Same lookup as update. The row is shown in the data panel, which
                        ' LP_SetDisplayStatus keeps disabled in delete mode, so the user can only
                        ' confirm it.
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 4
                        strNow = DateTime.Now.ToString
                        ' Overwrites the value above with the fixed "yyyy/MM/dd HH:mm:ss" pattern
                        ' (24-hour clock), which is the text stored in the date columns.
                        strNow = (Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss"))
                        ' In the data phase this checks the data panel. On failure the mode and
                        ' panel stay as they are, so the user can correct the input and commit
                        ' again.
                        If LP_DataCheckProc() = False Then Exit Sub

                        '登録ボタンがクリックされた場合
                        Select Case FLG_MODE
                            '新規モードの時 Insert()実行
                            Case "NEW"
                                If LP_InsertProc() = False Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                End If
                                '変更モードの時 Update()実行
                            Case "UPDATE"
                                If LP_UpdateProc() = False Then
                                    MsgBox("データの更新に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                End If
                                '削除モードの時 Delete()実行
                                '  既存の情報を削除する。
                            Case "DELETE"
                                If LP_DeleteProc() = False Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                End If

                        End Select
                        ' Whatever the outcome, including a failed write, the form returns to the
                        ' key phase and the mode is cleared, so the edited values are discarded.
                        PANEL_CTL = "KEY"
                        FLG_MODE = ""


                        ' Reloads the GTIN list, so a code just inserted or deleted appears or
                        ' disappears in the key combo.
                        Call SetGtinCmbBox()    'GTIN/JANコンボボックスセット

                        Call LP_InitForm()      'フォームの初期化

                End Select
                ' Runs after every main-toolbar action that did not exit early, applying the new
                ' PANEL_CTL and FLG_MODE to buttons and panels.
                Call LP_SetDisplayStatus()

            Case "ctlToolBar_Exit"

                ' Closing goes through OnClosing, which writes the end entry to the history log.
                Me.Close()

        End Select

    End Sub

    ''' <summary>
    '''　GTIN/JANコンボボックスの設定を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetGtinCmbBox()

        ' The text and old items are cleared first, so repeated calls (at load and after each
        ' commit) do not pile up duplicate entries.
        Me.cmbGtin.Text = String.Empty
        Me.cmbGtin.Items.Clear()

        Call scr.setSingleDBData("GRP1")

        Dim rowAry() As DataRow
        ' rowAry is filled by reference from the "GRP1" data loaded on the line above, and the
        ' combo items are then built from those rows.
        Call scr.getSingleDBDataRowAry(rowAry, "GRP1")

        Call scr.setComboBoxItemFromDataRow(rowAry, Me.cmbGtin, False)

    End Sub


    Private Sub SetXMLCombBox()

        'コンボボックスXML
        Call scr.setComboBoxItem(Me.cmbItemKind, Nothing)
        Call scr.setComboBoxItem(Me.cmbUnitCD, Nothing)

    End Sub

    ''' <summary>
    ''' フォームの状態を設定します。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LP_SetDisplayStatus()


        ' Any value other than "KEY" or "DATA" leaves every control as it was.
        Select Case Me.PANEL_CTL

            Case "KEY"
                Me.tbbExit.Enabled = True
                Me.tbbHome.Enabled = True
                Me.tbbNew.Enabled = True
                Me.tbbUpdate.Enabled = True
                Me.tbbDelete.Enabled = True
                ' Commit is off in the key phase, so a mode left behind by a failed lookup cannot
                ' reach the commit branch.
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
                ' The key panel is locked in the data phase, so the GTIN used for the lookup is
                ' the one the commit writes against.
                Me.ctlKeyPanel.Enabled = False

                If Me.FLG_MODE = "DELETE" Then
                    Me.ctlDataPanel.Enabled = False
                Else
                    Me.ctlDataPanel.Enabled = True
                End If

                If Me.FLG_MODE = "NEW" Or Me.FLG_MODE = "UPDATE" Then
                    ' Puts the cursor on the first editable field for new and update; delete mode
                    ' has no editable field.
                    Me.txtOrd_Itmcd.Focus()
                End If

        End Select

    End Sub

    ''' <summary>
    '''　フォームの初期化を行います。
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LP_InitForm()
        'コントロールの初期化
        Me.cmbGtin.Text = ""
        ' Only the text is cleared; the item lists loaded into the combos stay in place.
        Me.txtOrd_Itmcd.Text = ""
        Me.txtTrd_Itmcd.Text = ""

        Me.cmbItemKind.Text = ""
        Me.txtItmKind.Text = ""

        Me.txtItemNM.Text = ""
        Me.txtItemKANA.Text = ""

        Me.txtSpecNM.Text = ""
        Me.txtSpecKANA.Text = ""

        Me.txtOrgnlPrice.Text = ""
        Me.txtSellPrice.Text = ""
        Me.txtUnit.Text = ""
        Me.txtOrderUnits.Text = ""
        Me.txtOptionPrice.Text = ""
        Me.cmbUnitCD.Text = ""

        Me.txtColorCD.Text = ""
        Me.txtColorNM.Text = ""
        Me.txtColorKANA.Text = ""

        Me.txtSizeCD.Text = ""
        Me.txtSizeNM.Text = ""
        Me.txtSizeKANA.Text = ""


        Me.txtExtra1.Text = ""
        Me.txtExtra2.Text = ""
        Me.txtExtra3.Text = ""
        Me.txtExtra4.Text = ""

        Me.txtCreate_DT.Text = ""
        Me.txtUpdate_DT.Text = ""

        '背景色初期化
        Call scr.initInputMustBe(Me.ctlKeyPanel.Controls)
        Call scr.initInputMustBe(Me.ctlDataPanel.Controls)
    End Sub

    ''' <summary>
    '''　入力チェックを行います。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LP_DataCheckProc() As Boolean
        Dim errMsgList As ArrayList
        ' Only the panel of the current phase is checked: the key panel before a lookup, and the
        ' data panel on commit.
        If Me.PANEL_CTL = "KEY" Then

            errMsgList = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
        Else

            errMsgList = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
        End If

        ' Only the first message is shown, so with several errors the user sees them one at a time
        ' over repeated attempts.
        If errMsgList.Count = 0 Then
            Return True
        Else

            MsgBox(errMsgList(0), MsgBoxStyle.Information, "入力チェック")
            Return False
        End If

    End Function

    ''' <summary>
    ''' DBよりデータを読込みます
    ''' </summary>
    ''' <returns>True=条件に該当するデータあり False=条件に該当するデータなし</returns>
    ''' <remarks>読込んだデータはフォームの各コントロールに設定します。</remarks>
    Private Function LP_DataReadProc() As Boolean
        Dim readDr As DataRow

        Try

            Dim htWhere As New IT2CommonLib.IT2EXHashTable
            ' The lookup filter uses only the GTIN combo value, and the first row (index 0) of the
            ' "GRP1" result is taken.
            Call scr.setDBWhereHashWithComboBox(Me.cmbGtin, htWhere, "")
            Call scr.getSingleDBDataRow(readDr, "GRP1", htWhere, 0)

            If FLG_MODE = "NEW" Then
                '新規の場合

                If IsNothing(readDr) Then

                    ' No row means the code is unused, which is the success case for a new
                    ' registration.
                    Return True
                Else
                    Return False
                End If

            Else   '既存データを変更・削除する場合

                If IsNothing(readDr) Then
                    Return False
                Else

                    ' Each control is filled from the row by passing its own Name, so the same
                    ' names tie the controls to their columns here and in the write methods.
                    Call scr.setSingleObjectDataBind(Me.txtOrd_Itmcd.Name, Me.txtOrd_Itmcd, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtTrd_Itmcd.Name, Me.txtTrd_Itmcd, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtItmKind.Name, Me.txtItmKind, readDr)
                    Call scr.setSingleObjectDataBind(Me.cmbItemKind.Name, Me.cmbItemKind, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtItemNM.Name, Me.txtItemNM, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtItemKANA.Name, Me.txtItemKANA, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtSpecNM.Name, Me.txtSpecNM, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtSpecKANA.Name, Me.txtSpecKANA, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtOrgnlPrice.Name, Me.txtOrgnlPrice, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtSellPrice.Name, Me.txtSellPrice, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtUnit.Name, Me.txtUnit, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtOrderUnits.Name, Me.txtOrderUnits, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtOptionPrice.Name, Me.txtOptionPrice, readDr)

                    Call scr.setSingleObjectDataBind(Me.cmbUnitCD.Name, Me.cmbUnitCD, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtColorCD.Name, Me.txtColorCD, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtColorNM.Name, Me.txtColorNM, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtColorKANA.Name, Me.txtColorKANA, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtSizeCD.Name, Me.txtSizeCD, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtSizeNM.Name, Me.txtSizeNM, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtSizeKANA.Name, Me.txtSizeKANA, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtExtra1.Name, Me.txtExtra1, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtExtra2.Name, Me.txtExtra2, readDr)

                    Call scr.setSingleObjectDataBind(Me.txtExtra3.Name, Me.txtExtra3, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtExtra4.Name, Me.txtExtra4, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtCreate_DT.Name, Me.txtCreate_DT, readDr)
                    Call scr.setSingleObjectDataBind(Me.txtUpdate_DT.Name, Me.txtUpdate_DT, readDr)

                    Return True

                End If

            End If


        Catch ex As Exception
            ' False sends the caller to its own not-found or already-exists message, so the user
            ' sees that message after this one.
            MsgBox("データ読込エラー:" & ex.Message.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' データの新規登録を行います
    ''' </summary>
    ''' <returns>True=登録成功 False=登録失敗</returns>
    ''' <remarks></remarks>
    Private Function LP_InsertProc() As Boolean
        Dim insDr As DataRow
        Dim insSQL As String
        Dim SQLEdit As New IT2DBEngine.clsSQLEdit
        Dim htDataValue As New IT2CommonLib.IT2EXHashTable

        Dim egn_MST As IT2DBEngine.clsBaseEngine

        Try

            '新規追加するレコード
            egn_MST = Info.DBECTL.getEngine("MASTER")

            ' Starts the "MASTER" engine only when it is not already running. If getEngine returns
            ' Nothing, the first engine call below throws, and the Catch handles it.
            If IsNothing(egn_MST) = False Then
                If egn_MST.engineStatus() = False Then
                    egn_MST.engineStart(True)
                End If
            End If

            'データ値設定
            '画面のコントロールをユーザーバインドオブジェクトへ設定した場合
            Dim htWhere As New IT2CommonLib.IT2EXHashTable
            ' htWhere serves here as the column-to-value map for the insert: user code, chain code
            ' and GTIN first, then every data panel field.
            Call scr.setDBWhereHashUserCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashChainCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashWithComboBox(Me.cmbGtin, htWhere, "")

            Call scr.setDBWhereHashWithTextBox(Me.txtOrd_Itmcd, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtTrd_Itmcd, htWhere, "")

            Call scr.setDBWhereHashWithComboBox(Me.cmbItemKind, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtItemNM, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtItemKANA, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSpecNM, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSpecKANA, htWhere, "")


            Call scr.setDBWhereHashWithTextBox(Me.txtOrgnlPrice, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSellPrice, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtUnit, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtOrderUnits, htWhere, "")
            Call scr.setDBWhereHashWithComboBox(Me.cmbUnitCD, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtOptionPrice, htWhere, "")

            Call scr.setDBWhereHashWithTextBox(Me.txtColorCD, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtColorNM, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtColorKANA, htWhere, "")

            Call scr.setDBWhereHashWithTextBox(Me.txtSizeCD, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSizeNM, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSizeKANA, htWhere, "")

            Call scr.setDBWhereHashWithTextBox(Me.txtExtra1, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtExtra2, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtExtra3, htWhere, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtExtra4, htWhere, "")

            ' Both date columns get the same strNow taken at commit; each column name comes from
            ' the screen control's binding for that text box.
            htWhere.Add(scr.getSingleBindDBColumnName(Me.txtCreate_DT.Name), strNow)
            htWhere.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            ' The engine builds an "INSERT_ITEM" template row, which makeSQLInsert combines with
            ' the value map to produce the statement.
            Call egn_MST.makeDataRowInsert(insDr, "INSERT_ITEM")
            'Insert文作成
            insSQL = SQLEdit.makeSQLInsert(insDr, htWhere)

            ' The transaction wraps only the execution; the SQL is built before it opens.
            Call egn_MST.engineTransStart()
            '実行

            If egn_MST.executeSQL(insSQL) > 0 Then
                MsgBox(egn_MST.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                Call egn_MST.engineTransRollBack()
                Return False
            End If

            Call egn_MST.engineTransCommit()
            Return True

        Catch ex As Exception
            ' The message shows text and stack trace with the default style and caption. False
            ' makes the caller show its failure message as well.
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString, )

            Return False
        End Try

    End Function

    ''' <summary>
    '''データの更新を行います
    ''' </summary>
    ''' <returns>True=登録成功 False=登録失敗</returns>
    ''' <remarks></remarks>
    Private Function LP_UpdateProc() As Boolean

        Dim updDr As DataRow
        Dim updSQL As String
        Dim SQLEdit As New IT2DBEngine.clsSQLEdit
        Dim htDataValue As New IT2CommonLib.IT2EXHashTable
        Dim htDataValueString As New IT2CommonLib.IT2EXHashTable
        Dim htWhere As New IT2CommonLib.IT2EXHashTable

        Dim egn_MST As IT2DBEngine.clsBaseEngine

        Try

            egn_MST = Info.DBECTL.getEngine("MASTER")

            If IsNothing(egn_MST) = False Then
                If egn_MST.engineStatus() = False Then
                    egn_MST.engineStart(True)
                End If
            End If


            ' htDataValue holds the columns to set. The GTIN is not among them, so an update
            ' cannot change the key.
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtOrd_Itmcd, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtTrd_Itmcd, htDataValue, "")

            Call scr.setDBWhereHashWithComboBoxForUpdate(Me.cmbItemKind, htDataValue, "")

            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemNM, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtItemKANA, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSpecNM, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSpecKANA, htDataValue, "")

            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtOrgnlPrice, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSellPrice, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtUnit, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtOrderUnits, htDataValue, "")
            Call scr.setDBWhereHashWithComboBoxForUpdate(Me.cmbUnitCD, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtOptionPrice, htDataValue, "")

            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtColorCD, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtColorNM, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtColorKANA, htDataValue, "")

            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSizeCD, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSizeNM, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSizeKANA, htDataValue, "")

            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtExtra1, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtExtra2, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtExtra3, htDataValue, "")
            Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtExtra4, htDataValue, "")

            ' Only the update date is set; the create date stored at insert is left untouched.
            htDataValue.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            ' The WHERE map uses user code, chain code and GTIN, the same key the insert writes
            ' and the delete matches.
            Call scr.setDBWhereHashUserCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashChainCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashWithComboBox(Me.cmbGtin, htWhere, "")


            ' Here the transaction opens before the "UPDATE_ITEM" template row is built, unlike
            ' the order used in the insert.
            Call egn_MST.engineTransStart()
            Call egn_MST.makeDataRowUpdate(updDr, "UPDATE_ITEM")

            ' htDataValueString is passed empty, alongside the set and where maps.
            updSQL = SQLEdit.makeSQLUpdate(updDr, htDataValue, htWhere, htDataValueString, "")

            ' Same convention as the insert: a result above 0 is a failure and is rolled back.
            If egn_MST.executeSQL(updSQL) > 0 Then
                MsgBox(egn_MST.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                Call egn_MST.engineTransRollBack()
                Return False
            End If

            Call egn_MST.engineTransCommit()
            Return True

        Catch ex As Exception
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString, )
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes the item whose GTIN is selected, limited by user and chain code, inside a
    ''' transaction on the "MASTER" engine.
    ''' </summary>
    Private Function LP_DeleteProc() As Boolean

        Dim deleteSQL As String
        Dim SQLEdit As New IT2DBEngine.clsSQLEdit
        Dim dsMst As DataSet
        Dim htWhere As New IT2CommonLib.IT2EXHashTable
        Dim egn_MST As IT2DBEngine.clsBaseEngine

        Try

            egn_MST = Info.DBECTL.getEngine("MASTER")

            If IsNothing(egn_MST) = False Then
                If egn_MST.engineStatus() = False Then
                    egn_MST.engineStart(True)
                End If
            End If


            dsMst = New DataSet

            ' The "GRP1" dataset from the screen control goes with the WHERE map into
            ' makeSelectDs2DeleteSQL to build the delete statement.
            Call scr.getSingleDBDataSet(dsMst, "GRP1")

            Call scr.setDBWhereHashUserCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashChainCode("ITEM_MASTER", htWhere)
            Call scr.setDBWhereHashWithComboBox(Me.cmbGtin, htWhere, "")

            deleteSQL = SQLEdit.makeSelectDs2DeleteSQL(dsMst, htWhere, "")

            Call egn_MST.engineTransStart()

            ' Same convention as the insert and update: a result above 0 shows the engine error
            ' and rolls back.
            If egn_MST.executeSQL(deleteSQL) > 0 Then
                MsgBox(egn_MST.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                Call egn_MST.engineTransRollBack()
                Return False
            End If

            Call egn_MST.engineTransCommit()
            Return True

        Catch ex As Exception
            ' As in the other write methods, False makes the caller show its own deletion-failed
            ' message after this one.
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString, )
            Return False
        End Try

    End Function

End Class
