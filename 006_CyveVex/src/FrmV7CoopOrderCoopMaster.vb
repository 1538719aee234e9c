' Maintains order-cooperative master entries, each a code with a name, stored in an XML file
' through clsGeneralXml. OnLoad sets up the screen controller and the XML store, fills the key
' combo box with existing codes and opens in the key panel. Toolbar clicks and function keys both
' lead into LP_ControlEvent. It validates input, looks the code up with LP_DataReadProc and moves
' between the key panel and the data panel using the shared PANEL_CTL and FLG_MODE fields. Saving
' inserts, updates or deletes according to FLG_MODE, rewrites the XML file, rebuilds the combo box
' and returns to the key panel.
Imports System.IO
Imports IT2ShareInfo.clsShareInfo
Imports IT2ScreenCtl
Imports IT2DBEngine.clsDBEngine
Imports IT2CommonLib.clsGeneralXml
Imports IT2CommonLib.clsCommon

Public Class FrmV7CoopOrderCoopMaster
    Inherits System.Windows.Forms.Form

#Region " 変数定義 "

    ''' <summary>
    ''' Shared object passed in through the constructor; it supplies the DB control, chain code,
    ''' user code, XML directory and the history log used on start, end and error.
    ''' </summary>
    Private info As IT2ShareInfo.clsShareInfo       'インスタンス
    Private scr As clsScreenCtl
    ''' <summary>
    ''' Created in OnLoad; every read, insert, delete and file write in this form goes through it.
    ''' </summary>
    Private gnXml As IT2CommonLib.clsGeneralXml     '発注生協マスタXML

    ''' <summary>
    ''' Both IDs become file names as ID &amp; ".xml" under info.DIR_CHAIN_XML, e.g.
    ''' GN_OrderCoopManage.xml.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7CoopOrderCoopMaster"
    Private Const GN_FILE_ID As String = "GN_OrderCoopManage"

    Private Const c_KEY2 As String = "KEY2"
    Private Const c_VALUE As String = "VALUE"
    ''' <summary>
    ''' Key names handed to gnXml; an entry's code and its name are stored under these two keys,
    ''' both indexed by the code string.
    ''' </summary>
    Private Const c_ORDER_COOP_CODE As String = "ORDER_COOP_CODE"
    Private Const c_ORDER_COOP_NAME As String = "ORDER_COOP_NAME"

    ''' <summary>
    ''' Holds "KEY" or "DATA"; it picks which panel is enabled, which controls LP_DataCheckProc
    ''' validates and whether Save does anything.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' Holds "", "NEW", "UPDATE" or "DELETE"; it must be set before LP_DataReadProc, because that
    ''' method's result depends on it.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' When True, CreateKeyCodeCmbBox blanks the combo text; when False it keeps the text for one
    ''' rebuild and resets itself to True.
    ''' </summary>
    Private CMB_EMPTY_FLG As Boolean = True
    ''' <summary>
    ''' Name of the screen extra value whose result selects the rows that fill the combo box.
    ''' </summary>
    Private Const CD_KEY As String = "CD_KEY"

#End Region

#Region " コンストラクタ "

    ''' <summary>
    ''' Only the shared object is kept here; screen and XML setup wait until OnLoad.
    ''' </summary>
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '引き継ぎインスタンス
        info = prmInfo

    End Sub

#End Region

#Region " OnLoad処理 "

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        Try

            ' Start in the key state; LP_SetDisplayStatus at the end of OnLoad reads this to
            ' enable the key panel.
            PANEL_CTL = "KEY"

            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The screen definition must be loaded before the title and control properties are
            ' taken from it.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle
            scr.setSimpleObjectProperty(lblKeyCode)
            scr.setSimpleObjectProperty(lblKeyName)
            scr.setSimpleObjectProperty(cmbKeyCode)
            scr.setSimpleObjectProperty(txtKeyName)

            gnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, GN_FILE_ID & ".xml"))
            ' A failed load throws into the Catch below, which shows the error, logs status 9 and
            ' disposes the form instead of showing it.
            If gnXml.initWriteXml() = False Then
                Throw New Exception("発注生協マスタ情報ファイルの読み込みに失敗しました")
            End If

            ' The combo is filled before the display state is applied, so focus lands on a
            ' populated combo box.
            CreateKeyCodeCmbBox()
            LP_SetDisplayStatus()

            info.setProcHistory("発注生協マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            info.setProcHistory("発注生協マスタ", "画面作成エラー", 9)
            Dispose()
        End Try

    End Sub

#End Region

#Region " OnClose処理 "

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try

            '閉じるとき編集中なら終了前に確認する
            If ctlDataPanel.Enabled = True Then
                ' The data panel is enabled only in the DATA state for NEW or UPDATE, so a pending
                ' delete closes without asking. Answering No cancels the close and skips the
                ' end-of-screen history entry.
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            info.setProcHistory("発注生協マスタ", "画面終了", 0)

        Catch ex As Exception
            MsgBox("履歴の書き込みに失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Try
            ' Releases the screen controller once the form has closed.
            scr = Nothing
        Catch ex As Exception
            MsgBox("画面の終了に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region " カスタマイズメソッド "

#Region "画面内コントロール制御関連のメソッド"

    ' *** 機能         : 発注生協コードコンボボックスの設定
    ' *** 返り値       : 無し
    ' *** 機能説明     : マスタXMLから発注生協コードを取得し、コンボボックスに設定します
    ' *** 備考         : 
    ' ***
    Private Sub CreateKeyCodeCmbBox()

        Try
            Dim datarows() As DataRow = Nothing
            Dim listValue As New ArrayList
            Dim xmlValue As String = String.Empty
            Dim listIndex As Integer = 0
            'コンボボックスの最初の値を空文字にする
            If CMB_EMPTY_FLG Then
                cmbKeyCode.Text = String.Empty
            Else
                CMB_EMPTY_FLG = True
            End If
            With cmbKeyCode

                'キーエリアコンボボックスの再設定
                .Items.Clear()

                ' The empty first item lets the user clear the selection; it stays first whatever
                ' rows follow.
                .Items.Add(String.Empty)
                ' Rows are chosen by the CD_KEY extra value, and each row's VALUE column becomes
                ' an item.
                gnXml.getDataRowAry(datarows, scr.getExtraValue(CD_KEY))
                If IsNothing(datarows) = False Then
                    Dim dr As DataRow
                    For Each dr In datarows
                        xmlValue = dr.Item(c_VALUE)
                        ' listValue records values already added, so duplicates are skipped; rows
                        ' A, B, A give the items "", A, B.
                        listIndex = listValue.IndexOf(xmlValue)
                        If listIndex < 0 Then
                            .Items.Add(dr.Item(c_VALUE))
                            listValue.Add(xmlValue)
                        End If
                    Next
                    ' Called only when rows were returned; an empty result leaves just the blank
                    ' item.
                    .MySorted(0)
                End If
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' *** 機能         : 表示切り替えメソッド
    ' *** 返り値       : 無し
    ' *** 機能説明     : 表示データの内容により表示の切り替えを制御する
    ' *** 備考         : 
    ' ***
    Private Sub LP_SetDisplayStatus()

        Try
            ' Any value other than "KEY" or "DATA" leaves every button and panel as it was.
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
                    ' In DELETE the data panel stays disabled, so the loaded name is read-only,
                    ' while Commit is still enabled to confirm the removal.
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

#Region "データアクセス関連のメソッド"

    ' *** 機能         : コントロールイベント処理
    ' *** 返り値       : 無し
    ' *** 機能説明     : ツールバーボタンをクリックしたときの処理を行う
    ' *** 備考         : 
    ' ***
    Private Sub LP_ControlEvent(ByVal para As Integer)
        Try
            Dim errMsg As String = String.Empty
            'ボタンイベント処理
            Select Case para
                Case 0 '取消(Home)ボタン
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()

                Case 1 '新規(New)ボタン
                    ' Validation failure exits before LP_SetDisplayStatus, so the panels and mode
                    ' stay unchanged.
                    If LP_DataCheckProc() = False Then Exit Sub

                    'DB検索（処理内容をNEWにしておく）
                    FLG_MODE = "NEW"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Text)
                    End If

                Case 2 '変更(Update)ボタン
                    If LP_DataCheckProc() = False Then Exit Sub

                    'DB検索（処理内容をUPDATEにしておく）
                    FLG_MODE = "UPDATE"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Text)
                    End If

                Case 3 '削除(Delete)ボタン
                    If LP_DataCheckProc() = False Then Exit Sub

                    'DB検索（処理内容をDELETEにしておく）
                    FLG_MODE = "DELETE"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Text)
                    End If

                Case 4 '保存(Save)ボタン
                    ' In the DATA state this checks only the name box.
                    If LP_DataCheckProc() = False Then Exit Sub

                    ' Save pressed in the key state does nothing except refresh the buttons.
                    If PANEL_CTL <> "KEY" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                ' The write methods raise an exception when xmlFileMake fails
                                ' rather than returning False, so such failures reach the caller's
                                ' error message box.
                                If LP_InsertProc() = False Then MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Text)
                            Case "UPDATE"
                                If LP_UpdateProc() = False Then MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Text)
                            Case "DELETE"
                                If LP_DeleteProc() = False Then MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Text)
                        End Select

                        ' After any save the form returns to the key state, and the combo is
                        ' rebuilt so added or removed codes appear.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty
                        CreateKeyCodeCmbBox()
                        LP_InitForm()

                    End If

            End Select

            'ボタンコントロールの設定
            LP_SetDisplayStatus()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' *** 機能         : 初期化メソッド
    ' *** 返り値       : 無し
    ' *** 機能説明     : 画面を初期化する
    ' *** 備考         : 
    ' ***
    Private Sub LP_InitForm()
        Try
            '部支所区分コードキークリア
            cmbKeyCode.Text = String.Empty
            txtKeyName.Text = String.Empty

            'エラー発生コントロールクリア
            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)

            cmbKeyCode.Focus()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ' *** 機能         : データチェックメソッド
    ' *** 返り値       : True=正常，False=エラー有り
    ' *** 機能説明     : キー入力エリア・データ入力エリアのデータチェックを行う
    ' *** 備考         : 
    ' ***
    Private Function LP_DataCheckProc() As Boolean
        Try

            Dim errArr As ArrayList                                     'データチェック戻り値
            Dim errText As String = Nothing
            Dim execFlg As Boolean = False

            '1. 画面項目入力チェック(必須入力、入力形式、サイズチェック)

            If PANEL_CTL = "KEY" Then
                errArr = scr.checkInputMustBe(ctlKeyPanel.Controls)      'コード１
            Else
                execFlg = True
                errText = scr.checkInputMustBe(txtKeyName)               '部支所区分名をチェック
            End If

            If execFlg = False Then
                If errArr.Count = 0 Then
                    Return True
                Else
                    MsgBox(errArr(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            Else
                'エラーなしの場合
                If errText Is Nothing Then
                    Return True

                Else
                    'エラーが発生した場合（メッセージを表示）
                    MsgBox(errText, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ' *** 機能         : データ読込メソッド
    ' *** 返り値       : True=正常，False=エラー有り
    ' *** 機能説明     : XMLファイルから情報を取得する
    ' *** 備考         : 
    ' ***
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean
        Try
            '入力情報での発注生協マスタの検索
            Dim datarows() As DataRow = Nothing
            Dim tmpCode As String = cmbKeyCode.Text
            ' Fetches rows whose ORDER_COOP_CODE matches the combo text. If a row is found, NEW
            ' fails as already registered, while other modes load the name and succeed. If nothing
            ' is found (null or empty), NEW succeeds and other modes fail as not registered. For
            ' example, an existing code 10 in NEW yields the key label followed by
            ' "[10]は既に登録済みです".
            gnXml.getDataRowAry(datarows, c_ORDER_COOP_CODE, tmpCode)

            If IsNothing(datarows) = False Then
                If datarows.Length > 0 Then
                    Select Case FLG_MODE
                        Case "NEW"
                            errMsg = lblKeyCode.Text & "[" & tmpCode & "]は既に登録済みです"
                            Return False
                        Case Else
                            ' The name is looked up under the code as its key, matching how
                            ' LP_InsertProc stores it.
                            txtKeyName.Text = gnXml.getValue(c_ORDER_COOP_NAME, tmpCode)
                            Return True
                    End Select
                Else
                    'NEW以外でデータが存在しない場合はエラー
                    Select Case FLG_MODE
                        Case "NEW"
                            Return True
                        Case Else
                            errMsg = lblKeyCode.Text & "[" & tmpCode & "]は登録されていません"
                            Return False
                    End Select
                End If
            Else
                Select Case FLG_MODE
                    Case "NEW"
                        Return True
                    Case Else
                        errMsg = lblKeyCode.Text & "[" & tmpCode & "]は登録されていません"
                        Return False
                End Select
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' *** 機能         : データ挿入メソッド
    ' *** 返り値       : True=正常，False=エラー有り
    ' *** 機能説明     : 画面に入力された情報をXMLファイルに書き込む
    ' *** 備考         : 
    ' ***
    Private Function LP_InsertProc() As Boolean
        Try
            Dim codeStr As String = cmbKeyCode.Text
            ' Two entries are written for the code: one under the code key whose value is the code
            ' itself, and one under the name key holding the entered name.
            gnXml.setNewData(c_ORDER_COOP_CODE, codeStr, codeStr)
            gnXml.setNewData(c_ORDER_COOP_NAME, codeStr, txtKeyName.Text)
            ' Changes stay in memory until xmlFileMake writes the file; a failed write is raised
            ' with gnXml.ERR_MSG.
            If gnXml.xmlFileMake() = False Then
                Throw New Exception(gnXml.ERR_MSG)
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' *** 機能         : データ更新メソッド
    ' *** 返り値       : True=正常，False=エラー有り
    ' *** 機能説明     : 更新ボタンをクリックしたときの処理を行う
    ' *** 備考         : 
    ' ***
    Private Function LP_UpdateProc() As Boolean
        Try
            ' An update is a delete followed by an insert of the same code, so the old name entry
            ' is gone before the new one is added. Each of the two calls writes the file, and the
            ' file is written once more below.
            LP_DeleteProc()
            LP_InsertProc()
            If gnXml.xmlFileMake() = False Then
                Throw New Exception(gnXml.ERR_MSG)
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' *** 機能         : データ削除メソッド
    ' *** 返り値       : True=正常，False=エラー有り
    ' *** 機能説明     : 削除ボタンをクリックしたときの処理を行う
    ' *** 備考         : 
    ' ***
    Private Function LP_DeleteProc() As Boolean
        Try
            Dim codeStr As String = cmbKeyCode.Text
            ' Both entries keyed by the code are removed, undoing exactly what LP_InsertProc adds.
            gnXml.delValue(c_ORDER_COOP_CODE, codeStr)
            gnXml.delValue(c_ORDER_COOP_NAME, codeStr)
            If gnXml.xmlFileMake() = False Then
                Throw New Exception(gnXml.ERR_MSG)
            Else
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#End Region

#Region "Myコントロールイベント"

    '-- キーの設定 --
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try

            ' KeyPreview is turned off while a key is handled, and the Finally block restores it
            ' even when an error occurs.
            KeyPreview = False

            ' Each function key runs its action only if the matching toolbar button is enabled, so
            ' keys follow the same state rules as the toolbar. Returning True marks the key as
            ' handled.
            Select Case keyData
                Case Keys.F2
                    If tbbNew.Enabled = True Then LP_ControlEvent(1)
                    Return True
                Case Keys.F3
                    If tbbUpdate.Enabled = True Then LP_ControlEvent(2)
                    Return True
                Case Keys.F4
                    If tbbCommit.Enabled = True Then LP_ControlEvent(4)
                    Return True
                Case Keys.F8
                    If tbbDelete.Enabled = True Then LP_ControlEvent(3)
                    Return True
                Case Keys.F9
                    If tbbHome.Enabled = True Then LP_ControlEvent(0)
                    Return True
                ' F10 is swallowed, and F12 closes through OnClosing so the unsaved-edit
                ' confirmation still applies.
                Case Keys.F10 : Return True 'F10キーの機能は無効
                Case Keys.F12 : Me.Close() : Return True

                Case Else
                    ' Unlisted keys go to the base handler; after a caught error the function
                    ' returns False.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True
        End Try
    End Function

    '--- ツールボタンクリックイベント ---
    Private Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) _
    Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        Try
            '共通ボタンのクリックイベント処理
            Select Case CType(sender, System.Windows.Forms.Control).Name
                Case "ctlToolBar_Exit" 'Exitボタン
                    Me.Close()
                Case "ctlToolBar" '確定ボタン・取消ボタン・新規ボタン・変更ボタン・削除ボタン
                    ' The clicked button's position is passed straight through, so the main
                    ' toolbar's button order must match the 0–4 cases in LP_ControlEvent.
                    LP_ControlEvent(ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

End Class
