' A form for sending one user-chosen file through the shared communication component under a fixed
' data ID. After the file passes checks, the send runs and is logged to history, and on success a
' timestamped copy is kept in a "PainSendFile" folder under the work directory. That copy folder
' is shared state: sendFileCheck reads it to warn about possible re-sends, and delSendFile prunes
' it on every load. Because of that pruning, only copies from the current day can trigger the
' warning. The shared-info object passed to the constructor must be set before Load runs.
Imports IT2ShareInfo

Public Class FrmV7PainDataSend

    ''' <summary>
    ''' Session-wide settings and history objects, assigned only in the constructor and read by
    ''' every other method.
    ''' </summary>
    Private info As clsShareInfo
    Private scr As IT2ScreenCtl.clsScreenCtl

    '画面コントロールID定義
    Private Const DISPLAY_ID As String = "DISP_FrmV7PainDataSend"
    ''' <summary>
    ''' Starts as the class name and is replaced by the screen title once Load succeeds.
    ''' </summary>
    Private DISPLAY_NAME As String = "FrmV7PainDataSend"

    '他画面のデータ出力での使用を許可する
    Public DataOutFlg As Boolean = False

    'データＩＤ定義
    Private Const DataID As String = "PAI"

    ''' <summary>
    ''' The caller must pass the shared info here, because Load and the send path dereference it
    ''' without a null check.
    ''' </summary>
    Public Sub New(ByVal parainfo As clsShareInfo)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        info = parainfo

    End Sub

    Private Sub FrmV7PainDataSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Built from the shared info, so a missing info object fails here and shows the load
            ' error box.
            scr = New IT2ScreenCtl.clsScreenCtl(info.DBECTL, info.CHAIN_CODE, info.USER_CODE)
            ' The layout definition is read from "<chain XML dir>\DISP_FrmV7PainDataSend.xml".
            scr.initScreen(System.IO.Path.Combine(info.DIR_CHAIN_XML, DISPLAY_ID & ".xml"))
            Me.Text = scr.getMyTitle
            DISPLAY_NAME = Me.Text

            'レイアウト設定
            scr.setSimpleObjectProperty(Me.txtSendFilePath)
            scr.setSimpleObjectProperty(Me.lblMsg)
            scr.setSimpleObjectProperty(Me.lblSendFilePath)
            scr.setSimpleObjectProperty(Me.btnSend)

            '送信ファイル削除
            delSendFile()

            ' Runs after the pruning, so a pruning failure skips this start entry.
            info.setProcHistory(Me.Text, Me.Text & "画面開始")

        Catch ex As Exception
            MsgBox("画面展開時エラー" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Every toolbar button closes the form, whichever one was clicked.
    ''' </summary>
    Private Sub ToolBar1_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar1.ButtonClick
        Try
            Close()
        Catch ex As Exception
            MsgBox(ex.Message.ToString + vbCrLf + ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Only fills the path box; the user may also type a path, so btnSend_Click validates it again.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Try
            'ファイルダイアログメソッドの作成
            Dim ofd As OpenFileDialog = New OpenFileDialog()

            'ダイアログ上に表示されるファイル名を設定
            ofd.FileName = ""

            'フィルターを設定
            ofd.Filter = "すべてのファイル(*.*)|*.*"

            'フィルターの初期位置を設定
            ofd.FilterIndex = 2

            'タイトルを設定
            ofd.Title = "送信対象ファイルを選択してください"

            ' On cancel the existing text is kept unchanged.
            If ofd.ShowDialog() = DialogResult.OK Then
                '対象ファイルの結合パス格納変数
                txtSendFilePath.Text = ofd.FileName

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the path, then asks for confirmation, then logs, sends and copies, in that order. The
    ''' copy is made only after a successful send, so the duplicate check sees only files that were
    ''' sent.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Try
            Dim SendFilePath As String = String.Empty
            ' CType throws if the history object is of another type, and the Catch below reports
            ' that.
            Dim hisInfo As IT2History.clsRegistHistory = CType(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            '送信ファイルチェック
            SendFilePath = txtSendFilePath.Text.Trim
            ' The path is trimmed first, so a path of only spaces counts as empty.
            If SendFilePath.Equals(String.Empty) Then
                MsgBox("送信ファイルを選択／入力してください。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' A path naming a directory also fails this check, because File.Exists is false for
            ' directories.
            If System.IO.File.Exists(SendFilePath) = False Then
                MsgBox("送信ファイルは存在しません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(SendFilePath)
            ' A zero-byte file is refused before any history is written.
            If fi.Length = 0 Then
                MsgBox("指定した送信ファイルは0バイトファイルのため送信できません。", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            '送信ファイルの重複チェック
            If sendFileCheck(SendFilePath) = True Then
                '送信済のものは、Yes/Noを選択する
                If MsgBox("既に送信済みのファイルを送信しようとしている可能性があります。" & vbCrLf & "送信を開始しますが、よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If
            Else
                If MsgBox("総合振込データ送信を開始します。よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Me.Text) = MsgBoxResult.No Then
                    Exit Sub
                End If

            End If

            ' Blocks further clicks during the send; the Finally block restores the form on every
            ' exit, including the early Exit Sub on failure.
            Me.Enabled = False
            Me.Cursor = Cursors.WaitCursor

            info.setProcHistory(Me.Text, "送信処理開始")
            ' The file is registered as sent before the send is attempted, so this entry exists
            ' even when the send then fails.
            hisInfo.registInOutHistoryNotDBE(0, 1, DataID, 0, SendFilePath, "正常：送信ファイル")

            'データ送信
            If SendCommunication(DataID, SendFilePath) = False Then
                ' Error details were already shown inside SendCommunication, so only the history
                ' entry is written here.
                info.setProcHistory(Me.Text, "送信処理エラー")
                Exit Sub
            End If

            '送信ファイルをコピー
            CopySendFile(SendFilePath)

            info.setProcHistory(Me.Text, "送信処理終了")

            MsgBox("送信が完了しました。", MsgBoxStyle.Information, Me.Text)
        Catch ex As Exception
            MsgBox("送信ボタン処理にてエラー発生" + vbCrLf + ex.Message, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The communication object must be initialised with the "SND" mode and the data ID before the
    ''' file is sent. Failures in either step show the returned message and return False, while
    ''' exceptions are rethrown to the caller.
    ''' </summary>
    Private Function SendCommunication(ByVal strDataID As String, ByVal strDataFile As String, Optional ByVal blnResultDisp As Boolean = False) As Boolean
        Try
            '-------------------------------------------------------
            ' データ送信処理（請求データ作成）
            '-------------------------------------------------------
            '通信機能クラス宣言
            Dim commProc As IT2Communication.clsCommunicationProcMain
            '処理結果取得用
            Dim commRtn As New IT2Communication.clsCommunicationInfo

            '通信機能クラスをインスタンス化
            commProc = New IT2Communication.clsCommunicationProcMain(info.DIR_CHAIN_XML, info.CHAIN_CODE, info.CHAIN_NAME, _
                                                                 info.USER_CODE, info.USER_NAME, _
                                                               info.HISTORY_DBCTL_OBJECT)

            '初期処理実行
            commRtn = commProc.initComm("SND", strDataID)

            'イニシャライズ処理結果チェック
            If commRtn.R_PROC_ERR_FLG Then
                '送信メイン処理呼び出し
                commRtn = commProc.SendCommunication(strDataFile, blnResultDisp)

                ' In both steps a True R_PROC_ERR_FLG is treated as success and False as failure.
                If commRtn.R_PROC_ERR_FLG Then
                    Return True
                Else
                    MsgBox(commRtn.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                    Return False
                End If
            Else
                MsgBox(commRtn.R_PROC_ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Stores a copy named "&lt;yyyyMMddHHmmss&gt;_&lt;original name&gt;". Both sendFileCheck and
    ''' delSendFile depend on this naming.
    ''' </summary>
    Private Sub CopySendFile(ByVal strSendFilePath As String)
        '-----------------------------------------------
        '総合振込データ送信フォルダへコピー
        '-----------------------------------------------
        Dim strCopyToFolder As String
        Dim strCopyToFilePath As String
        Dim strCopyToFileName As String
        Try
            strCopyToFolder = System.IO.Path.Combine(info.DIR_WK, "PainSendFile")
            ' The 14-digit stamp plus the underscore take exactly 15 characters before the
            ' original name, for example "<14 digits>_data.txt".
            strCopyToFileName = Format(DateAndTime.Now, "yyyyMMddHHmmss") & "_" & System.IO.Path.GetFileName(strSendFilePath)
            strCopyToFilePath = System.IO.Path.Combine(strCopyToFolder, strCopyToFileName)

            'コピー先フォルダ作成
            If System.IO.Directory.Exists(strCopyToFolder) = False Then
                ' The folder is created on the first successful send.
                System.IO.Directory.CreateDirectory(strCopyToFolder)
            End If

            '送信ファイルコピー
            System.IO.File.Copy(strSendFilePath, strCopyToFilePath)
        Catch ex As Exception
            ' Wraps the error, so the click handler shows it after the send has already succeeded.
            Throw New Exception("送信ファイルコピー処理にてエラー" + vbCrLf + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when a stored copy has the same original name and the same byte length as the
    ''' file about to be sent. The content is not compared.
    ''' </summary>
    Private Function sendFileCheck(ByVal strSendFilePath As String) As Boolean
        '-----------------------------------------------
        '送信ファイルの重複チェック
        '-----------------------------------------------
        Dim strCopyToFolder As String
        Dim lngSendFileSize As Long = 0
        Dim strSendFileName As String
        Dim strFileSize As String = String.Empty

        Try
            'コピー元フォルダ指定
            strCopyToFolder = System.IO.Path.Combine(info.DIR_WK, "PainSendFile")
            'コピー元フォルダが存在していない場合は、falseを返す
            If System.IO.Directory.Exists(strCopyToFolder) = False Then
                ' With no folder nothing has been stored, so the file is treated as new.
                Return False
            End If

            'ファイルサイズ取得
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(strSendFilePath)
            lngSendFileSize = fi.Length

            '送信しようとしているファイルのファイル名を取得
            strSendFileName = System.IO.Path.GetFileName(strSendFilePath)

            '送信ファイルコピーの判断
            Dim fileName As String
            For Each fileName1 As String In System.IO.Directory.
                        GetFiles(strCopyToFolder)
                fileName = fileName1
                ' Mid from character 16 skips the 15-character stamp prefix: "<14
                ' digits>_data.txt" yields "data.txt". A shorter, foreign file name yields an
                ' empty string.
                strFileSize = Mid(System.IO.Path.GetFileName(fileName1), 16)
                '既に送信しようとしているファイルがある場合は、送信済と判断
                If strSendFileName = strFileSize Then
                    'また、ファイルサイズも同じであれば、送信済と判断
                    Dim fi1 As System.IO.FileInfo = New System.IO.FileInfo(fileName)
                    ' A copy with the same name but a different size does not count as a match,
                    ' and the loop continues.
                    If fi1.Length = lngSendFileSize Then
                        Return True
                    End If
                End If
            Next fileName1
            Return False

        Catch ex As Exception
            Throw New Exception("送信ファイル送信済チェック処理にてエラー" & vbCrLf & ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Deletes every file in the copy folder whose first 8 characters differ from today's yyyyMMdd.
    ''' This includes files not named by CopySendFile.
    ''' </summary>
    Private Sub delSendFile()
        '-----------------------------------------------
        '送信ファイルフォルダ内の前日以前のファイルを削除
        '-----------------------------------------------
        Dim strCopyToFolder As String
        Dim strFiflter As String
        Dim strFilePath As String
        Try
            'コピー元フォルダ指定
            strCopyToFolder = System.IO.Path.Combine(info.DIR_WK, "PainSendFile")
            'ファイル削除判断
            strFiflter = Format(DateAndTime.Now, "yyyyMMdd")
            'フォルダが存在していない場合は、発生しないのでなにもしない
            If System.IO.Directory.Exists(strCopyToFolder) = False Then
                Exit Sub
            End If

            For Each fileName1 As String In System.IO.Directory.
                        GetFiles(strCopyToFolder)
                strFilePath = fileName1
                '当日作成されたファイル以外であれば削除する
                If strFiflter <> Mid(System.IO.Path.GetFileName(fileName1), 1, 8) Then
                    ' The Boolean result is ignored, so a failed deletion only shows its message
                    ' box and the loop moves on.
                    FileDelete(strFilePath)
                End If
            Next fileName1
        Catch ex As Exception
            Throw New Exception("送信ファイル送信済チェック処理にてエラー" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Retries a locked file. Failures 1 to 4 each wait 3 seconds, and the fifth failure shows a
    ''' message and returns False. That makes 5 attempts and at most 12 seconds of waiting.
    ''' </summary>
    Private Function FileDelete(ByVal FilePath As String) As Boolean
        'ファイル削除処理
        Try
            Dim i As Integer = 0
            Do
                Try
                    System.IO.File.Delete(FilePath)
                    Exit Do
                Catch ex As Exception
                    i = i + 1
                    If i <= 4 Then
                        System.Threading.Thread.Sleep(3000)
                    Else
                        MsgBox("ファイル削除に失敗しました。" & vbCrLf & "ファイル：" & FilePath & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
                        Return False
                    End If
                End Try
            Loop
            Return True
        Catch ex As Exception
            Throw New Exception("ファイル削除処理にてエラー発生　ファイル：" & FilePath & vbCrLf & ex.Message.ToString)
        End Try
    End Function

    ''' <summary>
    ''' The base call comes first, but the end entry is written even if a handler cancelled the
    ''' close; logging errors are ignored.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        MyBase.OnClosing(e)
        Try
            info.setProcHistory(Me.Text, Me.Text & "画面終了")

        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' KeyPreview is turned off while keys are handled here and is set back to True in Finally on
    ''' every path.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try

            Me.KeyPreview = False

            Select Case keyData
                Case Keys.F4

                    ' F4 and F10 are consumed with no action, so no control receives them.
                    Return True
                Case Keys.F10

                    Return True
                Case Keys.F12
                    ' F12 works as a shortcut for closing the form.
                    Me.Close()

                    Return True
                Case Else

                    ' Any other key gets standard form handling; if an exception occurs, the
                    ' function returns the default False after the message.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select


        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        Finally
            ' Form の KeyPreview を true に戻す
            Me.KeyPreview = True

        End Try
    End Function

End Class
