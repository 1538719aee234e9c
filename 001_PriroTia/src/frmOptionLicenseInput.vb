' A dialog that asks for a license key for a feature whose display name is passed to the
' constructor. That name goes into the three labels when the form loads and into the success
' message. On the register button, the entered key passes a blank check, then validation by
' clsLicenseCheck, then storage through that same clsLicenseCheck instance. The form closes only
' after storage succeeds or an unexpected error occurs.
Option Explicit On 

Public Class frmOptionLicenseInput

    Public Sub New(ByVal paraFunctionName As String)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '最終初期化の後に初期化を追加します
        MyLicense = New clsLicenseCheck

        ' Kept for OnLoad and the completion message, so it must be set before the form loads.
        strFunctionName = paraFunctionName

    End Sub

#Region " クラス変数宣言 "
    Private blnCloseMsg As Boolean = True
    Dim MyLicense As clsLicenseCheck
    Dim strFunctionName As String
#End Region
#Region " イベント処理 "

    ''' <summary>
    ''' 画面ロード
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try
            lbl1.Text = strFunctionName & "をご利用になる場合、ライセンスキーが必要になります"
            lbl2.Text = strFunctionName & "対応ライセンスキーを入力してください"
            lblLicense.Text = strFunctionName & "対応ライセンス"

        Catch ex As Exception

            MsgBox("ライセンス登録画面表示時にエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' 登録ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInPut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInPut.Click
        Try
            ' Only this blank check trims the text, so validation and storage get the untrimmed
            ' entry, including any surrounding spaces.
            If txtLicenseKey.Text.Trim = String.Empty Then

                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub

            End If

            ' Validation runs before storing, so an invalid key never reaches setPellelioLicense.
            If MyLicense.ValidatePellelioPassword(txtLicenseKey.Text) = False Then

                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub
            End If

            ' A storage failure shows only its message and leaves the form open so the user can
            ' retry, while the outer handler also shows the stack trace and closes the form.
            Try
                MyLicense.setPellelioLicense(txtLicenseKey.Text)

            Catch ex As Exception

                MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)

                Exit Sub

            End Try

            MsgBox(strFunctionName & "ライセンスの登録が完了しました", MsgBoxStyle.Information, Me.Text)

            blnCloseMsg = False

            Me.Close()

        Catch ex As Exception

            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                MsgBoxStyle.Critical, Me.Text)
            Me.Close()

        End Try
    End Sub

    ''' <summary>
    ''' 後で登録するボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes without storing anything.
        Me.Close()

    End Sub
    ''' <summary>
    ''' 画面クローズイベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)


    End Sub
#End Region

End Class
