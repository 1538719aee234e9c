' Maintains transport shop entries in a general XML data file through a form with two states: in
' the key state the user picks or types a shop name in cmbKeyCode, and in the data state views or
' edits its contents in txtContents. OnLoad loads the screen definition and the data file, fills
' the combo and starts in the key state. Toolbar clicks and function keys both go to
' LP_ControlEvent with a numbered action. New, change and delete check required input and look up
' the key with LP_DataReadProc before switching to the data state, and save writes through
' LP_InsertProc, LP_UpdateProc or LP_DeleteProc, then refills the combo and returns to the key
' state. PANEL_CTL and FLG_MODE carry that state between calls, and LP_SetDisplayStatus turns it
' into button and panel enablement.
Imports System.IO
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports IT2CommonLib.clsCommon
Imports IT2ShareInfo.clsShareInfo
Imports IT2CommonLib.clsGeneralXml
Imports IT2ScreenCtl.clsScreenCtl
Imports IT2CommonLib.clsCommon.LOG_KIND
Imports IT2CommonLib.clsExControl

Public Class FrmV7CoopTransportShopMaster
    Inherits System.Windows.Forms.Form

#Region "変数宣言"

    ''' <summary>
    ''' Shared session data from the constructor; supplies the database control, chain and user
    ''' codes, the XML folder and the history log used throughout the form.
    ''' </summary>
    Private info As clsShareInfo
    ''' <summary>
    ''' Screen control built in OnLoad and released in OnClosed; it applies the screen definition
    ''' and runs the required-input checks.
    ''' </summary>
    Private scr As clsScreenCtl
    ''' <summary>
    ''' Transport shop data file; every read and write of entries goes through it, and xmlFileMake
    ''' writes it back after each change.
    ''' </summary>
    Private gnXml As clsGeneralXml

    ''' <summary>
    ''' Combined with DIR_CHAIN_XML and ".xml" to locate the screen definition file.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopTransportShopMaster" 		        '参照XML
    Private Const GN_FILE_ID As String = "GN_TransportShopManage" 					        '運送店情報XML
    Private Const c_KEY2 As String = "KEY2"
    Private Const c_VALUE As String = "VALUE"
    Private Const c_TRANS_SHOP_CD As String = "TRANS_SHOP_CD"
    Private Const c_TRANS_SHOP_NAME As String = "TRANS_SHOP_NAME"
    Private Const c_TRANS_SHOP_CA As String = "TRANS_SHOP_CA"

    ''' <summary>
    ''' Panel state, "KEY" while choosing a key and "DATA" while showing a record; display status
    ''' and required checks branch on it, and save acts only outside "KEY".
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Pending action "NEW", "UPDATE" or "DELETE", empty when none; it must be set before
    ''' LP_DataReadProc, which treats a found key as a duplicate for "NEW" and a missing key as an
    ''' error for the others.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' When True, refilling the combo also clears its typed text; when False the text is kept for
    ''' one refill and the flag is set back to True.
    ''' </summary>
    Private CMB_EMPTY_FLG As Boolean = True

    ''' <summary>
    ''' Name of the extra value in the screen definition whose value selects the rows listed in the
    ''' combo.
    ''' </summary>
    Private Const CD_KEY As String = "CD_KEY"
#End Region

#Region "Constructor"

    '------------------------------------------------------------------------------------------
    '   機能：コンストラクタ
    '------------------------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(ByRef prmInfo As clsShareInfo)
        MyBase.New()
        InitializeComponent()
        ' Keeps the caller's shared-info object; it is first used in OnLoad.
        info = prmInfo
    End Sub

#End Region

#Region "Form Event"

    '------------------------------------------------------------------------------------------
    '   機能：画面ロード
    '------------------------------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            ' Starting in the key state makes LP_SetDisplayStatus below enable the new, change and
            ' delete buttons.
            PANEL_CTL = "KEY"
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)															' 画面制御クラス初期処理
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml")) 	                                                        '画面属性を設定する
            Me.Text = scr.getMyTitle															   	                                    ' タイトル名取得
            ' Applies the screen-definition properties to the key and data controls.
            scr.setSimpleObjectProperty(Me.lblKeyCode)
            scr.setSimpleObjectProperty(Me.lblContents)
            scr.setSimpleObjectProperty(Me.cmbKeyCode)
            scr.setSimpleObjectProperty(Me.txtContents)

            '2)　運送店情報XMLファイル　読込　（必須）
            gnXml = New clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, GN_FILE_ID & ".xml"))
            ' The data file is required; if it cannot be opened for writing, loading is aborted
            ' through the catch below.
            If gnXml.initWriteXml() = False Then
                Throw New Exception("発注者情報ファイルの読み込みに失敗しました")
            End If

            '3)　運送店コードを検索してコンボボックスに載せる
            CreateKeyCodeCmbBox()

            '画面の表示状態を設定する
            LP_SetDisplayStatus()

            info.setProcHistory("運送店マスタ", "画面開始", LOG_OFF)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
            info.setProcHistory("運送店マスタ", "画面作成エラー", LOG_ERROR)
            ' After a load failure the form is disposed, so a partly built screen is never used.
            MyBase.Dispose()
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '   機能：画面クロージング
    '------------------------------------------------------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' An enabled data panel means a new or changed record is on screen and not saved;
            ' answering No cancels the close and skips the end-of-screen log entry.
            If Me.ctlDataPanel.Enabled = True Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            info.setProcHistory("運送店マスタ", "画面終了", LOG_OFF)
        Catch ex As Exception
            MsgBox("履歴の書き込みに失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '   機能：画面クローズ
    '------------------------------------------------------------------------------------------
    Protected Overrides Sub OnClosed(ByVal e As EventArgs)
        Try
            ' Drops the screen control created in OnLoad.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
        End Try
    End Sub

#End Region

#Region "privateMethod"

    ''' <summary>
    ''' キーコードコンボボックスの内容を読み込む
    ''' </summary>
    Private Sub CreateKeyCodeCmbBox()

        Try
            Dim myDataRowAry() As DataRow = Nothing            '読み込んだデータに使用する配列
            Dim myArrList As New ArrayList
            Dim tmpValue As String = String.Empty
            Dim myIndex As Integer = 0

            ' Clears the typed key unless a caller set the flag to False to keep it for this one
            ' refill.
            If CMB_EMPTY_FLG = True Then
                cmbKeyCode.Text = String.Empty
            Else
                CMB_EMPTY_FLG = True
            End If
            '既存のデータを一旦クリアする
            Me.cmbKeyCode.Items.Clear()
            ' Blank first entry so the combo can show no selection.
            Me.cmbKeyCode.Items.Add("")

            '読み込んだデータをコンボボックスに格納
            gnXml.getDataRowAry(myDataRowAry, scr.getExtraValue(CD_KEY))

            ' Rows come from the key named by CD_KEY; when there are none, the combo keeps only
            ' the blank entry.
            If IsNothing(myDataRowAry) = False Then
                Dim myRow As DataRow
                For Each myRow In myDataRowAry

                    tmpValue = myRow(c_VALUE)

                    ' The ArrayList remembers values already added so each VALUE appears once;
                    ' rows "A", "B", "A" give the items "", "A", "B".
                    myIndex = myArrList.IndexOf(tmpValue)
                    If myIndex < 0 Then
                        Me.cmbKeyCode.Items.Add(myRow(c_VALUE))
                        myArrList.Add(tmpValue)
                    End If
                Next

                'キーコード順に整列する
                cmbKeyCode.mySorted(0)
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 各ボタン・パネル制御を行う
    ''' </summary>
    Private Sub LP_SetDisplayStatus()
        Try
            ' Any other PANEL_CTL value leaves the controls as they are.
            Select Case PANEL_CTL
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
                    ' Delete shows the record read-only while commit stays enabled to confirm the
                    ' deletion.
                    If FLG_MODE = "DELETE" Then
                        Me.ctlDataPanel.Enabled = False
                    Else
                        Me.ctlDataPanel.Enabled = True
                    End If
                Case Else
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ボタン処理
    ''' </summary>
    Private Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
                          Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        Try
            ' Two toolbars share this handler; the sender's name tells them apart.
            Select Case CType(sender, Control).Name
                Case "ctlToolBar_Exit"
                    '閉じる処理
                    Me.Close()
                Case "ctlToolBar"
                    ' The button's position is the action code, so the order of buttons in
                    ' ctlToolBar must follow 0 cancel, 1 new, 2 change, 3 delete, 4 save.
                    Call LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch ex As Exception
            ' Exceptions rethrown by the action handlers end here and are shown without closing
            ' the form.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '   機能：ボタンイベント処理　制御
    '------------------------------------------------------------------------------------------
    ''' <summary>
    '''   ボタン制御処理
    '''   0　取消
    '''   1　新規
    '''   2　変更
    '''   3　削除
    '''   4　保存
    ''' </summary>
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Try
            Dim msg As String = String.Empty

            ' An early Exit Sub after a failed required check also skips LP_SetDisplayStatus,
            ' leaving the state unchanged.
            Select Case para
                Case 0 '取り消し
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    Call LP_InitForm()
                Case 1 '登録
                    ' In the key state this checks the key panel, so an empty required key stops
                    ' before any lookup.
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "NEW"
                    ' On a failed lookup the mode is cleared and PANEL_CTL stays "KEY", so the
                    ' user stays on key selection with the reason shown.
                    If LP_DataReadProc(msg) = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(msg, MsgBoxStyle.Information, Me.Text)

                    End If
                Case 2 '変更
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "UPDATE"
                    If LP_DataReadProc(msg) = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(msg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case 3 '削除
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "DELETE"
                    If LP_DataReadProc(msg) = True Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(msg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case 4 '保存
                    ' In the data state this checks the data panel's required fields instead.
                    If LP_DataCheckProc() = False Then Exit Sub
                    ' Save in the key state changes nothing but still refreshes the display
                    ' status.
                    If PANEL_CTL <> "KEY" Then
                        '更新データをセット
                        Select Case FLG_MODE
                            Case "NEW"
                                If LP_InsertProc() = False Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case "UPDATE"
                                If LP_UpdateProc() = False Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                            Case "DELETE"
                                If LP_DeleteProc() = False Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                End If
                        End Select
                        ' Returns to the key state whether or not the write succeeded; refilling
                        ' the combo makes added names appear and deleted ones disappear.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty
                        CreateKeyCodeCmbBox()
                        Call LP_InitForm()
                    End If
            End Select
            Call LP_SetDisplayStatus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '   機能：画面初期化
    '------------------------------------------------------------------------------------------
    Private Sub LP_InitForm()
        Try

            Me.cmbKeyCode.Text = String.Empty
            Me.txtContents.Text = String.Empty

            ' Resets the required-input state of both panels through the screen control.
            scr.initInputMustBe(Me.ctlKeyPanel.Controls)
            scr.initInputMustBe(Me.ctlDataPanel.Controls)
            Me.cmbKeyCode.Focus()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '------------------------------------------------------------------------------------------
    '   機能：必須チェック
    '------------------------------------------------------------------------------------------
    ''' <summary>
    ''' 必須チェック処理
    ''' </summary>
    Private Function LP_DataCheckProc() As Boolean
        Try
            Dim arrList As ArrayList
            ' The panel checked follows the current state, so one routine serves both key
            ' selection and save.
            If PANEL_CTL = "KEY" Then
                arrList = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
            Else
                arrList = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
            End If

            '先頭行だけ返す
            If arrList.Count = 0 Then
                '正常終了
                Return True
            Else
                ' Only the first message is shown; with two empty required fields the user sees
                ' one message per attempt.
                MsgBox(arrList.Item(0), MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '------------------------------------------------------------------------------------------
    '   機能：データを読込む
    '------------------------------------------------------------------------------------------
    ''' <summary>
    ''' データ読み込み
    ''' </summary>
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        Try
            Dim myDbRowAry() As DataRow = Nothing
            ' The combo's text, typed or chosen, is the shop key for lookup and writes.
            Dim value As String = Me.cmbKeyCode.Text

            gnXml.getDataRowAry(myDbRowAry, c_TRANS_SHOP_NAME, value)

            ' Nothing and an empty array both count as not found.
            If IsNothing(myDbRowAry) = False Then
                If myDbRowAry.Length > 0 Then
                    Select Case FLG_MODE
                        Case "NEW"
                            errMsg = Me.lblKeyCode.Text & "[" & value & "]は既に登録済みです"
                            Return False
                        Case Else
                            ' For change and delete, the stored contents for this key are shown;
                            ' delete then shows them read-only.
                            Me.txtContents.Text = gnXml.getValue(c_TRANS_SHOP_CA, value)
                            Return True
                    End Select
                End If
            End If

            ' Key not found: only a new entry may go on, e.g. UPDATE with key "X" absent returns
            ' False with the "not registered" message.
            Select Case FLG_MODE
                Case "NEW"
                    Return True
                Case Else
                    errMsg = Me.lblKeyCode.Text & "[" & value & "]は登録されていません"
                    Return False
            End Select

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' データ追加処理を行う
    ''' TRANS_SHOP_NAME, TRANS_SHOP_CA
    ''' </summary>
    Private Function LP_InsertProc() As Boolean
        Try
            Dim key As String = Me.cmbKeyCode.Text

            ' The name entry stores the key as its own value; the contents entry stores
            ' txtContents under the same key.
            gnXml.setNewData(c_TRANS_SHOP_NAME, key, key)
            gnXml.setNewData(c_TRANS_SHOP_CA, key, Me.txtContents.Text)

            ' A failed write raises an exception carrying ERR_MSG, so this function returns True
            ' or throws, never False.
            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' データ更新処理を行う
    ''' TRANS_SHOP_NAME, TRANS_SHOP_CA
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean
        Try
            ' A change is a delete followed by an insert of the current values; each already
            ' writes the file, and their results need no check because failures arrive as
            ' exceptions.
            LP_DeleteProc()
            LP_InsertProc()

            ' Writes the file once more after the replacement.
            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' データ削除処理を行う
    ''' TRANS_SHOP_NAME, TRANS_SHOP_CA を削除
    ''' </summary>
    Private Function LP_DeleteProc() As Boolean
        Try
            Dim key As String = Me.cmbKeyCode.Text

            ' Removes both the name and the contents entry for the key before writing the file.
            gnXml.delValue(c_TRANS_SHOP_NAME, key)
            gnXml.delValue(c_TRANS_SHOP_CA, key)

            If gnXml.xmlFileMake = False Then
                Throw New Exception(gnXml.ERR_MSG)
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "FunctionKey制御"

    '------------------------------------------------------------------------------------------
    '   機能：ファンクションキー制御
    '------------------------------------------------------------------------------------------
    ''' <summary>
    ''' ファンクションキー制御
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try

            ' KeyPreview is off while a key is handled and set back to True in Finally on every
            ' path, including the Return statements.
            KeyPreview = False
            Select Case keyData
                Case Keys.F2 '新規
                    ' Each key acts only when its toolbar button is enabled, so the keyboard
                    ' follows the same state rules as the toolbar, with F9 tied to the home
                    ' button.
                    If tbbNew.Enabled Then LP_ControlEvent(1)
                    Return True
                Case Keys.F3 '変更
                    If tbbUpdate.Enabled Then LP_ControlEvent(2)
                    Return True
                Case Keys.F4 '保存
                    If tbbCommit.Enabled Then LP_ControlEvent(4)
                    Return True
                Case Keys.F8 '削除
                    If tbbDelete.Enabled Then LP_ControlEvent(3)
                    Return True
                Case Keys.F9 '取消
                    If tbbHome.Enabled Then LP_ControlEvent(0)
                    Return True
                ' F10 is consumed and does nothing.
                Case Keys.F10
                    Return True
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    ' Keys not listed keep their normal handling.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            ' After an error the function ends without a Return, so it yields False, the default
            ' Boolean, and the key is treated as not processed.
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, vbCritical, Me.Text)
        Finally
            KeyPreview = True
        End Try
    End Function

#End Region

End Class
