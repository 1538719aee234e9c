' Imports every file matching "PSD.*" from an input folder through the inherited PackingInputFile,
' then moves each successfully imported file into a per-run backup folder. The constructor picks
' DataID from SaasFlag. OnLoad builds sysPath and sysPathOrder, which getInputFile and
' PackingInpuProc share along with the inFile array and the count shown in Label2. PackingInpuProc
' calls getInputFile before its checks so that inFile and Label2 reflect the folder at that
' moment, and calls it again after the loop so the count reflects what is left.
Option Explicit On
Option Strict On

Imports System.IO
Imports IT2CommonLib
Imports IT2CommonLib.CommonMod
Imports IT2InOutCtl.clsInputEngine

Public Class FrmV7PickPellelioDataInput
    Inherits FrmV7PickPackingDataInput
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo, _
        Optional ByVal SaasFlag As Integer = 0)
        MyBase.New(paraInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        DISPLAY_ID = "DISP_INOUTPickPellelioDataInput"
        DISPLAY_NAME = "FrmV7PickPellelioDataInput"
        ' Any SaasFlag other than 0 selects "DSS". DataID is passed to PackingInputFile and also
        ' switches the window title in OnLoad.
        If SaasFlag = 0 Then
            DataID = "DAS"
        Else
            DataID = "DSS"
        End If
    End Sub
#Region "フォーム処理"
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)

        sysPath = System.IO.Path.Combine(info.DIR_ROOT, daiDir)
        sysPathOrder = System.IO.Path.Combine(info.DIR_ROOT, daiDirOrder)
        ' When CHAIN_MODE is not 17001, both paths gain a CHAIN_CODE subfolder, giving
        ' DIR_ROOT\daiDir\CHAIN_CODE.
        If info.CHAIN_MODE <> 17001 Then
            sysPath = System.IO.Path.Combine(sysPath, info.CHAIN_CODE)
            sysPathOrder = System.IO.Path.Combine(sysPathOrder, info.CHAIN_CODE)
        End If
        If System.IO.Directory.Exists(sysPathOrder) = False Then
            System.IO.Directory.CreateDirectory(sysPathOrder)
        End If
        ' This must run after sysPath is set, since getInputFile reads it.
        getInputFile()
        Display()
        If DataID = "DSS" Then
            Me.Text = "大車輪SaaS連携ファイル入力"
        End If
    End Sub
    ''' <summary>
    ''' 取込可能ファイル数をセットします
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getInputFile() As Boolean
        Dim logStr As String
        Try
            'フォルダー確認。無ければ作成
            If System.IO.Directory.Exists(sysPath) = False Then
                ' A newly created folder is empty, so the count is 0 and inFile keeps its previous
                ' contents; callers test Label2 rather than inFile.
                System.IO.Directory.CreateDirectory(sysPath)
                Label2.Text = CStr(0)
                Return True
            End If
            inFile = System.IO.Directory.GetFiles(System.IO.Path.Combine(sysPath), "PSD.*")
            ' All paths share one folder, so sorting the full paths orders the import by file
            ' name.
            System.Array.Sort(inFile)
            Label2.Text = CStr(inFile.Length)
            Return True
        Catch Ex As Exception
            logStr = "取込ファイルの確認に失敗しました" & vbCrLf & Ex.Message & vbCrLf & Ex.StackTrace
            MsgBox(logStr, MsgBoxStyle.Critical, Me.Text)
            Return False
        End Try
    End Function

#End Region

#Region "入力処理"
    ''' <summary>
    ''' 入力処理ロジック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function PackingInpuProc() As Boolean

        NonDisp = True
        NewDisp = True

        Try
            '出力フラグセット
            DataOutFlg = True

            '種別移動用（１は取込）
            InputType = 1

            'ファイル名の引き渡し
            If Not getInputFile() Then
                Return False
            End If

            If CDbl(Label2.Text) = 0 Then
                MsgBox("取込対象ファイルはありません", MsgBoxStyle.Information, Me.Text)
                Return False
            End If

            'ファイルが使用中ならエラー
            Dim strAll As String = String.Empty
            For Each sFile As String In inFile
                Try
                    ' Opening each file for read/write and closing it at once detects files held
                    ' by another process. Every locked name is collected first, so nothing is
                    ' imported if any file is locked.
                    File.Open(sFile, FileMode.Open, FileAccess.ReadWrite).Close()
                Catch ex As Exception
                    strAll = strAll & "[" & sFile & "]" & vbCrLf
                End Try
            Next
            If strAll <> String.Empty Then
                strAll = "以下のファイルは別プロセスで使用中のため処理を行えません" & vbCrLf & "ファイルを閉じてから実行してください" & vbCrLf & strAll
                MsgBox(strAll, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            Me.Enabled = False

            '2015/09/15 初期値を設定に合わせて変更 -------------------------------------------- START
            If System.IO.File.Exists(info.DIR_XML & NonDisplayFile) = True Then
                ' If these settings files exist, the True defaults set at the start of the method
                ' become False.
                NonDisp = False
            End If
            If System.IO.File.Exists(info.DIR_XML & NewDisplayFile) = True Then
                NewDisp = False
            End If
            '2015/09/15 初期値を設定に合わせて変更 -------------------------------------------- E N D

            'バックアップディレクトリの設定
            StartProcDisp()
            Dim backupDir As String = System.IO.Path.Combine(sysPath, "backup")
            If System.IO.Directory.Exists(backupDir) = False Then
                System.IO.Directory.CreateDirectory(backupDir)
            End If
            ' One backup folder is used per run, named by the "yyyyMMddHHmmssfff" format to the
            ' millisecond. It is created only once the first file imports successfully.
            Dim moveDir As String = System.IO.Path.Combine(backupDir, Format(Now, "yyyyMMddHHmmssfff"))

			Dim sInFileName As String
			For Each sInFileName In inFile
				
				' The loop stops on the first failure. Earlier files are already in backup, while
				' the failing file and the rest stay in sysPath, and the count is refreshed to
				' match.
				If Not PackingInputFile(DataID, InputType, sInFileName) Then
					'エラーがあった時点で終了
					EndProcDisp()
					If ERR_MSG <> String.Empty Then MsgBox(ERR_MSG, MsgBoxStyle.Exclamation, scr.getMyTitle)

					getInputFile()
					Return False
				End If

				If System.IO.Directory.Exists(moveDir) = False Then
					System.IO.Directory.CreateDirectory(moveDir)
				End If
				Dim moveFile As String = System.IO.Path.Combine(moveDir, System.IO.Path.GetFileName(sInFileName))
				' Moving the file out of sysPath keeps the next run from importing it again.
				System.IO.File.Move(sInFileName, moveFile)
			Next
			getInputFile()
			EndProcDisp()

			System.Windows.Forms.Application.DoEvents()
			Me.Activate()
			'送信画面表示の可否を表示
			If MsgBox(scr.getMyTitle & "が正常に終了しました。" & vbCrLf & _
					  "送信画面を表示しますか？", MsgBoxStyle.YesNo Or vbInformation, _
					  scr.getMyTitle) = MsgBoxResult.Yes Then
				Dim form As FrmV7ShipTrans = New FrmV7ShipTrans(info)
				form.ShowDialog() : Me.Enabled = True
				form.Dispose()
			End If
			Return True

		Catch Ex As IT2InOutCtl.IT2InOutException
			EndProcDisp()

			System.Windows.Forms.Application.DoEvents()
			Me.Activate()

			MsgBox(Ex.Message, MsgBoxStyle.Exclamation, Me.Text)
			Return False

		Catch Ex As Exception
			EndProcDisp()

			System.Windows.Forms.Application.DoEvents()
			Me.Activate()

			MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & Ex.Message & vbCrLf & Ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
			Return False

		Finally
			' Finally runs on every return path, so the form is re-enabled and EndProcDisp runs
			' again even after the failure branch or a catch block has already called it.
			Me.Enabled = True
			EndProcDisp()
		End Try
	End Function
#End Region

End Class
