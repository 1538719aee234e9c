' A dialog that accepts a license key by comparing the user's entry with an expected key passed to
' the constructor, and does not check it through clsLicenseCheck. The caller learns the outcome
' from DialogResult: OK after a matching entry, Cancel from the cancel button.
Option Explicit On

Public Class frmPackingLicenseInput
#Region " クラス変数宣言 "
    Private LicenseKey As String
    Private blnCloseMsg As Boolean = True
    Dim MyLicense As clsLicenseCheck
    Dim strFunctionName As String

#End Region
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' New
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal paraFunctionName As String, ByVal chain_mode As String)
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '最終初期化の後に初期化を追加します
        MyLicense = New clsLicenseCheck

        strFunctionName = paraFunctionName

        ' The second constructor argument is the expected key that btnInPut_Click compares the
        ' entry against.
        LicenseKey = chain_mode

    End Sub

#Region " イベント処理 "

    ''' <summary>
    ''' 画面ロード
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        Try

            ' The entry box starts empty when the form loads.
            txtLicenseKey.Text = String.Empty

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
            If txtLicenseKey.Text.Trim = String.Empty Then

                MsgBox("ライセンスキーが入力されていません", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub

            End If

            ' Only the entry is trimmed, and the stored value is compared as is: with an expected
            ' key of ABC12, an entry of " ABC12 " matches, but an expected key that has leading or
            ' trailing spaces can never match.
            If LicenseKey <> txtLicenseKey.Text.Trim Then

                MsgBox("入力されたライセンスキーが正しくありません", MsgBoxStyle.Exclamation, Me.Text)

                Exit Sub
            End If

            MsgBox(strFunctionName & "ライセンスの登録が完了しました", MsgBoxStyle.Information, Me.Text)

            blnCloseMsg = False

            ' Set before Close so the caller can tell a matching entry from a cancel.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK

            Me.Close()

        Catch ex As Exception

            MsgBox("ライセンス登録処理にでエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                MsgBoxStyle.Critical, Me.Text)
            ' On an unexpected error the form closes without this handler setting DialogResult.
            Me.Close()

        End Try
    End Sub

    ''' <summary>
    ''' キャンセルボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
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
