' This screen imports "PSD.*" files from a data folder under the root directory and builds on the
' packing-data input form. On load it builds the import and order folder paths, creates missing
' folders, puts the count of waiting files in Label2 and refreshes the display. The import routine
' lists the files again and stops if any file is locked. It then passes each file to
' PackingInputFile with the data type chosen in the constructor and moves each imported file into
' a timestamped backup folder. After a full run it can open FrmV7ShipTrans.
Imports System.IO
Imports IT2InOutCtl
Imports Microsoft.VisualBasic.CompilerServices

Public Class FrmV7PellelioDataInput : Inherits FrmV7PackingDataInput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, Optional ByVal SaaSFlag As Integer = 0)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        MyBase.New(paraInfo)
        InitializeComponent()

        ' SaaS化対応 start *-----------------------------------------------------------------------------*
        If SaaSFlag = 0 Then
            DISPLAY_ID = "DISP_INOUTPellelioDataInput" ' 画面ID
            DISPLAY_NAME = "FrmV7PellelioDataInput" ' 表示名
            DataID = "DAI" ' 入力データ種別
        Else
            DISPLAY_ID = "DISP_INOUTPellelioDataInputSaaS" ' 画面ID
            DISPLAY_NAME = "FrmV7PellelioDataInput" ' 表示名
            DataID = "DSS" ' 入力データ種別
        End If
        ' SaaS化対応 end   *-----------------------------------------------------------------------------*

        '初期処理は、InitializeComponent() 呼び出しの後で追加します。
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        sysPath = Path.Combine(info.DIR_ROOT, daiDir)
        sysPathOrder = Path.Combine(info.DIR_ROOT, daiDirOrder)

        ' The chain code subfolder is added unless the chain mode is 17001. The two listed chain
        ' codes get the subfolder even in that mode, so only other chains in mode 17001 read
        ' straight from the base folders.
        If info.CHAIN_MODE <> 17001 OrElse info.CHAIN_CODE = "7000000000002" OrElse info.CHAIN_CODE = "7000000000003" Then
            sysPath = Path.Combine(sysPath, info.CHAIN_CODE)
            sysPathOrder = Path.Combine(sysPathOrder, info.CHAIN_CODE)
        End If

        ' Only the order folder is created here; getInputFile creates the import folder when it is
        ' missing.
        If Not Directory.Exists(sysPathOrder) Then
            Directory.CreateDirectory(sysPathOrder)
        End If

        Call getInputFile()
        Call Display()

    End Sub

    ''' <summary>
    ''' Sorting the names fixes the order in which the import loop handles the files. On any error
    ''' the message is shown here and False is returned, so callers only need to stop.
    ''' </summary>
    Private Function getInputFile() As Boolean
        Try
            If Not Directory.Exists(sysPath) Then
                Directory.CreateDirectory(sysPath)
                Label2.Text = CStr(0)
            Else
                inFile = Directory.GetFiles(sysPath, "PSD.*")
                Array.Sort(inFile)
                Label2.Text = CStr(inFile.Length)
            End If
            Return True
        Catch ex As Exception
            MsgBox("取込ファイルの確認に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function
    Public Overrides Function PackingInpuProc() As Boolean

        ' Both flags start as True and are turned off below when their flag files exist in the XML
        ' folder.
        NonDisp = True
        NewDisp = True

        Try
            DataOutFlg = True
            InputType = 1

            If Not getInputFile() Then
                Return False
            End If

            ' Label2 holds the count set by getInputFile, so zero means nothing is waiting.
            If CDbl(Label2.Text) = 0 Then
                MsgBox("取込対象ファイルはありません", MsgBoxStyle.Information, Me.Text)
                Return False
            End If


            Dim objFile As String
            Dim j_Message As String = String.Empty

            For Each objFile In inFile
                Try
                    '排他が取得出来ているかをチェック
                    '取得できていれば即座にクローズを行う
                    System.IO.File.Open(objFile, FileMode.Open, FileAccess.ReadWrite).Close()
                Catch objException As Exception
                    '排他が取得できていない場合
                    j_Message &= "[" & objFile & "]" & vbCrLf
                End Try
            Next

            ' One locked file stops the whole run before any import, and the user sees every
            ' locked name at once.
            If j_Message <> String.Empty Then
                j_Message = "以下のファイルは別プロセスで使用中のため処理を行えません" & vbCrLf & _
                "ファイルを閉じてから実行してください" & vbCrLf & _
                j_Message
                MsgBox(j_Message, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            'フォームロック
            Me.Enabled = False
            '初期処理
            If File.Exists(info.DIR_XML & NonDisplayFile) Then
                NonDisp = False '削除ファイルがない場合　終了後画面表示なし。
            End If

            If File.Exists(info.DIR_XML & NewDisplayFile) Then
                NewDisp = False '削除ファイルがない場合　終了後画面表示なし。
            End If

            StartProcDisp()

            Dim backupDir As String = Path.Combine(sysPath, "backup")

            If Not Directory.Exists(backupDir) Then
                Directory.CreateDirectory(backupDir)
            End If

            ' The timestamp is taken once, so all files from one run share one backup folder. The
            ' folder is created only after a file imports, so a run that fails on its first file
            ' leaves no empty folder.
            Dim backupFrom As String = Path.Combine(backupDir, Format(Now, "yyyyMMddHHmmssfff"))

            For Each aFile As String In inFile
                '-----------------------------------------------------------------------------------------------------
                If Not PackingInputFile(DataID, InputType, aFile) Then
                    Call EndProcDisp()
                    If ERR_MSG <> String.Empty Then
                        MsgBox(ERR_MSG, MsgBoxStyle.Exclamation, scr.getMyTitle)
                    End If
                    getInputFile()
                    Return False
                End If

                If Not Directory.Exists(backupFrom) Then
                    Directory.CreateDirectory(backupFrom)
                End If

                Dim backupFile As String = Path.Combine(backupFrom, Path.GetFileName(aFile))

                ' Moving the file out of the import folder keeps it from being counted or imported
                ' again.
                File.Move(aFile, backupFile)
            Next

            getInputFile()

            '正常に終了した旨を表示
            EndProcDisp()

            '強制画面描画要求
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()

            If MsgBox(scr.getMyTitle & "が正常に終了しました。" & ControlChars.CrLf & _
                      "送信画面を表示しますか？", _
                MsgBoxStyle.Information Or MsgBoxStyle.YesNo, scr.getMyTitle) = MsgBoxResult.Yes Then

                Dim sFrm As New FrmV7ShipTrans(info)
                ' The form stays disabled while the dialog is open and is enabled again once it
                ' closes.
                sFrm.ShowDialog() : Me.Enabled = True
                sFrm.Dispose()

            End If
            Return True
        Catch exIO As IT2InOutException
            EndProcDisp()
            '強制画面描画要求
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            MsgBox(exIO.Message, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        Catch ex As Exception
            EndProcDisp()
            '強制画面描画要求
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & _
                    ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False
        Finally
            '終了処理（必ず行うこと）
            Me.Enabled = True
            ' This runs on every path, including the early returns that come before the form is
            ' locked.
            EndProcDisp()
        End Try

    End Function

End Class
