' Receives data through clsProcRecv, shows per-file results in FrmV7Result, writes error log files
' and prints each report whose checkbox is ticked. OnLoad, or SetScheduler when no window is
' shown, must run first: it creates the screen controller scr and the settings store GnXml and
' restores the twelve report checkboxes. setInitRecv then turns the ticked boxes into report IDs
' in reportIDAry, which ReceiveProc walks after the receive. Before a manual receive,
' Button1_Click runs AutoNumberSetting, which fills ErrList with user codes that have no
' auto-numbering master rows. Closing through the toolbar writes the checkbox states back to the
' settings file.
Option Strict Off
Option Explicit On

Imports IT2Communication
Imports IT2ShareInfo
Imports IT2logger
Imports IT2ScreenCtl
Imports IT2DBEngine
Imports IT2CommonLib
Imports SelsaRex
Imports System.IO

Public Class FrmV7Receive

    ''' <summary>
    ''' Created in the constructor under CLASS_ID; ReceiveProc uses it to log the end of every
    ''' receive.
    ''' </summary>
    Private log As clsLogger
    ''' <summary>
    ''' Supplied by the caller. It provides directories, chain and user codes, the DB engine
    ''' controller and the history log that every method here relies on.
    ''' </summary>
    Private info As clsShareInfo
    ''' <summary>
    ''' Reassigned from info.DBECTL each time one of the auto-numbering queries runs.
    ''' </summary>
    Private dbeCtl As clsDBEngineCtl
    ''' <summary>
    ''' Created in OnLoad or SetScheduler. Every getExtraValue lookup goes through it, so calling
    ''' any other method before it exists fails.
    ''' </summary>
    Private scr As clsScreenCtl

    ''' <summary>
    ''' Base name of the screen definition XML. SetScheduler always uses this one, while OnLoad
    ''' switches to DISPLAY_ID_Pack when USER_SHIPTYPE is 2.
    ''' </summary>
    Private Const DISPLAY_ID As String = "DISP_FrmV7Receive"
    Private Const DISPLAY_ID_Pack As String = "DISP_FrmV7ReceivePack"
    ''' <summary>
    ''' OnLoad replaces this with the window title from the screen definition; Button1_Click uses it
    ''' as the caption of the confirmation box.
    ''' </summary>
    Private DISPLAY_NAME As String = "RECEIVE"
    Private Const CLASS_ID As String = "BrariLio"

    ''' <summary>
    ''' Report IDs of the ticked checkboxes, in chkRPT1 to chkRPT12 order. setInitRecv replaces the
    ''' whole list each time it runs.
    ''' </summary>
    Private reportIDAry As New ArrayList
    Private RecvProtocol As String

    ''' <summary>
    ''' Suffix added to a report ID to form the screen-definition key that names its insert-date
    ''' column. For example, "COOP_TA" looks up "COOP_TA_INSERT_DATE_COL".
    ''' </summary>
    Private Const c_INSERT_DATE As String = "_INSERT_DATE_COL"

    ' 規程「00001」「00002」対応追加分
    Private GnXml As clsGeneralXml
    ''' <summary>
    ''' Settings file in DIR_CHAIN_XML that keeps one c_CHECKED value per checkbox name, so report
    ''' choices survive between sessions.
    ''' </summary>
    Private GnSetFile As String = "GN_RECV_PRINTCHECK.xml"
    Private Const c_CHECKED As String = "CHECKED"
    '自動採番機能ADD-START 2011/04/21
    Private Const ONLINE_FILE_NAME As String = "_ONLINE_DEF.xml"
    ''' <summary>
    ''' This key and the next two are looked up through scr.getExtraValue to get the engine name and
    ''' the two table names used by the auto-numbering check.
    ''' </summary>
    Private Const ex_DB_ENGINE_MASTER As String = "DB_ENGINE_MASTER" 'マスタＤＢエンジン取得 
    Private Const ex_DB_AUTONUM_TABLE_NAME As String = "DB_AUTONUM_TABLE_NAME"
    Private Const ex_DB_SELLER_TABLE_NAME As String = "DB_SELLER_TABLE_NAME"
    ''' <summary>
    ''' User codes found without auto-numbering master rows. It is cleared at the start of each
    ''' AutoNumberSetting and listed in Button1_Click's message.
    ''' </summary>
    Private ErrList As New ArrayList
    '自動採番機能ADD-END 2011/04/21

    Public commInfo As clsCommunicationInfo

    ''' <summary>
    ''' Shared by both log writers; each opens it, writes and closes it within one call.
    ''' </summary>
    Private swLog As StreamWriter
    Private ErrLogDirName As String = "ErrLog"
    ''' <summary>
    ''' The timestamp is fixed when the form instance is created. Every error log written by this
    ''' instance appends to the same file in DIR_WK\ErrLog.
    ''' </summary>
    Private LogFileName As String = Format(Now(), "yyyyMMddHHmmss") & ".log"
    ''' <summary>
    ''' Fixed at construction like LogFileName, so the name shown in the discard warning matches the
    ''' file that CreateGalrovikLogFile writes afterwards.
    ''' </summary>
    Private GalrovikLogFileName As String = "GalrovikREC_" & Format(Now(), "yyyyMMddHHmmss") & ".log"

    '**********************************************************
    '*  Constructor
    '**********************************************************
    Public Sub New(ByRef paraInfo As clsShareInfo)
        ' Only stores info and creates the logger. scr and GnXml are created later, in OnLoad or
        ' SetScheduler.
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        info = paraInfo

        log = New clsLogger(CLASS_ID)

    End Sub

    ''' <summary>
    ''' Ticks the box only when the stored value is "TRUE" in any letter case. An empty or other
    ''' value, or an exception while reading, leaves the box as it is, so this never unticks a box.
    ''' </summary>
    Private Sub setCheckBoxCheck(ByRef CheckB As System.Windows.Forms.CheckBox)

        Dim tmpCheck As String

        Try

            tmpCheck = GnXml.getValue(CheckB.Name, c_CHECKED)

            If Not tmpCheck = String.Empty Then

                If tmpCheck.ToUpper = "TRUE" Then
                    CheckB.Checked = True
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes "TRUE" or "FALSE" into GnXml in memory only. Nothing reaches disk until xmlFileMake
    ''' is called in ToolBar1_ButtonClick.
    ''' </summary>
    Private Sub setCheckBoxRec(ByRef CheckB As System.Windows.Forms.CheckBox)

        Try

            If CheckB.Checked = True Then
                GnXml.setEditValue(CheckB.Name, c_CHECKED, "TRUE")
            Else
                GnXml.setEditValue(CheckB.Name, c_CHECKED, "FALSE")
            End If

        Catch ex As Exception

        End Try

    End Sub

    '**********************************************************
    '*  Load
    '**********************************************************
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        ' Any failure here shows the error, records a history entry with level 9 and disposes the
        ' form, so a half-built screen is never used.
        Try

            'Screen生成
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)

            ' A ship type of 2 loads the pack variant of the screen definition; every other value
            ' loads the standard one.
            If info.USER_SHIPTYPE = 2 Then
                'パック対応
                scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID_Pack & ".xml"))
            Else
                scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            End If


            Me.Text = scr.getMyTitle


            DISPLAY_NAME = Me.Text

            ' Applies the screen definition's settings to each report checkbox, the receive
            ' button, the stop checkbox and both group boxes.
            scr.setSimpleObjectProperty(chkRPT1)
            scr.setSimpleObjectProperty(chkRPT2)
            scr.setSimpleObjectProperty(chkRPT3)
            scr.setSimpleObjectProperty(chkRPT4)
            scr.setSimpleObjectProperty(chkRPT5)
            scr.setSimpleObjectProperty(chkRPT6)
            scr.setSimpleObjectProperty(chkRPT7)
            scr.setSimpleObjectProperty(chkRPT8)
            scr.setSimpleObjectProperty(chkRPT9)
            scr.setSimpleObjectProperty(chkRPT10)
            scr.setSimpleObjectProperty(chkRPT11)
            scr.setSimpleObjectProperty(chkRPT12)
            scr.setSimpleObjectProperty(Button1)
            scr.setSimpleObjectProperty(chkDenStop)
            scr.setSimpleObjectProperty(grp1)
            scr.setSimpleObjectProperty(grpReprt)

            ' 規定「0000001」「000002」対応
            '帳票出力 チェック処理
            GnXml = New clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            ' Prepares GnXml for writing before any checkbox is read. ToolBar1_ButtonClick later
            ' writes into the same instance.
            GnXml.initWriteXml()

            setCheckBoxCheck(chkRPT1)
            setCheckBoxCheck(chkRPT2)
            setCheckBoxCheck(chkRPT3)
            setCheckBoxCheck(chkRPT4)
            setCheckBoxCheck(chkRPT5)
            setCheckBoxCheck(chkRPT6)
            setCheckBoxCheck(chkRPT7)
            setCheckBoxCheck(chkRPT8)
            setCheckBoxCheck(chkRPT9)
            setCheckBoxCheck(chkRPT10)
            setCheckBoxCheck(chkRPT11)
            setCheckBoxCheck(chkRPT12)

            ' Chain mode 22001 warns that slips printed from this screen ignore the slip-less
            ' setting. Chain mode 27001 warns that delivery slips print in three copies.
            If info.CHAIN_MODE = 22001 Then
                lblMsg.Text = "この画面から伝票を印刷した場合は伝票レス区分に関係なくすべて印刷されます。伝票レス区分を見て伝票印刷したい場合は納品リスト画面から印刷してください。"
                lblMsg.Visible = True
            End If

            If info.CHAIN_MODE = 27001 Then
                lblMessage.Text = "※納品書は３部（各社様控え、納品書、請求明細）印刷されます。"
                lblMessage.Visible = True
            End If

            ' 履歴情報ログ
            info.setProcHistory("受信業務", "受信画面開始", 0)


        Catch ex As Exception

            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                            MsgBoxStyle.Critical, Me.Text)

            ' 履歴情報ログ
            info.setProcHistory("受信業務", "受信画面開始に失敗：" & ex.Message, 9)

            Me.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the same checkboxes in the same order as setCheckBoxCheck and maps each ticked one to
    ''' its report ID through the screen definition. If an exception occurs, the function returns
    ''' its default False after the message, and reportIDAry keeps only the IDs added before the
    ''' failure.
    ''' </summary>
    Private Function setInitRecv() As Boolean
        Try
            '出力帳票名ID保持
            reportIDAry = New ArrayList
            If chkRPT1.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT1.Name))
            End If
            If chkRPT2.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT2.Name))
            End If
            If chkRPT3.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT3.Name))
            End If
            If chkRPT4.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT4.Name))
            End If
            If chkRPT5.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT5.Name))
            End If
            If chkRPT6.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT6.Name))
            End If
            If chkRPT7.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT7.Name))
            End If
            If chkRPT8.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT8.Name))
            End If
            If chkRPT9.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT9.Name))
            End If
            If chkRPT10.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT10.Name))
            End If
            If chkRPT11.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT11.Name))
            End If
            If chkRPT12.Checked Then
                reportIDAry.Add(scr.getExtraValue(chkRPT12.Name))
            End If
            setInitRecv = True
        Catch ex As Exception
            MsgBox("画面作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                           MsgBoxStyle.Critical, Me.Text)
        End Try
    End Function

    ''' <summary>
    ''' Order of steps: confirm, collect report IDs, check auto-numbering, then receive. Answering
    ''' No, or a failed auto-numbering check, ends the method before the form is disabled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim Ret2 As Boolean
        Dim isErr As Boolean = False

        'メッセージ確認
        If MsgBox("データ受信を開始します。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, DISPLAY_NAME) = MsgBoxResult.No Then
            Exit Sub
        End If

        Call setInitRecv()

        '自動採番機能ADD-START 2011/04/21

        '自動採番マスタ設定確認
        Ret2 = AutoNumberSetting()

        '各企業の自動採番マスタ設定漏れを確認
        If Ret2 = False Then
            isErr = True
        End If

        '各企業の自動採番マスタ設定漏れが無いこと
        If isErr Then
            ' Lists each missing user code on its own line. For example, ErrList {"001","005"}
            ' adds "[001]" and "[005]" under the heading. An empty ErrList, such as after an
            ' exception in the check, shows only the two general lines.
            Dim ErrMsg As String = "自動採番マスタ設定が行われていません" & vbCrLf & _
                                   "自動採番マスタの設定後、再度受信を行ってください" & vbCrLf
            Dim i As Integer

            If ErrList.Count > 0 Then

                ErrMsg = ErrMsg & vbCrLf & "自動採番設定されていない利用者コード："

                For i = 0 To ErrList.Count - 1
                    ErrMsg = ErrMsg & vbCrLf & "[" & ErrList(i) & "]"
                Next

            End If
            MsgBox(ErrMsg, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        '自動採番機能ADD-END 2011/04/21

        Try

            ' The form stays disabled for the whole receive and print; the Finally block enables
            ' it again even when ReceiveProc throws.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            ' 履歴情報ログ
            info.setProcHistory("受信業務", "受信処理開始", 0)

            Dim retRes As Boolean = True
            Dim retJobPrt As Boolean = True
            Dim retResult As Boolean = True

            '受信処理実行
            Call ReceiveProc(retRes, retJobPrt, retResult)

        Catch ex As Exception
            MsgBox("受信処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                             MsgBoxStyle.Critical, Me.Text)
        Finally
            ' 履歴情報ログ
            info.setProcHistory("受信業務", "受信処理終了", 0)

            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Runs one receive, reports its outcome and then prints reportIDAry. blnResultDisp controls
    ''' the result messages and the FrmV7Result dialog; jobPrint controls printing. result is set
    ''' False when the receive reports an error or a report fails to print. When blnResultDisp is
    ''' False and chain mode is 14003, a discard condition also writes the chain's .err file.
    ''' Exceptions set result False and are rethrown to the caller.
    ''' </summary>
    Public Function ReceiveProc(Optional ByVal blnResultDisp As Boolean = True, Optional ByVal jobPrint As Boolean = True, Optional ByRef result As Boolean = True) As Boolean
        Dim recv As clsProcRecv = Nothing

        Dim ret As Integer

        Try

            ' Lets the UI repaint before the receive, which may run for a long time. The DoEvents
            ' after the call and Activate then bring this form back to the front.
            Application.DoEvents()

            recv = New clsProcRecv(info)

            '受信処理実行
            ret = recv.ReceiveProc(blnResultDisp)

            Application.DoEvents()

            Me.Activate()

            ' Published so callers can read the communication details of the last receive.
            Me.commInfo = recv.commInfo

            result = True

            ' Except for code 1 with blnResultDisp True, which returns early, every code falls
            ' through to the result screen and printing below. Codes 101, 201 and 301 only warn
            ' that faulty data was skipped, and 301 shows both warnings. Code 9900 takes no
            ' action.
            Select Case ret

                Case 0
                    ReceiveProc = False

                    Exit Select

                ' No data was received. With display on, the method returns right after the
                ' message, so neither the result screen nor any report runs. With display off,
                ' processing goes on.
                Case 1

                    If blnResultDisp Then

                        MsgBox("受信データはありませんでした", MsgBoxStyle.Information, Me.Text)
                        Return True
                    End If

                    Exit Select

                Case 101

                    MsgBox("受信データ格納処理にて、データ不備エラーが発生しました。" & vbCrLf & _
                    "対象データはスキップしました。", MsgBoxStyle.Exclamation, Me.Text)

                    Exit Select

                Case 201

                    MsgBox("受信データ格納処理にて、整合性エラーが発生しました。" & vbCrLf & _
                    "対象データはスキップしました。", MsgBoxStyle.Exclamation, Me.Text)

                    Exit Select

                Case 301

                    MsgBox("受信データ格納処理にて、データ不備エラーが発生しました。" & vbCrLf & _
                    "対象データはスキップしました。", MsgBoxStyle.Exclamation, Me.Text)
                    MsgBox("受信データ格納処理にて、整合性エラーが発生しました。" & vbCrLf & _
                    "対象データはスキップしました。", MsgBoxStyle.Exclamation, Me.Text)

                    Exit Select

                ' For -1 and 1000, the error message is shown first. ReceiveCommErrProc then runs
                ' follow-up handling, and a True return means it has its own message to show.
                Case -1

                    MsgBox(recv.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    If recv.ReceiveCommErrProc() Then
                        MsgBox(recv.CommErrProcErrMsg, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    result = False
                    Exit Select

                Case 9999

                    MsgBox(recv.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    ReceiveProc = False
                    result = False

                    Exit Select

                Case 1000

                    MsgBox(recv.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                    If recv.ReceiveCommErrProc() Then
                        MsgBox(recv.CommErrProcErrMsg, MsgBoxStyle.Exclamation, Me.Text)
                    End If
                    result = False
                    Exit Select
                Case 9900
                Case Else

                    MsgBox(recv.commInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    result = False

                    Exit Select

            End Select
            ' 受信結果画面起動
            If blnResultDisp Then

                '受信結果データセットにデータセット
                Dim fmV7 As New FrmV7Result(info.DIR_CHAIN_XML, info.CHAIN_MODE)

                Dim rw As DataRow
                ' Builds one result row per received file. Header and detail counts combine
                ' inserted and updated records.
                For i As Integer = 0 To recv.commInfo.R_FILE_COUNT - 1
                    rw = fmV7.DataSet1.Tables(0).NewRow
                    rw.Item("datakind") = recv.commInfo.RESULT(i).FILE_DATA_KIND
                    rw.Item("comcnt") = recv.commInfo.RESULT(i).FILE_SIZE
                    Dim Pcnt As Int32 = CType(recv.commInfo.RESULT(i).INPUT_P_COUNT + recv.commInfo.RESULT(i).UPDATE_P_COUNT, Int32)
                    Dim Ccnt As Int32 = CType(recv.commInfo.RESULT(i).INPUT_C_COUNT + recv.commInfo.RESULT(i).UPDATE_C_COUNT, Int32)
                    rw.Item("Incnt") = Pcnt
                    rw.Item("InDetailsCnt") = Ccnt
                    ' Chain mode 3 takes the error count as reported. Other modes derive it from
                    ' the record count. For example, 120 records with 100 inserted and 15 updated
                    ' details gives Ccnt 115 and ErrCnt 5.
                    If info.CHAIN_MODE = 3 Then
                        rw.Item("ErrCnt") = recv.commInfo.RESULT(i).ERROR_C_COUNT
                    Else
                        rw.Item("ErrCnt") = recv.commInfo.RESULT(i).RECORD_COUNT - Ccnt
                    End If
                    rw.Item("flg") = recv.commInfo.RESULT(i).LEVEL
                    rw.Item("msg") = recv.commInfo.RESULT(i).ERR_MESSAGE
                    fmV7.DataSet1.Tables(0).Rows.Add(rw)

                    ' Every file with a nonzero LEVEL appends its row to the error log, so several
                    ' failing files produce several blocks in one file.
                    If recv.commInfo.RESULT(i).LEVEL <> 0 Then
                        'エラー詳細ログファイル生成
                        CreateErrLogFile(rw)
                    End If

                Next

                ' Chain-mode-specific warnings: flag 1 reports a serious failure while deleting
                ' unneeded billing-source data, and GalrovikMsgFlag 2 lists received data
                ' discarded as duplicates.
                If info.CHAIN_MODE = "14003" Then
                    If recv.GalrovikInvDelErrFlag = 1 Then
                        Dim msg As String = String.Empty
                        '不要請求元データ削除時に重大なエラーが発生した場合
                        msg = "不要請求元データ削除時に重大なエラーが発生しました。" & vbCrLf
                        msg = msg & "iTERANサポートデスクまでご連絡ください。" & vbCrLf
                        MsgBox(msg, MsgBoxStyle.Exclamation, "不要請求元データ削除エラー")
                    End If

                    If recv.GalrovikMsgFlag > 0 Then
                        If recv.GalrovikMsgFlag = 2 Then
                            '2012-07-01 ADD
                            Dim msg As String = String.Empty
                            Dim comCnt As Integer = 1
                            msg = "以下取引番号の受領データは既に受信済みのため、破棄しました。" & vbCrLf
                            msg = msg & "以下ファイルを参照の上、破棄されたデータの確認を行ってください。" & vbCrLf
                            msg = msg & "なお、ファイルの参照方法は手順書にてご確認ください。" & vbCrLf
                            msg = msg & "手順書はメインメニュー左上の「システム情報」内の「エラーログ」タブにて" & _
                                        """マニュアルダウンロードページを開く""ボタンを押下した先からダウンロード可能です。" & vbCrLf
                            msg = msg & "※請求漏れに繋がる恐れがありますので、必ず確認を行ってください。" & vbCrLf
                            msg = msg & vbCrLf
                            msg = msg & "◆破棄された取引先コード：対象取引番号＝"
                            ' comCnt starts at 1 and is incremented after each entry, so it
                            ' reaches 51 right after the 50th entry, which appends the total and
                            ' stops. With 73 entries, 50 are shown with a total of 73. With
                            ' exactly 50, all are shown and the total line is still added.
                            For Each val As String In recv.GalrovikErrMsgAry
                                If comCnt > 1 Then msg = msg & "、"
                                msg = msg & val
                                comCnt = comCnt + 1
                                If comCnt = 51 Then
                                    msg = msg & vbCrLf & "対象取引番号50伝票までを表示しました。" & _
                                          "（全取引番号数：" & recv.GalrovikErrMsgAry.Count & "伝票）" & vbCrLf
                                    Exit For
                                End If
                            Next
                            msg = msg & vbCrLf & vbCrLf
                            msg = msg & "◆ご参照頂くファイル" & vbCrLf
                            msg = msg & Me.GalrovikLogFileName
                            MsgBox(msg, MsgBoxStyle.Exclamation, "警告メッセージ")
                        End If
                    End If
                End If

                ' Marks every added row as unchanged before the rows are handed to the result
                ' dialog.
                fmV7.DataSet1.AcceptChanges()

                ' Shown modally, so the code below waits until the user closes the result screen.
                fmV7.ShowDialog() : Me.Enabled = True
                fmV7.Dispose()
            End If

            ' The Galrovik log file is written whenever GalrovikMsgFlag > 0, after the dialog
            ' above has already named it. The .err file is written only when no result screen was
            ' shown and the flag is 2.
            If info.CHAIN_MODE = "14003" Then
                If recv.GalrovikMsgFlag > 0 Then
                    If blnResultDisp = False Then
                        If recv.GalrovikMsgFlag = 2 Then
                            'エラーファイル作成
                            CreateErrFile()
                        End If
                    End If
                    ' Appends every line of GalrovikMsgAry to the file named in the warning above.
                    CreateGalrovikLogFile(recv.GalrovikMsgAry)
                End If
            End If

            'データ更新のみの場合を想定
            Dim strDataRecvDate As String = recv.commInfo.R_PROC_START_DATE

            '一覧印刷を行う場合
            If jobPrint Then

                ' One print controller is reused for every report. Each report starts with its own
                ' initPrint.
                Dim prt As clsPrintOutProc = New clsPrintOutProc(info)
                Dim DS As DataSet

                For i As Integer = 0 To reportIDAry.Count - 1

                    Dim htIns As New IT2EXHashTable

                    ' Pairs the report's insert-date column, taken from the screen definition,
                    ' with this receive's start time, and passes the pair to getDBdata.
                    Dim strCol As String = scr.getExtraValue(reportIDAry(i) & c_INSERT_DATE)
                    htIns.Add(strCol, recv.commInfo.R_PROC_START_DATE)

                    ' A failed initPrint marks result False and skips this report. The loop goes
                    ' on with the next report.
                    If prt.initPrint(reportIDAry(i)) = False Then

                        MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                        result = False
                        Continue For

                    End If

                    DS = New DataSet

                    If prt.getDBdata(DS, False, , htIns) = False Then

                        MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                        result = False
                        Continue For

                    End If

                    ' A report with no rows is skipped silently, and result stays as it is.
                    If DS.Tables(0).Rows.Count = 0 Then
                        Continue For
                    End If

                    'XsdFile作成
                    Select Case CStr(reportIDAry(i)).ToUpper
                        Case "ORDER_PIK_ITEM_X"
                            Dim cls As New clsOrderPickXXsd(info.PICK_X_ITEM_CODE)
                            Dim DSA As New DataSet
                            cls.CHAIN_MODE = info.CHAIN_MODE
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "PICKING_ORDER_PIK_ITEM_X"
                            Dim cls As New clsPickingOrderPickXXsd(info.PICK_X_ITEM_CODE)
                            Dim DSA As New DataSet
                            cls.CHAIN_MODE = info.CHAIN_MODE
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "PICKING_ORDER_LIST"
                            Dim cls As New clsPickingOrderPickXXsd(info.PICK_X_ITEM_CODE)
                            Dim DSA As DataSet
                            cls.CHAIN_MODE = info.CHAIN_MODE
                            cls.CHAIN_CODE = info.CHAIN_CODE
                            cls.CodeListFile = Path.Combine(info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "ORDER_TURNAROUND1"
                            Dim cls As New clsTrunAround1Xsd(prt.strRptDefFile)
                            Dim DSA As DataSet
                            cls.CHAIN_MODE = info.CHAIN_MODE
                            cls.CodeListFile = Path.Combine(info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "ALVOFEN_TA2"
                            Dim cls As New clsALVOFEN_TA2makeXsd((prt.strRptDefFile))
                            Dim DSA As New DataSet
                            ' getJushoAndTel returns Nothing on any failure, and this value is
                            ' passed on unchanged.
                            cls.TelandAddress = getJushoAndTel()
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            ' An empty converted set skips printing this report without marking
                            ' result False.
                            If DSA.Tables(0).Rows.Count = 0 Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "ALVOFEN_22_LINE"
                            Dim cls As New clsALVOFEN_22LineXsd(info)
                            Dim DSA As New DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            If DSA.Tables(0).Rows.Count = 0 Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "ALVOFEN_TA2_FA"
                            Dim cls As New clsALVOFEN_TA2_FAmakeXsd((prt.strRptDefFile))
                            Dim DSA As New DataSet
                            cls.TelandAddress = getJushoAndTel()
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            If DSA.Tables(0).Rows.Count = 0 Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "FENTATOR_TA2"
                            Dim cls As New clsFENTATOR_TA2makeXsd(prt.strRptDefFile)
                            Dim DSA As New DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "TORLEREN_TA2"
                            Dim cls As New clsTORLEREN_TA2makeXsd(prt.strRptDefFile)
                            Dim DSA As DataSet
                            ' Address lines from getJushoInfo, Nothing if the lookup failed.
                            cls.AddressInfo = getJushoInfo()
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "MEGASPORTS_TA2_FRAME_2"
                            ' The three MEGASPORTS cases share one builder and differ only in its
                            ' second argument: 2 for FRAME_2, 1 for FRAME, 0 for COPY.
                            Dim cls As New clsMEGA_TA2makeXsd(prt.strRptDefFile, 2)
                            Dim DSA As DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "MEGASPORTS_TA2_FRAME"
                            Dim cls As New clsMEGA_TA2makeXsd(prt.strRptDefFile, 1)
                            Dim DSA As DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "MEGASPORTS_TA2_COPY"
                            Dim cls As New clsMEGA_TA2makeXsd(prt.strRptDefFile, 0)
                            Dim DSA As DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "COOP_TA"
                            Dim cls As New clsCOOP_TAmakeXsd(prt.strRptDefFile)
                            Dim DSA As DataSet
                            ' In this case and the following ones, a False return from setXsd
                            ' skips the report without a message and without changing result.
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "BELREVIKVERY_LIST"
                            Dim cls As New clsBelreVikveryListXSD(prt.strRptDefFile, 0)
                            Dim DSA As DataSet
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "COOP_GOODS_RECEIPT_LIST"
                            Dim cls As New clsBelreVikveryListXSD(prt.strRptDefFile, 1)
                            Dim DSA As DataSet
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "TALNEZA_RECEIPT_LIST"
                            Dim cls As New clsTALNEZA_ReceiptList_makeXSD(prt.strRptDefFile)
                            Dim DSA As DataSet
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "TALNEZA_PAYMENT_LIST"
                            Dim cls As New clsTALNEZA_PaymentList_makeXSD(prt.strRptDefFile)
                            Dim DSA As DataSet
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "BELREVIK_TA"
                            Dim cls As New clsBelreVik_TA_makeXSD(prt.strRptDefFile)
                            ' Both arguments are properties passed ByRef, so VB copies the two
                            ' tables that getSellerInfo creates back into cls.SELLER_NAME and
                            ' cls.SELLER_TEL when the call returns.
                            getSellerInfo(cls.SELLER_NAME, cls.SELLER_TEL)
                            Dim DSA As DataSet
                            If cls.setXsd(DS, prt.strXsdFile, DSA) = False Then Continue For
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "G-FOOT_DELIVERY_LIST"
                            Dim cls As New clsG_FOOTDeliveryListXsd(prt.strRptDefFile)
                            Dim DSA As DataSet
                            Const MAX_TRADE_CODE As Integer = 3 '複数取引先コードの最大数(ループ回数+1)
                            ' Unlike the other cases, a failed conversion here ends ReceiveProc
                            ' with False, so no later report in reportIDAry is printed.
                            If cls.setXsd(DS, prt.strXsdFile, DSA, MAX_TRADE_CODE) = False Then
                                Return False
                            End If
                            prt.setXsdDsFromXsdDs(DSA)

                        Case "OBVINO_ORDER_PIK_ITEM_X"
                            Dim cls As New clsOrderPickXXsdForObvino(prt.strRptDefFile)
                            Dim DSA As DataSet
                            cls.setXsd(DS, prt.strXsdFile, DSA)
                            prt.setXsdDsFromXsdDs(DSA)

                        Case Else
                            '通常申請の場合
                            If prt.setXsdDsFromSimgleDs(DS) = False Then

                                MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                                result = False

                            End If

                    End Select

                    ' Chain mode 16001 passes a second False argument to startPrintOut for tagged
                    ' report output. Every other mode uses the one-argument form.
                    Select Case info.CHAIN_MODE
                        Case 16001
                            'タグ付帳票出力を追加
                            If prt.startPrintOut(False, False) = False Then

                                MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                                result = False

                            End If
                        Case Else
                            If prt.startPrintOut(False) = False Then

                                MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)

                                result = False

                            End If

                    End Select

                Next

            End If

            ' Returned after printing, or right after the result screen when jobPrint is False.
            Return True

        Catch ex As Exception

            result = False
            Throw ex

        Finally
            ' The debug line is written on every exit, whether normal, early return or exception.
            log.DEBUG("***** 受信処理(受信処理)を終了します *******")

            If Not recv Is Nothing Then
                recv = Nothing
            End If

        End Try

    End Function

    ''' <summary>
    ''' Any toolbar button saves the twelve checkbox states, writes GN_RECV_PRINTCHECK.xml to disk,
    ''' logs the end of the screen and disposes the form. A failure shows a message and leaves the
    ''' form open.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick

        Try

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
            Call setCheckBoxRec(chkRPT11)
            Call setCheckBoxRec(chkRPT12)

            GnXml.xmlFileMake()

            ' 履歴情報ログ
            info.setProcHistory("受信業務", "受信画面終了", 0)
            Me.Dispose()

        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                         MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' Prepares the form for a receive without showing it. It always loads the standard screen
    ''' definition, restores the checkboxes from the settings file and fills reportIDAry, so
    ''' ReceiveProc can be called next. It returns False when any step throws.
    ''' </summary>
    Public Function SetScheduler() As Boolean

        Try

            'Screen生成
            scr = New clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            scr.initScreen(Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            ' 規定「000001」「000002」対応
            '帳票出力 チェック処理
            GnXml = New clsGeneralXml(Path.Combine(info.DIR_CHAIN_XML, GnSetFile))
            GnXml.initWriteXml()

            Call setCheckBoxCheck(chkRPT1)
            Call setCheckBoxCheck(chkRPT2)
            Call setCheckBoxCheck(chkRPT3)
            Call setCheckBoxCheck(chkRPT4)
            Call setCheckBoxCheck(chkRPT5)
            Call setCheckBoxCheck(chkRPT6)
            Call setCheckBoxCheck(chkRPT7)
            Call setCheckBoxCheck(chkRPT8)
            Call setCheckBoxCheck(chkRPT9)
            Call setCheckBoxCheck(chkRPT10)
            Call setCheckBoxCheck(chkRPT11)
            Call setCheckBoxCheck(chkRPT12)

            Call setInitRecv()

            SetScheduler = True

        Catch ex As Exception

            SetScheduler = False

        End Try

    End Function

#Region "自動採番"

    '********************************************************************
    '* 機能      : 自動採番マスタ設定確認
    '*
    '* 返り値    : True（エラー無し）／False（エラー有り）
    '*
    '* 機能説明  : 自動採番マスタ設定をチェックする
    '*
    '********************************************************************
    Private Function AutoNumberSetting() As Boolean

        ' isBlackFile becomes True when any user code lacks master rows. ErrList holds the codes
        ' themselves.
        Dim userCodeAry As New ArrayList
        Dim isBlackFile As Boolean = False

        Try

            'オンラインＤＢ更新Ｉ／Ｆ定義ファイルより自動採番設定確認（自動採番機能の設定有りの企業があるかどうか）
            'エラー発生ArrayList初期化
            ErrList.Clear()

            'V3,V5,V6企業
            If ExistAutoNumberSettingOnOnlineFile() Then

                '自動採番機能の設定が有りの企業（userCD）を取得
                getUserCodeArray(userCodeAry)

                '自動採番の設定が有りの企業（userCD）の自動採番マスタ設定を確認
                For i As Integer = 0 To userCodeAry.Count - 1

                    ' The loop does not stop at the first miss, so ErrList collects every missing
                    ' code. For example, codes A, B and C with only B missing gives False and
                    ' ErrList {B}.
                    If ExistAutoNumberMasterData(userCodeAry(i)) = False Then
                        '自動採番マスタ　設定漏れあり
                        isBlackFile = True
                    End If

                Next

            End If

            'エラー発生ArrayList確認
            If isBlackFile = True Then
                Return False

            Else
                Return True

            End If

        Catch ex As Exception

            ' Any exception from the helpers ends here with False. The ErrList entries added
            ' before the failure are kept.
            MsgBox("自動採番設定確認に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Returns True at the first online definition file whose auto-numbering flag is set. With no
    ''' matching files, it returns False.
    ''' </summary>
    Private Function ExistAutoNumberSettingOnOnlineFile() As Boolean

        Try
            Dim files() As String = System.IO.Directory.GetFiles(info.DIR_CHAIN_XML, "*" & ONLINE_FILE_NAME)
            For Each OnLineDef As String In files
                Dim xml As New IT2InOutCtl.clsInputXml(OnLineDef)
                xml.initInputXml()
                If xml.getAutoNumberUse Then
                    Return True
                End If
            Next
            Return False

        Catch ex As Exception
            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Counts the auto-numbering rows for this chain and user code. On zero, it adds the code to
    ''' ErrList and returns False. A query failure or an engine that won't start throws an
    ''' exception.
    ''' </summary>
    Private Function ExistAutoNumberMasterData(ByVal userCD As String) As Boolean

        Dim tmpDs As DataSet = New DataSet

        Try

            Dim dbe As clsBaseEngine
            Dim msgid As String = String.Empty
            Dim strOthCond As String = String.Empty

            Dim tblName As String = scr.getExtraValue(ex_DB_AUTONUM_TABLE_NAME)

            dbeCtl = info.DBECTL

            ' The master engine is started on demand if it isn't already running, and a failed
            ' start is raised as an exception.
            dbe = dbeCtl.getEngine(scr.getExtraValue(ex_DB_ENGINE_MASTER))

            If dbe.engineStatus = False Then

                If dbe.engineStart(True) = False Then
                    Throw New Exception("自動採番情報取得：" & vbCrLf & dbe.ERR_MSG)
                End If

            End If

            ' Single quotes in the values are doubled before being placed inside the SQL literal.
            ' For example, O'K becomes 'O''K'.
            strOthCond = strOthCond & " WHERE " & dbe.getChainCodeDBColumn(tblName) & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"

            strOthCond = strOthCond & " AND " & dbe.getUserCodeDBColumn(tblName) & " = '" & Replace(userCD, "'", "''") & "'"

            msgid = "SELECT COUNT(*) AS CNT FROM " & tblName & strOthCond

            If dbe.getDataDataSet(tmpDs, tblName, msgid) = False Then

                Throw New Exception("自動採番情報取得：" & vbCrLf & dbe.ERR_MSG)

            End If

            ' Reads the CNT alias from the single row that COUNT(*) returns.
            If Integer.Parse(tmpDs.Tables(0).Rows(0).Item("CNT")) = 0 Then

                'エラー発生ArrayListに格納
                ErrList.Add(userCD)

                Return False

            Else
                Return True

            End If


        Catch ex As Exception

            Throw ex

        Finally
            If tmpDs Is Nothing Then

            Else

                tmpDs.Dispose()
                tmpDs = Nothing

            End If

        End Try

    End Function

    ''' <summary>
    ''' GROUP BY on the user-code column returns each user code of the chain once. The codes are
    ''' appended to the caller's list, which is not cleared here. The function returns True or
    ''' throws.
    ''' </summary>
    Private Function getUserCodeArray(ByRef userCodeAry As ArrayList) As Boolean

        Dim tmpDs As DataSet = New DataSet

        Try

            Dim dbe As clsBaseEngine
            Dim msgid As String = String.Empty
            Dim strOthCond As String = String.Empty
            Dim strGroupBy As String = String.Empty


            Dim tblName As String = scr.getExtraValue(ex_DB_SELLER_TABLE_NAME)

            Dim userCodeColNm As String = String.Empty
            'データ取得
            dbeCtl = info.DBECTL

            dbe = dbeCtl.getEngine(scr.getExtraValue(ex_DB_ENGINE_MASTER))

            If dbe.engineStatus = False Then

                If dbe.engineStart(True) = False Then
                    Throw New Exception("自動採番情報取得：" & vbCrLf & dbe.ERR_MSG)
                End If

            End If

            userCodeColNm = dbe.getUserCodeDBColumn(tblName)

            '念の為、チェーンコードで（ＲＤＢ環境に備えて）
            strOthCond = strOthCond & " WHERE " & dbe.getChainCodeDBColumn(tblName) & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'"
            strGroupBy = strGroupBy & " GROUP BY " & userCodeColNm

            msgid = "SELECT " & userCodeColNm & " FROM " & tblName & strOthCond & strGroupBy

            If dbe.getDataDataSet(tmpDs, tblName, msgid) = False Then

                Throw New Exception("自動採番情報取得：" & vbCrLf & dbe.ERR_MSG)

            End If

            For Each dr As DataRow In tmpDs.Tables(0).Rows

                userCodeAry.Add(dr.Item(dbe.getUserCodeDBColumn(tblName)))

            Next

            Return True

        Catch ex As Exception

            Throw ex

        Finally
            If tmpDs Is Nothing Then

            Else

                tmpDs.Dispose()
                tmpDs = Nothing

            End If

        End Try

    End Function

    ''' <summary>
    ''' F4 and F10 are consumed with no action, and F12 closes the form. Returning True stops
    ''' further handling of these keys. Every other key goes to the base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' KeyPreview is off while a key is handled; the Finally block turns it back on on
            ' every path.
            Me.KeyPreview = False

            Select Case keyData

                Case Keys.F4

                    Return True


                Case Keys.F10

                    Return True

                Case Keys.F12

                    Me.Close()

                    Return True

                Case Else

                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select


        Catch ex As Exception

            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                     MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True

        End Try

    End Function

#End Region

    '2011/08/09 伝票データ返品時に電話番号を取得する処理を追加 start --------------------------------
#Region "返品時に配送先住所と電話番号を取得する処理"
    ''' <summary>
    ''' Reads the first row of the screen definition's output query, filtered by chain and user
    ''' code. It returns its address and phone columns in elements 0 and 1 of a three-element array.
    ''' No rows, or any other failure, gives Nothing.
    ''' </summary>
    Private Function getJushoAndTel() As String()
        Try
            Dim tel(2) As String
            Dim engine As String
            Dim id As String
            Dim tbl As String
            Dim ds As New DataSet

            engine = Me.scr.getExtraValue("ENGINE_NAME")
            id = Me.scr.getExtraValue("DATA_OUT_SQL_ID")
            tbl = Me.scr.getExtraValue("DATA_OUT_TABLE")

            Dim getEngine As clsBaseEngine = info.DBECTL.getEngine(engine)

            If getEngine.engineStatus = False Then
                getEngine.engineStart(True)
            End If

            Dim ht As New IT2EXHashTable
            Dim orderHt As New IT2EXHashTable

            Me.scr.setDBWhereHashChainCode(tbl, ht)
            Me.scr.setDBWhereHashUserCode(tbl, ht)

            getEngine.getDataDataSet(ds, id, ht, orderHt)

            tel(0) = Me.getString(ds.Tables(0).Rows(0).Item(Me.scr.getExtraValue("ADDRESS")))
            tel(1) = Me.getString(ds.Tables(0).Rows(0).Item(Me.scr.getExtraValue("tel")))

            Return tel

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' DBNull or a value that can't be converted to a string becomes an empty string.
    ''' </summary>
    Private Function getString(ByVal val As Object) As String

        Try
            If val Is DBNull.Value Then
                Return String.Empty
            Else
                Return CStr(val)
            End If
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
#End Region
    '2011/08/09 伝票データ返品時に電話番号を取得する処理を追加 end --------------------------------

    Private Sub CreateErrLogFile(ByVal dr As DataRow)
        ' Appends one block per failing file to LogFileName in DIR_WK\ErrLog, encoded as
        ' Shift_JIS. Result codes map as follows: 0 is normal, 1 is partial error, 9 is all
        ' errors, and anything else is unknown. Write errors are ignored.
        Try
            Dim errLogDir As String = Path.Combine(info.DIR_WK, ErrLogDirName)
            Dim errLogFileName As String = Path.Combine(errLogDir, LogFileName)

            If Not Directory.Exists(errLogDir) Then
                Directory.CreateDirectory(errLogDir)
            End If
            swLog = New StreamWriter(errLogFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
            swLog.WriteLine("受信エラー詳細")
            swLog.WriteLine("データ種:" & dr.Item("datakind"))
            swLog.WriteLine("通信バイト数:" & dr.Item("comcnt"))
            swLog.WriteLine("格納伝票件数:" & dr.Item("Incnt"))
            swLog.WriteLine("格納明細件数:" & dr.Item("InDetailsCnt"))
            swLog.WriteLine("エラー明細件数:" & dr.Item("ErrCnt"))
            Select Case CInt(dr.Item("flg"))
                Case 0
                    swLog.WriteLine("結果:正常")
                Case 1
                    swLog.WriteLine("結果:一部エラー有")
                Case 9
                    swLog.WriteLine("結果:全件エラー")
                Case Else
                    swLog.WriteLine("結果:不明")
            End Select

            swLog.WriteLine("詳細:" & vbCrLf & dr.Item("msg"))
            swLog.Close()
            swLog = Nothing
        Catch ex As Exception
            'ログだから何もしない
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line per message to GalrovikLogFileName in the same ErrLog folder, creating the
    ''' folder if it is missing.
    ''' </summary>
    Private Sub CreateGalrovikLogFile(ByVal msgList As ArrayList)
        Try
            Dim errLogDir As String = Path.Combine(info.DIR_WK, ErrLogDirName)
            Dim errLogFileName As String = Path.Combine(errLogDir, Me.GalrovikLogFileName)

            If Not Directory.Exists(errLogDir) Then
                Directory.CreateDirectory(errLogDir)
            End If
            swLog = New StreamWriter(errLogFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
            For Each msg As String In msgList
                swLog.WriteLine(msg)
            Next
            swLog.Close()
            swLog = Nothing
        Catch ex As Exception
            'ログだから何もしない
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chain name into "&lt;CHAIN_CODE&gt;.err" in the parent folder of DIR_CHAIN_XML,
    ''' replacing any existing file.
    ''' </summary>
    Private Function CreateErrFile() As Boolean

        Try

            Dim XMLFILE_PATH As String = info.DIR_CHAIN_XML

            Dim FILE_PATH As String = String.Empty
            Dim XML_FILENM As String = String.Empty

            '読込む受信内容定義ファイル名を取得
            Dim XML_FILE1 As String = info.CHAIN_CODE & ".err"

            Dim intPosi As Integer = 0

            intPosi = XMLFILE_PATH.LastIndexOf("\")


            ' Keeps everything up to and including the last backslash. For example, "D:\data\C01"
            ' gives "D:\data\", so CHAIN_CODE "C01" writes "D:\data\C01.err". A path that already
            ' ends in a backslash keeps the whole folder, and a path without a backslash gives an
            ' empty folder, which makes the file path relative.
            FILE_PATH = XMLFILE_PATH.Substring(0, intPosi + 1)

            XML_FILENM = Path.Combine(FILE_PATH, XML_FILE1)


            If System.IO.File.Exists(XML_FILENM) = True Then
                System.IO.File.Delete(XML_FILENM)
            End If


            Dim sw As StreamWriter = New StreamWriter(XML_FILENM, False, System.Text.Encoding.GetEncoding("shift_jis"))

            sw.WriteLine(info.CHAIN_NAME)

            sw.Close()

            Return True

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Uses the same query and filters as getJushoAndTel but returns the ADDRESS1 and ADDRESS2
    ''' columns. It returns Nothing on any failure.
    ''' </summary>
    Private Function getJushoInfo() As String()
        Try
            Dim tel(2) As String
            Dim engine As String
            Dim id As String
            Dim tbl As String
            Dim ds As New DataSet

            engine = Me.scr.getExtraValue("ENGINE_NAME")
            id = Me.scr.getExtraValue("DATA_OUT_SQL_ID")
            tbl = Me.scr.getExtraValue("DATA_OUT_TABLE")

            Dim getEngine As clsBaseEngine = info.DBECTL.getEngine(engine)

            If getEngine.engineStatus = False Then
                getEngine.engineStart(True)
            End If

            Dim ht As New IT2EXHashTable
            Dim orderHt As New IT2EXHashTable

            Me.scr.setDBWhereHashChainCode(tbl, ht)
            Me.scr.setDBWhereHashUserCode(tbl, ht)

            getEngine.getDataDataSet(ds, id, ht, orderHt)

            tel(0) = Me.getString(ds.Tables(0).Rows(0).Item(Me.scr.getExtraValue("ADDRESS1")))
            tel(1) = Me.getString(ds.Tables(0).Rows(0).Item(Me.scr.getExtraValue("ADDRESS2")))
            Return tel

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds two tables keyed by the DB_CODE_COL value from the chain-filtered query: one of names
    ''' and one of phone numbers. When a key appears in several rows, the first row wins. For
    ''' example, rows (K1, "A") and (K1, "B") keep "A". The tables are new on every call and may be
    ''' partly filled when the function returns False.
    ''' </summary>
    Private Function getSellerInfo(ByRef htSellerName As IT2EXHashTable, ByRef htSellerTel As IT2EXHashTable) As Boolean

        Try
            Dim engine As String
            Dim id As String
            Dim tbl As String
            Dim ds As New DataSet
            Dim selHt As New IT2EXHashTable
            Dim col1Ht As New IT2EXHashTable
            Dim htKeyValue As String = String.Empty
            Dim htNameValue As String = String.Empty
            Dim htTelValue As String = String.Empty
            engine = Me.scr.getExtraValue("ENGINE_NAME")
            id = Me.scr.getExtraValue("DATA_OUT_SQL_ID")
            tbl = Me.scr.getExtraValue("DATA_OUT_TABLE")
            htSellerName = New IT2EXHashTable
            htSellerTel = New IT2EXHashTable
            Dim getEngine As clsBaseEngine = info.DBECTL.getEngine(engine)
            If getEngine.engineStatus = False Then
                getEngine.engineStart(True)
            End If
            scr.setDBWhereHashChainCode(tbl, selHt)
            getEngine.getDataDataSet(ds, id, selHt, col1Ht)
            For Each row As DataRow In ds.Tables(0).Rows
                htKeyValue = getString(row(scr.getExtraValue("DB_CODE_COL")))
                If htSellerName.ContainsKey(htKeyValue) = False Then
                    htNameValue = getString(row.Item(scr.getExtraValue("DB_ITEM_COL_1")))
                    htSellerName.Add(htKeyValue, htNameValue)
                End If
                If htSellerTel.ContainsKey(htKeyValue) = False Then
                    htTelValue = getString(row.Item(scr.getExtraValue("DB_ITEM_COL_2")))
                    htSellerTel.Add(htKeyValue, htTelValue)
                End If
            Next
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
