' Maintains seller master records through a two-stage screen: the user picks a code in the key
' panel, chooses New, Change or Delete on the toolbar, edits or reviews the data panel, then
' saves. OnLoad builds the screen helper from an XML definition and fills the code combobox from
' the GRP1 data group. The toolbar handler checks the inputs and calls LP_DataReadProc to confirm
' whether the code exists and to load its fields. On save it hands off by mode to the insert,
' update or delete routine, each of which runs its SQL in a transaction on the MASTER engine. The
' shared strings PANEL_CTL and FLG_MODE carry the state between clicks, and LP_SetDisplayStatus
' reads them to enable the matching controls.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Public Class FrmSimpleSellerMaster
    Inherits System.Windows.Forms.Form

#Region " 変数定義"
    ''' <summary>
    ''' Set only by the parameterised constructor, it supplies the DB control, chain and user codes,
    ''' XML directory and OEM flag, and it writes the process history log.
    ''' </summary>
    Private Info As IT2ShareInfo.clsShareInfo       '共通情報クラス
    ''' <summary>
    ''' Created in OnLoad and released in OnClosed, every screen and DB helper call goes through
    ''' this object, so none of the routines below can run before OnLoad has built it.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    'ロジッククラス
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    Private cmnFunc As IT2CommonLib.ClsFuncDataSet
    Const DISPLAY_ID As String = "DISP_FrmSimpleSellerMaster" '現在のフォームのID
    Dim DISPLAY_NAME As String = "FrmSimpleSellerMaster"        '現在のフォーム名
    ''' <summary>
    ''' Holds "KEY" while a code is being chosen and "DATA" once a record has been accepted for a
    ''' mode; display status and input checking both branch on it.
    ''' </summary>
    Dim PANEL_CTL As String = String.Empty           'パネルコントロール
    ''' <summary>
    ''' Holds "NEW", "UPDATE", "DELETE" or empty, and decides how LP_DataReadProc judges existence
    ''' and which routine the save button runs.
    ''' </summary>
    Dim FLG_MODE As String = String.Empty            'モードコントロール
    ''' <summary>
    ''' Filled at save time in the "yyyy/MM/dd HH:mm:ss" format and written as the update date, and
    ''' for inserts also as the creation date.
    ''' </summary>
    Dim strNow As String
    ''' <summary>
    ''' Receives the creation date shown after a record is loaded for change or delete.
    ''' </summary>
    Dim strPreCreateDT As String     '最初作成日を記録
    Dim dr2 As DataRow              '１データ行
    Dim drSelectData As DataRow()   '選択データ
    ''' <summary>
    ''' Row count of the most recent existence lookup; zero also covers a lookup that returned
    ''' Nothing.
    ''' </summary>
    Dim intTrdCount As Integer = 0    '取引先マスタ件数
    Dim intdtgCnt As Integer        '明細表示件数制御用
    ''' <summary>
    ''' Zero by default; zero restricts the combobox to the current user's seller rows and locks the
    ''' key panel, and any other value loads unfiltered rows and unlocks it.
    ''' </summary>
    Private intInMode As Integer
#End Region

#Region " Windows フォーム デザイナーで生成されたコード "
    '2005/4/7  コンストラクタ
    Public Sub New()
        MyBase.New()
        'Windows フォーム デザイナでは、この呼び出しが必要です。
        InitializeComponent()
    End Sub
    '2005/4/7  コンストラクタ
    Public Sub New(ByRef prmInfo As IT2ShareInfo.clsShareInfo, Optional ByVal prmMode As Integer = 0)
        MyBase.New()

        'Windows フォーム デザイナでは、この呼び出しが必要です。
        InitializeComponent()

        '初期処理
        Info = prmInfo
        Me.intInMode = prmMode

    End Sub

#End Region

#Region "画面イベントレベルメソッド"

    ''' <summary>
    ''' The order matters here: scr must exist before initScreen, the title and control properties
    ''' come from the loaded XML definition, and the combobox is filled before LP_SetDisplayStatus
    ''' applies the KEY state.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Any failure during setup shows the message and stack trace, logs history level 9 and
        ' disposes the form.
        Try
            Refresh()

            '画面コントロールパネル 初期化
            PANEL_CTL = "KEY"

            'データオブジェクトの生成
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)

            '入力項目を設定する
            scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEM処理 STR
            If Info.SYSTEM_OEM_FLG = 1 Then
                '============================
                'IT2コントロールの初期化
                scr.setOEMPropertyS(Icon, BackgroundImage, ctlKeyPanel, ctlDataPanel)

                ' ボタン設定
                ctlToolBar_Exit.ImageList = oemImageList
                tbbExit.ImageIndex = 0
            End If
            'OEM処理 END

            '画面のTitle設定
            Me.Text = scr.getMyTitle
            ' Later message boxes use DISPLAY_NAME as their caption, so they show the title from
            ' the screen definition.
            DISPLAY_NAME = Me.Text


            'ラベルコントロールの初期化
            scr.setSimpleObjectProperty(lblClaimCd)
            scr.setSimpleObjectProperty(lblClaimName)
            scr.setSimpleObjectProperty(lblClaimKANA)
            scr.setSimpleObjectProperty(lblPersonName)
            scr.setSimpleObjectProperty(lblTEL)
            scr.setSimpleObjectProperty(lblAddress)
            scr.setSimpleObjectProperty(lblCreate_DT)
            scr.setSimpleObjectProperty(lblUpdate_DT)

            'その他BOXコントロールの初期化
            scr.setSimpleObjectProperty(cmbClaimCd)
            scr.setSimpleObjectProperty(txtClaimName)
            scr.setSimpleObjectProperty(txtClaimKANA)
            scr.setSimpleObjectProperty(txtPersonName)
            scr.setSimpleObjectProperty(txtTel)
            scr.setSimpleObjectProperty(txtAddress)
            scr.setSimpleObjectProperty(txtCreate_DT)
            scr.setSimpleObjectProperty(txtUpdate_DT)

            Call Me.SetClaimCombobox()

            '画面コントロール初期化関数呼出
            LP_SetDisplayStatus()

            'ログ情報設定 画面開始
            Info.setProcHistory("取引先管理マスタ", "画面開始", 0)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Info.setProcHistory("取引先管理マスタ", "画面作成エラー", 9)
            Me.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Logs the end of the screen to the process history.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Info.setProcHistory("取引先管理マスタ", "画面終了", 0)
    End Sub

    ''' <summary>
    ''' Drops the screen helper reference once the form has closed.
    ''' </summary>
    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        scr = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves both toolbars; the sender's control name tells the Exit bar apart from
    ''' the main bar.
    ''' </summary>
    Protected Sub ctlToolBar_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBar.ButtonClick, ctlToolBar_Exit.ButtonClick
        Select Case CType(sender, System.Windows.Forms.Control).Name
            Case Is = "ctlToolBar_Exit"
                '画面終了
                Close()
            Case Is = "ctlToolBar"
                ' Button positions map to actions: 0 cancel, 1 new, 2 change, 3 delete, 4 save.
                ' Reordering the toolbar buttons changes what each click does.
                Select Case ctlToolBar.Buttons.IndexOf(e.Button)

                    Case 0  '取消

                        FLG_MODE = ""
                        PANEL_CTL = "KEY"
                        '画面コントロール初期化関数呼出
                        LP_InitForm()

                    Case 1  '新規

                        '明細チェック
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        FLG_MODE = "NEW"
                        '明細取得
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当するデータが既にあります", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 2  '変更
                        '明細チェック
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        FLG_MODE = "UPDATE"
                        '明細取得
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 3  '削除
                        '明細チェック
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        FLG_MODE = "DELETE"
                        '明細取得
                        If LP_DataReadProc() = True Then
                            PANEL_CTL = "DATA"
                        Else
                            FLG_MODE = ""
                            MsgBox("該当データがありません", MsgBoxStyle.Information, DISPLAY_NAME)
                        End If

                    Case 4  '保存

                        'チェック
                        If LP_DataCheckProc() = False Then
                            Exit Sub
                        End If

                        strNow = DateTime.Now.ToString
                        strNow = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")

                        ' Saving from the KEY state does nothing beyond refreshing the display.
                        ' Otherwise the screen returns to KEY and the combobox is reloaded whether
                        ' or not the operation succeeded, so added or deleted codes show up at
                        ' once.
                        If PANEL_CTL <> "KEY" Then
                            Select Case FLG_MODE
                                Case Is = "NEW"
                                    '更新実行
                                    If LP_InsertProc() = False Then
                                        MsgBox("データの追加に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                                Case Is = "UPDATE"
                                    If LP_UpdateProc() = False Then
                                        MsgBox("データ更新に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                                Case Is = "DELETE"
                                    If LP_DeleteProc() = False Then
                                        MsgBox("データ削除に失敗しました", MsgBoxStyle.Critical, DISPLAY_NAME)
                                    End If
                            End Select

                            '画面制御を主画面に戻す
                            PANEL_CTL = "KEY"
                            FLG_MODE = ""
                            '連合会社コードコンボボックスアイテム呼出
                            Call Me.SetClaimCombobox()
                            '画面コントロール初期化関数呼出
                            LP_InitForm()
                        End If

                End Select
                '画面コントロール 設定
                LP_SetDisplayStatus()
        End Select
    End Sub

#End Region

#Region "コントロール生成描画処理"
    'コンボボックス項目設定　利用会社コード
    Private Sub SetClaimCombobox()

        Dim drList As DataRow()
        Dim where As IT2CommonLib.IT2EXHashTable

        '初期状態では、ブランク
        cmbClaimCd.Text = String.Empty
        cmbClaimCd.Items.Clear()
        If intInMode = 0 Then
            where = New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashUserCode("SELLER_MASTER", where)
            scr.setSingleDBData("GRP1", where)
            scr.getSingleDBDataRowAry(drList, "GRP1")
            Call scr.setComboBoxItemFromDataRow(drList, cmbClaimCd, False)

            If cmbClaimCd.Items.Count > 0 Then
                cmbClaimCd.SelectedIndex = Math.Min(1, cmbClaimCd.Items.Count - 1)
            End If
        Else
            where = New IT2CommonLib.IT2EXHashTable
            scr.setSingleDBData("GRP1", where)
            scr.getSingleDBDataRowAry(drList, "GRP1")
            Call scr.setComboBoxItemFromDataRow(drList, cmbClaimCd, False)
        End If

    End Sub

    ''' <summary>
    ''' KEY state: in mode 0 the key panel and the New and Delete buttons stay disabled, so only the
    ''' preselected code can be changed. DATA state: only save, cancel and exit stay active, and a
    ''' delete shows the data panel disabled so the record is only reviewed.
    ''' </summary>
    Private Sub LP_SetDisplayStatus()
        'データ系
        '---------------------------------------------------------------------------------------------------------------
        Select Case PANEL_CTL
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
            Case "DATA"
                tbbExit.Enabled = True
                tbbHome.Enabled = True
                tbbNew.Enabled = False
                tbbUpdate.Enabled = False
                tbbDelete.Enabled = False
                tbbCommit.Enabled = True
                ctlKeyPanel.Enabled = False

                If FLG_MODE = "DELETE" Then
                    ctlDataPanel.Enabled = False
                Else
                    ctlDataPanel.Enabled = True
                End If

                If FLG_MODE = "NEW" Or FLG_MODE = "UPDATE" Then
                    txtClaimName.Focus()
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Clears the data fields and the required-input marks on both panels. Mode 0 reselects the
    ''' same default index as SetClaimCombobox, so a code stays selected while the key panel is
    ''' disabled; other modes blank the combobox text.
    ''' </summary>
    Private Sub LP_InitForm()

        If intInMode = 0 Then
            'キー
            PANEL_CTL = "KEY"

            '対象
            txtClaimName.Text = ""
            txtClaimKANA.Text = ""
            txtPersonName.Text = ""
            txtTel.Text = ""
            txtAddress.Text = ""

            '作成更新日
            txtCreate_DT.Text = ""
            txtUpdate_DT.Text = ""


            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)
            If cmbClaimCd.Items.Count > 0 Then
                cmbClaimCd.SelectedIndex = Math.Min(1, cmbClaimCd.Items.Count - 1)
            End If
        Else
            'キー
            PANEL_CTL = "KEY"

            '対象
            cmbClaimCd.Text = ""

            txtClaimName.Text = ""
            txtClaimKANA.Text = ""
            txtPersonName.Text = ""
            txtTel.Text = ""
            txtAddress.Text = ""

            '作成更新日
            txtCreate_DT.Text = ""
            txtUpdate_DT.Text = ""


            scr.initInputMustBe(ctlKeyPanel.Controls)
            scr.initInputMustBe(ctlDataPanel.Controls)
        End If
    End Sub

#End Region

#Region "データレベルメソッド"

    ''' <summary>
    ''' Checks required inputs only on the panel that matches PANEL_CTL and shows just the first
    ''' error. A Nothing or empty error list counts as passing.
    ''' </summary>
    Private Function LP_DataCheckProc() As Boolean

        Dim errarray As ArrayList

        If PANEL_CTL = "KEY" Then
            errarray = scr.checkInputMustBe(ctlKeyPanel.Controls)
            If IsNothing(errarray) = False AndAlso errarray.Count <> 0 Then
                MsgBox(errarray(0), MsgBoxStyle.Information, "入力チェック")
                Return False
            End If
        Else
            errarray = scr.checkInputMustBe(ctlDataPanel.Controls)
            If IsNothing(errarray) = False AndAlso errarray.Count <> 0 Then
                MsgBox(errarray(0), MsgBoxStyle.Information, "入力チェック")
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Looks up GRP1 rows for the combobox code. For NEW it returns True only when there are zero
    ''' rows. For other modes it returns True when at least one row exists, after binding the first
    ''' row into the data fields. Any exception is reported and gives False.
    ''' </summary>
    Private Function LP_DataReadProc() As Boolean


        Dim where As IT2CommonLib.IT2EXHashTable

        '存在チェック
        Try
            '条件作成
            where = New IT2CommonLib.IT2EXHashTable

            '取引先コードは未入力の場合スルーされるためコードが入力
            scr.setDBWhereHashWithComboBox(cmbClaimCd, where, "")

            '明細チェック
            scr.getSingleDBDataRowAry(drSelectData, "GRP1", where)

            If IsNothing(drSelectData) = True Then
                intTrdCount = 0
            Else
                intTrdCount = drSelectData.Length
            End If

            If FLG_MODE = "NEW" Then
                If intTrdCount > 0 Then
                    Return False
                Else
                    Return True
                End If
            Else
                If intTrdCount = 0 Then
                    Return False
                Else
                    'データバインド
                    txtPersonName.setTextChangeEvent(False)
                    txtTel.setTextChangeEvent(False)
                    txtAddress.setTextChangeEvent(False)
                    ' Only the first matching row is shown; any further rows are ignored.
                    scr.setSingleObjectDataBind(txtClaimName.Name, txtClaimName, drSelectData(0))
                    scr.setSingleObjectDataBind(txtClaimKANA.Name, txtClaimKANA, drSelectData(0))
                    scr.setSingleObjectDataBind(txtPersonName.Name, txtPersonName, drSelectData(0))
                    scr.setSingleObjectDataBind(txtTel.Name, txtTel, drSelectData(0))
                    scr.setSingleObjectDataBind(txtAddress.Name, txtAddress, drSelectData(0))
                    scr.setSingleObjectDataBind(txtCreate_DT.Name, txtCreate_DT, drSelectData(0))
                    scr.setSingleObjectDataBind(txtUpdate_DT.Name, txtUpdate_DT, drSelectData(0))
                    strPreCreateDT = txtCreate_DT.Text
                    txtPersonName.setTextChangeEvent(True)
                    txtTel.setTextChangeEvent(True)
                    txtAddress.setTextChangeEvent(True)
                    Return True
                End If
            End If

        Catch ex As Exception
            MsgBox("データ読込エラー:" & ex.Message.ToString & vbNewLine & ex.StackTrace.ToString, MsgBoxStyle.Critical, DISPLAY_NAME)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a column-to-value table and turns it into SQL using the INSERT_SELLER template row.
    ''' The trading-partner code, name and kana copy the seller code, name and kana; both GLN
    ''' columns get 0, branch and ship code get a single space, and the creation and update dates
    ''' both get strNow.
    ''' </summary>
    Private Function LP_InsertProc() As Boolean

        Dim sqlAry As String
        Dim drInsert As DataRow
        Dim cEngine As IT2DBEngine.clsBaseEngine

        Try
            Dim cSig2 As New IT2DBEngine.clsSQLEdit     'SQL文作成クラス

            '処理対象エンジンの作成
            cEngine = Info.DBECTL.getEngine("MASTER")

            '起動していない場合、起動し、トランザクションを開始
            If IsNothing(cEngine) = False AndAlso cEngine.engineStatus = False Then
                cEngine.engineStart(True)
            End If

            '取引先マスタのトランザクション開始
            cEngine.engineTransStart()

            '新規追加処理
            Dim setlist As New IT2CommonLib.IT2EXHashTable      'Set文作成クラス

            '条件文作成（主キー部分）
            scr.setDBWhereHashChainCode("SELLER_MASTER", setlist)
            scr.setDBWhereHashUserCode("SELLER_MASTER", setlist)
            scr.setDBWhereHashWithComboBox(cmbClaimCd, setlist, "")  '利用会社コード
            ' Column names are looked up by bind-name keys through getSingleBindDBColumnName, the
            ' same way control names are looked up elsewhere in this form.
            setlist.Add(scr.getSingleBindDBColumnName("txtClaimGln"), 0)

            scr.setDBWhereHashWithTextBox(txtClaimName, setlist, "")  '利用会社名称（漢字）
            scr.setDBWhereHashWithTextBox(txtClaimKANA, setlist, "")  '利用会社名称（カナ）

            setlist.Add(scr.getSingleBindDBColumnName("txtTrdCd"), cmbClaimCd.Text)    '取引先コード
            setlist.Add(scr.getSingleBindDBColumnName("txtTrdGln"), 0)    '取引先GLN
            setlist.Add(scr.getSingleBindDBColumnName("txtTrdNAME"), txtClaimName.Text)    '取引先名称（漢字）
            setlist.Add(scr.getSingleBindDBColumnName("txtTrdKANA"), txtClaimKANA.Text)    '取引先名称（カナ）

            setlist.Add(scr.getSingleBindDBColumnName("txtTrdBranch"), " ")    '部課支所名
            setlist.Add(scr.getSingleBindDBColumnName("txtShipCd"), " ")    '出荷先コード

            scr.setDBWhereHashWithTextBox(txtPersonName, setlist, "") '担当者
            scr.setDBWhereHashWithTextBox(txtTel, setlist, "") '電話番号
            scr.setDBWhereHashWithTextBox(txtAddress, setlist, "") '住所
            setlist.Add(scr.getSingleBindDBColumnName(txtCreate_DT.Name), strNow)    '新規追加時のみ作成日
            setlist.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)    '更新日
            '--------------------------------------------------------------------------
            Call cEngine.makeDataRowInsert(drInsert, "INSERT_SELLER")

            '--------------------------------------------------------------------------
            'SQL文の作成
            sqlAry = cSig2.makeSQLInsert(drInsert, setlist)

            '登録SQL文の実行
            If cEngine.executeSQL(sqlAry) > 0 Then
                MsgBox(cEngine.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                cEngine.engineTransRollBack()
                Return False
            End If

            'コミットする
            cEngine.engineTransCommit()

            Return True
        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbNewLine & ex.StackTrace.ToString, MsgBoxStyle.OkOnly)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The row is identified by chain code and combobox code. The set list holds the names, the
    ''' trading-partner copies, person, phone, address and the update date; the creation date is
    ''' left out, so it keeps its stored value.
    ''' </summary>
    Private Function LP_UpdateProc() As Boolean

        Dim sqlAry As String
        Dim drUpdate As DataRow
        Dim cEngine As IT2DBEngine.clsBaseEngine

        Try
            Dim cSig As New IT2DBEngine.clsSQLEdit     'SQL文作成クラス
            '画面入力項目を取得
            Dim setlist As New IT2CommonLib.IT2EXHashTable      'Set文作成クラス
            Dim wherelist As New IT2CommonLib.IT2EXHashTable    'Where文作成クラス
            Dim oldwherelist As New IT2CommonLib.IT2EXHashTable    'Where文作成クラス

            cEngine = Info.DBECTL.getEngine("MASTER")

            '起動していない場合、起動し、トランザクションを開始
            If IsNothing(cEngine) = False AndAlso cEngine.engineStatus = False Then
                cEngine.engineStart(True)
            End If

            '作成日の制御
            If strPreCreateDT = String.Empty Then
                strPreCreateDT = strNow
            End If

            '条件文作成（主キー部分）
            scr.setDBWhereHashChainCode("SELLER_MASTER", oldwherelist)
            scr.setDBWhereHashWithComboBox(cmbClaimCd, oldwherelist, "")  '利用会社コード


            scr.setDBWhereHashWithTextBoxForUpdate(txtClaimName, setlist, "")  '利用会社名称（漢字）
            scr.setDBWhereHashWithTextBoxForUpdate(txtClaimKANA, setlist, "")  '利用会社名称（カナ）
            setlist.Add(scr.getSingleBindDBColumnName("txtTrdNAME"), txtClaimName.Text)    '取引先名称（漢字）
            setlist.Add(scr.getSingleBindDBColumnName("txtTrdKANA"), txtClaimKANA.Text)    '取引先名称（カナ）

            setlist.Add(scr.getSingleBindDBColumnName("txtPersonName"), txtPersonName.Text)    '担当者
            setlist.Add(scr.getSingleBindDBColumnName("txtTel"), txtTel.Text)    '電話番号
            setlist.Add(scr.getSingleBindDBColumnName("txtaddress"), txtAddress.Text)    '住所

            setlist.Add(scr.getSingleBindDBColumnName(txtUpdate_DT.Name), strNow)    '更新日

            'トランザクションの開始
            Try
                cEngine.engineTransStart()
                '更新SQL文の作成
                '--------------------------------------------------------------------------
                cEngine.makeDataRowUpdate(drUpdate, "UPDATE_SELLER")

                'SQL文の作成
                sqlAry = cSig.makeSQLUpdate(drUpdate, setlist, oldwherelist, wherelist, "")
                '--------------------------------------------------------------------------

                '更新SQL文の実行
                If cEngine.executeSQL(sqlAry) > 0 Then
                    MsgBox(cEngine.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                    cEngine.engineTransRollBack()
                    Return False
                End If

                cEngine.engineTransCommit()
            Catch ex As Exception
                cEngine.engineTransRollBack()
                MsgBox(ex.Message.ToString & vbNewLine & ex.StackTrace.ToString, MsgBoxStyle.OkOnly)
                Return False
            End Try
            Return True
        Catch ex As Exception
            MsgBox(ex.Message.ToString & vbNewLine & ex.StackTrace.ToString, MsgBoxStyle.OkOnly)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a delete statement from the GRP1 data set plus the chain code and combobox code
    ''' conditions, then runs it in its own transaction on the MASTER engine.
    ''' </summary>
    Private Function LP_DeleteProc() As Boolean

        Try


            Dim sqlAry As String
            Dim cEngine As IT2DBEngine.clsBaseEngine
            Dim cSig As New IT2DBEngine.clsSQLEdit     'SQL文作成クラス
            'where文格納クラス
            Dim where As New IT2CommonLib.IT2EXHashTable()

            ' 取引先マスタ
            cEngine = Info.DBECTL.getEngine("MASTER")

            If IsNothing(cEngine) = False AndAlso cEngine.engineStatus = False Then
                cEngine.engineStart(True)
            End If

            '作成処理用DataSet作成
            Dim ds As New DataSet

            ' This data set and the key conditions are both passed to makeSelectDs2DeleteSQL,
            ' which produces the delete SQL.
            scr.getSingleDBDataSet(ds, "GRP1")

            'キー条件生成
            scr.setDBWhereHashWithComboBox(cmbClaimCd, where, "")  '利用会社コード
            scr.setDBWhereHashChainCode("SELLER_MASTER", where)

            sqlAry = cSig.makeSelectDs2DeleteSQL(ds, where, "")

            '--------------------------------------------------------------------------
            cEngine.engineTransStart()

            '削除処理
            If cEngine.executeSQL(sqlAry) > 0 Then
                MsgBox(cEngine.ERR_MSG, MsgBoxStyle.Critical, DISPLAY_NAME)
                cEngine.engineTransRollBack()
                Return False
            End If

            cEngine.engineTransCommit()


            Return True
        Catch ex As Exception
            MsgBox(ex.Message.ToString & ex.StackTrace.ToString, MsgBoxStyle.OkOnly)
            Return False
        End Try

    End Function

#End Region

End Class
