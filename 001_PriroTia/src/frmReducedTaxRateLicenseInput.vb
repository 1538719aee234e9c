' Collects a license key for one chain, checks it and writes it to ReducedTaxRateLicense.xml in
' the chain's folder. The constructor stores the chain code, mode, name and folder, which Load
' uses for the label text and the register button uses for checking and saving. The key is written
' only after MyLicense.ValidatePassword accepts it. The dialog closes with OK only after the file
' is saved.
Imports System.IO
Imports System.Xml
Imports System.Threading

Public Class frmReducedTaxRateLicenseInput

#Region " フィールド"

    Dim CHAIN_CODE As String = String.Empty
    Dim CHAIN_MODE As String = String.Empty
    Dim CHAIN_NAME As String = String.Empty
    Dim CHAIN_DIR As String = String.Empty
    ''' <summary>
    ''' Used only by the register button to check the typed key against CHAIN_CODE &amp; CHAIN_MODE.
    ''' </summary>
    Dim MyLicense As New clsLicenseCheck

#End Region

    Public Sub New(ByVal paraChainCode As String, ByVal paraChainMode As String, ByVal paraChainName As String, ByVal paraChainDirPath As String)

        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。
        Me.CHAIN_CODE = paraChainCode
        Me.CHAIN_MODE = paraChainMode
        Me.CHAIN_NAME = paraChainName
        Me.CHAIN_DIR = paraChainDirPath

    End Sub

    Private Sub frmReducedTaxRateLicenseInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Clears the key box on each load, so an earlier entry never carries over into a new
            ' showing.
            Me.txtLicenseKey.Text = String.Empty
            Me.lblMsg1.Text = "【" & CHAIN_NAME & "】軽減税率対応バージョンのパターンファイルをご使用になるにはライセンスの入力が必要になります"
            Me.lblMsg2.Text = "【" & CHAIN_NAME & "】軽減税率対応ライセンスキーを入力してください"
            Me.lblLicense.Text = "【" & CHAIN_NAME & "】軽減税率対応ライセンス"

        Catch ex As Exception
            MsgBox("軽減税率対応ライセンス登録画面表示時にエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Private Sub btnInPut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInPut.Click

        Try

            'ライセンスファイル(ReducedTaxRateLicense.xml)のパスを作成
            Dim LicenseFile As String = Path.Combine(Me.CHAIN_DIR, "ReducedTaxRateLicense.xml")

            '入力チェック
            If txtLicenseKey.Text.Trim() = String.Empty Then
                ' Only the blank check trims the key. Validation and the saved file both use the
                ' key as typed, including any spaces around it.
                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If


            '入力されたパスワードがライセンスキーの規定に一致するかを判定し、
            '一致する場合、ライセンスファイルを作成し、
            '一致しない場合、警告メッセージを返す
            If Not MyLicense.ValidatePassword(CHAIN_CODE & CHAIN_MODE, txtLicenseKey.Text) Then
                ' The key is checked against the chain code and mode joined with no separator, so
                ' a code of "A" with mode "1" is checked as "A1".
                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' CreateLicenseFile has already shown its own message when it returns False, so the
            ' form stays open for another try.
            If Not CreateLicenseFile(LicenseFile) Then Exit Sub

            MsgBox("【" & CHAIN_NAME & "】軽減税率対応ライセンスの登録が完了しました", MsgBoxStyle.Information, Me.Text)
            ' OK is set only here, so the caller can tell a finished registration from closing,
            ' cancelling or an error.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' Errors that CreateLicenseFile rethrows land here. The form then closes without its
            ' result being set to OK.
            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Licenseファイル(ReducedTaxRateLicense.xml）作成
    ''' </summary>
    Private Function CreateLicenseFile(ByVal filePath As String) As Boolean

        Try
            Dim Count As Integer = 1
            Dim XmlDoc As New XmlDocument

            Dim XmlData As String = String.Empty

            ' The key is placed into the markup as raw text, so a key holding characters such as <
            ' or & makes LoadXml throw into the outer Catch.
            XmlData = "<?xml version='1.0'?>" & "<LicenseInfo>" & "<LicenseKey>" & Me.txtLicenseKey.Text & "</LicenseKey><RegistDate>" & Now & "</RegistDate></LicenseInfo>"
            XmlDoc.LoadXml(XmlData)


            While True

                Try
                    XmlDoc.Save(filePath)
                    Exit While
                Catch ex As Exception
                    ' Count starts at 1 and goes up after each failed save. Failures at 1 through
                    ' 5 wait 3 seconds and try again, so there are at most 6 tries and 15 seconds
                    ' of waiting before it gives up.
                    If Count <= 5 Then
                        Count = Count + 1
                        Thread.Sleep(3000)
                        Continue While
                    Else
                        MsgBox("ライセンスファイルの作成に失敗しました。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "ライセンスファイル作成エラー")
                        Return False
                    End If
                End Try
            End While

            Return True

        Catch ex As Exception
            ' Errors raised outside the save loop, such as from LoadXml, are rethrown with the
            ' stack trace added to the message.
            Throw New Exception("ライセンスファイル作成処理にて例外エラー発生" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace)

        End Try

    End Function

End Class
