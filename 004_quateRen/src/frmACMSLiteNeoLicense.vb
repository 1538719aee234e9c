' Registers a license: the constructor receives two chain values and the target file path, and the
' register button checks the typed key against a fixed constant before writing an XML file that
' holds the key and the current time. The register handler calls CreateLicenseFile and closes with
' DialogResult.OK only when it returns True. The cancel button closes with DialogResult.Cancel, so
' the caller reads the outcome from DialogResult after ShowDialog.
Imports System.Xml

Public Class frmACMSLiteNeoLicense

    Private CHAIN_CODE As String = String.Empty
    Private CHAIN_MODE As String = String.Empty
    ''' <summary>
    ''' Path that CreateLicenseFile saves to; it is set only by the constructor.
    ''' </summary>
    Private LICENSE_FILE As String = String.Empty
    Private Const LICENSE_KEY As String = "05B0"

    Public Sub New(ByVal paraChainCode As String, _
                   ByVal paraChainMode As String, _
                   ByVal licenseFilePath As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'コマンドライン引数を設定する
        CHAIN_CODE = paraChainCode
        CHAIN_MODE = paraChainMode
        LICENSE_FILE = licenseFilePath

    End Sub

#Region "フォームロード"
    Private Sub frmACMSLiteNeoLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'ライセンスを初期化
            txtLicenseKey.Text = String.Empty
            txtLicenseKey.Focus()
        Catch ex As Exception
            MsgBox("ACMSLiteNeoライセンス登録画面表示時にエラーが発生しました" & vbCrLf & _
                    ex.Message & vbCrLf & _
                    ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#End Region

#Region "登録ボタン押下処理"
    ''' <summary>
    ''' 登録ボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInPut.Click
        Try
            'ライセンスキーの入力確認
            If txtLicenseKey.Text.Trim = String.Empty Then
                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            'ライセンスキーの検証
            If txtLicenseKey.Text <> LICENSE_KEY Then
                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If
            ' CreateLicenseFile shows its own message when it gives up saving, so returning here
            ' leaves the dialog open for another try.
            If Not CreateLicenseFile() Then
                Exit Sub
            End If

            MsgBox("ACMSLiteNeo利用ライセンスの登録が完了しました", MsgBoxStyle.Information, Me.Text)

            '親画面にreturn
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & _
            ex.Message & vbCrLf & _
            ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' Closing a modal form without setting DialogResult leaves it as Cancel, so the caller
            ' treats an unexpected error like a cancel.
            Me.Close()
        End Try
    End Sub
#End Region

#Region "キャンセルボタン押下処理"
    ''' <summary>
    ''' キャンセルボタン押下処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub
#End Region

#Region "ライセンスファイル作成処理"
    ''' <summary>
    ''' ライセンスファイル作成処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateLicenseFile() As Boolean
        Try
            ' Counts save attempts, starting at 1 for the first try.
            Dim writeCnt As Integer = 1
            Dim xmlDoc As XmlDocument = New XmlDocument()
            Dim strXml As String = String.Empty
            'XML記述を作成
            strXml = "<?xml version='1.0'?>" & _
                        "<LicenseInfo>" & _
                        "<LicenseKey>" & LICENSE_KEY & "</LicenseKey>" & _
                        "<RegistDate>" & Now & "</RegistDate>" & _
                        "</LicenseInfo>"
            'XMLファイルを書き込み
            xmlDoc.LoadXml(strXml)
            ' Retries the save. Each failure while writeCnt is 1 to 5 waits 3 seconds and adds
            ' one, so the sixth failure gives up: six attempts and five waits, about 15 seconds,
            ' before returning False.
            While True
                Try
                    xmlDoc.Save(LICENSE_FILE)
                    Exit While
                Catch ex As Exception
                    If writeCnt <= 5 Then
                        writeCnt += 1
                        System.Threading.Thread.Sleep(3000)
                    Else
                        MsgBox("ライセンスファイルの作成に失敗しました。" & vbCrLf & _
                               ex.Message, MsgBoxStyle.Exclamation, "ライセンスファイル作成エラー")
                        Return False
                    End If
                End Try
            End While
            Return True
        Catch ex As Exception
            ' Errors outside the retry loop, for example from LoadXml, are rethrown with the
            ' message and stack trace as text, and btnInPut_Click catches and shows them.
            Throw New Exception("ライセンスファイル作成処理にて例外エラー発生" & vbCrLf & _
                                 ex.Message & vbCrLf & _
                                 ex.StackTrace)
        End Try
    End Function
#End Region

End Class
