' Windows form that reads confirmed invoice rows from the database, writes them to a Shift_JIS
' send file in the work directory, transmits that file, stamps the sent rows in the database, and
' then prints the reports ticked on the form. The send button drives SendProc, which runs these
' steps in order: getOutData_Invoice (routed to getDataUnitClaim or getDataAllClaim by cutoff
' type), one of the two file writers chosen by Info.JXCLIENT_APP, SendCommunication,
' setTransUpdate, setInitSend, and the print loop. SendProc stops when retrieval, file output,
' transmission or the update reports failure. The form fields OutDs, UpdateWHash, updateDate and
' SendRecordCount carry the selected rows, their selection filter, the send timestamp and the
' record count from one step to the next, so the steps only work in that order. The report check
' boxes are restored from a layout XML file when the form opens and saved back to it when a
' toolbar button is clicked.
Imports System.IO
Imports System.Text

Public Class FrmInvoiceDataSend
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Names the screen definition file: MakeInitDisplay loads DISPLAY_ID &amp; ".xml" from
    ''' Info.DIR_CHAIN_XML.
    ''' </summary>
    Public DISPLAY_ID As String = "DISP_FrmInvoiceDataSend" '自分のDISPLAY_ID
    Public DISPLAY_NAME As String = "InvoiceDataSend" '自分のDISPLAY_NAME
#Region "画面共通領域"
    Public Info As IT2ShareInfo.clsShareInfo '基本情報
    ''' <summary>
    ''' Built in MakeInitDisplay. Every configurable name used later (engine, SQL IDs, table, column
    ''' names, report IDs) comes from scr.getExtraValue, so the send steps need the form to have
    ''' loaded first.
    ''' </summary>
    Public scr As IT2ScreenCtl.clsScreenCtl

    '汎用レイアウト情報XML
    Dim GnXml As IT2CommonLib.clsGeneralXml
    ''' <summary>
    ''' Layout file in the chain XML directory that keeps the checked state of the five report check
    ''' boxes between sessions.
    ''' </summary>
    Dim GnSetFile As String = "GN_SEND_INV_PRINTCHECK.xml"
#End Region
#Region "変数"

    ''' <summary>
    ''' Attribute key under each check box's name in the layout XML. setCheckBoxCheck reads it and
    ''' setCheckBoxRec writes it.
    ''' </summary>
    Private Const c_CHECKED As String = "CHECKED"
    ''' <summary>
    ''' Suffix appended to a report ID to form an extra-value key in the print loop.
    ''' </summary>
    Private Const c_INSERT_DATE As String = "_INSERT_DATE_COL"
    ''' <summary>
    ''' Appended directly to Info.DIR_WK with no separator, so DIR_WK has to end in a path
    ''' separator. Each send overwrites the file because the writers open it with append set to
    ''' False.
    ''' </summary>
    Private Const OutFileName As String = "INV_TRANS.dat"
    Private Const c_C As String = ","
    ''' <summary>
    ''' IDs of the reports to print after a send. setInitSend rebuilds it after the database update,
    ''' in check box order 1 to 5.
    ''' </summary>
    Private reportIDAry As New ArrayList()

    ''' <summary>
    ''' Rows chosen for sending. Filled by the retrieval functions, read by both writers, then
    ''' stamped and copied for printing in SendProc.
    ''' </summary>
    Private OutDs As DataSet
    Private cutOffDayAry As ArrayList
    Private dateCutOffEnd As Date
    Private dataCutOffStart As Date
    ''' <summary>
    ''' Filter that selected the rows now in OutDs. setTransUpdate reuses it as the WHERE part of
    ''' the send-stamp update, and the print loop hands it to the print process.
    ''' </summary>
    Private UpdateWHash As IT2CommonLib.IT2EXHashTable
    ''' <summary>
    ''' Timestamp written by setTransUpdate. The print step uses the same value to find the rows
    ''' stamped by this send.
    ''' </summary>
    Private updateDate As Date

    ''' <summary>
    ''' Holds different counts per writer: the standard writer leaves it at the number of A, B and C
    ''' lines written; the fixed-length writer leaves it at the number of data rows. SendProc logs
    ''' whichever value is left.
    ''' </summary>
    Private SendRecordCount As Long
    ''' <summary>
    ''' Taken from Info.HISTORY_OBJECT at the start of SendProc. getDataAllClaim logs through it, so
    ''' it is only set up once a send has started.
    ''' </summary>
    Private History As IT2History.clsRegistHistory
#End Region

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    ''' <summary>
    ''' Info must be supplied here, because MakeInitDisplay reads directory, user, OEM and test
    ''' settings from it when the form loads.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Info = paraInfo

    End Sub

#End Region

#Region " フォーム初期処理 "
    ''' <summary>
    ''' Builds the whole display on load. A failure inside MakeInitDisplay disposes the form instead
    ''' of showing it.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Call MakeInitDisplay()
    End Sub

    Overridable Sub MakeInitDisplay()

        Try
            '帳票名定型化
            scr = New IT2ScreenCtl.clsScreenCtl(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE)
            ' Screen definition from the chain XML directory. It supplies the title, control
            ' properties and the extra values used throughout the send.
            Call scr.initScreen(Path.Combine(Info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))

            'OEM対応
            If Info.SYSTEM_OEM_FLG = 1 Then
                ' OEM builds swap in the OEM icon, background and toolbar image list. The exit
                ' button then uses the first image of that list.
                Call scr.setOEMPropertyS(Me.Icon, Me.BackgroundImage, Me.Panel1)
                Me.ToolBar1.ImageList = Me.oemImageList
                Me.ToolBarButton1.ImageIndex = 0
            End If

            '画面タイトルの定型化
            Me.Text = scr.getMyTitle()
            '画面初期化
            Call scr.setSimpleObjectProperty(Me.grp1)
            Call scr.setSimpleObjectProperty(Me.chkRpt1)
            Call scr.setSimpleObjectProperty(Me.chkRpt2)
            Call scr.setSimpleObjectProperty(Me.chkRpt3)
            Call scr.setSimpleObjectProperty(Me.chkRpt4)
            Call scr.setSimpleObjectProperty(Me.chkRpt5)
            Call scr.setSimpleObjectProperty(Me.btnSend)


            'レイアウト情報の生成
            Me.GnXml = New IT2CommonLib.clsGeneralXml(Path.Combine(Info.DIR_CHAIN_XML, GnSetFile))
            ' Prepares the layout XML for editing, so the later setEditValue calls and xmlFileMake
            ' have a document to work on.
            GnXml.initWriteXml()

            'データ取得部(GnXmlより取得)
            Call Me.setCheckBoxCheck(Me.chkRpt1)
            Call Me.setCheckBoxCheck(Me.chkRpt2)
            Call Me.setCheckBoxCheck(Me.chkRpt3)
            Call Me.setCheckBoxCheck(Me.chkRpt4)
            Call Me.setCheckBoxCheck(Me.chkRpt5)

            'テストモードかどうかのチェック
            If Info.TEST_FLG = 1 Then
                ' The test label stays visible for the whole session whenever Info.TEST_FLG is 1.
                ' The same flag also changes the send file, the update and the print filter.
                Me.lblTest.Visible = True
            Else
                Me.lblTest.Visible = False
            End If

            ' Logs the screen start. OnClosing logs the matching end entry.
            Info.setProcHistory(Me.Text, "画面開始", 0)
        Catch myException As Exception
            ' Any setup error is shown with its stack trace, and the form is disposed so a
            ' half-built screen never stays open.
            Call MsgBox("画面の作成に失敗しました" + ControlChars.CrLf + myException.Message + _
            ControlChars.CrLf + myException.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Call Me.Dispose()
            Exit Sub
        End Try
    End Sub
#End Region

#Region "終了処理"

    ''' <summary>
    ''' Handles clicks on any button of ToolBar1, not just one. Every click saves the check box
    ''' states and closes the form.
    ''' </summary>
    Private Sub ctlToolBer_Exit_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            Call Me.setCheckBoxRec(Me.chkRpt1)
            Call Me.setCheckBoxRec(Me.chkRpt2)
            Call Me.setCheckBoxRec(Me.chkRpt3)
            Call Me.setCheckBoxRec(Me.chkRpt4)
            Call Me.setCheckBoxRec(Me.chkRpt5)
            ' Writes the layout XML to disk. This has to follow the five setEditValue calls, or
            ' the new states would not be saved.
            Call GnXml.xmlFileMake()

            Me.Close()
            Exit Sub
        Catch myException As Exception
            ' On an error the form stays open and the layout file may not have been written.
            MsgBox("画面終了処理にてエラーが発生しました" & vbNewLine & _
            myException.Message & vbNewLine & myException.StackTrace, _
            MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Logs the screen end for every close, including closes that do not come from the toolbar.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Call Info.setProcHistory(Me.Text, "画面終了", 0)
    End Sub
#End Region

#Region "送信処理"

    ''' <summary>
    ''' Starts a send with the result display turned on and reports unexpected exceptions from the
    ''' whole chain.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Try
            Call Info.setProcHistory(Me.Text, "送信処理開始", 0)
            Call SendProc(True)

        Catch myException As Exception
            MsgBox("予期せぬエラーが発生しました" + vbNewLine + myException.Message & vbNewLine & myException.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            ' Placed in Finally, so the end of the send is logged even after an early False or an
            ' exception.
            Call Info.setProcHistory(Me.Text, "送信処理終了", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the communication library in two stages: initComm in "SND" mode for the given data ID,
    ''' then sending the file. A False R_PROC_ERR_FLG at either stage shows R_PROC_ERR_MSG and
    ''' returns False, and no file is sent if initialisation fails.
    ''' </summary>
    Public Function SendCommunication(ByVal strDataID As String, ByVal strDataFile As String, Optional ByVal blnResultDisp As Boolean = False) As Boolean
        Try
            Dim R_ComInfo As New IT2Communication.clsCommunicationInfo
            Dim R_Communication As IT2Communication.clsCommunicationProcMain '通信処理用
            R_Communication = New IT2Communication.clsCommunicationProcMain(Info.DIR_CHAIN_XML, Info.CHAIN_CODE, Info.CHAIN_NAME, Info.USER_CODE, Info.USER_NAME, Info.HISTORY_DBCTL_OBJECT)
            'コミュニケーション初期処理
            R_ComInfo = R_Communication.initComm("SND", strDataID)

            ' The code treats a False flag from initComm as failure.
            If R_ComInfo.R_PROC_ERR_FLG = False Then
                MsgBox(R_ComInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '送信
            R_ComInfo = R_Communication.SendCommunication(strDataFile, blnResultDisp)
            If R_ComInfo.R_PROC_ERR_FLG = False Then
                MsgBox(R_ComInfo.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Return True

        Catch myException As Exception
            Throw myException
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when selection, file output, transmission, the database stamp and every
    ''' requested print have succeeded. Any step that fails or is cancelled returns False and leaves
    ''' the later steps undone. The database is stamped only after transmission succeeds, so a
    ''' failed send leaves rows unstamped and they can be selected again.
    ''' </summary>
    Public Function SendProc(Optional ByVal blnResultDisp As Boolean = False) As Boolean

        Try
            Dim recLag As String = False 'String型なので…
            Dim SendFlag As Boolean = False
            History = Info.HISTORY_OBJECT

            'テストモードの場合は、処理開始、終了の確認メッセージを変える
            If Info.TEST_FLG = 1 Then

                If MsgBox("【テストデータ】として、請求データ送信処理を開始します。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                    Return False
                End If

            End If

            '送信対象データを取得する
            If Not getOutData_Invoice() Then
                Return False
            End If

            '請求データを取得する
            If Info.JXCLIENT_APP = 1 Then 'ARGONAS標準通信ソフト用に限り、固定長CSVロジックを使用

                ' JXCLIENT_APP 1 selects the fixed-length writer, where every line repeats the
                ' header. Any other value uses the H/A/B/C record writer.
                If Not OutputDS2CSV_InvoiceForArgo(Info.DIR_WK & OutFileName) Then '追加
                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Critical, Me.Text)
                    Return False
                End If

            Else                                          '従来通りの動作をします

                If Not OutputDS2CSV_Invoice(Info.DIR_WK & OutFileName) Then '追加
                    MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Critical, Me.Text)
                    Return False
                End If
            End If

            ' Logs the output file and the SendRecordCount left by whichever writer ran, before
            ' transmission is tried.
            Call History.registInOutHistoryNotDBE(0, 1, "INV", SendRecordCount, Info.DIR_WK & OutFileName, "正常：送信ファイル出力", 0)

            ' The data ID sent depends on JXCLIENT_APP. For values other than 0 and 1, SendFlag
            ' stays False and the send stops here without transmitting.
            Select Case Info.JXCLIENT_APP
                Case 0
                    SendFlag = Me.SendCommunication("INV", Info.DIR_WK & OutFileName, blnResultDisp)
                Case 1
                    SendFlag = Me.SendCommunication("04", Info.DIR_WK & OutFileName, blnResultDisp)
            End Select
            If SendFlag = False Then
                Return False
            End If

            ' Stamps the sent rows. It runs after a successful transmission, so the database
            ' records only sends that went out.
            If setTransUpdate() = False Then
                Return False
            End If

            ' Rebuilds the report list from the current check boxes, so a change made right before
            ' pressing Send takes effect.
            Call setInitSend()
            If Me.reportIDAry.Count > 0 Then
                '送信達していた場合は更新日付を上書き
                For i As Integer = 0 To Me.OutDs.Tables(0).Rows.Count - 1
                    Me.OutDs.Tables(0).Rows(i).Item(scr.getExtraValue("UPDATE_COLUMN")) = Me.updateDate
                Next
            End If

            '完了メッセージ
            Call Me.Activate()
            ' Lets the form repaint before the modal completion message is shown.
            Application.DoEvents()
            MsgBox("送信が完了しました", MsgBoxStyle.Information, Me.Text)
            ' The copy lets the negation below change only the printed figures, while OutDs keeps
            ' the values in the form they were sent.
            Dim printDs As DataSet = Me.OutDs.Copy
            ' 合計・明細リストでは符号 "-" の請求を負の金額・税額で載せる（送信ファイルは符号と金額のまま）
            Call New IT2CommonLib.ClsFuncDataSet().negateMinusRows(printDs.Tables(0), "IL_CLAIM_SIGN", "IL_CLAIM_PRICE", "IL_TOTAL_TAX")

            '印刷処理
            Dim printProc As New SelsaRex.clsPrintOutProc(Info)
            Dim strPrintProcID As String = ""

            ' One pass per ticked report, in check box order. The first failing report stops the
            ' loop and returns False, so later reports are not printed.
            For intCounter As Integer = 0 To reportIDAry.Count - 1
                Dim hasUpdateWhereHash As New IT2CommonLib.IT2EXHashTable
                Dim insKey As String = reportIDAry.Item(intCounter) & Me.c_INSERT_DATE
                Dim _strInsertCol As String = scr.getExtraValue(insKey)

                '帳票印刷
                If Not printProc.initPrint(reportIDAry.Item(intCounter)) Then
                    MsgBox("帳票出力に失敗しました" + vbNewLine + printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If

                ' With no rows, nothing is printed for this report and the loop moves on.
                If printDs.Tables(0).Rows.Count = 0 Then
                    'データがなければとばす
                ElseIf printDs.Tables(0).Rows.Count > 0 Then
                    strPrintProcID = CStr(reportIDAry.Item(intCounter)).ToUpper

                    'プリント処理
                    '初期処理終了後、データセットをセットする
                    If Not printProc.setXsdDsFromSimgleDs(printDs) Then '自社利用用
                        MsgBox("帳票出力に失敗しました" + vbNewLine + printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                    '印刷フラグ更新設定

                    printProc.UpdateWhereHash = Me.UpdateWHash

                    ' The update column may already be a key in the filter, so it is overwritten
                    ' rather than added twice. This limits the print to rows stamped with this
                    ' send's updateDate.
                    If printProc.UpdateWhereHash.Contains(scr.getExtraValue("UPDATE_COLUMN")) = True Then
                        printProc.UpdateWhereHash.Item(scr.getExtraValue("UPDATE_COLUMN")) = Me.updateDate
                    Else
                        printProc.UpdateWhereHash.Add(scr.getExtraValue("UPDATE_COLUMN"), Me.updateDate)
                    End If

                    ' The test column is set to "1" only in test mode. In normal mode an existing
                    ' entry is left as it is, and none is added.
                    If printProc.UpdateWhereHash.Contains(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN")) = True Then
                        If Info.TEST_FLG = 1 Then
                            printProc.UpdateWhereHash.Item(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN")) = "1"
                        End If
                    Else
                        If Info.TEST_FLG = 1 Then
                            printProc.UpdateWhereHash.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), "1")
                        End If
                    End If

                    ' Any print failure shows the print process's error message and ends the send
                    ' with False. Rows already stamped stay stamped.
                    If printProc.startPrintOut(False, True) = False Then
                        MsgBox("帳票出力に失敗しました" + vbNewLine + printProc.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Return False
                    End If

                End If


            Next

        Catch myException As Exception
            Throw myException
        End Try

        Return True

    End Function

    '請求先データ取得
    Public Function getOutData_Invoice() As Boolean
        ' Reads the engine, SQL ID and table names from the screen extra values and starts the
        ' engine if it is stopped. It then derives the current cutoff period from the configured
        ' cutoff days and the current time, and hands that period to the single-claim or
        ' combined-claim selection. Every exception, including those rethrown by the two
        ' selectors, is shown in a message box and turned into False.
        Try
            Me.OutDs = New DataSet
            Dim strEngineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim strSQL_ID As String = scr.getExtraValue("DATA_OUT_SQL_ID")
            Dim strTableName As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim tmpEngine As IT2DBEngine.clsBaseEngine = Info.DBECTL.getEngine(strEngineName)

            If tmpEngine.engineStatus() = False Then
                tmpEngine.engineStart(True)
            End If
            Dim invoiceFunc As New clsInvoicePaymentCommonFunc(Info)
            Me.cutOffDayAry = invoiceFunc.getCutOffDay
            ' The end of the period is the cutoff that applies to Now. The start is then derived
            ' from that end, so the two always belong to the same cutoff cycle.
            Dim dateCutOffEnd As Date = invoiceFunc.getCutOffEndDate(Me.cutOffDayAry, Now)
            Dim dateCutOffStart As Date = invoiceFunc.getCutOffStartDate(Me.cutOffDayAry, dateCutOffEnd)
            ' CLAIM_CUTOFFTYPE 1 selects rows by exact start and end dates of this period. Any
            ' other value selects unsent rows regardless of period and works out the cutoff from
            ' the data.
            If Info.CLAIM_CUTOFFTYPE = 1 Then  '単独
                Return getDataUnitClaim(tmpEngine, strTableName, strSQL_ID, dateCutOffStart, dateCutOffEnd)
            Else                               '一括
                Return getDataAllClaim(tmpEngine, strTableName, strSQL_ID, dateCutOffStart, dateCutOffEnd)
            End If

        Catch myException As Exception
            MsgBox(myException.Message + vbNewLine + myException.StackTrace)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Selects rows for combined claims. It first looks for any unsent rows of this chain and user.
    ''' If there are none, it looks for already sent rows whose end date equals this period's end,
    ''' and continues only when resends are allowed. It then takes the latest end date in the data,
    ''' asks the user to confirm it, and for a non-zero transmission method reloads all rows of that
    ''' end date.
    ''' </summary>
    Private Function getDataAllClaim(ByRef tmpEngine As IT2DBEngine.clsBaseEngine, ByVal strTableName As String, ByVal strSQL_ID As String, ByVal Sdate As Date, ByVal Edate As Date) As Boolean
        Try

            Dim StartCol As String = scr.getExtraValue("START_DATE_COLUMN_NAME")
            Dim EndCol As String = scr.getExtraValue("END_DATE_COLUMN_NAME")
            Dim SndCol As String = scr.getExtraValue("SEND_DATE_COLUMN_NAME")
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim OrderHash As New IT2CommonLib.IT2EXHashTable
            ' A DBNull value for the send-date column selects rows never sent.
            WhereHash.Add(SndCol, DBNull.Value)
            Call scr.setDBWhereHashChainCode(strTableName, WhereHash)
            Call scr.setDBWhereHashUserCode(strTableName, WhereHash)
            ' UpdateWHash keeps this first filter. The new hash built below is a separate object,
            ' so the update filter stays "unsent rows" unless the method branch replaces it later.
            Me.UpdateWHash = WhereHash
            Call tmpEngine.getDataDataSet(Me.OutDs, strSQL_ID, WhereHash, OrderHash)
            '未送信をチェック
            If Me.OutDs.Tables(0).Rows.Count = 0 Then
                '送信済みデータをチェック
                WhereHash = Nothing
                WhereHash = New IT2CommonLib.IT2EXHashTable
                WhereHash.Add(SndCol, DBNull.Value, "NOT")
                ' End dates are stored as yyyyMMdd integers, so the period end is converted with
                ' CInt(Format(...)) to compare equal.
                WhereHash.Add(EndCol, CInt(Format(Edate, "yyyyMMdd")))
                Call scr.setDBWhereHashChainCode(strTableName, WhereHash)
                Call scr.setDBWhereHashUserCode(strTableName, WhereHash)

                Call tmpEngine.getDataDataSet(Me.OutDs, strSQL_ID, WhereHash, OrderHash)

                ' With no unsent rows, the outcome depends on what was already sent. If nothing
                ' was sent for this period either, there is nothing to send. If CLAIM_TRN_TYPE is
                ' 0, a period can be sent only once. If the type is 1, method 0 stops, and method
                ' 1 falls through to resend the sent rows. Any other combination returns False
                ' silently.
                If Me.OutDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("請求対象期間　" & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
                    "送信対象データはありません", MsgBoxStyle.Information, Me.Text)
                    Call History.registInOutHistoryNotDBE(0, 1, "INV", 0, "", "正常：送信用データなし", 0)
                    Return False
                ElseIf Info.CLAIM_TRN_TYPE = 0 Then
                    MsgBox("請求対象期間　" & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
                    "対象期間のデータは既に送信済です", MsgBoxStyle.Exclamation, Me.Text)
                    Call History.registInOutHistoryNotDBE(0, 1, "INV", 0, "", "正常：送信用データなし", 0)
                    Return False
                ElseIf Info.CLAIM_TRN_TYPE = 1 And Info.CLAIM_TRN_METHOD = 0 Then
                    MsgBox("請求対象期間　" & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
                    "送信対象データはありません", MsgBoxStyle.Exclamation, Me.Text)
                    Call History.registInOutHistoryNotDBE(0, 1, "INV", 0, "", "正常：送信用データなし", 0)
                    Return False
                ElseIf Info.CLAIM_TRN_TYPE = 1 And Info.CLAIM_TRN_METHOD = 1 Then
                Else
                    Return False
                End If
            End If

            Dim dr As DataRow()
            ' Sorting by end date, newest first, puts the latest cutoff at index 0. Older unsent
            ' cutoffs still stay in OutDs.
            dr = Me.OutDs.Tables(0).Select("", EndCol & " DESC")
            If IsNothing(dr) Then
                Throw New Exception("未送信データ取得に失敗:NULL")
            End If
            If dr.Length = 0 Then
                Throw New Exception("未送信データ取得に失敗:select0件")
            End If
            ' The latest cutoff in the data, as a yyyyMMdd integer, compared below with the
            ' expected period end.
            Dim cutOffDate As Integer = CInt(dr(0)(EndCol))

            ' A match gives the normal confirmation. CLAIM_TRN_TYPE 0 also warns that the send can
            ' be done only once.
            If cutOffDate = CInt(Format(Edate, "yyyyMMdd")) Then
                If Info.CLAIM_TRN_TYPE = 0 Then
                    If MsgBox(Format(Edate, "yyyy年MM月dd日") & "締めのデータを送信します" & vbCrLf & _
                        "送信は１度しか行えませんが、よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                Else
                    If MsgBox(Format(Edate, "yyyy年MM月dd日") & "締めのデータを送信します" & vbCrLf & _
                    "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                        Return False
                    End If
                End If
            Else
                ' Splits the yyyyMMdd integer at character 0 for 4, 4 for 2 and 6 for 2 to show
                ' year, month and day, each followed by 年, 月 and 日.
                Dim CutOffStr As String = CStr(cutOffDate).Substring(0, 4) & "年" & CStr(cutOffDate).Substring(4, 2) & "月" & CStr(cutOffDate).Substring(6, 2) & "日"
                If MsgBox("送信しようとしている請求データは、" & CutOffStr & " 締めのデータです。" & vbNewLine & vbNewLine & _
                "本来の請求送信締め期間(" & Format(Edate, "yyyy年MM月dd日") & ")と異なりますが、よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                    ' Declining a mismatched cutoff tells the user how to exclude that cutoff's
                    ' data, and then nothing is sent.
                    MsgBox(CutOffStr & " 締めのデータを請求の送信対象から除外する場合は、請求確定解除を行ってください", MsgBoxStyle.Information, Me.Text)
                    Return False
                End If
            End If
            ' For a non-zero method, the selection is widened to every row of the chosen cutoff,
            ' sent or not. UpdateWHash follows, so the stamp covers the same rows.
            If Info.CLAIM_TRN_METHOD <> 0 Then
                WhereHash = Nothing
                WhereHash = New IT2CommonLib.IT2EXHashTable
                OrderHash = New IT2CommonLib.IT2EXHashTable
                WhereHash.Add(EndCol, cutOffDate)
                Call scr.setDBWhereHashChainCode(strTableName, WhereHash)
                Call scr.setDBWhereHashUserCode(strTableName, WhereHash)
                Me.OutDs = Nothing
                Me.UpdateWHash = WhereHash
                Call tmpEngine.getDataDataSet(Me.OutDs, strSQL_ID, WhereHash, OrderHash)
            End If
            Return True
        Catch myException As Exception
            Throw myException
        End Try
    End Function
    ''' <summary>
    ''' Selects rows for single claims by the exact start and end dates of the current period. It
    ''' refuses when the period has no rows, or when none of them is unsent. After confirmation,
    ''' method 0 narrows the data to unsent rows only. Other methods keep every row of the period,
    ''' so already sent rows are sent and stamped again.
    ''' </summary>
    Private Function getDataUnitClaim(ByRef tmpEngine As IT2DBEngine.clsBaseEngine, ByVal strTableName As String, ByVal strSQL_ID As String, ByVal Sdate As Date, ByVal Edate As Date) As Boolean
        Try

            Dim StartCol As String = scr.getExtraValue("START_DATE_COLUMN_NAME")
            Dim EndCol As String = scr.getExtraValue("END_DATE_COLUMN_NAME")
            Dim SndCol As String = scr.getExtraValue("SEND_DATE_COLUMN_NAME")
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim OrderHash As New IT2CommonLib.IT2EXHashTable
            ' Start and end dates are compared as yyyyMMdd integers, like the stored columns.
            WhereHash.Add(StartCol, CInt(Format(Sdate, "yyyyMMdd")))
            WhereHash.Add(EndCol, CInt(Format(Edate, "yyyyMMdd")))
            Call scr.setDBWhereHashChainCode(strTableName, WhereHash)
            Call scr.setDBWhereHashUserCode(strTableName, WhereHash)
            ' Until the method branch below replaces it, the update filter is the whole period,
            ' including rows already sent.
            Me.UpdateWHash = WhereHash
            Call tmpEngine.getDataDataSet(Me.OutDs, strSQL_ID, WhereHash, OrderHash)

            ' An empty period ends the send with an informational message.
            If Me.OutDs.Tables(0).Rows.Count = 0 Then
                Call MsgBox("請求対象期間　" & Format(Sdate, "yyyy年MM月dd日") & " ～ " & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
                    "送信対象データはありません", MsgBoxStyle.Information, Me.Text)
                Return False
            End If

            Dim dataCount As Integer = Me.OutDs.Tables(0).Rows.Count
            Dim dr As DataRow()
            ' Only used to see whether the period still has unsent rows. OutDs itself is not
            ' filtered here.
            dr = Me.OutDs.Tables(0).Select(SndCol & " IS NULL")
            If IsNothing(dr) Then
                Throw New Exception("未送信データ取得に失敗")
            End If
            ' When every row of the period is already sent, the message depends on whether
            ' resending is allowed. In both cases nothing is sent.
            If dr.Length = 0 Then
                If Info.CLAIM_TRN_TYPE = 0 Then
                    Call MsgBox("請求対象期間　" & Format(Sdate, "yyyy年MM月dd日") & " ～ " & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
               "この期間の請求データは既に送信済です。", MsgBoxStyle.Information, Me.Text)
                Else
                    Call MsgBox("請求対象期間　" & Format(Sdate, "yyyy年MM月dd日") & " ～ " & Format(Edate, "yyyy年MM月dd日") & vbCrLf & vbCrLf & _
               "送信対象データ（送信済データ以外の、請求確定データ）はありません。", MsgBoxStyle.Information, Me.Text)
                End If

                Return False
            End If
            ' CLAIM_TRN_TYPE 0 warns that the send can be done only once. Declining returns False
            ' before any output is written.
            If Info.CLAIM_TRN_TYPE = 0 Then
                If MsgBox("請求対象期間　" & Format(Sdate, "yyyy年MM月dd日") & " ～ " & Format(Edate, "yyyy年MM月dd日") & "のデータを送信します。" & vbCrLf & _
                "送信は１度しか行えませんが、よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                    Return False
                End If

            Else

                If MsgBox("請求対象期間　" & Format(Sdate, "yyyy年MM月dd日") & " ～ " & Format(Edate, "yyyy年MM月dd日") & "のデータを送信します。" & vbCrLf & _
                "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) <> MsgBoxResult.Yes Then
                    Return False
                End If

            End If

            ' Method 0 reloads only the unsent rows of the period and points UpdateWHash at the
            ' same filter, so already sent rows are neither sent nor restamped.
            If Info.CLAIM_TRN_METHOD = 0 Then
                WhereHash = Nothing
                WhereHash = New IT2CommonLib.IT2EXHashTable
                OrderHash = New IT2CommonLib.IT2EXHashTable
                WhereHash.Add(StartCol, CInt(Format(Sdate, "yyyyMMdd")))
                WhereHash.Add(EndCol, CInt(Format(Edate, "yyyyMMdd")))
                WhereHash.Add(SndCol, DBNull.Value)
                Call scr.setDBWhereHashChainCode(strTableName, WhereHash)
                Call scr.setDBWhereHashUserCode(strTableName, WhereHash)
                Me.OutDs = Nothing
                Me.UpdateWHash = WhereHash
                Call tmpEngine.getDataDataSet(Me.OutDs, strSQL_ID, WhereHash, OrderHash)
            End If
            Return True
        Catch myException As Exception
            Throw myException
        End Try

    End Function

    ''' <summary>
    ''' Stamps the selected rows in one transaction. It builds an update of the update column, the
    ''' test flag column and four ID columns, with UpdateWHash as the WHERE condition, then executes
    ''' it. A non-zero result from executeSQL rolls back, shows the engine error and returns False.
    ''' Exceptions are rethrown to SendProc.
    ''' </summary>
    Private Function setTransUpdate() As Boolean
        Try

            Dim strEngineName As String = scr.getExtraValue("ENGINE_NAME")
            Dim strTableName As String = scr.getExtraValue("DATA_OUT_TABLE")
            Dim strSQL_ID As String = scr.getExtraValue("UPDATE_SQL_ID")
            Dim strUpdateColumnName As String = scr.getExtraValue("UPDATE_COLUMN")

            Dim tmpdatarow As DataRow
            Dim sqledit As New IT2DBEngine.clsSQLEdit
            Dim sqlStr As String
            Dim tmpEngine As IT2DBEngine.clsBaseEngine = Info.DBECTL.getEngine(strEngineName)

            If tmpEngine.engineStatus() = False Then
                tmpEngine.engineStart(True)
            End If
            Dim WhereHash As New IT2CommonLib.IT2EXHashTable
            Dim UpdateHash As New IT2CommonLib.IT2EXHashTable
            ' The value is kept in the field, so SendProc and the print loop can find exactly
            ' these rows again by this timestamp.
            Me.updateDate = Now

            UpdateHash.Add(strUpdateColumnName, Me.updateDate)
            ' Stores 1 in test mode and 0 otherwise, so test sends stay distinguishable in the
            ' data.
            If Info.TEST_FLG = 1 Then
                UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 1)
            Else
                UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_TEST_COLUMN"), 0)
            End If
            ' Records the sender and receiver IDs and publishers from Info on each stamped row.
            UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_ID_COLUMN"), Info.USER_SBDH_ID)
            UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_TRANS_PUBLISHER_COLUMN"), Info.USER_SBDH_ID_PUBLISHER)
            UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_ID_COLUMN"), Info.CHAIN_SBDH_ID)
            UpdateHash.Add(scr.getExtraValue("UPDATE_SBDH_RECEIVE_PUBLISHER_COLUMN"), Info.CHAIN_SBDH_ID_PUBLISHER)

            ' makeDataRowUpdate supplies the row layout for the update SQL ID, and makeSQLUpdate
            ' combines it with the set values and UpdateWHash into one statement.
            tmpEngine.makeDataRowUpdate(tmpdatarow, strSQL_ID)
            sqlStr = sqledit.makeSQLUpdate(tmpdatarow, UpdateHash, Me.UpdateWHash, WhereHash, "")

            ' The transaction starts only after the SQL text has been built, so a build failure
            ' leaves no open transaction.
            Call tmpEngine.engineTransStart()

            If tmpEngine.executeSQL(sqlStr) <> 0 Then
                Call tmpEngine.engineTransRollBack()
                MsgBox("請求送信更新処理に失敗しました" & vbCrLf & tmpEngine.ERR_MSG, MsgBoxStyle.Critical, Me.Text)
                Return False
            End If
            Call tmpEngine.engineTransCommit()

            Return True

        Catch myException As Exception
            Throw myException

        End Try
    End Function


    '請求データCSV出力処理
    Public Function OutputDS2CSV_Invoice(ByVal strCSVFilePath As String) As Boolean

        ' Writes the H/A/B/C send file from OutDs. A first pass counts the rows for the header. A
        ' second pass writes an A line for each payer/buyer group, a B line for each claim group
        ' and a C line for each row. Example: three rows with one payer/buyer and two claims (two
        ' rows, then one) give H with count 3, then A, B, C, C, B, C, and SendRecordCount ends at
        ' 6.
        Dim sw As StreamWriter
        Try
            ' Returns False if nothing was selected, without creating the file.
            If IsNothing(Me.OutDs) Then
                Return False
            End If

            Dim dr() As DataRow

            Dim strSBDH As String
            Dim strSBDT As String
            Dim strTrade As String

            Dim blnSBDH As Boolean = False
            Dim strBeforeSBDH As String
            Dim blnSBDT As Boolean = False
            Dim strBeforeSBDT As String
            Dim strBeforeTrade As String


            Dim strOut As String
            Dim tmpClsFnc As New IT2CommonLib.ClsFuncDataSet
            ' 日付・税率を C レコードの書式 (yyyyMMdd・余分な小数桁なし) にする
            Dim fmt = Function(v As Object, style As String) If(IsDBNull(v), "", Format(v, style))
            ' Shift_JIS encoding, overwriting any earlier file of the same name.
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Sorting by the group keys makes each payer/buyer and claim group contiguous, so
            ' comparing with the previous row's key finds each group start exactly once.
            dr = Me.OutDs.Tables(0).Select("", "IL_PAYER_CD,IL_PAYER_GLN,IL_BUYER_CD,IL_BUYER_GLN,IL_CLAIM_CD,IL_CLAIM_GLN,IL_END_DATE,IL_TRADE_NUMBER")

            ' In this first pass the count rises once per row, so the header count equals the
            ' number of data rows. The key tracking in this pass is reset before writing.
            SendRecordCount = 0
            For i As Integer = 0 To dr.Length - 1

                strSBDH = tmpClsFnc.DB2String(dr(i)("IL_PAYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_PAYER_GLN")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_GLN")) & ","
                strSBDT = tmpClsFnc.DB2String(dr(i)("IL_CLAIM_CD")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_CLAIM_GLN")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_END_DATE")) & ","
                strTrade = tmpClsFnc.DB2String(dr(i)("IL_TRADE_NUMBER")) & ","

                ' Keys join their fields with commas, so the values ("1","23") and ("12","3") give
                ' different keys and are not merged.
                If strSBDH <> strBeforeSBDH Then
                    blnSBDH = True
                    blnSBDT = True
                    strBeforeSBDH = strSBDH
                End If

                If blnSBDH Then
                    blnSBDH = False
                End If

                If strSBDT <> strBeforeSBDT Then
                    blnSBDT = True
                    strBeforeSBDT = strSBDT
                End If

                If blnSBDT Then
                    blnSBDT = False
                End If

                If strTrade <> strBeforeTrade Then
                    strBeforeTrade = strTrade
                End If
                SendRecordCount += 1
            Next

            'レコード作成
            strOut = Me.makeCSVColumn("H")
            ' The header fields come from the user's and chain's IDs and publishers in Info, plus
            ' fixed literals and today's date as yyyyMMdd.
            strOut = strOut & Me.makeCSVColumn(Info.USER_SBDH_ID)
            strOut = strOut & Me.makeCSVColumn(Info.USER_SBDH_ID_PUBLISHER)
            strOut = strOut & Me.makeCSVColumn(Info.CHAIN_SBDH_ID)
            strOut = strOut & Me.makeCSVColumn(Info.CHAIN_SBDH_ID_PUBLISHER)
            strOut = strOut & """1P"","
            strOut = strOut & ","
            strOut = strOut & Me.makeCSVColumn("Invoice")
            strOut = strOut & Format(Now, "yyyyMMdd") & ","
            ' The test field is "1" in test mode and empty otherwise.
            If Info.TEST_FLG = 1 Then
                strOut = strOut & "1,"
            Else
                strOut = strOut & ","
            End If
            strOut = strOut & ","
            strOut = strOut & ","
            strOut = strOut & ","
            strOut = strOut & ","
            strOut = strOut & ","
            ' The count is the last field, with no trailing comma. That is why this line is
            ' written without removeC.
            strOut = strOut & SendRecordCount

            sw.WriteLine(strOut)

            ' Resets the tracking for the writing pass. From here on SendRecordCount counts
            ' written lines instead of rows.
            blnSBDH = False
            blnSBDT = False
            strBeforeSBDH = ""
            strBeforeSBDT = ""
            strBeforeTrade = ""
            SendRecordCount = 0

            For i As Integer = 0 To dr.Length - 1

                strSBDH = tmpClsFnc.DB2String(dr(i)("IL_PAYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_PAYER_GLN")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_GLN")) & ","
                strSBDT = tmpClsFnc.DB2String(dr(i)("IL_CLAIM_CD")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_CLAIM_GLN")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_END_DATE")) & ","
                strTrade = tmpClsFnc.DB2String(dr(i)("IL_TRADE_NUMBER")) & ","

                ' A new payer/buyer also forces a B line, even when the claim key is unchanged, so
                ' every A line is followed by a B before its C lines.
                If strSBDH <> strBeforeSBDH Then
                    blnSBDH = True
                    blnSBDT = True
                    strBeforeSBDH = strSBDH
                End If

                If blnSBDH Then
                    ' A line: the payer and buyer codes, numbers, names and kana, all quoted.
                    strOut = Me.makeCSVColumn("A")
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_CD")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_GLN")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_NAME")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_KANA")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_CD")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_GLN")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_NAME")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_KANA")))

                    ' removeC drops the last comma left by makeCSVColumn.
                    sw.WriteLine(removeC(strOut))
                    SendRecordCount += 1
                    blnSBDH = False
                End If

                ' A B line also starts when the claim code, claim number or end date changes
                ' within the same payer/buyer.
                If strSBDT <> strBeforeSBDT Then
                    blnSBDT = True
                    strBeforeSBDT = strSBDT
                End If

                If blnSBDT Then
                    strOut = Me.makeCSVColumn("B")
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_CD")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_GLN")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_NAME")))
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_KANA")))
                    ' Type 2 writes the dates unquoted and turns a stored "0" into an empty field.
                    ' The claim number is written unquoted as it is.
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_START_DATE")), 2)
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_END_DATE")), 2)
                    strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_NO")), 1)

                    sw.WriteLine(removeC(strOut))
                    SendRecordCount += 1
                    blnSBDT = False
                End If

                If strTrade <> strBeforeTrade Then
                    strBeforeTrade = strTrade
                End If

                ' One C line for every row, whatever the group state, so the number of C lines
                ' equals the row count.
                strOut = Me.makeCSVColumn("C")
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TRADE_NUMBER")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_ISSUE_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SEQUENTIAL")), 1)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_KANA")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_KANA")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_MAJOR_CATEG")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SUB_MAJOR_CATEG")))
                ' The ownership date is formatted as yyyyMMdd. A DBNull gives an empty string, and
                ' type 2 writes it unquoted.
                strOut = strOut & Me.makeCSVColumn(fmt(dr(i)("IL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 2)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TOTAL_TAX")), 1)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_SIGN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_PRICE")), 1)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_TYPE")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_UNPAID_CA_TYPE")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAY_CONTENTS")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TAXTYPE_CD")))
                ' The tax rate drops unneeded decimals: 0.08 becomes "0.08" and 8.5 becomes "8.5".
                ' DBNull becomes an empty field.
                strOut = strOut & Me.makeCSVColumn(fmt(dr(i)("IL_TAX_RATE"), "0.###"), 1)

                sw.WriteLine(removeC(strOut))
                SendRecordCount += 1

            Next
            Return True

        Catch myException As Exception
            Call MsgBox(myException.StackTrace)
            Throw myException
        Finally
            ' Closes the file on both success and failure, so a half-written file is still
            ' released.
            If Not sw Is Nothing Then
                Call sw.Close()
            End If
        End Try

    End Function
    '請求データCSV出力処理＊＊＊アルゴナス専用＊＊＊
    Public Function OutputDS2CSV_InvoiceForArgo(ByVal strCSVFilePath As String) As Boolean

        ' Writes the fixed-length variant. Every data line starts with the same header fields,
        ' followed by the payer, buyer, claim, trade, ship-location, seller and amount fields of
        ' one row, with no A/B/C grouping. The header's count field is the number of key changes
        ' seen in a first pass.
        Dim sw As StreamWriter
        Try
            If IsNothing(Me.OutDs) Then
                Return False
            End If

            Dim dr() As DataRow

            Dim strSBDH As String
            Dim strSBDT As String
            Dim strTrade As String

            Dim blnSBDH As Boolean = False
            Dim strBeforeSBDH As String
            Dim blnSBDT As Boolean = False
            Dim strBeforeSBDT As String
            Dim strBeforeTrade As String
            Dim blnKeep As Boolean = False


            Dim strOut As String
            Dim strHeader As String = ""
            Dim tmpClsFnc As New IT2CommonLib.ClsFuncDataSet
            sw = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Uses the same sort as the standard writer, so the key-change count below sees each
            ' group once.
            dr = Me.OutDs.Tables(0).Select("", "IL_PAYER_CD,IL_PAYER_GLN,IL_BUYER_CD,IL_BUYER_GLN,IL_CLAIM_CD,IL_CLAIM_GLN,IL_END_DATE,IL_TRADE_NUMBER")

            For i As Integer = 0 To dr.Length - 1

                strSBDH = tmpClsFnc.DB2String(dr(i)("IL_PAYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_PAYER_GLN")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_CD")) & ","
                strSBDH = strSBDH & tmpClsFnc.DB2String(dr(i)("IL_BUYER_GLN")) & ","
                strSBDT = tmpClsFnc.DB2String(dr(i)("IL_CLAIM_CD")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_CLAIM_GLN")) & ","
                strSBDT = strSBDT & tmpClsFnc.DB2String(dr(i)("IL_END_DATE")) & ","
                strTrade = tmpClsFnc.DB2String(dr(i)("IL_TRADE_NUMBER")) & ","

                ' blnKeep is raised when the payer/buyer, claim or trade key differs from the
                ' previous row's. Example: rows (P1,C1,T1), (P1,C1,T1), (P1,C1,T2) raise it on the
                ' first and third rows, adding 2.
                If strSBDH <> strBeforeSBDH Then
                    blnSBDH = True
                    blnSBDT = True
                    blnKeep = True
                    strBeforeSBDH = strSBDH
                End If

                If blnSBDH Then
                    blnSBDH = False
                End If

                If strSBDT <> strBeforeSBDT Then
                    blnSBDT = True
                    blnKeep = True
                    strBeforeSBDT = strSBDT
                End If

                If blnSBDT Then
                    blnSBDT = False
                End If

                If strTrade <> strBeforeTrade Then
                    strBeforeTrade = strTrade
                    blnKeep = True
                End If

                ' Each raised flag adds one to SendRecordCount, which then becomes the header
                ' count.
                If blnKeep Then
                    SendRecordCount += 1
                    blnKeep = False
                End If

            Next

            'レコード作成
            'ヘッダで作成されるべきload_file_nameはargo通信用送信処理で設定されます。空を設定
            strHeader = Me.makeCSVColumn(Info.USER_SBDH_ID)
            strHeader = strHeader & Me.makeCSVColumn(Info.USER_SBDH_ID_PUBLISHER)
            strHeader = strHeader & Me.makeCSVColumn(Info.CHAIN_SBDH_ID)
            strHeader = strHeader & Me.makeCSVColumn(Info.CHAIN_SBDH_ID_PUBLISHER)
            ' These two empty header fields are written quoted as "".
            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("Invoice")
            ' Unlike the standard header, this timestamp includes the time as yyyyMMddHHmmss.
            strHeader = strHeader & Me.makeCSVColumn(Format(Now, "yyyyMMddHHmmss"))

            '1はあらかじめargo側で設定されている値です。
            If Info.TEST_FLG = 1 Then
                ' The test field is always "1" or "0" here, never empty.
                strHeader = strHeader & Me.makeCSVColumn("1")
            Else
                strHeader = strHeader & Me.makeCSVColumn("0")
            End If

            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("")
            strHeader = strHeader & Me.makeCSVColumn("")
            ' A comma follows the count because the row fields are appended after it on the same
            ' line.
            strHeader = strHeader & SendRecordCount & ","

            blnSBDH = False
            blnSBDT = False
            blnKeep = False
            strBeforeSBDH = ""
            strBeforeSBDT = ""
            strBeforeTrade = ""
            ' From here SendRecordCount counts data lines. That row count is what SendProc logs
            ' afterwards.
            SendRecordCount = 0

            For i As Integer = 0 To dr.Length - 1
                ' Each line starts from the full header text, so every line carries the header
                ' fields.
                strOut = strHeader
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAYER_KANA")))

                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_BUYER_KANA")))

                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_NO")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_KANA")))
                ' Type 3 keeps dates quoted but writes a stored "0" as an empty quoted field.
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_START_DATE")), 3)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_END_DATE")), 3)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TRADE_NUMBER")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_ISSUE_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SEQUENTIAL")))

                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SHIPLOC_KANA")))

                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_GLN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_NAME")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SELLER_KANA")))

                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_MAJOR_CATEG")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_SUB_MAJOR_CATEG")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TRANS_OWNERSHIP_DATE")), 3)
                ' The amount fields come in this writer's own order: price, sign, then tax.
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_PRICE")), 1)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_SIGN")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TOTAL_TAX")), 1)
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_CLAIM_TYPE")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_UNPAID_CA_TYPE")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_PAY_CONTENTS")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TAXTYPE_CD")))
                strOut = strOut & Me.makeCSVColumn(tmpClsFnc.DB2String(dr(i)("IL_TAX_RATE")), 1)


                ' The line keeps its trailing comma, because removeC is not applied in this
                ' writer.
                sw.WriteLine(strOut)
                SendRecordCount += 1
                strOut = Nothing

            Next
            Return True

        Catch myException As Exception
            Call MsgBox(myException.StackTrace)
            Throw myException
        Finally
            If Not sw Is Nothing Then
                Call sw.Close()
            End If
        End Try

    End Function

    ''' <summary>
    ''' Formats one field and appends its comma. Type 0 quotes the value. Type 1 writes it raw. Type
    ''' 2 writes it raw but turns "0" into an empty field. Type 3 quotes it but turns "0" into "".
    ''' For example, "ABC" with type 0 gives "ABC" in quotes plus a comma, and "0" with type 2 gives
    ''' a lone comma. Any other strType matches no case, so the function returns Nothing.
    ''' </summary>
    Private Function makeCSVColumn(ByVal strValue As String, Optional ByVal strType As Integer = 0) As String
        Try

            Select Case strType
                Case 0
                    Return """" & strValue & ""","
                Case 1
                    Return strValue & ","
                Case 2
                    If strValue = "0" Then
                        Return ","
                    Else
                        Return strValue & ","
                    End If
                Case 3 '数値についてゼロ出力(固定長CSV用)
                    If strValue = "0" Then
                        Return """"","
                    Else
                        Return """" & strValue & ""","
                    End If

            End Select

        Catch myException As Exception
            Throw myException
        End Try


    End Function

    ''' <summary>
    ''' Returns the input without its final character when that character is a comma. Example:
    ''' "C","1", becomes "C","1". Input not ending in a comma, or empty input, yields an empty
    ''' string. The A, B and C lines are built only from makeCSVColumn, so they always end in a
    ''' comma.
    ''' </summary>
    Private Function removeC(ByVal strValue As String) As String

        Try
            Dim strRtnValue As String = ""

            If strValue.Length > 0 Then
                If strValue.Substring(strValue.Length - 1, 1) = "," Then
                    strRtnValue = strValue.Substring(0, strValue.Length - 1)
                End If
            End If

            Return strRtnValue
        Catch myException As Exception
            Throw myException
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds reportIDAry from the ticked boxes, looking up each report ID by the check box's
    ''' Name in the screen extra values. Boxes 1 to 5 are checked in order, which fixes the print
    ''' order. An exception shows a message and returns False.
    ''' </summary>
    Private Function setInitSend() As Boolean
        Try

            reportIDAry = New ArrayList
            If Me.chkRpt1.Checked Then
                reportIDAry.Add(scr.getExtraValue(Me.chkRpt1.Name))
            End If
            If Me.chkRpt2.Checked Then
                reportIDAry.Add(scr.getExtraValue(Me.chkRpt2.Name))
            End If
            If Me.chkRpt3.Checked Then
                reportIDAry.Add(scr.getExtraValue(Me.chkRpt3.Name))
            End If
            If Me.chkRpt4.Checked Then
                reportIDAry.Add(scr.getExtraValue(Me.chkRpt4.Name))
            End If

            If Me.chkRpt5.Checked Then
                reportIDAry.Add(scr.getExtraValue(Me.chkRpt5.Name))
            End If

            Return True

        Catch myException As Exception
            Call MsgBox(myException.Message + vbNewLine + myException.StackTrace)
            Return False
        End Try

    End Function

#End Region


#Region " checkBox操作&処理 "
    ''' <summary>
    ''' Ticks the box only when the saved value reads "TRUE" in any letter case. An empty or other
    ''' value, or a read error, leaves the box as the designer set it.
    ''' </summary>
    Private Sub setCheckBoxCheck(ByRef CheckB As CheckBox)

        Try
            Dim tmpChk As String = Me.GnXml.getValue(CheckB.Name, c_CHECKED)

            If tmpChk <> String.Empty Then
                If tmpChk.ToUpper = "TRUE" Then
                    CheckB.Checked = True
                End If
            End If

        Catch myException As Exception
            ' A missing entry in the layout XML throws here, and the box keeps its initial state.
            Exit Sub   '項目なし。初期のままにする。
        End Try

    End Sub
    ''' <summary>
    ''' Saves the box state as "TRUE" or "FALSE" under its own name, ready for xmlFileMake. Errors
    ''' are ignored, so one failing box does not stop the others from being saved.
    ''' </summary>
    Private Sub setCheckBoxRec(ByRef CheckB As CheckBox)

        Try
            If CheckB.Checked = True Then
                Call Me.GnXml.setEditValue(CheckB.Name, c_CHECKED, "TRUE")
            Else
                Call Me.GnXml.setEditValue(CheckB.Name, c_CHECKED, "FALSE")
            End If

        Catch myException As Exception
        End Try

    End Sub
#End Region


End Class
