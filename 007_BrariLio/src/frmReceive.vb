' Drives the receive screen: it restores which of ten report checkboxes are ticked from a settings
' XML, checks that auto-numbering master data exists for every user code before receiving, runs
' the receive through clsProcRecv, shows per-file results, and then prints each ticked report
' filtered by the receive start date. OnLoad, or SetScheduler when the screen is not shown, must
' run first, because both create scr and GnXml, which the receive, print and database lookups all
' read. The checkbox states flow into reportIDAry through setInitRecv, and ReceiveProc turns each
' entry into one print job. Closing the screen writes the checkbox states back to the same XML.
Option Strict Off
Option Explicit On 
Public Class frmReceive

    Private log As IT2logger.clsLogger
    Private info As IT2ShareInfo.clsShareInfo
    ''' <summary>
    ''' Reassigned from info.DBECTL in each database check, so it always reflects the shared engine
    ''' controller at the time of the lookup.
    ''' </summary>
    Private dbeCtl As IT2DBEngine.clsDBEngineCtl
    ''' <summary>
    ''' Screen definition loaded from the chain XML directory; besides control properties it
    ''' supplies extra values such as table names, engine keys and report IDs, so it must exist
    ''' before setInitRecv or any database check runs.
    ''' </summary>
    Private scr As IT2ScreenCtl.clsScreenCtl

    Private Const DISPLAY_ID As String = "DISP_FrmRECEIVE"
    ''' <summary>
    ''' Starts as a fixed caption and is replaced with the form title in OnLoad; it is the caption
    ''' of most message boxes here.
    ''' </summary>
    Private DISPLAY_NAME As String = "RECEIVE"
    Private Const CLASS_ID As String = "BrariLio"
    ''' <summary>
    ''' Report IDs of the ticked checkboxes, in checkbox order 1 to 10; rebuilt by setInitRecv and
    ''' read by the print loop in ReceiveProc.
    ''' </summary>
    Private reportIDAry As New ArrayList

    Private RecvProtocol As String

    ''' <summary>
    ''' Suffix appended to a report ID to look up, in the screen definition, the key under which the
    ''' receive start date is passed to the report query.
    ''' </summary>
    Private Const c_INSERT_DATE As String = "_INSERT_DATE_COL"

    ''' <summary>
    ''' Settings file holding each checkbox's CHECKED value keyed by the control name; read on load
    ''' and rewritten when the screen closes.
    ''' </summary>
    Private GnXml As IT2CommonLib.clsGeneralXml
    Private GnSetFile As String = "GN_RECV_PRINTCHECK.xml"
    Private Const c_CHECKED As String = "CHECKED"

    Private Const ONLINE_FILE_NAME As String = "_ONLINE_DEF.xml"
    Private Const ex_DB_ENGINE_MASTER As String = "DB_ENGINE_MASTER"                'DB_ENGINEキー
    Private Const ex_DB_AUTONUM_TABLE_NAME As String = "DB_AUTONUM_TABLE_NAME"       '自動採番テーブル名
    Private Const ex_DB_SELLER_TABLE_NAME As String = "DB_SELLER_TABLE_NAME"         '出品者テーブル名
    ''' <summary>
    ''' User codes that have no auto-numbering master row; cleared at the start of each
    ''' AutoNumberSetting call and listed in the error message of the receive button.
    ''' </summary>
    Private ErrList As New ArrayList

    ''' <summary>
    ''' Copied from clsProcRecv after each receive so callers outside the form can read the counts
    ''' and messages.
    ''' </summary>
    Public commInfo As IT2Communication.clsCommunicationInfo

    ''' <summary>
    ''' Keeps the shared session info by reference; scr and GnXml are not created here but in OnLoad
    ''' or SetScheduler.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します
        info = paraInfo
        log = New IT2logger.clsLogger(CLASS_ID)
    End Sub

#Region " 自クラスで使用する関数/プロシージャ - 前処理 対象帳票チェックボックスのチェックの設定"
    ''' <summary>
    ''' Only ever ticks a box: a stored value of TRUE in any letter case checks it, while an empty,
    ''' FALSE or unreadable value leaves the designer default untouched. Any exception, for example
    ''' GnXml not yet created, is swallowed.
    ''' </summary>
    Private Sub setCheckBoxCheck(ByRef CheckB As CheckBox)
        Try
            Dim strBuf As String
            Dim str As String

            strBuf = GnXml.getValue(CheckB.Name, c_CHECKED)
            If strBuf <> String.Empty Then
                'チェックのＯＮ/ＯＦＦを設定する
                str = strBuf.ToUpper
                If str = "TRUE" Then
                    CheckB.Checked = True
                End If
            End If

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region " 自クラスで使用する関数/プロシージャ - 対象帳票チェックボックスのチェックをXMLへ反映する"
    ''' <summary>
    ''' Always writes an explicit TRUE or FALSE, so an unticked box overrides any earlier TRUE in
    ''' the file; errors are swallowed.
    ''' </summary>
    Private Sub setCheckBoxRec(ByRef CheckB As CheckBox)
        Try
            If CheckB.Checked Then
                'チェックを設定する
                GnXml.setEditValue(CheckB.Name, c_CHECKED, "TRUE")

            Else
                'チェックを外す
                GnXml.setEditValue(CheckB.Name, c_CHECKED, "FALSE")

            End If

        Catch ex As Exception

        End Try

    End Sub
#End Region

#Region " フォームイベント - 画面ロード"

    ''' <summary>
    ''' Builds the screen from the definition XML, applies OEM images, sets the title, assigns IDs
    ''' to the controls and restores the checkbox states. On any failure it records history level 9
    ''' and disposes the form.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try

            ' XMLファイルから画面定義情報の取得
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The definition file name is DISPLAY_ID plus .xml inside the chain XML directory.
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' 画面タイトルの設定 
            If info.SYSTEM_OEM_FLG = 1 Then
                'OEM用マークなどの修正処理
                'OEM用マーク用イメージリスト設定
                scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, Me.Panel1)
                ' The OEM image list replaces the toolbar images, and its first image is used for
                ' the single toolbar button.
                ToolBar1.ImageList = oemImageList
                ToolBarButton1.ImageIndex = 0
            End If
            Text = scr.getMyTitle()
            ' From here on, message captions use the title read from the definition.
            DISPLAY_NAME = Me.Text

            ' ボタン、チェックボックスにＩＤ割り当て
            scr.setSimpleObjectProperty(chkRPT1) : scr.setSimpleObjectProperty(chkRPT2)
            scr.setSimpleObjectProperty(chkRPT3) : scr.setSimpleObjectProperty(chkRPT4)
            scr.setSimpleObjectProperty(chkRPT5) : scr.setSimpleObjectProperty(chkRPT6)
            scr.setSimpleObjectProperty(chkRPT7) : scr.setSimpleObjectProperty(chkRPT8)
            scr.setSimpleObjectProperty(chkRPT9) : scr.setSimpleObjectProperty(chkRPT10)
            scr.setSimpleObjectProperty(Button1)
            scr.setSimpleObjectProperty(chkDenStop)
            scr.setSimpleObjectProperty(grp1)
            scr.setSimpleObjectProperty(grpReprt)

            ' 対象帳票/同梱文書の状態を読込
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            ' The write XML is initialised before the reads so that the same object can later take
            ' edits and write the file on close.
            GnXml.initWriteXml()
            Me.setCheckBoxCheck(chkRPT1)
            Me.setCheckBoxCheck(chkRPT2)
            Me.setCheckBoxCheck(chkRPT3)
            Me.setCheckBoxCheck(chkRPT4)
            Me.setCheckBoxCheck(chkRPT5)
            Me.setCheckBoxCheck(chkRPT6)
            Me.setCheckBoxCheck(chkRPT7)
            Me.setCheckBoxCheck(chkRPT8)
            Me.setCheckBoxCheck(chkRPT9)
            Me.setCheckBoxCheck(chkRPT10)

            ' History entries use 0 for a normal step; the failure path below uses 9.
            info.setProcHistory("受信業務", "受信画面開始", 0)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            info.setProcHistory("受信業務", "受信画面開始に失敗：" & ex.Message, 9)
            ' Disposing ends the screen so it is never shown half-built.
            Dispose()
        End Try

    End Sub

#End Region

#Region " 自クラスで使用する関数/プロシージャ - 前処理 受信データセット作成"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： setInitRecv
    ' 機能          ： 出力対象帳票IDの一覧作成
    ' 返り値        ： True:正常終了/False:異常終了
    '--------------------------------------------------------------------------------------------------
    Private Function setInitRecv() As Boolean

        Try
            ' A new list on every call, so unticking a box between two receives removes its
            ' report.
            reportIDAry = New ArrayList
            ' Each ticked box contributes the extra value stored under its control name, which is
            ' the report ID used for printing.
            If chkRPT1.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT1.Name))
            End If
            If chkRPT2.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT2.Name))
            End If
            If chkRPT3.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT3.Name))
            End If
            If chkRPT4.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT4.Name))
            End If
            If chkRPT5.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT5.Name))
            End If
            If chkRPT6.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT6.Name))
            End If
            If chkRPT7.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT7.Name))
            End If
            If chkRPT8.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT8.Name))
            End If
            If chkRPT9.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT9.Name))
            End If
            If chkRPT10.Checked = True Then
                reportIDAry.Add(scr.getExtraValue(chkRPT10.Name))
            End If

            Return True

        Catch ex As Exception
            ' After the message the function falls out of the Try and returns False, the default
            ' for Boolean.
            MsgBox("画面作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try

    End Function
#End Region

#Region " フォームイベント - 受信開始ボタン押下時"
    '--------------------------------------------------------------------------------------------------
    ' プロシージャ名： Button1_Click
    ' 機能          ： 受信開始ボタン押下イベント処理
    '                   ・受信処理の実行
    ' 返り値        ： なし
    '--------------------------------------------------------------------------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Set only when the auto-numbering check fails; the receive then does not start.
        Dim blnErr As Boolean = False

        If MsgBox("データ受信を開始します。よろしいですか？", _
                        MsgBoxStyle.YesNo Or MsgBoxStyle.Question, _
                        DISPLAY_NAME) = MsgBoxResult.No Then
            Exit Sub
        End If

        '受信データセット作成・****必ず行う****
        Call setInitRecv()

        ' reportIDAry has already been rebuilt from the current ticks; AutoNumberSetting also
        ' fills ErrList with every user code lacking master data.
        If AutoNumberSetting() = False Then
            blnErr = True
        End If

        If blnErr Then
            Dim msg As String = "自動採番マスタ設定が行われていません" & vbCrLf & _
                                 "自動採番マスタの設定後、再度受信を行ってください" & vbCrLf
            ' ErrList can be empty when the check failed through an exception rather than through
            ' missing rows, so the code list is added only when there are entries.
            If ErrList.Count > 0 Then
                msg = msg & vbCrLf & "自動採番設定されていない利用者コード："
                For i As Integer = 0 To ErrList.Count - 1
                    msg = msg & vbCrLf & "[" & ErrList(i) & "]"
                Next
            End If

            MsgBox(msg, MsgBoxStyle.Exclamation, "自動採番マスタ設定確認")
            Exit Sub
        End If

        Try
            ' The form is disabled and the wait cursor set during the receive; Finally restores
            ' both even when ReceiveProc throws.
            Enabled = False
            Cursor = Cursors.WaitCursor

            info.setProcHistory("受信業務", "受信処理開始", 0)

            ' Results are displayed and reports printed; the ByRef result flag is left at its
            ' default and is not read by this handler.
            Call ReceiveProc(True, True)

        Catch ex As Exception
            MsgBox("受信処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        Finally
            info.setProcHistory("受信業務", "受信処理終了", 0)
            Cursor = Cursors.Default
            Enabled = True
        End Try

    End Sub

#End Region

#Region " 受信処理"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： ReceiveProc
    ' 機能          ： 受信処理
    ' 返り値        ： True:正常終了/False:異常終了
    '--------------------------------------------------------------------------------------------------
    Public Function ReceiveProc(Optional ByVal blnResultDisp As Boolean = True, Optional ByVal jobPrint As Boolean = True, Optional ByRef result As Boolean = True) As Boolean

        ' The receive engine; the Finally block releases it however the function ends.
        Dim com As BrariLio.clsProcRecv

        Try
            ' Lets the UI repaint before the receive, which can take a while.
            System.Windows.Forms.Application.DoEvents()

            com = New BrariLio.clsProcRecv(info)
            ' The return code picks the message below; blnResultDisp is passed on so the engine
            ' uses the same display mode.
            Dim comRn As Integer = com.ReceiveProc(blnResultDisp)
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            ' Published before any message or result screen so callers can read it even if an
            ' exception follows.
            Me.commInfo = com.commInfo

            ' result stays True unless a case below or a print failure clears it; the function
            ' itself returns True whenever it does not throw.
            result = True
            Select Case comRn
                Case BrariLio.RECEIVE_RTN.NOT_FILE
                    ' With display on, an empty receive returns at once and skips both the result
                    ' screen and printing; with display off it falls through to printing.
                    If blnResultDisp Then
                        MsgBox("受信データはありませんでした", MsgBoxStyle.Information, Me.Text)
                        Return True
                    End If
                ' This code shows both the data-defect and the integrity message in turn and
                ' leaves result True.
                Case BrariLio.RECEIVE_RTN.ERROR_PROC_DATA
                    MsgBox("受信データ格納処理にて、データ不備エラーが発生しました。" & vbCrLf & "対象データはスキップしました。", _
                            MsgBoxStyle.Exclamation, Me.Text)
                    MsgBox("受信データ格納処理にて、整合性エラーが発生しました。" & vbCrLf & "対象データはスキップしました。", _
                            MsgBoxStyle.Exclamation, Me.Text)
                Case BrariLio.RECEIVE_RTN.ERROR_DATA_FAILLT
                    MsgBox("受信データ格納処理にて、データ不備エラーが発生しました。" & vbCrLf & "対象データはスキップしました。", _
                            MsgBoxStyle.Exclamation, Me.Text)
                Case BrariLio.RECEIVE_RTN.ERROR_DATA_INTEGRITY
                    MsgBox("受信データ格納処理にて、整合性エラーが発生しました。" & vbCrLf & "対象データはスキップしました。", _
                            MsgBoxStyle.Exclamation, Me.Text)

                ' A file-level failure shows the engine's message and clears result.
                Case RECEIVE_RTN.NG_FILE
                    MsgBox(com.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    result = False
                ' For a processing failure or cancel, the engine's communication error handling is
                ' also run, and its own message is shown only when that handling does not return
                ' OK.
                Case RECEIVE_RTN.NG_PROC, RECEIVE_RTN.CANCEL
                    MsgBox(com.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                    If com.ReceiveCommErrProc() <> RECEIVE_RTN.OK Then
                        MsgBox(com.CommErrProcErrMsg, MsgBoxStyle.Critical, Me.Text)
                    End If
                    result = False
                ' These two codes show nothing and leave result True; any code not listed falls to
                ' Case Else and clears result.
                Case RECEIVE_RTN.CANCEL_TEXT_ERR
                Case RECEIVE_RTN.OK
                Case Else
                    MsgBox(com.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    result = False
            End Select

            ' 受信結果画面の表示
            If blnResultDisp Then
                ' The result screen is built even when the Select above reported a failure.
                Dim res As New frmResult(info.DIR_CHAIN_XML)
                Dim row As DataRow
                Dim i As Integer
                Dim kensu As Integer, detail_kensu As Integer
                ' One row per received file, indexed 0 to R_FILE_COUNT minus 1; a count of zero
                ' gives an empty grid.
                For i = 0 To com.commInfo.R_FILE_COUNT - 1
                    row = res.DataSet1.Tables(0).NewRow
                    row.Item("datakind") = com.commInfo.RESULT(i).FILE_DATA_KIND
                    row.Item("comcnt") = com.commInfo.RESULT(i).FILE_SIZE
                    ' Header count is inserted plus updated headers, and detail count is inserted
                    ' plus updated details; for example 3 plus 1 gives 4.
                    kensu = com.commInfo.RESULT(i).INPUT_P_COUNT + com.commInfo.RESULT(i).UPDATE_P_COUNT
                    detail_kensu = com.commInfo.RESULT(i).INPUT_C_COUNT + com.commInfo.RESULT(i).UPDATE_C_COUNT
                    row.Item("Incnt") = kensu
                    row.Item("InDetailsCnt") = detail_kensu
                    If info.CHAIN_MODE = 3 Then
                        'ord
                        row.Item("ErrCnt") = com.commInfo.RESULT(i).ERROR_C_COUNT
                    Else
                        ' Outside chain mode 3 the error count is derived: with RECORD_COUNT 100,
                        ' INPUT_C_COUNT 90 and UPDATE_C_COUNT 5, ErrCnt is 100 minus 95, which is
                        ' 5.
                        row.Item("ErrCnt") = com.commInfo.RESULT(i).RECORD_COUNT - detail_kensu
                    End If

                    row.Item("flg") = com.commInfo.RESULT(i).LEVEL
                    row.Item("msg") = com.commInfo.RESULT(i).ERR_MESSAGE
                    res.DataSet1.Tables(0).Rows.Add(row)
                Next
                ' Rows are committed so the grid treats them as unchanged data.
                res.DataSet1.AcceptChanges()
                ' The dialog blocks until closed, and the form is re-enabled because the caller
                ' disabled it.
                res.ShowDialog() : Me.Enabled = True
                res.Dispose()
                res = Nothing
            End If

            ' The same start date is also read directly inside the print loop.
            Dim strStartDate As String = com.commInfo.R_PROC_START_DATE    'WorkTable一括処理日付
            '------------------------------------------------------------------------------------------------------------                                                               
            ' 帳票出力(一括/個別)
            ' 帳票ID、取得条件定義を参照し、取得したデータを帳票パラメータXMLファイルに設定。
            '------------------------------------------------------------------------------------------------------------                                                               
            If jobPrint Then
                ' One printer object is reused for every report; initPrint is called again for
                ' each report ID.
                Dim prt As SelsaRex.clsPrintOutProc = New SelsaRex.clsPrintOutProc(info)
                ' Reports print in checkbox order, and a failed report does not stop the rest.
                For i As Integer = 0 To reportIDAry.Count - 1
                    Dim HashEx As New IT2CommonLib.IT2EXHashTable
                    ' The key is the extra value stored under the report ID plus the
                    ' _INSERT_DATE_COL suffix; for report ORDER_TURNAROUND1 the lookup name is
                    ' ORDER_TURNAROUND1_INSERT_DATE_COL.
                    Dim InsertDate As String = scr.getExtraValue(reportIDAry(i) & c_INSERT_DATE)
                    ' The value is the receive start date, so the query selects rows inserted by
                    ' this receive.
                    HashEx.Add(InsertDate, com.commInfo.R_PROC_START_DATE)
                    ' A failure here or in getDBdata clears result and shows a message.
                    ' The loop then moves on to the next report.
                    If prt.initPrint(reportIDAry(i)) = False Then
                        MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        result = False
                        Continue For
                    End If

                    Dim ds As New DataSet
                    Dim dsXsd As DataSet
                    Dim ta2dsXsd As DataSet
                    If prt.getDBdata(ds, False, False, HashEx) = False Then
                        MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        result = False
                        Continue For
                    End If

                    ' An empty result prints nothing and shows no message.
                    If ds.Tables(0).Rows.Count <> 0 Then
                        ' Three report IDs, compared in upper case, need their own XSD builder;
                        ' every other ID uses the single-dataset path.
                        Select Case CType(reportIDAry(i), String).ToUpper
                            Case "ORDER_PIK_ITEM_X"
                                Dim xd As New SelsaRex.clsOrderPickXXsd(info.PICK_X_ITEM_CODE)
                                Dim ldsXsd As New DataSet
                                xd.CHAIN_MODE = info.CHAIN_MODE
                                xd.setXsd(ds, prt.strXsdFile, ldsXsd)
                                prt.setXsdDsFromXsdDs(ldsXsd)
                            Case "ORDER_TURNAROUND1"
                                Dim xd As New SelsaRex.clsTrunAround1Xsd(prt.strRptDefFile)
                                xd.setXsd(ds, prt.strXsdFile, dsXsd)
                                prt.setXsdDsFromXsdDs(dsXsd)
                            Case "ALVOFEN_TA2"
                                Dim xd As New SelsaRex.clsALVOFEN_TA2makeXsd(prt.strRptDefFile)
                                xd.setXsd(ds, prt.strXsdFile, ta2dsXsd)
                                prt.setXsdDsFromXsdDs(ta2dsXsd)
                            Case Else
                                ' When the single-dataset conversion fails, result is cleared but
                                ' printing is still attempted below.
                                If prt.setXsdDsFromSimgleDs(ds) = False Then
                                    MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                    result = False
                                End If
                        End Select

                        ' Called for every report that has rows, whichever conversion branch ran.
                        If prt.startPrintOut(False, True) = False Then
                            MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                            result = False
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' The flag is cleared before the exception goes to the caller, and no result screen or
            ' print follows.
            result = False
            Throw ex
        Finally
            log.DEBUG("***** 受信処理(受信処理)を終了します *******")
            com = Nothing
        End Try

        ' Success of the receive itself is reported through the ByRef result parameter, not
        ' through this return value.
        Return True

    End Function

#End Region

#Region " フォームイベント - 閉じる"
    ''' <summary>
    ''' Any button click on ToolBar1 saves all ten checkbox states, writes the settings file,
    ''' records the close and disposes the form.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            ' Each box is written explicitly, so the saved file matches the screen exactly.
            Call setCheckBoxRec(chkRPT1)
            Call setCheckBoxRec(chkRPT2)
            Call setCheckBoxRec(chkRPT3)
            Call setCheckBoxRec(chkRPT4)
            Call setCheckBoxRec(chkRPT5)
            Call setCheckBoxRec(chkRPT6)
            Call setCheckBoxRec(chkRPT7)
            Call setCheckBoxRec(chkRPT8)
            Call setCheckBoxRec(chkRPT9)
            Call setCheckBoxRec(chkRPT10)
            ' Without this call the edits made above would stay in memory only.
            GnXml.xmlFileMake()

            info.setProcHistory("受信業務", "受信画面終了", 0)
            ' Dispose runs only if saving succeeded; on an error the message is shown and the
            ' screen stays open.
            Dispose()
        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region " スケジュールセットイベント - スケジュール用の準備処理"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： SetScheduler
    ' 機能          ： スケジュール用の準備処理
    ' 返り値        ： True:正常終了/False:異常終了
    '--------------------------------------------------------------------------------------------------

    Public Function SetScheduler() As Boolean

        ' Does the non-visual part of OnLoad (screen definition, checkbox restore and report list)
        ' so that ReceiveProc can print without the form ever loading.
        Try
            ' XMLファイルから画面定義情報の取得
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' 対象帳票/同梱文書の状態を読込
            GnXml = New IT2CommonLib.clsGeneralXml(System.IO.Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            GnXml.initWriteXml()
            Me.setCheckBoxCheck(chkRPT1)
            Me.setCheckBoxCheck(chkRPT2)
            Me.setCheckBoxCheck(chkRPT3)
            Me.setCheckBoxCheck(chkRPT4)
            Me.setCheckBoxCheck(chkRPT5)
            Me.setCheckBoxCheck(chkRPT6)
            Me.setCheckBoxCheck(chkRPT7)
            Me.setCheckBoxCheck(chkRPT8)
            Me.setCheckBoxCheck(chkRPT9)
            Me.setCheckBoxCheck(chkRPT10)

            ' The report list comes from the ticks restored from the settings file just above.
            Call setInitRecv()

            Return True

        Catch ex As Exception
            ' Any failure while loading the definition or the settings only returns False; no
            ' message is shown here.
            Return False
        End Try

    End Function
#End Region

#Region "自動採番マスタ設定の確認処理"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： AutoNumberSetting
    ' 機能          ： 自動採番マスタ設定の確認処理
    ' 返り値        ： True:設定済/False:未設定
    ' 機能説明      ：・オンライン処理に「自動採番」が設定されている場合、
    '                   オンラインファイルに定義されている利用者分の自動採番マスタ情報が
    '                   自動採番マスタにセットされているかを確認する
    '--------------------------------------------------------------------------------------------------

    Private Function AutoNumberSetting() As Boolean

        ' Returns True when no online definition uses auto-numbering, or when every user code of
        ' the chain has a master row. Exceptions show a message and return False, which the caller
        ' treats like missing data.
        Try
            Dim uCodeAry As New ArrayList
            Dim blnErr As Boolean = False

            '自動採番マスタ設定チェックエラーリストの初期化
            Call ErrList.Clear()

            '＊『オンライン処理』に自動採番がセットされているか？
            If ExistAutoNumberSettingOnOnlineFile() Then

                '============================================================
                'オンライン処理で自動採番設定がある場合は利用者数分、自動採番チェック処理
                '============================================================
                Call getUserCodeArray(uCodeAry)

                ' Every user is checked instead of stopping at the first miss, so ErrList ends up
                ' holding all missing codes. The codes come from data rows and are converted
                ' implicitly to String.
                For i As Integer = 0 To uCodeAry.Count - 1
                    '*対象利用者コードの自動採番マスタデータが存在するか？
                    If ExistAutoNumberMasterData(uCodeAry(i)) = False Then
                        blnErr = True
                    End If
                Next
            End If

            ' An empty user list leaves blnErr False, so the check passes.
            If blnErr Then
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MsgBox("自動採番設定確認に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try

    End Function
#End Region

#Region "オンラインファイルに自動採番設定が存在するかをチェックする"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： ExistAutoNumberSettingOnOnlineFile
    ' 機能          ： オンラインファイルに自動採番設定が存在するかをチェックする
    ' 返り値        ： True:設定済/False:未設定
    '--------------------------------------------------------------------------------------------------
    Private Function ExistAutoNumberSettingOnOnlineFile() As Boolean

        Try
            ' Matches every file whose name ends in _ONLINE_DEF.xml in the chain XML directory; no
            ' match returns False.
            Dim dirList() As String = System.IO.Directory.GetFiles(info.DIR_CHAIN_XML, "*" & ONLINE_FILE_NAME)
            Dim file As String

            For Each file In dirList
                Dim xml As New IT2InOutCtl.clsInputXml(file)
                xml.initInputXml()

                ' The first file that enables auto-numbering decides the answer, and the remaining
                ' files are not read.
                If xml.getAutoNumberUse() = True Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            ' Errors go to AutoNumberSetting, which reports them.
            Throw ex
        End Try

    End Function
#End Region

#Region "自動採番マスタにオンラインファイル定義された利用者の自動採番マスタが存在するかをチェックする"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： ExistAutoNumberMasterData
    ' 機能          ： 自動採番マスタにオンラインファイル定義された利用者の自動採番マスタが存在するかをチェックする
    ' 返り値        ： True:設定済/False:未設定
    '--------------------------------------------------------------------------------------------------
    Private Function ExistAutoNumberMasterData(ByVal userCD As String) As Boolean
        Dim ds As New DataSet
        Dim where_str As String
        Dim SQL As String
        Dim autoNumberTable As String
        Dim chainCodeCol As String
        Dim userCodeCol As String
        Dim bdf As IT2DBEngine.clsBaseEngine

        Try
            where_str = String.Empty
            SQL = String.Empty
            ' The table name and the engine key both come from the screen definition, so scr must
            ' already be initialised.
            autoNumberTable = scr.getExtraValue(ex_DB_AUTONUM_TABLE_NAME)
            dbeCtl = info.DBECTL
            ' The master engine is started on demand when it is not running; a failed start
            ' becomes an exception.
            bdf = dbeCtl.getEngine(scr.getExtraValue(ex_DB_ENGINE_MASTER))

            'マスタデータベースが未接続の場合は接続
            If Not bdf.engineStatus() Then
                If Not bdf.engineStart(True) Then
                    Throw New Exception("自動採番情報取得：" & vbCrLf & bdf.ERR_MSG)
                End If
            End If

            '抽出条件
            chainCodeCol = bdf.getChainCodeDBColumn(autoNumberTable)
            ' Single quotes are doubled in both literals; a user code O'B becomes 'O''B' in the
            ' condition.
            where_str &= " WHERE " & chainCodeCol & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            userCodeCol = bdf.getUserCodeDBColumn(autoNumberTable)
            where_str &= " AND " & userCodeCol & " = '" & Replace(userCD, "'", "''") & "'"

            ' Counts the rows for this chain and user in the auto-numbering table.
            SQL = "SELECT COUNT(*) AS CNT FROM " & autoNumberTable & where_str

            '実行
            If Not bdf.getDataDataSet(ds, autoNumberTable, SQL) Then
                Throw New Exception("自動採番情報取得：" & vbCrLf & bdf.ERR_MSG)
            End If

            ' Zero rows records the user in ErrList and returns False; any other count passes.
            If Integer.Parse(ds.Tables(0).Rows(0)("CNT")) = 0 Then
                'データなし
                ErrList.Add(userCD)
                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' The dataset is disposed on every exit path, including the rethrown exception.
            If Not ds Is Nothing Then ds.Dispose() : ds = Nothing
        End Try

    End Function
#End Region

#Region "利用者コード配列情報の取得"
    '--------------------------------------------------------------------------------------------------
    ' 関数名        ： getUserCodeArray
    ' 機能          ： 利用者コード配列情報の取得
    ' 返り値        ： True:正常終了/False:異常終了
    '--------------------------------------------------------------------------------------------------
    Private Function getUserCodeArray( _
                    ByRef userCodeAry As ArrayList) As Boolean

        Dim ds As New DataSet
        Dim where_str As String
        Dim SQL As String
        Dim group_by As String
        Dim sellerTable As String
        Dim userCodeCommonCol As String
        Dim allJyushinList As String
        Dim bdf As IT2DBEngine.clsBaseEngine

        Try
            where_str = String.Empty
            group_by = String.Empty
            SQL = String.Empty
            ' Same engine key and on-demand start as ExistAutoNumberMasterData, but the query runs
            ' on the seller table named in the screen definition.
            sellerTable = scr.getExtraValue(ex_DB_SELLER_TABLE_NAME)
            allJyushinList = String.Empty
            dbeCtl = info.DBECTL
            bdf = dbeCtl.getEngine(scr.getExtraValue(ex_DB_ENGINE_MASTER))

            'マスタデータベースが未接続の場合は接続
            If Not bdf.engineStatus() Then
                If Not bdf.engineStart(True) Then
                    Throw New Exception("自動採番情報取得：" & vbCrLf & bdf.ERR_MSG)
                End If
            End If

            ' The user-code column name is asked from the engine for this table and is used in
            ' both the SELECT and the GROUP BY.
            userCodeCommonCol = bdf.getUserCodeDBColumn(sellerTable)

            '抽出条件
            '-- チェーンコード
            where_str &= " WHERE " & bdf.getChainCodeDBColumn(sellerTable) & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            ' Grouping by the user-code column yields each user code of the chain once, even when
            ' it has several seller rows.
            group_by &= " GROUP BY " & userCodeCommonCol

            'SQL(利用者コード単位で取得)
            SQL = "SELECT " & userCodeCommonCol & _
                  " FROM " & sellerTable & _
                             where_str & _
                             group_by

            '実行
            If Not bdf.getDataDataSet(ds, sellerTable, SQL) Then
                ' A failed query becomes an exception and is rethrown to AutoNumberSetting.
                Throw New Exception("自動採番情報取得：" & vbCrLf & bdf.ERR_MSG)
            End If

            Dim row As DataRow
            ' Rows are appended to the list passed in, which is not cleared here; the caller
            ' passes a new list.
            For Each row In ds.Tables(0).Rows
                userCodeAry.Add(row(bdf.getUserCodeDBColumn(sellerTable)))
            Next

            ' Only True is returned; every failure ends in an exception instead.
            Return True

        Catch ex As Exception
            Throw ex
        Finally
            If Not ds Is Nothing Then ds.Dispose() : ds = Nothing
        End Try

    End Function


#End Region

End Class
