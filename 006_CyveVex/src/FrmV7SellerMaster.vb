' Keeps records of the SELLER_MASTER table through a two-panel form. In the key panel the user
' picks a seller code and a GLN; in the data panel the user edits the record that matches that
' key. Toolbar buttons and function keys both go through LP_ControlEvent, which validates the
' input, reads the record (LP_DataReadProc) and then saves it with LP_InsertProc, LP_UpdateProc or
' LP_DeleteProc against the MASTER engine inside a transaction. A cached seller list fills both
' key combos and lets each combo fill in the other when the pairing is unique; the handlers are
' detached while code sets the text. When DataSet1, which is shared with the
' FrmV7TwoOrMoreSellerMaster dialog, holds rows, saving inserts one record per row, and an update
' becomes a delete plus reinserts joined by Del_Ins_Flg. Many rules branch on Info.CHAIN_MODE and
' on extra values read from the screen's XML file.
Imports IT2DBEngine
Imports IT2ShareInfo
Imports IT2ScreenCtl
Imports System.Windows.Forms
Imports IT2CommonLib

Public Class FrmV7SellerMaster

    '自クラス用
    Private Info As clsShareInfo 'アプリケーションのステータス
    Private scr As clsScreenCtl 'クラス表示全般の面倒をみてくれるヤツ

    '画面制御用クラス
    Private PANEL_CTL As String = String.Empty
    Private FLG_MODE As String = String.Empty '新規・参照・変更・削除の状態を保持
    ''' <summary>
    ''' Timestamp text in yyyy/MM/dd HH:mm:ss form, taken only when Save is chosen. It is written as
    ''' the update date, and as the create date of new records, by SetSeller and LP_UpdateProc.
    ''' </summary>
    Private strNow As String = String.Empty
    ''' <summary>
    ''' Control value that SetSeller builds for single-record inserts: seller code followed by GLN,
    ''' e.g. code "1234" and GLN "0" give "12340".
    ''' </summary>
    Private strSellerCTL As String = String.Empty

    '画面終了時にモード（キーパネル、データパネル、終了）で判別するための変数
    Private strExitMode As String = String.Empty
    ''' <summary>
    ''' Modal dialog for entering several partner rows. It is created fresh for each button press
    ''' and disposed when it closes.
    ''' </summary>
    Private twoOrMoreSeller As CyveVex.FrmV7TwoOrMoreSellerMaster
    ''' <summary>
    ''' Number of times the multi-row dialog has been opened since the last reset. It is passed to
    ''' the dialog, and it goes back to 0 on Cancel, on New and after a successful save.
    ''' </summary>
    Private cnt As Integer = 0
    ''' <summary>
    ''' Public results that a caller reads after the form closes: blnEnter becomes True and strSelCd
    ''' receives the seller code once a new record has been inserted.
    ''' </summary>
    Public blnEnter As Boolean = False
    Public strSelCd As String = String.Empty
    Private Const c_DISPLAY_NAME As String = "FrmSellerMaster" '画面名用
    Private Const c_DISPLAY_ID As String = "DISP_FrmV7SellerMaster" 'パラメタXMLファイル用ID
    Private DISPLAY_NAME As String = String.Empty 'MessageBoxTitleにＺが入っているときは,この定数に画面名が入っている
    '-- DB関連 begin
    Private Const c_ENGINE_NAME As String = "MASTER"
    Private Const c_DATA_ID_ONE As String = "GRP1"
    Private Const c_DATA_ID_TWO As String = "GRP2"
    Private Const c_Data_ID_SELLER_LIST As String = "SELLER_LIST_ID"
    Private Const c_TABLE_NAME As String = "SELLER_MASTER"
    Private Const c_SQL_INSERT As String = "SQL_INSERT"
    Private Const c_SQL_UPDATE As String = "SQL_UPDATE"
    ''' <summary>
    ''' True during an update's save. It makes LP_DeleteProc skip its commit and LP_InsertProc skip
    ''' its transaction start, so that in the multi-row path the delete and all following inserts
    ''' commit or roll back together.
    ''' </summary>
    Private Del_Ins_Flg As Boolean = False '削除後、新規登録用
    ''' <summary>
    ''' Raised only around the first LP_SetDisplayStatus call during load.
    ''' </summary>
    Private Load_Flg As Boolean = False 'ロード時判定用
    ''' <summary>
    ''' LP_SetDisplayStatus handles only the values 0, 1 and 2 in the key panel; any other value
    ''' leaves the toolbar and panels as they were. Mode 0 also preloads the user code into the
    ''' seller combo.
    ''' </summary>
    Private intInMode As Integer = 0 '0・参照　1・通常新規　2・通常完全（通常更新・削除を含む）　11・特別新規　12・特別完全
    ''' <summary>
    ''' Names of the code and GLN columns in the seller list, read from the XML extra values
    ''' CLAIM_CD and CLAIM_GLN. They must be set before the list is filtered or sorted, and before
    ''' any code/GLN lookup.
    ''' </summary>
    Private COL_CODE As String = String.Empty
    Private COL_GLN As String = String.Empty
    ''' <summary>
    ''' Cached copy of the seller list, reloaded after each successful save. It feeds both key
    ''' combos, the code/GLN lookups and the duplicate check for a 0/0 key.
    ''' </summary>
    Private DtSellerList As New DataTable()
    ''' <summary>
    ''' Passed by reference to the multi-row dialog. When its first table has rows, saving takes the
    ''' multi-row insert path and reads that table's columns 2 to 11 by position.
    ''' </summary>
    Private DataSet1 As New DataSet()

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="prmInfo">shareinfo</param>
    ''' <remarks></remarks>
    Public Sub New(ByRef prmInfo As clsShareInfo, Optional ByVal prmMode As Integer = 0)
        ' prmMode becomes intInMode. It defaults to 0, which opens the form in reference mode with
        ' the seller code preset to the user code.
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        '自クラス用
        Info = prmInfo
        '画面制御用
        intInMode = prmMode
    End Sub

#Region "フォームの変数"

#End Region

#Region "フォームのイベント処理"

    '-------------------------------------------
    '　初期処理(フォームロード時)
    '-------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' Any failure while building the screen is shown with its stack trace, logged with level
        ' 9, and the form is disposed instead of being used.
        Try
            Call MakeInitDisplay() '初期表示情報を作る
        Catch exp As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Info.setProcHistory("利用会社マスタ", "画面作成エラー", 9)
            Me.Dispose()
        End Try
    End Sub

    '-------------------------------------------
    '　初期表示処理
    '-------------------------------------------
    Private Sub MakeInitDisplay()
        ' Order matters here. scr must exist and read the XML before any control is set up.
        ' COL_CODE and COL_GLN must be known before the list and combos are built. The combo
        ' handlers are attached only after the combos are filled, so filling does not trigger the
        ' cross-fill.
        Try
            '画面をクリアする???
            Me.Refresh()
            'パネル制御をKeyControlとしておく
            PANEL_CTL = "KEY"
            '画面制御クラスのインスタンス作成
            scr = New clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            '表示画面の設定（XMLファイルの読み込み）
            scr.initScreen(System.IO.Path.Combine(Info.DIR_CHAIN_XML, c_DISPLAY_ID & ".xml"))
            ' The window title comes from the XML just read and is kept in DISPLAY_NAME.
            Me.Text = scr.getMyTitle()
            DISPLAY_NAME = Me.Text
            'キーパネルのコンボボックスの設定
            Call scr.setSimpleObjectProperty(cmbSellerCd) 'cmbSellerCd
            Call scr.setSimpleObjectProperty(cmbGLNCd) 'cmbGLNCd
            '各テキストボックスのプロパティをセット
            Call scr.setSimpleObjectProperty(Me.txtSellerNM) 'txtSellerNM
            Call scr.setSimpleObjectProperty(Me.txtSellerKANA) 'txtSellerKANA
            Call scr.setSimpleObjectProperty(Me.txtSellerCTL) 'txtSellerCTL
            Call scr.setSimpleObjectProperty(Me.lblSellerCD) 'lblSellerCD
            Call scr.setSimpleObjectProperty(Me.lblSellerGLN) 'lblSellerGLN
            Call scr.setSimpleObjectProperty(Me.lblSellerNM) 'lblSellerNM
            Call scr.setSimpleObjectProperty(Me.lblSellerKANA) 'lblSellerKANA
            Call scr.setSimpleObjectProperty(Me.txtCreate_DT) 'txtCreate_DT
            Call scr.setSimpleObjectProperty(Me.txtUpdate_DT) 'txtUpdate_DT
            Call scr.setSimpleObjectProperty(Me.btnSellerSet) 'btnSellerSet
            Call scr.setSimpleObjectProperty(Me.lblJusho) 'lblJusho
            Call scr.setSimpleObjectProperty(Me.txtJusho) 'txtJusho
            Call scr.setSimpleObjectProperty(Me.lblTel) 'lblTel
            Call scr.setSimpleObjectProperty(Me.txtTel) 'txtTel
            Call scr.setSimpleObjectProperty(Me.lblOP1) 'lblOP1
            Call scr.setSimpleObjectProperty(Me.txtOP1) 'txtOP1
            Call scr.setSimpleObjectProperty(Me.lblOP2) 'lblOP2
            Call scr.setSimpleObjectProperty(Me.txtOP2) 'txtOP2

            Me.cmbGLNCd.Text = String.Empty

            COL_CODE = scr.getExtraValue("CLAIM_CD")
            COL_GLN = scr.getExtraValue("CLAIM_GLN")

            '請求取引先マスタデータを用意する
            Call setSellerMasterList()
            '請求取引先コード、請求取引先GLNはマスタから
            Call SetSellerCdCmbBox()  'cmbSellerCd
            Call SetSellerGLNCmbBox()  'cmbGLNCd

            'cmbSellerCdとcmbGLNCdのイベント使用フラグを設定
            Call setComboHandle(True)

            '入力モードを確認し、初期画面設定を行う(1:入力モード、0:参照モード
            If intInMode = 0 Then
                ' The handlers are already attached at this point, so a seller code that matches a
                ' list item can make RemakeSellerCDCmbBox fill the GLN combo as well.
                cmbSellerCd.Text = Info.USER_CODE
            Else
                cmbSellerCd.Text = String.Empty
                cmbGLNCd.Text = String.Empty
            End If
            Load_Flg = True
            ' Builds the initial enable state for the key panel from intInMode.
            Call LP_SetDisplayStatus()
            Load_Flg = False

            ' Logged with level 0 as a normal event; the failure paths use 9.
            Info.setProcHistory("利用会社マスタ", "画面開始", 0)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    '-------------------------------------------
    '　画面終了時
    '-------------------------------------------
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' A disabled key panel means the data panel is in use, so the user must confirm discarding
        ' the edits, and answering No cancels the close. The save path that closes the form
        ' re-enables the key panel first to skip this prompt.
        Try
            If Me.ctlKeyPanel.Enabled = False Then
                If MsgBox("編集中です。編集内容を破棄して終了してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            strExitMode = "1"
            ' With scr cleared, the combo handlers return at once for any event raised while the
            ' form shuts down.
            scr = Nothing
            Info.setProcHistory("利用会社マスタ", "画面終了", 0)
        Catch exp As Exception
            MsgBox("画面の終了に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '-------------------------------------------
    '　閉じるボタン押下時
    '-------------------------------------------
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar_Exit.ButtonClick, ctlToolBar.ButtonClick
        ' Both toolbars route here, and the sender's Name picks the action. For the main toolbar
        ' the button's index is the command number, so its buttons must stay in the order cancel,
        ' new, update, delete, save (0 to 4).
        Try
            Select Case CType(sender, Control).Name
                Case "ctlToolBar_Exit"
                    Me.Close()
                Case "ctlToolBar"
                    LP_ControlEvent(Me.ctlToolBar.Buttons.IndexOf(e.Button))
            End Select
        Catch exp As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    '-------------------------------------------
    '　ボタンコントロール
    '-------------------------------------------
    Private Sub LP_ControlEvent(ByVal para As Integer)
        ' Command handler shared by the toolbar and the function keys. Commands 1 to 3 validate
        ' the key panel, set FLG_MODE, and switch to the data panel only when LP_DataReadProc
        ' succeeds; otherwise FLG_MODE is cleared and the reason is shown. Command 4 writes only
        ' from the data panel. The display is refreshed at the end unless an early Exit Sub leaves
        ' first.
        Try
            Dim errMsg As String = String.Empty
            '各ボタンごとの制御
            Select Case para
                ' Cancel drops the multi-row data and the dialog counter as well as the mode, so a
                ' later save starts from the single-record path.
                Case 0 '取消
                    FLG_MODE = String.Empty
                    PANEL_CTL = "KEY"
                    DataSet1.Clear()
                    cnt = 0
                    Call LP_InitForm() 'フォームを初期化する
                ' New clears DataSet1 before reading so rows from an earlier session do not reach
                ' the insert; Update and Delete keep it.
                Case 1 '新規（参照）
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "NEW"
                    DataSet1.Clear()
                    cnt = 0
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case 2 '変更（参照）
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "UPDATE"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case 3 '削除(参照)
                    If LP_DataCheckProc() = False Then Exit Sub
                    FLG_MODE = "DELETE"
                    If LP_DataReadProc(errMsg) Then
                        PANEL_CTL = "DATA"
                    Else
                        FLG_MODE = String.Empty
                        MsgBox(errMsg, MsgBoxStyle.Information, Me.Text)
                    End If
                Case 4 '保存
                    If LP_DataCheckProc() = False Then Exit Sub
                    '現在時刻の取得
                    strNow = Format(Date.Now, "yyyy/MM/dd HH:mm:ss")
                    ' In the key panel, Save only validates the key fields and refreshes the
                    ' display, and nothing is written. strNow is taken once so that every row
                    ' written in this save shares the same create and update time.
                    If PANEL_CTL = "DATA" Then
                        Select Case FLG_MODE
                            Case "NEW"
                                ' Length rules chosen by CHAIN_MODE. Only Text.Length is compared,
                                ' so for an 8-character rule "1234567" is rejected while any 8
                                ' characters pass. The same rules are repeated in the UPDATE
                                ' branch and must be kept in step.
                                If Info.CHAIN_MODE = 17001 Then
                                    '専用処理（8856対応）宛先コードは8桁となる
                                    If Me.txtJusho.Text.Length <> 8 Then
                                        MsgBox("宛先コードは8桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 18001 Then
                                    If Me.txtOP1.Text.Length <> 6 Then
                                        MsgBox("共通取引先コードは6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                    If Me.txtOP2.Text.Length <> 2 Then
                                        MsgBox("ステーションアドレスは2桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 20001 Then
                                    '宛先コードは8桁となる
                                    If Me.txtJusho.Text.Length <> 8 Then
                                        MsgBox("宛先コードは8桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                '6桁とする
                                If Info.CHAIN_MODE = 23001 Then
                                    If Me.txtJusho.Text.Length <> 6 Then
                                        MsgBox(Me.lblJusho.Text & "は6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 25001 Then
                                    If Me.txtJusho.Text.Length <> 6 Then
                                        MsgBox(Me.lblJusho.Text & "は6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If LP_InsertProc() = False Then
                                    MsgBox("データの追加に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                                ' Results for the caller are set here. When the form was opened
                                ' with intInMode 1 it closes straight away, and the key panel is
                                ' re-enabled first so OnClosing does not ask about discarding
                                ' edits.
                                blnEnter = True
                                strSelCd = cmbSellerCd.Text
                                If intInMode = 1 Then '呼び出し元の請求取引先マスタの新規登録の場合、請求取引先マスタの請求取引先コード抽出イベントを実行
                                    ctlKeyPanel.Enabled = True
                                    Me.Close()
                                    Exit Sub
                                End If
                            Case "UPDATE"
                                ' Set before validation so that the delete-and-reinsert in
                                ' LP_UpdateProc runs as one transaction. It is cleared when the
                                ' update fails and again at the end of this method.
                                Del_Ins_Flg = True
                                If Info.CHAIN_MODE = 17001 Then
                                    '専用処理（8856対応）宛先コードは8桁となる
                                    If Me.txtJusho.Text.Length <> 8 Then
                                        MsgBox("宛先コードは8桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 18001 Then
                                    If Me.txtOP1.Text.Length <> 6 Then
                                        MsgBox("共通取引先コードは6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                    If Me.txtOP2.Text.Length <> 2 Then
                                        MsgBox("ステーションアドレスは2桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 20001 Then
                                    '宛先コードは8桁となる
                                    If Me.txtJusho.Text.Length <> 8 Then
                                        MsgBox("宛先コードは8桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                '6桁とする
                                If Info.CHAIN_MODE = 23001 Then
                                    If Me.txtJusho.Text.Length <> 6 Then
                                        MsgBox(Me.lblJusho.Text & "は6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If Info.CHAIN_MODE = 25001 Then
                                    If Me.txtJusho.Text.Length <> 6 Then
                                        MsgBox(Me.lblJusho.Text & "は6桁の数字を入力してください", MsgBoxStyle.Exclamation, Me.Text)
                                        Exit Sub
                                    End If
                                End If
                                If LP_UpdateProc() = False Then
                                    MsgBox("データ更新に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Del_Ins_Flg = False
                                    Exit Sub
                                End If
                            ' Delete writes nothing from the data panel, which LP_SetDisplayStatus
                            ' shows read-only in this mode.
                            Case "DELETE"
                                If LP_DeleteProc() = False Then
                                    MsgBox("データ削除に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                                    Exit Sub
                                End If
                        End Select
                        ' After any successful write: return to the key panel, reload the seller
                        ' list from the server, rebuild both combos so the change shows, then
                        ' clear the inputs and the multi-row data.
                        PANEL_CTL = "KEY"
                        FLG_MODE = String.Empty
                        'サーバーに登録しているとリストに反映される　それを再び取得　
                        Call setSellerMasterList()
                        Call SetSellerCdCmbBox()
                        Call SetSellerGLNCmbBox()
                        Call LP_InitForm() 'フォームを初期化する
                        DataSet1.Clear()
                        cnt = 0
                    End If
            End Select
            Call LP_SetDisplayStatus() '表示変更の処理
            ' Reset on every pass that reaches the end, so a later delete from the Delete command
            ' commits on its own.
            Del_Ins_Flg = False
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    '-------------------------------------------------------------------------------
    '　複数取引先コード設定ボタン押下処理
    '       複数の取引先コード・請求GLNを入力する画面を別IDで定義しているため、
    '        FrmV7TwoOrMoreSellerMasterクラスを呼び出す
    '-------------------------------------------------------------------------------
    Private Sub btnSellerSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSellerSet.Click
        ' Opens the multi-row dialog modally with the shared DataSet1, the current mode, key,
        ' names and cnt. The form is re-enabled after the dialog returns, and cnt grows by one, so
        ' the first opening passes 0, the next 1, and so on.
        Try
            twoOrMoreSeller = New CyveVex.FrmV7TwoOrMoreSellerMaster(Info, DataSet1, FLG_MODE, cmbSellerCd.Text, cmbGLNCd.Text, txtSellerNM.Text, txtSellerKANA.Text, cnt)
            twoOrMoreSeller.ShowDialog() : Me.Enabled = True
            twoOrMoreSeller.Dispose()
            twoOrMoreSeller = Nothing
            cnt += 1
        Catch exp As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region

#Region "フォームのファンクション"

    ''' <summary>
    ''' Attaches (True) or detaches (False) the SelectedIndexChanged and Enter-key handlers on both
    ''' key combos. Every text change made in code is wrapped in a False/True pair so setting one
    ''' combo does not fire the other's cross-fill. AddHandler adds a second copy if called twice,
    ''' so the calls must stay balanced.
    ''' </summary>
    Public Overridable Sub setComboHandle(ByVal setMode As Boolean)
        Try
            If setMode Then
                AddHandler Me.cmbSellerCd.SelectedIndexChanged, AddressOf RemakeSellerCDCmbBox
                AddHandler Me.cmbGLNCd.SelectedIndexChanged, AddressOf RemakeSellerGLNCmbBox
                AddHandler Me.cmbSellerCd.KeyDown, AddressOf LP_CmbEnter
                AddHandler Me.cmbGLNCd.KeyDown, AddressOf LP_CmbEnter
            Else
                RemoveHandler Me.cmbSellerCd.SelectedIndexChanged, AddressOf RemakeSellerCDCmbBox
                RemoveHandler Me.cmbGLNCd.SelectedIndexChanged, AddressOf RemakeSellerGLNCmbBox
                RemoveHandler Me.cmbSellerCd.KeyDown, AddressOf LP_CmbEnter
                RemoveHandler Me.cmbGLNCd.KeyDown, AddressOf LP_CmbEnter
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Refills the seller-code combo from DtSellerList, sorted by COL_CODE. With no strCode every
    ''' row is used; otherwise only rows whose GLN column equals strCode are used. Both fill methods
    ''' filter on the GLN column.
    ''' </summary>
    Private Sub SetSellerCdCmbBox(Optional ByVal strCode As String = Nothing)
        Dim dr() As DataRow = Nothing
        Dim strWhere As String = String.Empty
        Try
            cmbSellerCd.Items.Clear()
            If Not String.IsNullOrEmpty(strCode) Then
                strWhere &= COL_GLN & " = '" & strCode & "' "
            End If
            dr = DtSellerList.Select(strWhere, COL_CODE)
            Call scr.setComboBoxItemFromDataRow(dr, cmbSellerCd, False)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Refills the GLN combo the same way, sorted by COL_GLN; every caller here passes no strCode,
    ''' so it lists every row.
    ''' </summary>
    Private Sub SetSellerGLNCmbBox(Optional ByVal strCode As String = Nothing)
        Dim dr() As DataRow = Nothing
        Dim strWhere As String = String.Empty
        Try
            cmbGLNCd.Items.Clear()
            If Not String.IsNullOrEmpty(strCode) Then
                strWhere &= COL_GLN & " = '" & strCode & "' "
            End If
            dr = DtSellerList.Select(strWhere, COL_GLN)
            Call scr.setComboBoxItemFromDataRow(dr, cmbGLNCd, False)
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Sets the GLN combo from the seller code. A single matching row supplies its GLN; no match or
    ''' several matches clear the combo; an empty seller code leaves the GLN combo untouched.
    ''' </summary>
    Private Sub customSellerGLNCmbBox()
        Try
            Dim sellercd As String = Me.cmbSellerCd.Text
            Dim these As String = String.Empty
            If Not String.IsNullOrEmpty(sellercd) Then
                these = getSellerGLN(sellercd)
                If Not these = String.Empty Then
                    Me.cmbGLNCd.Text = these
                Else
                    Me.cmbGLNCd.Text = String.Empty
                End If
            End If
        Catch exp As Exception
            Throw exp
        End Try


    End Sub

    ''' <summary>
    ''' Mirror of customSellerGLNCmbBox: a GLN that appears in exactly one row sets the seller code,
    ''' otherwise the code is cleared; an empty GLN changes nothing.
    ''' </summary>
    Private Sub customSellerCDCmbBox()

        Try
            Dim sellerGLN As String = Me.cmbGLNCd.Text
            Dim these As String = String.Empty
            If Not String.IsNullOrEmpty(sellerGLN) Then
                these = getSellerCode(sellerGLN)
                If Not these = String.Empty Then
                    Me.cmbSellerCd.Text = these
                Else
                    Me.cmbSellerCd.Text = String.Empty
                End If
            End If
        Catch exp As Exception
            Throw exp
        End Try
    End Sub
    ''' <summary>
    ''' Cross-fill when the seller code changes. It is skipped while scr is Nothing, that is before
    ''' load builds it or after close. Handlers are detached so the GLN change does not bounce back,
    ''' and an emptied code also empties the GLN.
    ''' </summary>
    Private Sub RemakeSellerCDCmbBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If IsNothing(scr) Then Exit Sub
            Call setComboHandle(False)
            If Not String.IsNullOrEmpty(cmbSellerCd.Text) Then
                Call customSellerGLNCmbBox()
            Else
                cmbGLNCd.Text = String.Empty
            End If
            Call setComboHandle(True)
        Catch exp As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Cross-fill when the GLN changes, mirroring RemakeSellerCDCmbBox: an emptied GLN empties the
    ''' seller code.
    ''' </summary>
    Private Sub RemakeSellerGLNCmbBox(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If IsNothing(scr) Then Exit Sub
            Call setComboHandle(False)
            If Not String.IsNullOrEmpty(cmbGLNCd.Text) Then
                Call customSellerCDCmbBox()
            Else
                cmbSellerCd.Text = String.Empty
            End If
            Call setComboHandle(True)
        Catch exp As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Pressing Enter in a key combo applies the same cross-fill as a selection change, with the
    ''' direction chosen from the sender's Name. KeyPreview is off while this runs and is turned
    ''' back on afterwards.
    ''' </summary>
    Private Sub LP_CmbEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            Me.KeyPreview = False
            If e.KeyCode = Keys.Enter Then
                Call setComboHandle(False)
                Select Case CType(sender, IT2CommonLib.IT2EXCcmbBox).Name
                    Case "cmbSellerCd"
                        Call customSellerGLNCmbBox()
                    Case "cmbGLNCd"
                        Call customSellerCDCmbBox()
                End Select
                Call setComboHandle(True)
            End If
            Me.KeyPreview = True
        Catch exp As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & exp.Message.ToString & vbCrLf & exp.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try


    End Sub

    '-------------------------------------------------------------------------------
    '　画面表示状態の設定処理
    '-------------------------------------------------------------------------------
    Private Sub LP_SetDisplayStatus()
        ' Sets the enable state from PANEL_CTL, intInMode and FLG_MODE. In the key panel, mode 0
        ' allows only Update with the combos locked, mode 1 allows only New, and mode 2 allows all
        ' three; Save and Cancel stay off. In the data panel only Save, Cancel and Exit are on,
        ' the key panel is locked, and the data panel is read-only for DELETE.
        Try
            Dim strKey As String = String.Empty
            Select Case PANEL_CTL
                Case "KEY"
                    Select Case intInMode
                        Case 0
                            Me.tbbNew.Enabled = False
                            Me.tbbUpdate.Enabled = True
                            Me.tbbDelete.Enabled = False
                            Me.cmbSellerCd.Enabled = False
                            Me.cmbGLNCd.Enabled = False
                        Case 1
                            Me.tbbNew.Enabled = True
                            Me.tbbUpdate.Enabled = False
                            Me.tbbDelete.Enabled = False
                            Me.cmbSellerCd.Enabled = True
                            Me.cmbGLNCd.Enabled = True
                        Case 2
                            Me.tbbNew.Enabled = True
                            Me.tbbUpdate.Enabled = True
                            Me.tbbDelete.Enabled = True
                            Me.cmbSellerCd.Enabled = True
                            Me.cmbGLNCd.Enabled = True
                        Case Else
                            Exit Sub
                    End Select


                    Me.tbbExit.Enabled = True

                    Me.tbbHome.Enabled = False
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
                    Me.ctlDataPanel.Enabled = True

                    If FLG_MODE = "DELETE" Then
                        Me.ctlDataPanel.Enabled = False
                    Else
                        Me.ctlDataPanel.Enabled = True
                    End If
                    If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                        Me.txtSellerNM.Focus()
                    End If
                Case Else

            End Select
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Clears the must-input marks in both panels, restores the key combos for the current mode,
    ''' clears the name, kana and date fields, and returns focus to the seller combo.
    ''' </summary>
    Private Sub LP_InitForm()

        Try

            Call scr.initInputMustBe(Me.ctlKeyPanel.Controls)
            Call scr.initInputMustBe(Me.ctlDataPanel.Controls)

            '入力モードを確認し、初期画面設定を行う(1:入力モード、0:参照モード
            If intInMode = 0 Then
                cmbSellerCd.Text = Info.USER_CODE
            Else
                cmbSellerCd.Text = String.Empty
                cmbGLNCd.Text = String.Empty
            End If
            Me.txtSellerNM.Text = String.Empty
            Me.txtSellerKANA.Text = String.Empty
            Me.txtCreate_DT.Text = String.Empty
            Me.txtUpdate_DT.Text = String.Empty
            Me.cmbSellerCd.Focus()
        Catch exp As Exception
            Throw exp
        End Try
    End Sub

    ''' <summary>
    ''' Validates the required inputs of the active panel only. checkInputMustBe returns one entry
    ''' per problem, and all entries are shown together, one per line. The function returns True
    ''' only when the list is empty.
    ''' </summary>
    Private Function LP_DataCheckProc() As Boolean

        Dim mustArray As ArrayList

        Try

            If PANEL_CTL = "KEY" Then
                mustArray = scr.checkInputMustBe(Me.ctlKeyPanel.Controls)
            Else
                mustArray = scr.checkInputMustBe(Me.ctlDataPanel.Controls)
            End If

            If mustArray.Count = 0 Then
                LP_DataCheckProc = True
            Else
                Dim s As String = String.Empty
                For k As Integer = 0 To mustArray.Count - 1
                    s &= mustArray(k).ToString & vbCrLf
                Next
                MsgBox(s, MsgBoxStyle.Exclamation, Me.Text)
                LP_DataCheckProc = False
            End If


        Catch exp As Exception
            Throw exp
        End Try
    End Function

    '-------------------------------------------------------------------------------
    '　データ取得処理
    '-------------------------------------------------------------------------------
    Private Function LP_DataReadProc(ByRef errMsg As String) As Boolean

        ' For UPDATE or DELETE, reads the record for the current key into the data panel; for NEW,
        ' checks that the key is still free. On failure it returns False with errMsg set for the
        ' caller to show. For NEW it returns True before any data binding, so a new record starts
        ' from whatever the data panel already holds.
        Try
            Dim strSellerCd As String = String.Empty  '請求先取引先コード用キー項目
            Dim strSellerGLN As String = String.Empty  '請求先取引先コード用キー項目
            Dim dr As DataRow

            '利用会社コードとＧＬＮを腹に収めておく
            strSellerCd = scr.getSingleBindDBColumnName(Me.cmbSellerCd.Name)
            ' Database column names bound to the two key combos; they become the keys of the
            ' lookup hash.
            strSellerGLN = scr.getSingleBindDBColumnName(Me.cmbGLNCd.Name)

            Dim ht As New IT2EXHashTable

            Dim seCD As String = cmbSellerCd.Text
            Dim gln As String = cmbGLNCd.Text

            '専用処理（8596対応）取引先コードは0で決め打ちとする
            '2013/1/28 サーバー移設による対応
            If Info.CHAIN_MODE = 25001 Then
                'SellerGLN（GLN）を0にしてから下記処理を行わないとテキストボックスの値をGLNに持って行かれる
                Call setComboHandle(False)
                ' For CHAIN_MODE 25001, 26001, 27001 and 28001 the GLN is forced to "0". Handlers
                ' are detached so this does not rewrite the seller code from the list, and the
                ' local gln is updated too because it was captured from the combo earlier.
                cmbGLNCd.Text = "0"
                gln = "0"
                Call setComboHandle(True)
            End If
            If Info.CHAIN_MODE = 25001 AndAlso FLG_MODE = "NEW" Then
                ' New codes in these modes need an exact length: 7 characters for 25001, 6 for
                ' 26001 and 28001, 4 for 27001.
                If cmbSellerCd.Text.Length <> 7 Then
                    errMsg = "利用会社コードは7桁の数値を入力してください"
                    Return False
                End If
            End If
            If Info.CHAIN_MODE = 26001 Then
                'SellerGLN（GLN）を0にしてから下記処理を行わないとテキストボックスの値をGLNに持って行かれる
                Call setComboHandle(False)
                cmbGLNCd.Text = "0"
                gln = "0"
                Call setComboHandle(True)
            End If
            If Info.CHAIN_MODE = 26001 AndAlso FLG_MODE = "NEW" Then
                If cmbSellerCd.Text.Length <> 6 Then
                    errMsg = "利用会社コードは6桁の数値を入力してください"
                    Return False
                End If
            End If
            If Info.CHAIN_MODE = 28001 Then
                'SellerGLN（GLN）を0にしてから下記処理を行わないとテキストボックスの値をGLNに持って行かれる
                Call setComboHandle(False)
                cmbGLNCd.Text = "0"
                gln = "0"
                Call setComboHandle(True)
                If FLG_MODE = "NEW" Then
                    If cmbSellerCd.Text.Length <> 6 Then
                        errMsg = "利用会社コードは6桁の数値を入力してください"
                        Return False
                    End If
                End If
            End If
            '20091126→27001対応
            If Info.CHAIN_MODE = 27001 Then
                'SellerGLN（GLN）を0にしてから下記処理を行わないとテキストボックスの値をGLNに持って行かれる
                Call setComboHandle(False)
                cmbGLNCd.Text = "0"
                gln = "0"
                Call setComboHandle(True)
                If FLG_MODE = "NEW" Then
                    If cmbSellerCd.Text.Length <> 4 Then
                        errMsg = "利用会社コードは4桁の数値を入力してください"
                        Return False
                    End If
                End If
            End If

            'GLN固定かどうかのチェック（'20130716追加）
            Dim glnFix As String = scr.getExtraValueNonErr("GLN_FIX")
            '請求取引先コードの登録桁数制限チェック（'20130716追加）
            Dim codeLimited As String = scr.getExtraValueNonErr("CODE_LIMITED")

            'GLN固定が設定されている場合
            If Not glnFix.Equals(String.Empty) Then
                ' A non-empty GLN_FIX extra value overrides the GLN in every mode. It is applied
                ' after the CHAIN_MODE rules, so it wins over the forced "0".
                Call setComboHandle(False)
                cmbGLNCd.Text = glnFix
                gln = glnFix
                Call setComboHandle(True)
            End If

            '請求取引先コードの登録桁数制限が設定されている場合
            If (Not codeLimited.Equals(String.Empty)) AndAlso (FLG_MODE = "NEW") Then
                ' CODE_LIMITED gives the required code length for NEW. A non-numeric value leaves
                ' the limit at 0, so any non-empty code is rejected. Example: limit "5" with code
                ' "1234" fails with the label's text in the message.
                Dim codeLimitedNum As Integer = 0
                If IsNumeric(codeLimited) Then
                    codeLimitedNum = Integer.Parse(codeLimited)
                End If
                If (cmbSellerCd.Text.Length <> codeLimitedNum) Then
                    errMsg = lblSellerCD.Text & "は" & codeLimited & "桁の数値を入力してください"
                    Return False
                End If
            End If

            ' The hash is built after all overrides, so the lookup uses the final code and GLN.
            Call ht.Add(strSellerCd, seCD)
            Call ht.Add(strSellerGLN, gln)

            Call scr.setSingleDBData(c_DATA_ID_ONE, ht)
            ' dr Is Nothing is taken to mean that no record exists for this key. LP_DeleteProc
            ' later reads back the GRP1 data set loaded here.
            Call scr.getSingleDBDataRow(dr, c_DATA_ID_ONE, ht, 0)

            If FLG_MODE = "NEW" Then
                If dr Is Nothing Then
                    ' A free key must be numeric in both parts before the duplicate checks run.
                    If Not IsNumeric(seCD) OrElse Not IsNumeric(gln) Then
                        errMsg = "請求取引先コード・請求取引先GLNは数値を入力してください"
                        Return False
                    End If
                    'キーが0・0の場合、validationで登録済みをはじく
                    If CDbl(seCD) = 0 AndAlso CDbl(gln) = 0 Then
                        ' Zero is tested numerically, so "0", "00" and "0.0" all count. The pair
                        ' lookup in DtSellerList then compares exact strings, e.g. code "000" with
                        ' GLN "0" is a duplicate only if stored exactly that way.
                        Dim wk As String = String.Empty
                        wk = COL_CODE & " = '" & seCD & "' AND " & COL_GLN & " = '" & gln & "'"
                        If DtSellerList.Select(wk).Length > 0 Then
                            errMsg = "請求取引先コード[" & seCD & "]・請求取引先GLN[" & gln & "]は既に登録済みです"
                            Return False
                        End If
                        Return True
                    End If
                    'コードのみ0　GLNのみチェック
                    If CDbl(seCD) = 0 Then
                        ' With code 0, only the GLN must be unused. It is checked against the GLN
                        ' combo's items, which were filled from every list row.
                        Dim itemCount3 As Integer = Me.cmbGLNCd.Items.Count - 1
                        Dim l3 As Integer = 0
                        While l3 <= itemCount3
                            If gln = Me.cmbGLNCd.Items(l3) Then
                                errMsg = "請求取引先GLN[" & gln & "]は既に登録済みです"
                                Return False
                            End If
                            l3 = l3 + 1
                        End While
                        Return True
                    End If
                    'GLNのみ0　コードのみチェック
                    If CDbl(gln) = 0 Then
                        ' With GLN 0, only the seller code must be unused, checked against the
                        ' code combo's items.
                        Dim itemCount4 As Integer = Me.cmbSellerCd.Items.Count - 1
                        Dim l4 As Integer = 0
                        While l4 <= itemCount4
                            If seCD = Me.cmbSellerCd.Items(l4) Then
                                errMsg = "請求取引先コード[" & seCD & "]は既に登録済みです"
                                Return False
                            End If
                            l4 = l4 + 1
                        End While
                        Return True
                    End If
                    'レコードの重複チェック
                    Dim itemCount1 As Integer = Me.cmbSellerCd.Items.Count - 1
                    ' Otherwise both the code and the GLN must each be unused on their own, not
                    ' just as a pair.
                    Dim l1 As Integer = 0
                    While l1 <= itemCount1
                        If seCD = Me.cmbSellerCd.Items(l1) Then
                            errMsg = "請求取引先コード[" & seCD & "]は既に登録済みです"
                            Return False
                        End If
                        l1 = l1 + 1
                    End While
                    Dim itemCount2 As Integer = Me.cmbGLNCd.Items.Count - 1
                    Dim l2 As Integer = 0
                    While l2 <= itemCount2
                        If gln = Me.cmbGLNCd.Items(l2) Then
                            errMsg = "請求取引先GLN[" & gln & "]は既に登録済みです"
                            Return False
                        End If
                        l2 = l2 + 1
                    End While
                    Return True
                Else

                    If FLG_MODE = "NEW" Then
                        errMsg = "請求取引先コード[" & seCD & "]・請求取引先GLN[" & gln & "]は既に登録済みです"
                    Else
                        errMsg = "請求取引先コード[" & seCD & "]・請求取引先GLN[" & gln & "]は登録されていません"
                    End If

                    Return False
                End If
            Else    'NEW以外
                ' Update and Delete require an existing record.
                If dr Is Nothing Then
                    If FLG_MODE = "NEW" Then
                        errMsg = "請求取引先コード[" & seCD & "]・請求取引先GLN[" & gln & "]は既に登録済みです"
                    Else
                        errMsg = "請求取引先コード[" & seCD & "]・請求取引先GLN[" & gln & "]は登録されていません"
                    End If
                    Return False
                End If
            End If

            ' Reached only for UPDATE and DELETE with a found row. Its values are copied into the
            ' data panel, and the four optional fields are bound only when visible.
            Call scr.setSingleObjectDataBind(Me.txtSellerNM.Name, Me.txtSellerNM, dr)
            Call scr.setSingleObjectDataBind(Me.txtSellerKANA.Name, Me.txtSellerKANA, dr)
            Call scr.setSingleObjectDataBind(Me.txtCreate_DT.Name, Me.txtCreate_DT, dr)
            Call scr.setSingleObjectDataBind(Me.txtUpdate_DT.Name, Me.txtUpdate_DT, dr)
            Call scr.setSingleObjectDataBind(Me.txtSellerCTL.Name, Me.txtSellerCTL, dr)
            If Me.txtJusho.Visible = True Then
                Call scr.setSingleObjectDataBind(Me.txtJusho.Name, Me.txtJusho, dr)
            End If
            If Me.txtTel.Visible = True Then
                Call scr.setSingleObjectDataBind(Me.txtTel.Name, Me.txtTel, dr)
            End If
            If Me.txtOP1.Visible = True Then
                Call scr.setSingleObjectDataBind(Me.txtOP1.Name, Me.txtOP1, dr)
            End If
            If Me.txtOP2.Visible = True Then
                Call scr.setSingleObjectDataBind(Me.txtOP2.Name, Me.txtOP2, dr)
            End If

            LP_DataReadProc = True

        Catch exp As Exception
            Throw exp
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　データ更新（computeのみ）
    '-------------------------------------------------------------------------------
    Private Function LP_UpdateProc() As Boolean

        ' With no multi-row data this issues one UPDATE keyed by chain code, seller code and GLN.
        ' Otherwise it deletes the record and reinserts every row, relying on Del_Ins_Flg to keep
        ' both steps in one transaction.
        Dim dr As DataRow

        Try

            Dim clsQuery As New clsSQLEdit()
            Dim eg As clsBaseEngine
            Dim htColumns As New IT2EXHashTable
            Dim htNoUpdate As New IT2EXHashTable
            Dim htWhere As New IT2EXHashTable
            Dim strQuery As String = String.Empty

            ' Starts the MASTER engine if it is not running yet.
            eg = Info.DBECTL.getEngine(c_ENGINE_NAME)
            If Not eg Is Nothing Then
                If eg.engineStatus = False Then
                    eg.engineStart(True)
                End If
            End If
            With DataSet1
                If .Tables.Count = 0 OrElse .Tables(0).Rows.Count = 0 Then
                    Call scr.setDBWhereHashChainCode(c_TABLE_NAME, htWhere)
                    htWhere.Add(scr.getExtraValue("CLAIM_CD"), Me.cmbSellerCd.Text)
                    htWhere.Add(scr.getExtraValue("CLAIM_GLN"), Me.cmbGLNCd.Text)

                    Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSellerNM, htColumns, "")
                    Call scr.setDBWhereHashWithTextBoxForUpdate(Me.txtSellerKANA, htColumns, "")

                    Call htColumns.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

                    '専用処理（'20140730）
                    If Info.CHAIN_MODE = 25001 Then
                        ' Name and kana are also written to the SELLERNAME and SELLERKANA columns
                        ' for these CHAIN_MODE values, or in any mode when NAME_UPDATE_FLAG is
                        ' "1".
                        Call htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                        Call htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                    End If

                    '専用処理（8926対応：外部からインポートした請求取引先情報は更新対象外とする）
                    'リニューアル（CHAIN_MODE=28001）に移行済み

                    If Info.CHAIN_MODE = 26001 Then
                        Call htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                        Call htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                    End If

                    If Info.CHAIN_MODE = 28001 Then
                        Call htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                        Call htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                    End If

                    If Info.CHAIN_MODE = 27001 Then
                        Call htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                        Call htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                    End If

                    If scr.getExtraValueNonErr("NAME_UPDATE_FLAG").Equals("1") Then
                        Call htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                        Call htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                    End If

                    ' Optional fields are written only when visible, matching how they were bound
                    ' on read.
                    If Me.txtJusho.Visible = True Then
                        Call htColumns.Add(scr.getSingleBindDBColumnName("txtJusho"), Me.txtJusho.Text)
                    End If
                    If Me.txtTel.Visible = True Then
                        Call htColumns.Add(scr.getSingleBindDBColumnName("txtTel"), Me.txtTel.Text)
                    End If
                    If Me.txtOP1.Visible = True Then
                        Call htColumns.Add(scr.getSingleBindDBColumnName("txtOP1"), Me.txtOP1.Text)
                    End If
                    If Me.txtOP2.Visible = True Then
                        Call htColumns.Add(scr.getSingleBindDBColumnName("txtOP2"), Me.txtOP2.Text)
                    End If

                    'ＤＢ更新
                    eg.engineTransStart()

                    ' The row template comes from the SQL_UPDATE statement in the XML and is
                    ' combined with the column and where hashes into the final statement.
                    Call eg.makeDataRowUpdate(dr, scr.getExtraValue(c_SQL_UPDATE))
                    strQuery = clsQuery.makeSQLUpdate(dr, htColumns, htWhere, htNoUpdate, "")

                    ' A result from executeSQL above zero is treated as an error: its message is
                    ' shown and the transaction is rolled back. Zero means success and commits.
                    If eg.executeSQL(strQuery) > 0 Then
                        MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        eg.engineTransRollBack()
                        Return False
                    Else
                        eg.engineTransCommit()

                        htColumns.Clear()
                        htWhere.Clear()
                    End If
                Else
                    ' Multi-row path. LP_DeleteProc leaves its transaction open because
                    ' Del_Ins_Flg is True. LP_InsertProc then commits the delete and the inserts
                    ' together, or rolls back on the first failed insert.
                    If LP_DeleteProc() = False Then Return False
                    If LP_InsertProc() = False Then Return False
                End If
            End With

            LP_UpdateProc = True

        Catch exp As Exception
            Throw exp
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　データ削除処理
    '-------------------------------------------------------------------------------
    Private Function LP_DeleteProc() As Boolean

        ' Deletes the record matched by chain code, seller code and GLN. The statement is built
        ' from the GRP1 data set loaded by the last read, so a read of the same key must come
        ' first. It commits only when Del_Ins_Flg is False; otherwise the following insert
        ' finishes the transaction. On failure it rolls back and returns False.
        Try

            Dim clsQuery As New clsSQLEdit()
            Dim eg As clsBaseEngine
            Dim strQuery As String = String.Empty
            Dim htColumns As New IT2EXHashTable
            Dim tbNo As String = String.Empty
            Dim strErrMsg As String = String.Empty

            eg = Info.DBECTL.getEngine(c_ENGINE_NAME)
            If Not eg Is Nothing Then
                If eg.engineStatus = False Then
                    eg.engineStart(True)
                End If
            End If

            Dim ds1 As New DataSet

            Call scr.getSingleDBDataSet(ds1, c_DATA_ID_ONE)

            'キー設定
            Call scr.setDBWhereHashChainCode(c_TABLE_NAME, htColumns)  'htの設定
            htColumns.Add(scr.getExtraValue("CLAIM_CD"), Me.cmbSellerCd.Text)
            htColumns.Add(scr.getExtraValue("CLAIM_GLN"), Me.cmbGLNCd.Text)

            strQuery = clsQuery.makeSelectDs2DeleteSQL(ds1, htColumns, String.Empty)

            'ＤＢ更新
            eg.engineTransStart()

            If eg.executeSQL(strQuery) > 0 Then
                MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                eg.engineTransRollBack()
                Return False
            Else
                If Del_Ins_Flg = False Then eg.engineTransCommit()
            End If
            LP_DeleteProc = True

        Catch exp As Exception
            Throw exp
        End Try

    End Function

    '-------------------------------------------------------------------------------
    '　データ追加処理
    '-------------------------------------------------------------------------------
    Private Function LP_InsertProc() As Boolean

        Dim dr As DataRow

        ' Inserts one record from the form when DataSet1 has no rows, or one record per DataSet1
        ' row otherwise. The multi-row path opens its own transaction unless Del_Ins_Flg shows a
        ' delete already opened one, and it commits once after all rows.
        Try

            Dim clsQuery As New clsSQLEdit()
            Dim eg As clsBaseEngine
            Dim htColumns As New IT2EXHashTable
            Dim strQuery As String = String.Empty
            Dim strmode As String = String.Empty

            eg = Info.DBECTL.getEngine(c_ENGINE_NAME)

            If Not eg Is Nothing Then
                If eg.engineStatus = False Then
                    eg.engineStart(True)
                End If
            End If

            With DataSet1
                If .Tables.Count = 0 OrElse .Tables(0).Rows.Count = 0 Then
                    '単純更新
                    strmode = 0
                    'キー
                    Call SetSeller(htColumns, strmode)

                    '取引先情報
                    htColumns.Add(scr.getExtraValue("SELLERCD"), Me.cmbSellerCd.Text)
                    ' SetSeller has already added the keys, names, dates and, with strmode 0, the
                    ' code-plus-GLN control value. These four columns take the combos and name
                    ' fields.
                    htColumns.Add(scr.getExtraValue("SELLERGLN"), Me.cmbGLNCd.Text)
                    htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                    htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)

                    'ＤＢ更新
                    eg.engineTransStart()

                    Call eg.makeDataRowInsert(dr, scr.getExtraValue(c_SQL_INSERT))
                    strQuery = clsQuery.makeSQLInsert(dr, htColumns)

                    If eg.executeSQL(strQuery) > 0 Then
                        MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        eg.engineTransRollBack()
                        Return False
                    Else
                        eg.engineTransCommit()
                    End If
                Else
                    ' A trailing row whose column 2 (code) or column 3 (GLN) is empty is removed
                    ' before writing.
                    If (.Tables(0).Rows(.Tables(0).Rows.Count - 1).Item(2).ToString = String.Empty) Or (.Tables(0).Rows(.Tables(0).Rows.Count - 1).Item(3).ToString = String.Empty) Then
                        DataSet1.Tables(0).Rows(.Tables(0).Rows.Count - 1).Delete()
                    End If

                    If Del_Ins_Flg = False Then eg.engineTransStart()
                    ' strmode 1 stops SetSeller from adding the code-plus-GLN control value,
                    ' because each row gets its own SELLERCTLCD below.
                    strmode = 1
                    ' The upper bound is taken once, after the trailing row has been dropped.
                    Dim i As Integer = .Tables(0).Rows.Count - 1
                    Dim j As Integer = 0
                    While j <= i
                        Call SetSeller(htColumns, strmode)
                        ' With exactly one row, the names come from the form when that row's code
                        ' and GLN match the key combos, and from the row otherwise. With several
                        ' rows they always come from the row's columns 4 and 5.
                        If .Tables(0).Rows.Count = 1 Then
                            If (cmbSellerCd.Text.Equals(.Tables(0).Rows(0).Item(2))) And (cmbGLNCd.Text.Equals(.Tables(0).Rows(0).Item(3))) Then
                                '取引先情報
                                htColumns.Add(scr.getExtraValue("SELLERNAME"), Me.txtSellerNM.Text)
                                htColumns.Add(scr.getExtraValue("SELLERKANA"), Me.txtSellerKANA.Text)
                            Else
                                '取引先情報
                                htColumns.Add(scr.getExtraValue("SELLERNAME"), .Tables(0).Rows(0).Item(4))
                                htColumns.Add(scr.getExtraValue("SELLERKANA"), .Tables(0).Rows(0).Item(5))
                            End If
                        Else
                            '取引先情報
                            htColumns.Add(scr.getExtraValue("SELLERNAME"), .Tables(0).Rows(j).Item(4))
                            htColumns.Add(scr.getExtraValue("SELLERKANA"), .Tables(0).Rows(j).Item(5))
                        End If

                        ' Per-row control value joined from columns 2, 3, 6 and 7. With string
                        ' values code "123", GLN "456", branch "01" and ship code "9" it becomes
                        ' "123456019".
                        Dim seglco As String = .Tables(0).Rows(j).Item(2) + .Tables(0).Rows(j).Item(3) + .Tables(0).Rows(j).Item(6) + .Tables(0).Rows(j).Item(7)

                        htColumns.Add(scr.getExtraValue("SELLERCTLCD"), seglco)
                        '取引先情報
                        htColumns.Add(scr.getExtraValue("SELLERCD"), .Tables(0).Rows(j).Item(2))
                        htColumns.Add(scr.getExtraValue("SELLERGLN"), .Tables(0).Rows(j).Item(3))
                        htColumns.Add(scr.getExtraValue("SELLERBRANCH"), .Tables(0).Rows(j).Item(6))
                        htColumns.Add(scr.getExtraValue("SHIPCODE"), .Tables(0).Rows(j).Item(7))
                        ' Columns 8 to 11 feed person, person kana, phone and fax by position, so
                        ' the column order of DataSet1's table must not change.
                        htColumns.Add(scr.getExtraValue("PERSON"), .Tables(0).Rows(j).Item(8))
                        htColumns.Add(scr.getExtraValue("PERSONKANA"), .Tables(0).Rows(j).Item(9))
                        htColumns.Add(scr.getExtraValue("TEL"), .Tables(0).Rows(j).Item(10))
                        htColumns.Add(scr.getExtraValue("FAX"), .Tables(0).Rows(j).Item(11))
                        'ＤＢ更新
                        eg.makeDataRowInsert(dr, scr.getExtraValue(c_SQL_INSERT))
                        strQuery = clsQuery.makeSQLInsert(dr, htColumns)

                        ' The first failed row rolls back every row written so far, and in the
                        ' update path the earlier delete as well.
                        If eg.executeSQL(strQuery) > 0 Then
                            MsgBox(eg.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            eg.engineTransRollBack()
                            Return False
                        Else
                            ' Emptied so SetSeller can refill the same hash for the next row.
                            htColumns.Clear()
                        End If
                        j += 1
                    End While
                    eg.engineTransCommit()
                End If
            End With
            Return True

        Catch exp As Exception
            Throw exp
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Fills setHash with the columns shared by both insert paths: chain-code keys, USER_CD (the
    ''' GLN when CHAIN_USER_CD_MODE is 1, otherwise the seller code), CLAIM_CD and GLN from the key
    ''' combos, then name, kana and the visible optional fields. strmode must be numeric text; only
    ''' "0" adds the control value.
    ''' </summary>
    Private Sub SetSeller(ByVal setHash As IT2EXHashTable, ByVal strmode As String)
        Try
            'キー
            Call scr.setDBWhereHashChainCode(c_TABLE_NAME, setHash)
            '専用処理（"20080902"）取引先コードは請求取引先GLN
            If Info.CHAIN_USER_CD_MODE = 1 Then
                setHash.Add(scr.getExtraValue("USER_CD"), Me.cmbGLNCd.Text)
            Else
                setHash.Add(scr.getExtraValue("USER_CD"), Me.cmbSellerCd.Text)
            End If
            setHash.Add(scr.getExtraValue("CLAIM_CD"), Me.cmbSellerCd.Text)

            Call scr.setDBWhereHashWithComboBox(Me.cmbGLNCd, setHash, "")
            '取引先情報
            Call scr.setDBWhereHashWithTextBox(Me.txtSellerNM, setHash, "")
            Call scr.setDBWhereHashWithTextBox(Me.txtSellerKANA, setHash, "")
            If Me.txtJusho.Visible = True Then
                Call scr.setDBWhereHashWithTextBox(Me.txtJusho, setHash, "")
            End If
            If Me.txtTel.Visible = True Then
                Call scr.setDBWhereHashWithTextBox(Me.txtTel, setHash, "")
            End If
            If Me.txtOP1.Visible = True Then
                Call scr.setDBWhereHashWithTextBox(Me.txtOP1, setHash, "")
            End If
            If Me.txtOP2.Visible = True Then
                Call scr.setDBWhereHashWithTextBox(Me.txtOP2, setHash, "")
            End If

            '請求取引先制御
            If CDbl(strmode) = 0 Then
                strSellerCTL = Me.cmbSellerCd.Text & Me.cmbGLNCd.Text
                Call setHash.Add(scr.getSingleBindDBColumnName(Me.txtSellerCTL.Name), strSellerCTL)
            End If
            '作成日と更新日
            Dim stCrDt As String = String.Empty
            ' A blank create date marks a new record, which takes strNow. An existing create date
            ' is kept, while the update date always becomes strNow.
            If String.IsNullOrEmpty(txtCreate_DT.Text) Then
                stCrDt = strNow
            Else
                stCrDt = txtCreate_DT.Text
            End If
            Call setHash.Add(scr.getSingleBindDBColumnName(Me.txtCreate_DT.Name), stCrDt)
            Call setHash.Add(scr.getSingleBindDBColumnName(Me.txtUpdate_DT.Name), strNow)

        Catch exp As Exception
            Throw exp
        End Try

    End Sub

    ''' <summary>
    ''' Reloads DtSellerList through SELLER_LIST_ID. The first table is copied so the list outlives
    ''' the data set disposed in Finally. A result with no tables throws, and the exception is
    ''' passed on.
    ''' </summary>
    Private Sub setSellerMasterList()

        Dim dsSellerList As New DataSet()

        Try
            Call scr.setSingleDBData(c_Data_ID_SELLER_LIST)
            Call scr.getSingleDBDataSet(dsSellerList, c_Data_ID_SELLER_LIST)
            DtSellerList = New DataTable()

            DtSellerList = dsSellerList.Tables(0).Copy

        Catch exp As Exception
            Throw exp
        Finally
            If Not dsSellerList Is Nothing Then
                dsSellerList.Dispose()
                dsSellerList = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns the seller code for a GLN only when exactly one list row has that GLN. No row or
    ''' several rows give an empty string, which the cross-fill uses to clear the other combo.
    ''' Single quotes are doubled so the filter string stays well formed.
    ''' </summary>
    Private Function getSellerCode(ByVal strGLN As String) As String

        Dim strSubSelect As String = String.Empty
        Dim drSub() As DataRow = Nothing

        Try
            strSubSelect = COL_GLN & " = '" & Replace(strGLN, "'", "''") & "'"

            drSub = DtSellerList.Select(strSubSelect)

            If drSub.Length = 0 OrElse drSub.Length > 1 Then
                Return String.Empty
            Else
                Return drSub(0)(COL_CODE).ToString()
            End If

        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Returns the GLN for a seller code under the same rule: exactly one matching row, otherwise
    ''' an empty string.
    ''' </summary>
    Private Function getSellerGLN(ByVal strCode As String) As String

        Dim strSubSelect As String = String.Empty
        Dim drSub() As DataRow = Nothing

        Try
            strSubSelect = COL_CODE & " = '" & Replace(strCode, "'", "''") & "'"

            drSub = DtSellerList.Select(strSubSelect)

            If drSub.Length = 0 OrElse drSub.Length > 1 Then
                Return String.Empty
            Else
                Return drSub(0)(COL_GLN).ToString()
            End If

        Catch exp As Exception
            Throw exp
        End Try
    End Function

    ''' <summary>
    ''' Function keys mirror the toolbar: F2 New, F3 Update, F8 Delete, F4 Save, F9 Cancel, F12
    ''' close. Each key is consumed even when its button is disabled, F10 is always swallowed, and
    ''' other keys go to the base class. KeyPreview is restored in Finally on every path.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F2
                    If Me.tbbNew.Enabled = True Then
                        LP_ControlEvent(1)
                    End If
                    Return True

                Case Keys.F3
                    If Me.tbbUpdate.Enabled = True Then
                        LP_ControlEvent(2)
                    End If
                    Return True

                Case Keys.F4
                    If Me.tbbCommit.Enabled = True Then
                        LP_ControlEvent(4)
                    End If
                    Return True

                Case Keys.F8
                    If Me.tbbDelete.Enabled = True Then
                        LP_ControlEvent(3)
                    End If
                    Return True

                Case Keys.F9
                    ' F9 follows tbbHome, which is enabled only in the data panel.
                    If Me.tbbHome.Enabled = True Then
                        LP_ControlEvent(0)
                    End If
                    Return True

                Case Keys.F10
                    Return True

                Case Keys.F12
                    Me.Close()
                    Return True

                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select

        Catch exp As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try
    End Function

End Class
