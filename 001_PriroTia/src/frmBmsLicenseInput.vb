''' <summary>
''' Collects a BMS license key, checks it with clsLicenseCheck.ValidateBmsPassword, stores it with
''' setBmsLicense, and then closes the form. While blnCloseMsg is True, every close path asks the
''' user to confirm with Yes/No, and that prompt warns that the system stays in trial mode.
''' Answering No cancels the close. Only a successful registration clears the flag so the form
''' closes silently.
''' </summary>
Public Class frmBmsLicenseInput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by OnClosing. It stays True on every path except a completed registration.
    ''' </summary>
    Dim blnCloseMsg As Boolean = True

    Private strErrMsg As String = "BMS対応ライセンスの登録を行いませんがよろしいですか？"

    Dim MyLicense As clsLicenseCheck

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        MyLicense = New clsLicenseCheck
    End Sub

    Private Sub btnInPut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInPut.Click
        Try
            ' Whitespace-only input counts as empty, but the untrimmed text is what gets validated
            ' and stored.
            If txtLicenseKey.Text.Trim = String.Empty Then
                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            If MyLicense.ValidateBmsPassword(txtLicenseKey.Text) = False Then
                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            ' A storage failure shows only the exception message and leaves the form open, so the
            ' user can retry.
            Try
                MyLicense.setBmsLicense(txtLicenseKey.Text)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
                Exit Sub
            End Try

            MsgBox("BMS対応ライセンスの登録が完了しました", MsgBoxStyle.Information, Me.Text)
            ' This must be cleared before Me.Close, or OnClosing would ask for confirmation after
            ' a successful registration.
            blnCloseMsg = False
            Me.Close()

        Catch ex As Exception
            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & _
                               ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' The flag is still True here, so the confirmation prompt appears and the user can
            ' still cancel the close.
            Me.Close()
            Exit Sub
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If blnCloseMsg = True Then
            If MsgBox(strErrMsg + vbCrLf + vbCrLf + "BMS対応ライセンスの登録を行うまで、BMS対応システムをご利用になる場合は【試用版】となります。", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
End Class
