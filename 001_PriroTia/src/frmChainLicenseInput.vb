''' <summary>
''' Registers a license key for a single chain whose code and name come from the constructor. The
''' code is paired with the key for ValidatePassword and setChainLicense, and the name only fills
''' labels and messages. Closing without a completed registration calls checkChainTrialLimit for the
''' chain. The form asks for OK/Cancel confirmation only when that check returns False. While the
''' check passes, the form closes without any prompt.
''' </summary>
Public Class frmChainLicenseInput
    Inherits System.Windows.Forms.Form


    Dim blnCloseMsg As Boolean = True
    Dim MyLicense As clsLicenseCheck

    ''' <summary>
    ''' Set once in the constructor. A key is validated and saved against this code, so the same
    ''' text can pass for one chain and fail for another.
    ''' </summary>
    Dim strChainCode As String
    Dim strChainName As String

    Public Sub New(ByVal paraChainCode As String, ByVal paraChainName As String)
        MyBase.New()
        InitializeComponent()
        MyLicense = New clsLicenseCheck

        strChainCode = paraChainCode
        strChainName = paraChainName
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            ' If building the label text fails, the form shows the error and still opens, with the
            ' designer's default label text.
            lblChainName.Text = strChainName + "殿向け"
            lbl2.Text = strChainName + "殿向けシステムをご利用になる場合、ライセンスが必要になります。"
        Catch ex As Exception
            MsgBox("ライセンス登録画面表示時にエラーが発生しました" & vbCrLf & _
                   ex.Message & vbCrLf & ex.StackTrace, _
                   MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    Private Sub btnInPut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInPut.Click
        Try
            If txtLicenseKey.Text.Trim = String.Empty Then
                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' Validation receives the chain code together with the untrimmed key text.
            If MyLicense.ValidatePassword(strChainCode, txtLicenseKey.Text) = False Then
                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' A storage failure shows only the exception message and keeps the form open.
            Try
                MyLicense.setChainLicense(strChainCode, txtLicenseKey.Text)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

            MsgBox(strChainName + "殿向けパターンファイルのライセンス登録が完了しました", MsgBoxStyle.Information, Me.Text)
            ' This must be cleared before closing, so that OnClosing skips the trial check after a
            ' successful registration.
            blnCloseMsg = False
            Me.Close()

        Catch ex As Exception
            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & _
                               ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The flag is still True here, so the trial check and its possible prompt run on this
            ' close too.
            Me.Close()
            Exit Sub
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    
    ''' <summary>
    ''' Runs for the close button, the window's own close, and the error-path close alike. The
    ''' chain's trial period is checked only while nothing has been registered in this form.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If blnCloseMsg = True Then
            '終了する操作を行ったので画面を閉じるかチェック
            Dim datValidlimit As Date

            'まずはチェーン試用期間のチェック
            If MyLicense.checkChainTrialLimit(strChainCode, datValidlimit) = False Then
                '試用期間オーバー
                If MsgBox("試用版期限を超過してます。利用出来ません。" & vbCrLf & _
                          "ご利用になるためには、ライセンスキーの登録が必要になります。" & vbCrLf & vbCrLf & _
                          "ライセンスキー登録画面を終了してもよろしいですか？", MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, Me.Text) = MsgBoxResult.Cancel Then
                    ' Cancel keeps the form open so a key can still be entered once the trial has
                    ' run out.
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
End Class
