' Maintains the order-office master, a list of office codes with names stored in an XML file read
' and written through clsGeneralXml, from a two-panel Windows form. The key panel holds a combo of
' known codes and the data panel holds the name. Toolbar clicks and function keys both go through
' LP_ControlEvent with a button index, which moves the form between PANEL_CTL "KEY" and "DATA" and
' records the pending action in FLG_MODE ("NEW", "UPDATE" or "DELETE"). LP_SetDisplayStatus then
' enables buttons and panels from that pair. On commit the chosen action is written to the XML
' file, the code combo is rebuilt from the file and the form returns to key entry.
Imports System.io.path

Public Class FrmV7CoopOrderOfficeMaster
    Inherits System.Windows.Forms.Form

#Region " 呼び出し元から継承するプロパティ定義 "
    ''' <summary>
    ''' Shared session information passed in by the caller; OnLoad uses its database control, chain
    ''' code, user code and XML directory, and every history entry is written through it.
    ''' </summary>
    Dim info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Screen controller built in OnLoad from the screen XML; it must exist before
    ''' CreateKeyCodeCmbBox runs, because that method asks it for the CD_KEY extra value.
    ''' </summary>
    Dim scr As IT2ScreenCtl.clsScreenCtl
    ''' <summary>
    ''' Accessor for the order-office XML file; every read, insert and delete goes through it, and
    ''' each write is persisted by xmlFileMake.
    ''' </summary>
    Dim gnXml As IT2CommonLib.clsGeneralXml
#End Region

#Region " 定数定義 "
    ''' <summary>
    ''' Base name of the screen-definition XML, combined with info.DIR_CHAIN_XML and ".xml" in
    ''' OnLoad.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopOrderOfficeMaster"
    ''' <summary>
    ''' Base name of the order-office data XML, resolved in the same directory as the screen
    ''' definition.
    ''' </summary>
    Private Const GN_FILE_ID As String = "GN_OrderOfficeManage"

    Private Const c_KEY2 As String = "KEY2"
    ''' <summary>
    ''' Column read from each row to fill the code combo.
    ''' </summary>
    Private Const c_VALUE As String = "VALUE"
    ''' <summary>
    ''' Item names under which each code is stored; an office is two entries keyed by its code, one
    ''' holding the code and one holding the name.
    ''' </summary>
    Private Const c_ORDER_OFFICE_CODE As String = "ORDER_OFFICE_CODE"
    Private Const c_ORDER_OFFICE_NAME As String = "ORDER_OFFICE_NAME"

#End Region

#Region " 自クラス内定数定義 "
    ''' <summary>
    ''' Panel state: "KEY" while a code is being chosen, "DATA" while a pending add, update or
    ''' delete is shown for confirmation.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Pending action chosen in key mode; it is empty in key mode and is checked again at commit
    ''' time to pick insert, update or delete.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' When True, CreateKeyCodeCmbBox clears the combo text before reloading; when False, that one
    ''' rebuild keeps the text and the flag is set back to True.
    ''' </summary>
    Private CMB_EMPTY_FLG As Boolean = True
#End Region

#Region " メニュー定数定義 "
    Private Const CD_KEY As String = "CD_KEY"
#End Region

#Region " コンストラクタ "
    '*******************************************************************************
    '　処　理：デフォルトコンストラクタ
    '　引　数：I/ prmInfo : ShareInfoオブジェクト
    '　戻り値：
    '　機　能：初期処理を行います。
    '　備　考：
    '*******************************************************************************
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        info = prmInfo

    End Sub

#End Region

#Region "（オーバーライド）OnLoad"
    '*******************************************************************************
    '　処　理：画面ロード時処理
    '　引　数：I/ e : イベントクラス
    '　戻り値：
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try
            ' Start in key mode so LP_SetDisplayStatus below opens with only the key panel usable.
            PANEL_CTL = "KEY"
            '画面コントロール初期処理
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The controller must load its XML before the label, combo and textbox properties are
            ' applied from it.
            scr.initScreen(Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle()

            scr.setSimpleObjectProperty(lblKeyCode)
            scr.setSimpleObjectProperty(lblKeyName)
            scr.setSimpleObjectProperty(cmbKeyCode)
            scr.setSimpleObjectProperty(txtKeyName)

            '汎用マスタ管理クラスの初期処理を行う
            gnXml = New IT2CommonLib.clsGeneralXml(Combine(info.DIR_CHAIN_XML, GN_FILE_ID & ".xml"))
            ' A failed read of the data file aborts the load, because the combo and every later
            ' action depend on gnXml.
            If gnXml.initWriteXml() = False Then
                Throw New Exception("発注事業所マスタ情報ファイルの読み込みに失敗しました")
            End If

            '起動時の発注事業所コードコンボを作成
            CreateKeyCodeCmbBox()

            '画面初期表示を行う
            LP_SetDisplayStatus()

            ' History is recorded only after the whole setup has succeeded; a failure goes to the
            ' catch block, which logs status 9 and disposes the form instead of showing it.
            info.setProcHistory("発注事業所マスタ", "画面開始", 0)


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory("発注事業所マスタ", "画面作成エラー", 9)
            Me.Dispose()
            Exit Sub

        End Try

    End Sub
#End Region

#Region "（オーバーライド）OnClosing"
    '*******************************************************************************
    '　処　理：画面終了時処理
    '　引　数：I/ e : イベントクラス
    '　戻り値：
    '　機　能：データが編集中の場合メッセージを表示する
    '　備　考：
    '*******************************************************************************
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            '閉じる前に編集中かどうかを確認する
            If ctlDataPanel.Enabled Then
                ' The data panel is enabled only in NEW or UPDATE mode, so the discard prompt
                ' appears only then; answering No cancels the close and skips the end-of-screen
                ' history entry.
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", _
                    MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            info.setProcHistory("発注事業所マスタ", "画面終了", 0)

        Catch ex As Exception
            MsgBox("履歴の書き込みに失敗しました" _
                & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            'エラーは無視
        End Try

    End Sub
#End Region

#Region "（オーバーライド）OnClosed"
    '*******************************************************************************
    '　処　理：画面クローズ時処理
    '　引　数：I/ e : イベントクラス
    '　戻り値：
    '　機　能：画面コントロールクラスを破棄する
    '　備　考：
    '*******************************************************************************
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Try

            ' Only the screen controller is released here; gnXml and info are left as they are.
            scr = Nothing

        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" _
                & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            'エラーは無視
        End Try
    End Sub
#End Region

#Region " 【プロシージャ】 発注事業所コードコンボに値をセットする "
    '*******************************************************************************
    '　処　理：発注事業所コードコンボに値をセットする
    '　引　数：なし
    '　戻り値：なし
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Sub CreateKeyCodeCmbBox()
        Dim Rows() As System.Data.DataRow = Nothing
        Dim KeyList As ArrayList = New ArrayList
        Dim KeyText As String = String.Empty
        Dim KeySearch As Integer = 0

        Try
            If CMB_EMPTY_FLG = True Then
                ' Rebuilding normally blanks the typed code, so after a commit the key combo
                ' starts empty.
                cmbKeyCode.Text = String.Empty
            Else
                CMB_EMPTY_FLG = True

            End If

            cmbKeyCode.Items.Clear()
            ' A blank first item lets the user return the combo to no selection.
            cmbKeyCode.Items.Add("")

            '発注事業所コードコンボにアイテムをセット
            gnXml.getDataRowAry(Rows, scr.getExtraValue(CD_KEY))
            If Not IsNothing(Rows) Then
                Dim r As System.Data.DataRow
                For Each r In Rows
                    ' Rows can repeat a VALUE; KeyList records values already added, so each code
                    ' appears once, e.g. rows "01", "02", "01" give the items "", "01", "02".
                    KeyText = CType(r.Item(c_VALUE), String)
                    KeySearch = KeyList.IndexOf(KeyText)

                    If KeySearch < 0 Then
                        cmbKeyCode.Items.Add(r.Item(c_VALUE))
                        KeyList.Add(KeyText)
                    End If

                Next

                '発注事業所コードコンボをソート
                cmbKeyCode.MySorted(0)
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub
#End Region

#Region " 【プロシージャ】 コントロールの状態を制御する "
    '*******************************************************************************
    '　処　理：コントロールの状態を制御する
    '　引　数：なし
    '　戻り値：なし
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Sub LP_SetDisplayStatus()

        Try
            ' In key mode only New, Update and Delete work and only the code can be edited; in
            ' data mode only Cancel (tbbHome) and Commit work and the code is locked, so the code
            ' committed is the one that was read.
            Select Case PANEL_CTL
                Case "KEY"
                    tbbExit.Enabled = True
                    tbbHome.Enabled = False
                    tbbNew.Enabled = True
                    tbbUpdate.Enabled = True
                    tbbDelete.Enabled = True
                    tbbCommit.Enabled = False

                    ctlKeyPanel.Enabled = True
                    ctlDataPanel.Enabled = False

                    cmbKeyCode.Focus()

                Case "DATA"
                    tbbExit.Enabled = True
                    tbbHome.Enabled = True
                    tbbNew.Enabled = False
                    tbbUpdate.Enabled = False
                    tbbDelete.Enabled = False
                    tbbCommit.Enabled = True

                    ctlKeyPanel.Enabled = False

                    ' A delete shows the stored name read-only for confirmation, so the data panel
                    ' stays disabled and focus is not moved into it.
                    If FLG_MODE = "DELETE" Then
                        ctlDataPanel.Enabled = False
                    Else
                        ctlDataPanel.Enabled = True
                    End If

                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        txtKeyName.Focus()
                    End If
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "ツールボタンイベント処理"
    '*******************************************************************************
    '　処　理：ツールボタンイベント処理
    '　引　数：I/ sender : ボタンオブジェクト
    '          I/ e : イベントクラス
    '　戻り値：
    '　機　能：閉じるボタンが選択されたときの処理
    '          その他は個別処理
    '　備　考：
    '*******************************************************************************
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
                Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick

        Try
            ' Both toolbars share this handler and are told apart by control name; for the main
            ' toolbar the position of the clicked button in its Buttons collection becomes the
            ' action index given to LP_ControlEvent.
            Select Case CType(sender, ToolBar).Name
                Case "ctlToolBar_Exit"
                    '閉じるボタン押下
                    Me.Close()
                Case "ctlToolBar"
                    LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch ex As Exception
            ' Exceptions from LP_ControlEvent and the procedures below it all reach this point and
            ' are shown instead of being passed on.
            MsgBox("画面処理に失敗しました" _
                & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            'エラーは無視
        End Try
    End Sub
#End Region

#Region " 【プロシージャ】 コントロールイベント処理 "
    '*******************************************************************************
    '　処　理：コントロールイベント処理
    '　引　数：I/ para : 選択されたボタン
    '　戻り値：
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Dim strErrMsg As String = String.Empty
        Dim RetState As Boolean = True

        Try
            ' Indexes follow toolbar button order and the function-key mapping in ProcessCmdKey: 0
            ' cancel, 1 add, 2 update, 3 delete, 4 commit.
            Select Case para
                Case 0  '取消ボタン
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()

                Case 1  '追加ボタン
                    ' In key mode this checks the key-panel entries, so an add, update or delete
                    ' cannot start without the required code.
                    If Not (LP_DataCheckProc()) Then
                        Exit Sub
                    End If

                    FLG_MODE = "NEW"

                    ' The lookup decides whether the mode can continue, e.g. Add with an existing
                    ' code returns False, clears FLG_MODE and shows the message while the form
                    ' stays in key mode.
                    RetState = LP_DataReadProc(strErrMsg)
                    If RetState = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 2  '更新ボタン
                    If Not (LP_DataCheckProc()) Then
                        Exit Sub
                    End If

                    FLG_MODE = "UPDATE"

                    RetState = LP_DataReadProc(strErrMsg)
                    If RetState = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 3  '削除ボタン
                    If Not (LP_DataCheckProc()) Then
                        Exit Sub
                    End If

                    FLG_MODE = "DELETE"

                    RetState = LP_DataReadProc(strErrMsg)
                    If RetState = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strErrMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 4  '確定ボタン
                    ' In data mode the check covers only the name textbox, so a commit with a
                    ' blank required name stops here.
                    If Not (LP_DataCheckProc()) Then
                        Exit Sub
                    End If

                    ' The commit button is disabled in key mode, so this guard ensures nothing is
                    ' written unless a mode was entered through a successful read.
                    If Not PANEL_CTL = "KEY" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                If Not LP_InsertProc() Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If

                            Case "UPDATE"
                                If Not LP_UpdateProc() Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If

                            Case "DELETE"
                                If Not LP_DeleteProc() Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                        End Select
                        ' The form returns to key mode even when the write reports failure; the
                        ' pending mode is dropped rather than kept for a retry.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty

                        '発注事業所コードコンボを作成
                        CreateKeyCodeCmbBox()

                        LP_InitForm()
                    End If

            End Select

            ' Runs after every action, including a refused add and a cancel, so the buttons and
            ' panels always match the current PANEL_CTL and FLG_MODE.
            LP_SetDisplayStatus()

        Catch ex As Exception
            Throw ex

        End Try
    End Sub
#End Region

#Region " 【プロシージャ】 画面の初期化処理 "
    '*******************************************************************************
    '　処　理：画面の初期化処理
    '　引　数：なし
    '　戻り値：なし
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Sub LP_InitForm()

        Try
            cmbKeyCode.Text = String.Empty
            txtKeyName.Text = String.Empty

            ' Both panels are reset through the controller, so input-check state left over from
            ' the last action does not carry into the next one.
            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)

            cmbKeyCode.Focus()

        Catch ex As Exception
            Throw ex

        End Try

    End Sub
#End Region

#Region " 【メソッド】 データパネルコントロールチェック "
    '*******************************************************************************
    '　処　理：データパネルコントロールチェック
    '　引　数：なし
    '　戻り値：エラー判定
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Function LP_DataCheckProc() As Boolean
        Dim errke As ArrayList
        Dim errta As String = Nothing
        Dim CheckOnly As Boolean = False

        Try
            ' Key mode gets a list of messages for the whole key panel and shows only the first;
            ' data mode checks the name textbox alone, where Nothing means no error.
            If PANEL_CTL = "KEY" Then
                errke = scr.checkInputMustBe(ctlKeyPanel.Controls)
            Else
                CheckOnly = True
                errta = scr.checkInputMustBe(txtKeyName)
            End If

            If CheckOnly = False Then
                If errke.Count = 0 Then Return True

                MsgBox(errke(0), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            Else
                If errta Is Nothing Then Return True

                MsgBox(errta, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Function
#End Region

#Region " 【プロシージャ】 発注事業所マスタ読み込み処理 "
    '*******************************************************************************
    '　処　理：発注事業所マスタ読み込み処理
    '　引　数：O/ errMsg : エラーメッセージ
    '　戻り値：Boolean
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        Dim r() As DataRow = Nothing
        Dim keyCode As String
        Dim keyName As String

        Try
            ' The combo text is used as the key, so a typed code that is not in the list is looked
            ' up the same way as a picked one.
            keyCode = cmbKeyCode.Text
            gnXml.getDataRowAry(r, c_ORDER_OFFICE_CODE, keyCode)
            If Not IsNothing(r) Then
                ' An empty result array and a Nothing result are handled alike: both mean the code
                ' is not registered.
                If r.Length > 0 Then
                    Select Case FLG_MODE
                        Case "NEW"
                            ' E.g. Add with code "001" already on file sets the message "<code
                            ' label>[001]は既に登録済みです" and blocks the add.
                            errMsg = lblKeyCode.Text & "[" & keyCode & "]は既に登録済みです"
                            Return False
                        Case Else
                            ' Update and delete both load the stored name into the textbox, so the
                            ' data panel shows the current value before commit.
                            keyName = gnXml.getValue(c_ORDER_OFFICE_NAME, keyCode)
                            txtKeyName.Text = keyName

                            Return True
                    End Select
                Else
                    Select Case FLG_MODE
                        Case "NEW"
                            Return True
                        Case Else
                            ' Update or delete of an unknown code fails with the not-registered
                            ' message built from the label caption and the code.
                            errMsg = lblKeyCode.Text & "[" & keyCode & "]は登録されていません"
                            Return False
                    End Select
                End If
            Else
                Select Case FLG_MODE
                    Case "NEW"
                        Return True
                    Case Else
                        errMsg = lblKeyCode.Text & "[" & keyCode & "]は登録されていません"
                        Return False
                End Select
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " 【プロシージャ】 発注事業所マスタ追加処理 "
    '*******************************************************************************
    '　処　理：発注事業所マスタ追加処理
    '　引　数：なし
    '　戻り値：Boolean
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Function LP_InsertProc() As Boolean
        Dim CodeNum As String

        Try

            'コード取得
            CodeNum = cmbKeyCode.Text

            '発注事業所コード設定
            gnXml.setNewData(c_ORDER_OFFICE_CODE, CodeNum, CodeNum)
            gnXml.setNewData(c_ORDER_OFFICE_NAME, CodeNum, txtKeyName.Text)
            ' A failed save is raised as an exception carrying gnXml.ERR_MSG, so it goes to the
            ' toolbar or function-key handler's message box rather than returning False.
            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " 【プロシージャ】 発注事業所マスタ更新処理 "
    '*******************************************************************************
    '　処　理：発注事業所マスタ更新処理
    '　引　数：なし
    '　戻り値：Boolean
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Function LP_UpdateProc() As Boolean

        Try
            'マスタ更新処理
            LP_DeleteProc()
            LP_InsertProc()

            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#Region " 【プロシージャ】 発注事業所マスタ削除処理 "
    '*******************************************************************************
    '　処　理：発注事業所マスタ削除処理
    '　引　数：なし
    '　戻り値：Boolean
    '　機　能：
    '　備　考：
    '*******************************************************************************
    Private Function LP_DeleteProc() As Boolean
        Dim CodeNum As String

        Try

            'コード取得
            CodeNum = cmbKeyCode.Text

            '発注事業所マスタより削除
            gnXml.delValue(c_ORDER_OFFICE_CODE, CodeNum)
            gnXml.delValue(c_ORDER_OFFICE_NAME, CodeNum)

            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#Region "（オーバーライド）ProcessCmdKey"
    '*******************************************************************************
    '　処　理：ファンクションキーが押下された時の処理
    '　引　数：I/ msg : メッセージ
    '          I/ keyData : キーデータ
    '　戻り値：
    '　機　能：ファンクションキーが押下された時の処理を記載する
    '　備　考：
    '*******************************************************************************
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                               ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim bRetcode As Boolean = False

        Try
            ' Key preview is switched off while a key is handled and switched back on in Finally,
            ' even when the handler throws.
            Me.KeyPreview = False

            Select Case keyData

                ' ＜ファンクション＞ 新規 
                Case Keys.F2
                    ' Each function key acts only when its toolbar button is enabled, so keys obey
                    ' the same mode rules as clicks; True is returned either way so the key counts
                    ' as handled.
                    If tbbNew.Enabled Then LP_ControlEvent(1)

                    bRetcode = True

                ' ＜ファンクション＞ 変更 
                Case Keys.F3
                    If tbbUpdate.Enabled Then LP_ControlEvent(2)

                    bRetcode = True

                ' ＜ファンクション＞ 確定
                Case Keys.F4
                    If tbbCommit.Enabled Then LP_ControlEvent(4)

                    bRetcode = True

                ' ＜ファンクション＞ 削除
                Case Keys.F8
                    If tbbDelete.Enabled Then LP_ControlEvent(3)

                    bRetcode = True

                ' ＜ファンクション＞ 取消
                Case Keys.F9
                    ' F9 cancels (index 0) and is enabled through tbbHome, the button that is only
                    ' active in data mode.
                    If tbbHome.Enabled Then LP_ControlEvent(0)

                    bRetcode = True

                ' ＜ファンクション＞ 
                Case Keys.F10

                    ' F10 is consumed with no action so that the key does not reach the base form
                    ' handling.
                    bRetcode = True

                ' ＜ファンクション＞ 閉じる
                Case Keys.F12
                    Me.Close()

                    bRetcode = True

                Case Else
                    ' Every other key goes to the base implementation, and its result is returned
                    ' unchanged.
                    bRetcode = MyBase.ProcessCmdKey(msg, keyData)
            End Select

            Return bRetcode

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" _
                & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            'エラーは無視
        Finally
            Me.KeyPreview = True
        End Try

    End Function
#End Region

End Class
