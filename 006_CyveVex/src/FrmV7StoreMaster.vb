' Maintains delivery-destination (store/center) master records, each identified by a code and a
' GLN, held in a cached DataTable and in the database. OnLoad builds a clsScreenCtl from an XML
' screen definition, loads the master rows into DtStoreList, and fills the code, GLN and type
' combo boxes from that cache. The form moves between a key panel and a data panel, tracked by
' PANEL_CTL, while FLG_MODE records whether a new or an update edit is under way. Toolbar buttons
' and function keys both go through LP_ControlEvent, which checks input, reads or writes the
' database, and then calls LP_SetDisplayStatus to enable the matching buttons and panel. Choosing
' or entering a code fills in the matching GLN from the cache, and the reverse, with the handlers
' detached during the fill.
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2CommonLib
Imports IT2ShareInfo

Public Class FrmV7StoreMaster

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared session context. Only the second constructor sets it, and OnLoad reads it right away
    ''' for the DB controller, chain and user codes, XML directory and CHAIN_MODE.
    ''' </summary>
    Dim Info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Created in OnLoad and set to Nothing in OnClosed; the combo change handlers test it for
    ''' Nothing before doing any work.
    ''' </summary>
    Dim scr As clsScreenCtl

    ''' <summary>
    ''' "KEY" while the key panel is editable, "DATA" while the data panel is; LP_SetDisplayStatus,
    ''' LP_DataCheckProc and the save branch all branch on it.
    ''' </summary>
    Private PANEL_CTL As String = String.Empty
    ''' <summary>
    ''' "NEW", "UPDATE" or empty. It is set before LP_DataReadProc runs and cleared on cancel, on a
    ''' failed read and after a successful save.
    ''' </summary>
    Private FLG_MODE As String = String.Empty
    ''' <summary>
    ''' Formatted once per save, so that on insert the create and update columns get the same
    ''' timestamp.
    ''' </summary>
    Private strNow As String
    Private AddWHash As IT2EXHashTable   ' 画面スタート時にあらかじめ検索で使う項目を用意しておく

    Private Const DISPLAY_ID As String = "DISP_FrmV7StoreMaster"
    Private DISPLAY_NAME As String = "FrmStoreMaster"
    ''' <summary>
    ''' Column names bound to the code and GLN combos, resolved in OnLoad before any list is built,
    ''' because DataTable filter expressions and sort orders below are written with them.
    ''' </summary>
    Private COL_CODE As String = String.Empty
    Private COL_GLN As String = String.Empty
    ''' <summary>
    ''' In-memory copy of the GRP1 query result. It feeds the code and GLN combos and the code/GLN
    ''' lookups, and it is reloaded after every save.
    ''' </summary>
    Private DtStoreList As New DataTable

#Region " Windows フォーム デザイナーで生成されたコード "

    '互換性のため
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        Info = prmInfo


    End Sub

#End Region

#Region "画面制御処理"
    ''' <summary>
    ''' 画面をロードする
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Any failure during setup shows the message and stack trace, logs history status 9 and
        ' disposes the form.
        Try

            Me.Refresh()

            '初期モードを設定する
            PANEL_CTL = "KEY"

            '画面制御クラスの生成＆初期データの所得
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' The screen definition XML is named after DISPLAY_ID and read from the chain's XML
            ' directory; title, column bindings and the GRP1 query used below come through scr.
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            '画面タイトルを設定する
            Me.Text = scr.getMyTitle

            '画面タイトルへ代入しておく
            DISPLAY_NAME = Me.Text

            '編集対象にするオブジェクトを登録しておく
            scr.setSimpleObjectProperty(cmbStoreCd)
            scr.setSimpleObjectProperty(cmbGLNCd)
            scr.setSimpleObjectProperty(cmbTypeCd)
            scr.setSimpleObjectProperty(txtStoreNM)
            scr.setSimpleObjectProperty(txtStoreKANA)
            scr.setSimpleObjectProperty(lblStoreCD)
            scr.setSimpleObjectProperty(lblStoreGLN)
            scr.setSimpleObjectProperty(lblStoreType)
            scr.setSimpleObjectProperty(lblStoreNM)
            scr.setSimpleObjectProperty(lblStoreKANA)
            scr.setSimpleObjectProperty(txtCreate_DT)
            scr.setSimpleObjectProperty(txtUpdate_DT)

            'TEXT初期化
            cmbStoreCd.Text = String.Empty
            cmbGLNCd.Text = String.Empty

            ' コード・GLN変更時取得キーに使うカラム名を取得する
            COL_CODE = scr.getSingleBindDBColumnName(cmbStoreCd.Name)
            COL_GLN = scr.getSingleBindDBColumnName(cmbGLNCd.Name)

            ' リストの項目を追加する
            setStoreMasterList()
            SetStoreCmbBox()
            SetStoreGLNCmbBox()
            SetStoreTypeCmbBox()

            ' PANEL_CTL is "KEY" at this point, so New and Update are enabled and the data panel
            ' is locked.
            LP_SetDisplayStatus()

            '処理が重いのでコンボボックスの選択変更イベントは画面起ち上がり後にセットする
            setComboHandle(True)

            ' In CHAIN_MODE 22001 a red notice is shown. The same mode also requires an
            ' 8-character code on New, forces the type to 0 on insert and moves focus to the name
            ' box.
            If Info.CHAIN_MODE = 22001 Then
                Me.lblMsg.Visible = True
                Me.lblMsg.Text = "店舗／センターGLNは13桁の値を入力してください。" & ControlChars.CrLf & _
                                 "※不明の場合は" & """0""" & "を入力してください。"
                Me.lblMsg.ForeColor = Color.Red
            End If

            ' History status 0 marks a normal start or end; the error path writes 9.
            Info.setProcHistory("納品先マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("納品先マスタ", "画面作成エラー", 9)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 画面を閉じる
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try

            ' An enabled data panel means a new or update edit is open. Answering No cancels the
            ' close and skips the end-of-screen history entry.
            If ctlDataPanel.Enabled Then
                If MsgBox("編集中です。編集中の情報を破棄してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            Info.setProcHistory("納品先マスタ", "画面終了", 0)

        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 画面を閉じる
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)

        Try

            '画面制御クラスの削除
            scr = Nothing

        Catch ex As Exception
            MsgBox("画面の終了処理に失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' ツールバーのボタンクリックを処理する
    ''' </summary>
    ''' <param name="sender">呼び出し元(通常はシステムから)</param>
    ''' <param name="e">イベントパラメータ(通常はシステムから)</param>
    ''' <remarks></remarks>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick

        Try

            ' Both toolbars share this handler and are told apart by control name.
            Select Case CType(sender, System.Windows.Forms.Control).Name

                Case "ctlToolBar_Exit"            '終了

                    Me.Close()

                Case "ctlToolBar"                 'ツールバー

                    ' The button's index is passed straight through as the command code (0 cancel,
                    ' 1 new, 2 update, 3 save), so the toolbar's button order must match that
                    ' numbering.
                    LP_ControlEvent(Me.ctlToolBar.Buttons.IndexOf(e.Button))

            End Select

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "業務処理"

#Region "各コマンドイベント処理"

    ''' <summary>
    ''' 画面上のコマンドイベントを処理します
    ''' </summary>
    ''' <param name="para">押されたコマンドボタン位置を設定（取消:0 新規:1 更新:2 保存:3）</param>
    ''' <remarks>押されたボタンの位置からパネルの状態とパネルの状態から押されたボタンを想定して動作する</remarks>
    Private Sub LP_ControlEvent(ByVal para As Integer)

        Try
            Dim strMsg As String = String.Empty

            ' Cancel and save return to the key panel; new and update move to the data panel only
            ' when LP_DataReadProc succeeds.
            Select Case para
                Case 0
                    ' 取消
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    LP_InitForm()

                Case 1
                    ' 新規
                    If Not LP_DataCheckProc() Then Exit Sub
                    FLG_MODE = "NEW"
                    If Info.CHAIN_MODE = 22001 Then
                        ' This check comes after the required-field check and before the database
                        ' read. For example, a 7-character code such as "1234567" is rejected here
                        ' with no lookup.
                        If Not cmbStoreCd.Text.Length = 8 Then
                            MsgBox(lblStoreCD.Text & "には8桁のコードを設定してください", MsgBoxStyle.Information, Me.Text)
                            Exit Sub
                        End If
                    End If
                    ' On a failed read FLG_MODE is cleared and PANEL_CTL stays "KEY", so the
                    ' screen is left as it was.
                    If LP_DataReadProc(strMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 2
                    '更新
                    If Not LP_DataCheckProc() Then Exit Sub
                    FLG_MODE = "UPDATE"
                    If LP_DataReadProc(strMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(strMsg, MsgBoxStyle.Information, Me.Text)
                    End If

                Case 3
                    '保存
                    If Not LP_DataCheckProc() Then Exit Sub

                    ' Taken before the insert or update so both write procedures share one value.
                    strNow = Format(DateTime.Now(), "yyyy/MM/dd HH:mm:ss")

                    ' Save only writes while the data panel is active. In the key panel nothing is
                    ' saved, and only the button state is refreshed below.
                    If PANEL_CTL = "DATA" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                If Not LP_InsertProc() Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                            Case "UPDATE"
                                If Not LP_UpdateProc() Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                        End Select

                        ' パネル状態を取得の状態にする
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty

                        ' 存在するコードリストを取得する
                        setStoreMasterList()
                        SetStoreCmbBox()
                        SetStoreGLNCmbBox()

                        LP_InitForm()

                    End If
            End Select

            ' Runs after every branch, including cancel, so buttons and panels always follow the
            ' new PANEL_CTL.
            LP_SetDisplayStatus()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' コンボボックスイベントをセットする
    ''' </summary>
    ''' <param name="setMode"></param>
    ''' <remarks></remarks>
    Public Overridable Sub setComboHandle(ByVal setMode As Boolean)

        Try

            ' AddHandler does not skip duplicates, so every call with False must be paired with a
            ' later call with True; calling True twice would run each handler twice per event.
            If setMode Then
                AddHandler Me.cmbStoreCd.SelectedIndexChanged, AddressOf StoreCodeCmbBoxChanged
                AddHandler Me.cmbGLNCd.SelectedIndexChanged, AddressOf StoreGLNCmbBoxChanged
                AddHandler Me.cmbStoreCd.KeyDown, AddressOf LP_CmbEnter
                AddHandler Me.cmbGLNCd.KeyDown, AddressOf LP_CmbEnter
            Else
                RemoveHandler Me.cmbStoreCd.SelectedIndexChanged, AddressOf StoreCodeCmbBoxChanged
                RemoveHandler Me.cmbGLNCd.SelectedIndexChanged, AddressOf StoreGLNCmbBoxChanged
                RemoveHandler Me.cmbStoreCd.KeyDown, AddressOf LP_CmbEnter
                RemoveHandler Me.cmbGLNCd.KeyDown, AddressOf LP_CmbEnter
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 納品先コードコンボボックスに値をSET
    ''' </summary>
    ''' <param name="storeGLN">店舗／センターGLN</param>
    ''' <remarks></remarks>
    Private Sub SetStoreCmbBox(Optional ByVal storeGLN As String = Nothing)

        Try

            Dim aryRow() As DataRow = Nothing
            Dim strFilter As String = String.Empty

            cmbStoreCd.Items.Clear()
            ' A GLN narrows the list to that GLN's codes. Nothing or an empty string lists every
            ' cached code, sorted by COL_CODE.
            If Not String.IsNullOrEmpty(storeGLN) Then
                strFilter &= COL_GLN & " = '" & storeGLN & "' "
            End If

            ' DataTable.Select with an empty filter returns all rows; the second argument is the
            ' sort order.
            aryRow = Me.DtStoreList.Select(strFilter, COL_CODE)

            scr.setComboBoxItemFromDataRow(aryRow, cmbStoreCd, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 納品先GLNコンボボックスに値をSET
    ''' </summary>
    ''' <param name="storeCD">店舗／センターコード</param>
    ''' <remarks></remarks>
    Private Sub SetStoreGLNCmbBox(Optional ByVal storeCD As String = Nothing)

        Try

            Dim aryRow() As DataRow = Nothing
            Dim strFilter As String = String.Empty

            cmbGLNCd.Items.Clear()
            If Not String.IsNullOrEmpty(storeCD) Then
                ' Mirrors SetStoreCmbBox: a code narrows the GLN list, and with no code every GLN
                ' is listed, sorted by COL_GLN.
                strFilter &= COL_CODE & " = '" & storeCD & "' "
            End If

            aryRow = Me.DtStoreList.Select(strFilter, COL_GLN)

            scr.setComboBoxItemFromDataRow(aryRow, cmbGLNCd, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 納品先タイプコンボボックスに値をSET
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetStoreTypeCmbBox()

        Try
            cmbTypeCd.Items.Clear()
            ' The type list comes from scr rather than from DtStoreList, so saving a store does
            ' not refill it.
            scr.setComboBoxItem(cmbTypeCd, Nothing)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 納品先GLNコンボボックス値の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub customStoreGLNCmbBox()

        Try

            Dim strCode As String = cmbStoreCd.Text
            Dim strGLN As String = String.Empty

            ' getStoreGLN returns empty when the code is missing or matches more than one cached
            ' row; in both cases the GLN box is left as it is.
            strGLN = getStoreGLN(strCode)

            If Not strGLN = String.Empty Then
                cmbGLNCd.Text = strGLN
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 納品先コードコンボボックス値の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub customStoreCDCmbBox()

        Try

            Dim strGLN As String = cmbGLNCd.Text
            Dim strCode As String = String.Empty

            ' As above in reverse: only a GLN that matches exactly one cached row fills in the
            ' code box.
            strCode = getStoreCode(strGLN)

            If Not strCode = String.Empty Then
                cmbStoreCd.Text = strCode
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 納品先コードコンボボックス変更時に値を自動設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StoreCodeCmbBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If IsNothing(scr) Then Exit Sub

            ' コンボボックスイベントを外す
            setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbStoreCd.Text) Then
                customStoreGLNCmbBox()
            Else
                ' Clearing the code also clears the GLN, so the pair never shows a GLN left over
                ' from another code.
                cmbGLNCd.Text = String.Empty
            End If

            setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' 納品先GLNコンボボックス変更時に値を自動設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub StoreGLNCmbBoxChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            If IsNothing(scr) Then Exit Sub

            ' コンボボックスイベントを外す
            setComboHandle(False)

            If Not String.IsNullOrEmpty(cmbGLNCd.Text) Then
                customStoreCDCmbBox()
            Else
                ' Clearing the GLN clears the code, the mirror of StoreCodeCmbBoxChanged.
                cmbStoreCd.Text = String.Empty
            End If

            setComboHandle(True)

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & ControlChars.CrLf & ex.Message & ControlChars.CrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub


#End Region


    Private Sub LP_CmbEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        Try

            '自動ＥＮＴＥＲによる移動なので、ファンクションキーは使用不可とする。
            Me.KeyPreview = False

            ' Enter runs the same partner lookup as a selection change, so a typed value also
            ' fills the other box without picking it from the list.
            If e.KeyCode = Keys.Enter Then

                ' コンボボックスイベントを外す
                setComboHandle(False)

                ' The sender is cast to IT2EXCcmbBox, so only controls of that type should be
                ' wired to this handler.
                Select Case CType(sender, IT2CommonLib.IT2EXCcmbBox).Name
                    Case "cmbStoreCd"
                        customStoreGLNCmbBox()
                    Case "cmbGLNCd"
                        customStoreCDCmbBox()
                End Select

                setComboHandle(True)
            End If

            Me.KeyPreview = True

        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & ControlChars.CrLf & ex.Message.ToString & ControlChars.CrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' モードに一致したコマンドボタンを表示もしくは非表示にする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LP_SetDisplayStatus()

        Try

            ' KEY enables New, Update and Exit. DATA enables Home (cancel), Commit and Exit. The
            ' ProcessCmdKey function keys follow the same Enabled flags.
            Select Case PANEL_CTL
                Case "KEY"
                    tbbExit.Enabled = True
                    tbbHome.Enabled = False
                    tbbNew.Enabled = True
                    tbbUpdate.Enabled = True
                    tbbCommit.Enabled = False

                    ctlKeyPanel.Enabled = True 'キーパネル使用可
                    ctlDataPanel.Enabled = False

                Case "DATA"

                    tbbExit.Enabled = True
                    tbbHome.Enabled = True
                    tbbNew.Enabled = False
                    tbbUpdate.Enabled = False
                    tbbCommit.Enabled = True

                    ctlKeyPanel.Enabled = False 'キーパネル使用不可
                    ctlDataPanel.Enabled = True

                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        ' For CHAIN_MODE 22001 focus ends on the name box instead of the type box.
                        cmbTypeCd.Focus()
                        If Info.CHAIN_MODE = 22001 Then
                            txtStoreNM.Focus()
                        End If
                    End If

            End Select

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' 画面テキストを初期化する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LP_InitForm()

        Try

            cmbStoreCd.Text = String.Empty
            cmbGLNCd.Text = String.Empty
            cmbTypeCd.Text = String.Empty
            txtStoreNM.Text = String.Empty
            txtStoreKANA.Text = String.Empty
            txtCreate_DT.Text = String.Empty
            txtUpdate_DT.Text = String.Empty

            'フォーカスをセットする
            cmbStoreCd.Focus()

            ' Resets the required-input state of both panels after the fields are cleared.
            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "DB処理"

    ''' <summary>
    ''' 入力項目などのチェック処理を行う
    ''' </summary>
    ''' <returns>True:OK  False:NG</returns>
    ''' <remarks></remarks>
    Private Function LP_DataCheckProc() As Boolean

        Try

            Dim aryMsg As ArrayList

            'チェック処理
            If PANEL_CTL = "KEY" Then
                aryMsg = scr.checkInputMustBe(ctlKeyPanel.Controls)

                ' The key-panel result decides the message: no entries passes; two entries shows
                ' the second; one entry shows the first; any other count fails with no message.
                If aryMsg.Count = 0 Then
                    Return True
                ElseIf aryMsg.Count = 2 Then
                    MsgBox(aryMsg(1), MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                ElseIf aryMsg.Count = 1 Then
                    MsgBox(aryMsg(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                Else
                    Return False
                End If
            Else
                aryMsg = scr.checkInputMustBe(ctlDataPanel.Controls)

                If aryMsg.Count = 0 Then
                    Return True
                Else
                    MsgBox(aryMsg(0), MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' DBよりデータを取得する処理
    ''' </summary>
    ''' <param name="errMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean

        Try
            Dim dtrMaster As DataRow = Nothing

            Dim strStoreCDValue As String = String.Empty
            Dim strGLNValue As String = String.Empty
            Dim strFilter As String = String.Empty
            ' The same column names as COL_CODE and COL_GLN, looked up again here to build the
            ' lookup parameters.
            Dim colCd As String = scr.getSingleBindDBColumnName(Me.cmbStoreCd.Name)
            Dim colGLN As String = scr.getSingleBindDBColumnName(Me.cmbGLNCd.Name)
            Dim hashParam As New IT2EXHashTable

            strStoreCDValue = cmbStoreCd.Text
            strGLNValue = cmbGLNCd.Text

            hashParam.Add(colCd, strStoreCDValue)
            hashParam.Add(colGLN, strGLNValue)

            ' Looks up the GRP1 row matching both code and GLN; dtrMaster stays Nothing when none
            ' matches, and the branches below rely on that.
            scr.getSingleDBDataRow(dtrMaster, "GRP1", hashParam, 0)

            If FLG_MODE = "NEW" Then
                If IsNothing(dtrMaster) Then
                    ' IsNumeric with "= 0" compares as numbers, so "0", "00" and "0000000000000"
                    ' all count as zero. With both zero, the exact string pair is looked up in the
                    ' cache, so code "0" with GLN "0" is rejected only if a row holds those same
                    ' strings.
                    If IsNumeric(strStoreCDValue) AndAlso strStoreCDValue = 0 AndAlso IsNumeric(strGLNValue) AndAlso strGLNValue = 0 Then
                        strFilter = COL_CODE & " = '" & strStoreCDValue & "' AND " & COL_GLN & " = '" & strGLNValue & "'"
                        ' 一致するレコードを取得する
                        If Me.DtStoreList.Select(strFilter).Length > 0 Then
                            errMsg = "店舗／センターコード[" & strStoreCDValue & "]・店舗／センターGLN[" & strGLNValue & "]は既に登録済みです"
                            Return False
                        Else
                            Return True
                        End If

                    ElseIf IsNumeric(strStoreCDValue) AndAlso strStoreCDValue = 0 Then
                        ' 店舗／センターコード = 0の場合、店舗／センターGLNの重複チェックを行う
                        For i As Integer = 0 To cmbGLNCd.Items.Count - 1
                            If strGLNValue = cmbGLNCd.Items(i) Then
                                errMsg = "店舗／センターGLN[" & strGLNValue & "]は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True
                    ElseIf IsNumeric(strGLNValue) AndAlso strGLNValue = 0 Then
                        ' 店舗／センターGLN = 0の場合、店舗／センターコードの重複チェックを行う
                        For i As Integer = 0 To cmbStoreCd.Items.Count - 1
                            If strStoreCDValue = cmbStoreCd.Items(i) Then
                                errMsg = "店舗／センターコード[" & strStoreCDValue & "]は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True
                    Else
                        ' 店舗／センターコード & 店舗／センターGLNの重複チェック
                        For i As Integer = 0 To cmbStoreCd.Items.Count - 1
                            If strStoreCDValue = cmbStoreCd.Items(i) Then
                                errMsg = "店舗／センターコード[" & strStoreCDValue & "]は既に登録済みです"
                                Return False
                            End If
                        Next
                        For i As Integer = 0 To cmbGLNCd.Items.Count - 1
                            If strGLNValue = cmbGLNCd.Items(i) Then
                                errMsg = "店舗／センターGLN[" & strGLNValue & "]は既に登録済みです"
                                Return False
                            End If
                        Next
                        Return True
                    End If

                ElseIf FLG_MODE = "NEW" Then
                    ' In NEW mode a matching row means the code/GLN pair already exists.
                    errMsg = "店舗／センターコード[" & strStoreCDValue & "]・店舗／センターGLN[" & strGLNValue & "]は既に登録済みです"
                    Return False
                Else
                    errMsg = "店舗／センターコード[" & strStoreCDValue & "]・店舗／センターGLN[" & strGLNValue & "]は登録されていません"
                    Return False
                End If
            Else
                ' Update path: the pair must already exist; otherwise the "not registered" message
                ' is returned.
                If IsNothing(dtrMaster) Then
                    If FLG_MODE = "NEW" Then
                        errMsg = "店舗／センターコード[" & strStoreCDValue & "]・店舗／センターGLN[" & strGLNValue & "]は既に登録済みです"
                    Else
                        errMsg = "店舗／センターコード[" & strStoreCDValue & "]・店舗／センターGLN[" & strGLNValue & "]は登録されていません"
                    End If

                    Return False

                Else
                    ' Only the data-panel fields are filled from the row; the code and GLN stay as
                    ' typed.
                    scr.setSingleObjectDataBind(cmbTypeCd.Name, cmbTypeCd, dtrMaster)
                    scr.setSingleObjectDataBind(txtStoreNM.Name, txtStoreNM, dtrMaster)
                    scr.setSingleObjectDataBind(txtStoreKANA.Name, txtStoreKANA, dtrMaster)
                    scr.setSingleObjectDataBind(txtCreate_DT.Name, txtCreate_DT, dtrMaster)
                    scr.setSingleObjectDataBind(txtUpdate_DT.Name, txtUpdate_DT, dtrMaster)

                    Return True
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' DB更新処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LP_UpdateProc() As Boolean

        Try
            Dim edtStore As New clsSQLEdit
            Dim engUpdate As clsBaseEngine
            Dim whereHash As New IT2EXHashTable
            Dim colHash As New IT2EXHashTable
            Dim exceptHash As New IT2EXHashTable
            Dim dtrStore As DataRow = Nothing
            Dim strSQL As String

            ' Uses the MASTER engine and starts it if it is not running.
            engUpdate = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(engUpdate) Then
                If Not engUpdate.engineStatus() Then
                    engUpdate.engineStart(True)
                End If
            End If

            ' The WHERE comes from the chain code for the table named by the screen's TABLE_NAME
            ' value, plus code and GLN. The SET comes from type, name, kana and the update
            ' timestamp, so the create date is never changed.
            scr.setDBWhereHashChainCode(scr.getExtraValue("TABLE_NAME"), whereHash)
            scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, whereHash, "")
            scr.setDBWhereHashWithComboBox(Me.cmbGLNCd, whereHash, "")
            scr.setDBWhereHashWithComboBoxForUpdate(Me.cmbTypeCd, colHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtStoreNM, colHash, "")
            scr.setDBWhereHashWithTextBoxForUpdate(Me.txtStoreKANA, colHash, "")
            colHash.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

            engUpdate.engineTransStart()

            ' dtrStore is supplied by the engine from the UPDATE_STORE definition and becomes the
            ' template for makeSQLUpdate; exceptHash is passed empty.
            engUpdate.makeDataRowUpdate(dtrStore, "UPDATE_STORE")
            strSQL = edtStore.makeSQLUpdate(dtrStore, colHash, whereHash, exceptHash, "")

            ' A result above zero is treated as failure: the engine's ERR_MSG is shown and the
            ' transaction rolled back. Otherwise it is committed.
            If engUpdate.executeSQL(strSQL) > 0 Then
                MsgBox(engUpdate.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                engUpdate.engineTransRollBack()
                Return False
            End If

            engUpdate.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' DB追加処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LP_InsertProc() As Boolean

        Try
            Dim edtStore As New clsSQLEdit
            Dim engInsert As clsBaseEngine
            Dim whereHash As New IT2EXHashTable
            Dim dtrStore As DataRow = Nothing
            Dim strSQL As String

            engInsert = Info.DBECTL.getEngine("MASTER")
            If Not IsNothing(engInsert) Then
                If Not engInsert.engineStatus() Then
                    engInsert.engineStart(True)
                End If
            End If

            ' Unlike LP_UpdateProc, the chain-code condition here uses a fixed table name.
            ' whereHash serves as the column/value list for the insert.
            scr.setDBWhereHashChainCode("RECEIVER_MASTER", whereHash)
            scr.setDBWhereHashWithComboBox(Me.cmbStoreCd, whereHash, "")
            scr.setDBWhereHashWithComboBox(Me.cmbGLNCd, whereHash, "")
            scr.setDBWhereHashWithComboBox(Me.cmbTypeCd, whereHash, "")

            If Info.CHAIN_MODE = 22001 Then
                ' For CHAIN_MODE 22001 the value from the type combo is replaced with 0.
                whereHash.Remove(scr.getSingleBindDBColumnName(cmbTypeCd.Name))
                whereHash.Add(scr.getSingleBindDBColumnName(cmbTypeCd.Name), 0)
            End If

            scr.setDBWhereHashWithTextBox(Me.txtStoreNM, whereHash, "")
            scr.setDBWhereHashWithTextBox(Me.txtStoreKANA, whereHash, "")
            ' Create and update timestamps both receive strNow, so a new record starts with equal
            ' dates.
            whereHash.Add(scr.getSingleBindDBColumnName(txtCreate_DT.Name), strNow)
            whereHash.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)

            engInsert.engineTransStart()

            engInsert.makeDataRowInsert(dtrStore, "INSERT_STORE")
            strSQL = edtStore.makeSQLInsert(dtrStore, whereHash)

            ' The same failure rule as the update: above zero rolls back, otherwise it commits.
            If engInsert.executeSQL(strSQL) > 0 Then
                MsgBox(engInsert.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                engInsert.engineTransRollBack()
                Return False
            End If

            engInsert.engineTransCommit()
            Return True
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' コンボボックス用にマスタデータリストをセットする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setStoreMasterList()

        Dim ds As New DataSet

        Try
            ' Runs the GRP1 query and then fetches its result set through scr.
            scr.setSingleDBData("GRP1")
            scr.getSingleDBDataSet(ds, "GRP1")

            Me.DtStoreList = New DataTable
            ' The table is copied so it outlives the DataSet disposed in Finally.
            Me.DtStoreList = ds.Tables(0).Copy

        Catch ex As Exception
            Throw ex
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
                ds = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 納品先GLNから納品先コードを検索し返す
    ''' </summary>
    ''' <param name="strGLN">納品先GLN</param>
    ''' <returns>納品先コード</returns>
    ''' <remarks></remarks>
    Private Function getStoreCode(ByVal strGLN As String) As String

        Try
            ' Single quotes are doubled so the value stays one string literal inside the filter
            ' expression.
            Dim strFilter As String = COL_GLN & " = '" & strGLN.Replace("'", "''") & "'"
            Dim aryRow() As DataRow = Nothing

            aryRow = Me.DtStoreList.Select(strFilter)

            ' Returns empty on no match and on more than one match. For example, a GLN of "0"
            ' shared by several rows gives empty, and the code box is left unchanged.
            If aryRow.Length = 0 OrElse aryRow.Length > 1 Then
                Return String.Empty
            End If

            Return aryRow(0)(COL_CODE).ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' 納品先コードから納品先GLNを検索し返す
    ''' </summary>
    ''' <param name="strCode">納品先コード</param>
    ''' <returns>納品先GLN</returns>
    ''' <remarks></remarks>
    Private Function getStoreGLN(ByVal strCode As String) As String

        Try
            Dim strFilter As String = COL_CODE & " = '" & strCode.Replace("'", "''") & "'"
            Dim aryRow() As DataRow = Nothing

            aryRow = Me.DtStoreList.Select(strFilter)

            ' Same rule as getStoreCode: exactly one cached row must match, or the result is
            ' empty.
            If aryRow.Length = 0 OrElse aryRow.Length > 1 Then
                Return String.Empty
            End If

            Return aryRow(0)(COL_GLN).ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

    ''' <summary>
    ''' オーバーライドにより各ファンクションキー処理を行う
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            '押されたキーがファンクションキー指定の場合は、フォームのKeyPreviewプロパティを一時的にFalseにする
            Me.KeyPreview = False

            ' Each function key acts only when its toolbar button is enabled, so a key can never
            ' run a command the current panel state disables.
            Select Case keyData
                Case Keys.F2  '新規

                    If tbbNew.Enabled Then
                        LP_ControlEvent(1)
                    End If

                    ' Returning True consumes the key even when the button is disabled, so it
                    ' never reaches the focused control.
                    Return True

                Case Keys.F3  '変更
                    If tbbUpdate.Enabled Then
                        LP_ControlEvent(2)
                    End If

                    Return True

                Case Keys.F4  '確定
                    If tbbCommit.Enabled Then
                        LP_ControlEvent(3)
                    End If

                    Return True

                Case Keys.F9  '取消
                    If tbbHome.Enabled Then
                        LP_ControlEvent(0)
                    End If

                    Return True

                ' F10 is consumed and does nothing.
                Case Keys.F10
                    Return True

                Case Keys.F12  '終了
                    Me.Close()
                    Return True

                Case Else
                    ' Every other key goes through normal processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally
            ' Runs on every path, including the early Return True cases, so KeyPreview is always
            ' turned back on.
            Me.KeyPreview = True
        End Try

    End Function

#End Region

End Class
