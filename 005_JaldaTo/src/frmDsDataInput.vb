' Reads a user-chosen CSV or fixed-length file into the "DS" data set. The constructor fixes the
' form's display keys and DataID, and loading the form calls Display. Clicking Button1 runs
' InputProc, which checks the file type and path, disables the form and starts a progress display.
' It then passes the file to clsFixedFileInput.DataInput, closes the progress display and shows
' the end message. On every exit, the Finally block re-enables the form and closes any progress
' display still open.
Imports IT2DBEngine.clsDBEngineCtl
Imports IT2ShareInfo.clsShareInfo
Imports System.Data.OleDb
Imports System.Exception
Imports System.IO

Imports IT2DBctl.IT2DBctl
Imports IT2InOutCtl
Imports IT2logger.IT2Logger
Imports IT2CommonLib.IT2CommonLibrary
Imports IT2ScreenCtl.IT2ScreenCtl

Public Class frmDsDataInput
    Inherits frmInputBase

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化処理をこの後に追加します。

        ''2016/1/7 システム概要ファイル情報取得機能追加-------------------------------start
        'Form_KEYの設定
        Me.DISPLAY_ID = "DISP_INOUTDsDataInput"
        ' DISPLAY_ID and DISPLAY_NAME are the only values here that separate this form from the
        ' "DS" output form, which sets its own.
        Me.DISPLAY_NAME = "frmDsDataInput"
        ''2016/1/7 システム概要ファイル情報取得機能追加-------------------------------end


        'データIDの設定
        Me.DataID = "DS"
    End Sub

    ''' <summary>
    ''' Loadイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        'Displayをコールする
        Me.Display()
    End Sub

    ''' <summary>
    ''' Buttn１クリックイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The Boolean result is discarded, so the message boxes inside InputProc are the user's
        ' only feedback.
        InputProc()
    End Sub

    Public Overrides Function InputProc() As Boolean

        Dim pThreadDisplay As IT2InOutCtl.clsThreadDisplay = Nothing

        Try

            ' DataOutFlg is set before any check, so it stays True even when validation below
            ' returns early.
            DataOutFlg = True

            ' CSV maps to 1 and fixed-length to 2; InputType then selects DefineFile(InputType)
            ' and yields the fixed-length flag passed to DataInput.
            If RdoCsv.Checked Then
                InputType = 1
            ElseIf RdoFix.Checked Then
                InputType = 2
            ElseIf RdoXml.Checked Then
                MsgBox("ＸＭＬファイルは処理できません", MsgBoxStyle.Exclamation, Me.Text)
                ' Choosing XML stops here with a warning, and no input is attempted.
                Return True
            End If

            ' Only an exactly empty path is rejected here, so a path of spaces goes on to the next
            ' checks.
            If Me.txtInFile.Text = String.Empty Then
                MsgBox("入力ファイルパスが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            '入力ファイルがディレクトリだった場合、エラーとする
            If System.IO.Directory.Exists(Me.txtInFile.Text) Then
                ' These checks run before the form is disabled, so the user can correct the path
                ' at once.
                MsgBox("指定したファイル名はディレクトリとして存在します", Microsoft.VisualBasic.MsgBoxStyle.Exclamation, Me.Text)
                Return False
            End If

            ' The form stays disabled until the Finally block, which runs on every return,
            ' including those in the inner Catch.
            Me.Enabled = False
            pThreadDisplay = New IT2InOutCtl.clsThreadDisplay()
            pThreadDisplay.DisplayStartProc()

            '固定長ファイルの入力を実行（実行中にエラーが発生すればCatchし、メッセージをだしてreturn） 
            Try
                Dim InputClass As IT2InOutCtl.clsFixedFileInput
                InputClass = New IT2InOutCtl.clsFixedFileInput(info.DBECTL, info.CHAIN_CODE, info.USER_CODE, info.DIR_CHAIN_XML, info.HISTORY_OBJECT)
                InputMain = InputClass
                ' The last argument is True only for fixed-length: CSV gives InputType 1, and 1 =
                ' 2 is False.
                InputClass.DataInput(DataID, DefineFile(InputType), txtInFile.Text, InputType = 2)
            Catch ExceptionEx As System.Exception
                ' This inner Catch takes every exception from the constructor or DataInput. The
                ' outer IT2InOutException handler therefore sees only errors raised outside this
                ' inner Try.
                MsgBox("ファイルの入力処理でエラーが発生しました。" & vbCrLf & ExceptionEx.Message & vbCrLf & ExceptionEx.StackTrace, MsgBoxStyle.Critical, Me.Text)
                ' The progress display is still open here, and the Finally block closes it.
                Return False
            End Try
            If Not IsNothing(pThreadDisplay) Then
                pThreadDisplay.DisplayEndProc()
            End If
            ' Clearing the variable stops the Finally block from calling DisplayEndProc a second
            ' time.
            pThreadDisplay = Nothing
            ' DoEvents handles pending window messages before Activate returns focus to this form.
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            Me.ShowEndMessage()
            Return True

        Catch myEx As IT2InOutException
            If Not IsNothing(pThreadDisplay) Then
                pThreadDisplay.DisplayEndProc()
            End If
            pThreadDisplay = Nothing
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()
            ' IT2InOutException is shown as a warning with its message only, while other errors
            ' also show the stack trace.
            MsgBox(myEx.Message, MsgBoxStyle.Exclamation, Me.Text)
            Return False

        Catch ex As System.Exception
            If Not IsNothing(pThreadDisplay) Then
                pThreadDisplay.DisplayEndProc()
            End If
            pThreadDisplay = Nothing
            System.Windows.Forms.Application.DoEvents()
            Me.Activate()

            MsgBox("ファイル入力処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Return False

        Finally

            Me.Enabled = True
            If Not IsNothing(pThreadDisplay) Then
                pThreadDisplay.DisplayEndProc()
            End If
            pThreadDisplay = Nothing

        End Try

    End Function

    ' IDE はフォーム クラス内の任意の既存のイベント プロシージャの
    ' 新しいスタブを作ることに注意してください。コード エディタ
    ' は、新しいスタブを作る時に正しい引数リストを提供します。

End Class
