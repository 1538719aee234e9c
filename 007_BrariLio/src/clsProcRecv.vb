' Receives files through the communication layer, stores each one through an input class, and
' reports the outcome as a numeric code. ReceiveProc drives the whole flow. It first checks a
' recovery XML for a failure marker left by an earlier run. It then lets clsCommunicationProcMain
' fetch files into commInfo, and runs each received file through a V7 or standard input class
' depending on the chain's BMS system, copying counts and messages back into commInfo.RESULT.
' ReceiveCommErrProc depends on the communication object that ReceiveProc leaves behind, and
' clsReciveInfo is a plain holder of receive results.
Option Explicit On

Imports System.Windows.Forms
Imports IT2ShareInfo
Imports IT2Communication
Imports IT2CommonLib
Imports IT2InOutCtl

''' <summary>
''' 受信後処理用クラス
''' </summary>
''' <remarks></remarks>
Public Class clsProcRecv
    ''' <summary>
    ''' Logger used for debug output and for non-fatal failures such as a backup folder that cannot
    ''' be emptied.
    ''' </summary>
    Private log As IT2logger.clsLogger
    ''' <summary>
    ''' Shared settings passed into the constructor: directories, chain and user codes, chain mode,
    ''' BMS system and the history objects that the input classes use.
    ''' </summary>
    Private Info As clsShareInfo

    ''' <summary>
    ''' Public so the caller can read the per-file RESULT entries, file count and R_PROC_ERR_MSG
    ''' after ReceiveProc returns. It is replaced wholesale by initComm and RecvCommunication.
    ''' </summary>
    Public commInfo As clsCommunicationInfo

    ''' <summary>
    ''' Recovery-point XML handler. It is created at the start of each ReceiveProc call and used to
    ''' set, clear and save the failure marker for the current user.
    ''' </summary>
    Private GNxml As clsGeneralXml
    ''' <summary>処理継続される場合に毎日変わることを防ぐためファイル名は固定にする</summary>
    Private Const c_RECOV_POINT As String = "RECOV_POINT.xml"
    ''' <summary>
    ''' Key under the user code in the recovery XML. Its value is "COMM_ERR" after a communication
    ''' failure and "INPUT_ERR" after a failed file input. It is deleted once a run finishes cleanly
    ''' or receives nothing.
    ''' </summary>
    Private Const c_RECOV_COMMUNICATION As String = "RECOV_COMMUNICATION"
    '処理状況画面表示用
    Private ProcDisp As clsThreadDisplay

    '通信処理クラス
    Private commProc As clsCommunicationProcMain

    ''' <summary>
    ''' Marker file in DIR_XML. When it is present, no progress display of any kind is shown during
    ''' storage.
    ''' </summary>
    Private Const NonDisplayFile As String = "NonDisplay.xml"
    ''' <summary>
    ''' Marker file in DIR_XML. When it is present, the external viewer is launched instead of the
    ''' in-process thread display.
    ''' </summary>
    Private Const NewDisplayFile As String = "\NewDisplay.xml"

    ''' <summary>
    ''' Empty run-marker file created in DIR_WK while the external viewer is in use, and deleted
    ''' again after the storage loop or on an unexpected error.
    ''' </summary>
    Private Const RunInOut As String = "\RunInOut"
    Private Const NewDispExe As String = "\IT2newDisp.exe"

    ''' <summary>
    ''' Stage code written to the checkpoint XML during the communication and conversion stage.
    ''' </summary>
    Private Const ERR_CODE_REV As String = "1000"
    ''' <summary>
    ''' Stage code that replaces ERR_CODE_REV in the checkpoint XML once storage into the database
    ''' begins.
    ''' </summary>
    Private Const ERR_CODE_INS As String = "1200"

    ''' <summary>
    ''' Filled only when CHAIN_MODE is 14003, taking the highest flag reported by any processed
    ''' file.
    ''' </summary>
    Public GalrovikMsgFlag As Integer = 0   'メッセージフラグ
    ''' <summary>
    ''' Accumulates the message lists of every V7 input object in chain mode 14003, in file order.
    ''' It is never cleared here, so repeated calls keep appending.
    ''' </summary>
    Public GalrovikMsgAry As New ArrayList  'メッセージ配列
    Public GalrovikErrMsgAry As New ArrayList
    ''' <summary>
    ''' Like the message flag, this keeps the maximum across files, so a single file that stops
    ''' acceptance (2) outranks warnings (1) from others.
    ''' </summary>
    Public GalrovikInvDelErrFlag As Integer = 0   '伝票日付チェックメッセージフラグ　0:ノーマル　1:警告のみ　2:受入中止

    ''' <summary>
    ''' Holds the message and stack trace when ReceiveCommErrProc fails.
    ''' </summary>
    Public CommErrProcErrMsg As String

    ''' <summary>
    ''' The shared info object is kept by reference, and commInfo starts as an empty result until
    ''' ReceiveProc replaces it.
    ''' </summary>
    Public Sub New(ByRef paraInfo As clsShareInfo)
        log = New IT2logger.clsLogger
        Info = paraInfo
        commInfo = New IT2Communication.clsCommunicationInfo
    End Sub

    ''' <summary>
    ''' Runs the communication error handling on the object left by ReceiveProc. That object is
    ''' cleared on most paths and kept only when ReceiveProc returned 1000. In every other case the
    ''' call throws, and the method returns -1 with the error stored in CommErrProcErrMsg.
    ''' </summary>
    Public Function ReceiveCommErrProc() As Integer
        Try
            commProc.CommErrProc()
            Return 0
        Catch ex As Exception
            CommErrProcErrMsg = ex.Message & vbCrLf & ex.StackTrace
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' 通信＆iTeranデータ変換
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>0:正常終了　-1:ERROR　9900:処理中止 1000:通信処理中ERROR 9999:通信初期処理ERROR</remarks>
    Public Function ReceiveProc(Optional ByVal blnResultDisp As Boolean = True) As Integer
        ' Checkpoint XML in DIR_XML that records the stage in progress. The Finally block deletes
        ' it on every exit, including early returns.
        Dim ChkInsertFile As New clsCheckPointXml(Info.DIR_XML)
        Try
            '通信処理
            '初期化処理
            GNxml = New clsGeneralXml(IO.Path.Combine(Info.DIR_CHAIN_XML, c_RECOV_POINT))

            Dim SubMsgString As String
            Dim RecivePath As String

            'InputErrEvent:
            '入力処理中にエラーが発生していたか判定時の処理(Yes)
            Dim InputErrEvent As Boolean = False
            '警告有り
            Dim DataErrEvent As Boolean = False
            '非表示ファイルあるなしフラグ
            Dim NonDispFile As Boolean = True
            '画面表示ファイルあるなしフラグ
            Dim NewDispFile As Boolean = True

            ' Return codes besides those in the remarks: 1 when no files arrived, 101 for input
            ' failures only, 201 for data warnings only, and 301 for both.
            log.DEBUG("***** 受信処理(受信処理)を開始します *******")

            ' Marks the communication stage with code 1000 before any network work begins.
            ChkInsertFile.writeXml("通信/ANY変換処理", ERR_CODE_REV)

            Try
                GNxml.initWriteXml()
                ' AndAlso short-circuits, so the confirmation box is shown only when a marker
                ' exists and blnResultDisp is True. With blnResultDisp False, processing continues
                ' silently despite a leftover marker.
                If GNxml.getValue(Info.USER_CODE, c_RECOV_COMMUNICATION) <> String.Empty AndAlso blnResultDisp AndAlso MsgBox("前回の受信処理にてエラーが発生しています。" & vbCrLf & vbCrLf & "処理を続行しますか？" & vbCrLf & "処理を続行する場合OK 処理を終了する場合キャンセル押してください", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "受信処理") <> MsgBoxResult.Ok Then
                    Return 9900
                End If

                ' Built from the shared chain and user details; it performs both the file copy and
                ' the receive.
                commProc = New clsCommunicationProcMain(Info.DIR_CHAIN_XML, Info.CHAIN_CODE, Info.CHAIN_NAME, Info.USER_CODE, Info.USER_NAME, Info.HISTORY_DBCTL_OBJECT)

                'ファイルコピー
                commInfo = commProc.initComm("RCV", "")

                ' A False R_PROC_ERR_FLG here signals that initialisation failed. The
                ' communication object is dropped and 9999 is returned without touching the
                ' recovery marker.
                If commInfo.R_PROC_ERR_FLG = False Then
                    commProc = Nothing
                    Return 9999
                End If

                ' Pumps pending window messages so the form stays responsive before the blocking
                ' receive.
                Application.DoEvents()
                commInfo = commProc.RecvCommunication(True)

                ' Zero files together with a False process flag is treated as a communication
                ' failure. COMM_ERR is saved so the next run prompts the user, and commProc is
                ' kept for ReceiveCommErrProc.
                If commInfo.R_FILE_COUNT = 0 AndAlso
                   commInfo.R_PROC_ERR_FLG = False Then
                    GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "COMM_ERR")
                    GNxml.xmlFileMake()

                    For LoopCnt As Integer = 0 To CInt(commInfo.R_FILE_COUNT - 1)
                        commInfo.RESULT(LoopCnt).LEVEL = 9
                    Next

                    Return 1000
                End If

                Application.DoEvents()

                commProc = Nothing
            Catch ex As Exception
                ' Any exception from setup or receive is stored on the current commInfo and
                ' reported as -1. The recovery marker keeps whatever value it already had.
                commInfo.R_PROC_ERR_MSG = ex.Message & vbCrLf & ex.StackTrace
                Return -1
            End Try

            ' A successful receive with no files clears any old failure marker and returns 1, so
            ' no display is shown and nothing is stored.
            If (commInfo.R_FILE_COUNT = 0) Then
                GNxml.delValue(Info.USER_CODE, c_RECOV_COMMUNICATION)
                GNxml.xmlFileMake()
                Return 1
            End If

            ' Empties data\Backup before files are moved into it. File.Move throws when the target
            ' name exists, so leftovers could otherwise collide. A failure here is only logged.
            Try
                'バックアップファイル削除
                For Each deleteFile As String In IO.Directory.GetFiles(System.IO.Path.Combine(Info.DIR_WK, "data\Backup\"))
                    IO.File.Delete(deleteFile)
                Next
            Catch ex As Exception
                log.ERR("バックアップファイル削除失敗" & ex.Message)
            End Try

            ' Swaps the checkpoint stage to storage (code 1200) by deleting the old entry and
            ' writing the new one.
            ChkInsertFile.deleteXml()
            ChkInsertFile.writeXml("iTERAN格納処理", ERR_CODE_INS)

            '非表示ファイルの存在を確認
            NonDispFile = IO.File.Exists(Info.DIR_XML & NonDisplayFile) = False
            '画面表示ファイルの存在を確認
            NewDispFile = IO.File.Exists(Info.DIR_XML & NewDisplayFile) = False

            'V6か、
            'v7か、
            'iTERANコン生処理か、
            'チェーンマスタ(チェーン基本項目設定)に依存する

            If NonDispFile = True Then
                ' NewDisplay.xml exists, so the run marker is created and the external viewer is
                ' started with argument "1". Launch errors are ignored so that storage still
                ' proceeds.
                If NewDispFile <> True Then
                    Try
                        CreateRunFile(Info.DIR_WK & RunInOut)
                        Process.Start(Info.DIR_BIN_NEW & NewDispExe, "1")
                    Catch ex As Exception
                    End Try
                Else
                    ' Neither marker file exists, so the in-process progress display is started
                    ' and then ended after the loop.
                    ProcDisp = New clsThreadDisplay
                    ProcDisp.DisplayStartProc()
                End If

            End If

            'V7形式のとき
            If Info.CHAIN_BMS_SYSTEM = 7 Then
                '受信データのファイルパスを配列に格納

                For LoopCnt As Integer = 0 To CInt(commInfo.R_FILE_COUNT - 1)
                    ' A fresh input object is created for every file so counts and messages do not
                    ' carry over between files.
                    Dim V7Ctl As New clsV7InputProcMain(Info)

                    ' A False ERR_FLG marks a file the receive step did not deliver properly. It
                    ' gets level 9 and no input, but its counts are still copied from the
                    ' untouched object below.
                    If commInfo.RESULT(LoopCnt).ERR_FLG = False Then
                        V7Ctl.level = 9

                    Else
                        RecivePath = commInfo.RESULT(LoopCnt).FILE_PATH

                        Select Case commInfo.P_PROTOCOL

                            Case "JX_ACMS"
                                'acms_gxp11.vi等にての受信の場合オンライン変換を行わず→クラッシュ対応でオンラインとする

                        End Select

                        '入力処理クラス実行
                        V7Ctl.insertDate = commInfo.R_PROC_START_DATE

                        ' The only branch is Case Else, so every chain mode takes this path in V7
                        ' form. The three-letter, case-insensitive file name prefix picks the
                        ' handler; a name shorter than three characters throws and ends in the
                        ' outer Catch with -1.
                        Select Case Info.CHAIN_MODE
                            Case Else
                                If IO.Path.GetFileName(RecivePath).Substring(0, 3).ToUpper = "PTB" Then
                                    ' Price-tag files. On failure the message is cut to 255
                                    ' characters, ERR_FLG is set False, INPUT_ERR is saved, and
                                    ' the file stays where it was received.
                                    If V7Ctl.DataInputOnlinePriceTag(RecivePath) = False Then
                                        InputErrEvent = True
                                        SubMsgString = Mid(V7Ctl.ErrMsg, 1, 255)
                                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                        commInfo.RESULT(LoopCnt).ERR_FLG = False
                                        GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "INPUT_ERR")
                                        GNxml.xmlFileMake()
                                    Else
                                        ' Input succeeded but returned a message: this counts as a
                                        ' data warning (return 201 or 301). The file is still
                                        ' archived to data\Backup.
                                        If V7Ctl.ErrMsg <> String.Empty Then
                                            DataErrEvent = True
                                            SubMsgString = Mid(V7Ctl.ErrMsg, 1, 255)
                                            commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                            commInfo.RESULT(LoopCnt).ERR_FLG = False
                                        End If
                                        IO.File.Move(RecivePath, System.IO.Path.Combine(Info.DIR_WK, "data\Backup\" & IO.Path.GetFileName(RecivePath)))
                                        commInfo.RESULT(LoopCnt).RECORD_COUNT = V7Ctl.insertDenCount

                                    End If

                                ElseIf IO.Path.GetFileName(RecivePath).Substring(0, 3).ToUpper = "CAM" Then
                                    ' CAM files are not input at all. They are reported as clean
                                    ' and renamed into CamtData, and a history entry records the
                                    ' stored path.
                                    commInfo.RESULT(LoopCnt).ERR_MESSAGE = String.Empty
                                    commInfo.RESULT(LoopCnt).ERR_FLG = False
                                    commInfo.RESULT(LoopCnt).RECORD_COUNT = V7Ctl.insertDenCount

                                    Dim strBackupFolder As String = IO.Path.Combine(Info.DIR_WK, "CamtData")
                                    Dim backupFilePath As String = String.Empty

                                    If Not IO.Directory.Exists(strBackupFolder) Then
                                        IO.Directory.CreateDirectory(strBackupFolder)
                                    End If

                                    '一秒毎のファイル作成なので　ファイル重複がおきないように対応
                                    Do While (True)
                                        backupFilePath = IO.Path.Combine(strBackupFolder, Format(Now, "yyyyMMddHHmmssfff") & ".csv")
                                        If IO.File.Exists(backupFilePath) = True Then
                                            System.Threading.Thread.Sleep(10)
                                            Continue Do
                                        End If

                                        Exit Do
                                    Loop

                                    IO.File.Move(RecivePath, backupFilePath)
                                    Info.HISTORY_OBJECT.registInOutHistoryNotDBE(0, 0, IO.Path.GetFileName(RecivePath).Substring(0, 3).ToUpper, 0, backupFilePath, "正常終了：ファイル格納")

                                ElseIf V7Ctl.DataInputOnline(RecivePath) = False Then
                                    InputErrEvent = True
                                    SubMsgString = Mid(V7Ctl.ErrMsg, 1, 255)
                                    commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                    commInfo.RESULT(LoopCnt).ERR_FLG = False

                                    GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "INPUT_ERR")
                                    GNxml.xmlFileMake()

                                Else
                                    If V7Ctl.ErrMsg <> String.Empty Then
                                        DataErrEvent = True
                                        SubMsgString = Mid(V7Ctl.ErrMsg, 1, 255)
                                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                        commInfo.RESULT(LoopCnt).ERR_FLG = False
                                    End If

                                    IO.File.Move(RecivePath, System.IO.Path.Combine(Info.DIR_WK, "data\Backup\" & IO.Path.GetFileName(RecivePath)))
                                    commInfo.RESULT(LoopCnt).RECORD_COUNT = V7Ctl.insertDenCount
                                End If

                        End Select
                    End If

                    ' These counts are copied after every file whatever the branch, so the
                    ' RECORD_COUNT set earlier is replaced here by the CSV count.
                    commInfo.RESULT(LoopCnt).RECORD_COUNT = V7Ctl.insertCSVCount

                    commInfo.RESULT(LoopCnt).INPUT_P_COUNT = V7Ctl.insertParentCount
                    commInfo.RESULT(LoopCnt).INPUT_C_COUNT = V7Ctl.insertChildCount
                    commInfo.RESULT(LoopCnt).UPDATE_P_COUNT = V7Ctl.updateParentCount
                    commInfo.RESULT(LoopCnt).UPDATE_C_COUNT = V7Ctl.updateChildCount
                    commInfo.RESULT(LoopCnt).LEVEL = V7Ctl.level
                    commInfo.RESULT(LoopCnt).RELATION_USER_FLG = V7Ctl.relationUsedFlg

                    ' Only chain mode 14003 collects these extra messages; flags keep their
                    ' maximum and message lists are appended.
                    If Info.CHAIN_MODE = 14003 Then
                        If V7Ctl.GalrovikMsgFlag > Me.GalrovikMsgFlag Then
                            Me.GalrovikMsgFlag = V7Ctl.GalrovikMsgFlag
                        End If

                        Me.GalrovikMsgAry.AddRange(V7Ctl.GalrovikMsgAry)
                        Me.GalrovikErrMsgAry.AddRange(V7Ctl.GalrovikErrMsgAry)

                        If V7Ctl.GalrovikInvDelErrFlag > Me.GalrovikInvDelErrFlag Then
                            Me.GalrovikInvDelErrFlag = V7Ctl.GalrovikInvDelErrFlag
                        End If

                    End If

                Next

                'V7形式で無いとき
            Else

                '受信データのファイルパスを配列に格納
                For LoopCnt As Integer = 0 To CInt(commInfo.R_FILE_COUNT - 1)

                    '入力処理クラス実行
                    Dim InputCtl As clsInputProcMain = New clsInputProcMain(Info.DBECTL, Info.CHAIN_CODE, Info.USER_CODE, Info.DIR_CHAIN_XML, Info.HISTORY_OBJECT)
                    ' The input object needs the shared info beyond the values passed to its
                    ' constructor.
                    InputCtl.Info = Info

                    ' An undelivered file gets level 9 and reuses the overall communication error
                    ' message as its own message.
                    If commInfo.RESULT(LoopCnt).ERR_FLG = False Then
                        InputCtl.level = 9
                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = commInfo.R_PROC_ERR_MSG

                    Else
                        RecivePath = commInfo.RESULT(LoopCnt).FILE_PATH

                        Select Case commInfo.P_PROTOCOL

                            Case "JX_ACMS"
                                'acms_gxp11.vi等にての受信の場合オンライン変換を行わず→クラッシュ対応でオンラインとする

                        End Select

                        '入力処理クラス実行
                        InputCtl.insertDate = commInfo.R_PROC_START_DATE

                        Select Case Info.CHAIN_MODE

                            ' Chain mode 3 uses fixed-format input and also records the error
                            ' count as ERROR_C_COUNT, on failure as well as on warning.
                            Case 3
                                If InputCtl.DataInputOnlineForFixedFile(RecivePath, Info.CHAIN_MODE) = False Then
                                    InputErrEvent = True
                                    SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                    commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                    commInfo.RESULT(LoopCnt).ERR_FLG = False
                                    commInfo.RESULT(LoopCnt).ERROR_C_COUNT = InputCtl.errParentCount
                                    GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "INPUT_ERR")
                                    GNxml.xmlFileMake()

                                Else
                                    If InputCtl.ErrMsg <> String.Empty Then
                                        DataErrEvent = True
                                        SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                        commInfo.RESULT(LoopCnt).ERROR_C_COUNT = InputCtl.errParentCount
                                        commInfo.RESULT(LoopCnt).ERR_FLG = False
                                    End If
                                    IO.File.Move(RecivePath, System.IO.Path.Combine(Info.DIR_WK, "data\Backup\" & IO.Path.GetFileName(RecivePath)))
                                    commInfo.RESULT(LoopCnt).RECORD_COUNT = InputCtl.insertDenCount

                                End If

                            Case Else
                                ' Other modes use the same prefix routing as the V7 loop, except
                                ' that there is no CAM case, so CAM files go through
                                ' DataInputOnline.
                                If IO.Path.GetFileName(RecivePath).Substring(0, 3).ToUpper = "PTB" Then
                                    If InputCtl.DataInputOnlinePriceTag(RecivePath) = False Then
                                        InputErrEvent = True
                                        SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                        commInfo.RESULT(LoopCnt).ERR_FLG = False
                                        GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "INPUT_ERR")
                                        GNxml.xmlFileMake()
                                    Else
                                        If InputCtl.ErrMsg <> String.Empty Then
                                            DataErrEvent = True
                                            SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                            commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                            commInfo.RESULT(LoopCnt).ERR_FLG = False
                                        End If
                                        IO.File.Move(RecivePath, System.IO.Path.Combine(Info.DIR_WK, "data\Backup\" & IO.Path.GetFileName(RecivePath)))
                                        commInfo.RESULT(LoopCnt).RECORD_COUNT = InputCtl.insertDenCount
                                    End If

                                ElseIf InputCtl.DataInputOnline(RecivePath) = False Then
                                    InputErrEvent = True
                                    SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                    commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                    commInfo.RESULT(LoopCnt).ERR_FLG = False

                                    GNxml.setEditValue(Info.USER_CODE, c_RECOV_COMMUNICATION, "INPUT_ERR")
                                    GNxml.xmlFileMake()

                                Else
                                    If InputCtl.ErrMsg <> String.Empty Then
                                        DataErrEvent = True
                                        SubMsgString = Mid(InputCtl.ErrMsg, 1, 255)
                                        commInfo.RESULT(LoopCnt).ERR_MESSAGE = SubMsgString
                                        commInfo.RESULT(LoopCnt).ERR_FLG = False
                                    End If
                                    IO.File.Move(RecivePath, System.IO.Path.Combine(Info.DIR_WK, "data\Backup\" & IO.Path.GetFileName(RecivePath)))
                                    commInfo.RESULT(LoopCnt).RECORD_COUNT = InputCtl.insertDenCount
                                End If
                        End Select

                    End If

                    ' As in the V7 loop, the final counts and level are taken from the input
                    ' object for every file.
                    commInfo.RESULT(LoopCnt).RECORD_COUNT = InputCtl.insertCSVCount

                    commInfo.RESULT(LoopCnt).INPUT_P_COUNT = InputCtl.insertParentCount
                    commInfo.RESULT(LoopCnt).INPUT_C_COUNT = InputCtl.insertChildCount
                    commInfo.RESULT(LoopCnt).UPDATE_P_COUNT = InputCtl.updateParentCount
                    commInfo.RESULT(LoopCnt).UPDATE_C_COUNT = InputCtl.updateChildCount
                    commInfo.RESULT(LoopCnt).LEVEL = InputCtl.level
                    commInfo.RESULT(LoopCnt).RELATION_USER_FLG = InputCtl.relationUsedFlg

                Next

            End If

            ' Closes whichever display was opened above. Errors are ignored so that closing never
            ' changes the return code.
            Try
                If NonDispFile = True Then
                    If NewDispFile <> True Then
                        IO.File.Delete(Info.DIR_WK & RunInOut)
                    Else
                        ProcDisp.DisplayEndProc()
                        ProcDisp = Nothing
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Failures take priority over success: the recovery marker is left in place, so the
            ' next run asks whether to continue.
            If InputErrEvent = True And DataErrEvent = True Then
                Return 301
            End If

            If InputErrEvent = True And DataErrEvent = False Then
                Return 101
            End If
            If InputErrEvent = False And DataErrEvent = True Then
                Return 201
            End If

            '異常終了ポイントXMLをクリア
            GNxml.delValue(Info.USER_CODE, c_RECOV_COMMUNICATION)
            GNxml.xmlFileMake()

            Return 0

        Catch ex As Exception

            ' Unexpected errors still close the display and remove the run marker, ignoring errors
            ' in that cleanup, before returning -1.
            Try
                If ProcDisp IsNot Nothing Then
                    ProcDisp.DisplayEndProc()
                    ProcDisp = Nothing
                End If
                IO.File.Delete(Info.DIR_WK & RunInOut)
            Catch
            End Try

            commInfo.R_PROC_ERR_MSG = "予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace
            Return -1

        Finally
            ' Runs on every exit, so no checkpoint stage survives the call.
            ChkInsertFile.deleteXml()
        End Try
    End Function


    ''' <summary>
    ''' Creates an empty file, or truncates an existing one, and closes it at once; only its
    ''' presence matters. Errors are swallowed.
    ''' </summary>
    Private Sub CreateRunFile(ByVal FilePath As String)
        'ファイルを作成する
        Try
            Using fs As IO.FileStream = IO.File.Create(FilePath)

            End Using
        Catch ex As Exception

        End Try

    End Sub

End Class

''' <summary>
''' 受信結果クラス
''' </summary>
''' <remarks></remarks>
Public Class clsReciveInfo
    '通信終了コード
    Public COMM_END_CODE As String
    ''' <summary>
    ''' User and chain codes the receive result belongs to.
    ''' </summary>
    Public P_USER_CODE As String
    Public P_CHAIN_CODE As String
    '通信開始日時
    Public PROC_START_DATE As Date
    '通信終了日時
    Public PROC_END_DATE As Date

    '受信ファイル数
    Public IN_INPUT_PROC_COUNT As Decimal
    '受信結果配列
    Public INPUT_PROC() As PROC_RESULT

    ''' <summary>
    ''' One entry per received file: its path and a message describing the outcome of its
    ''' processing.
    ''' </summary>
    Public Structure PROC_RESULT
        '受信ファイル名
        Public PROC_FILE_PATH As String
        '受信処理結果
        Public PROC_ERR_MSG As String
    End Structure

End Class
