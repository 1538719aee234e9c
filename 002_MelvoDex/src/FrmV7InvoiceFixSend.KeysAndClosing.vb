' Handles the resend screen's confirm toggle, function keys, closing and invoice-number checks.
' Ticking the confirm box locks the payer selectors and the confirm button and unlocks Send;
' clearing it does the reverse. F12 closes the form, which runs OnClosing; in one chain mode that
' can ask the user and cancel the close. CheckInvoiceNo reads the matching invoice rows from the
' database and rejects any number that contains a double-byte character.
Imports System.Text

Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

#Region "//定数・変数定義(再送関連のみここから)"

    ''----------------------------------------
    '' 共通クラス定義
    ''----------------------------------------

    ''----------------------------------------
    '' グローバル変数
    ''----------------------------------------

    ''----------------------------------------
    '' コントロール
    ''----------------------------------------

#End Region

#Region "//フォームイベント(再送関連のみここから)"
    ''' <summary>
    ''' 確認チェックボックス 変更イベント
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub chkConfirm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConfirm.CheckedChanged

        Try
            ' The two modes exclude each other: the selectors cannot change while Send is enabled,
            ' so the data that was confirmed is the data that gets sent.
            If chkConfirm.Checked Then
                btnConfirm.Enabled = False
                cboWhere1.Enabled = False
                cboWhere2.Enabled = False
                btnSend.Enabled = True
            Else
                btnConfirm.Enabled = True
                cboWhere1.Enabled = True
                cboWhere2.Enabled = True
                btnSend.Enabled = False
            End If

        Catch exp As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace _
                   , MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

#Region " KeyDown/KeyPress/KeyUp "
    ''' <summary>
    ''' キーコマンド処理
    ''' </summary>
    ''' <param name="msg">メッセージ</param>
    ''' <param name="keyData">キーダウンイベント引数</param>
    ''' <returns>True：処理済み、False：未処理</returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, _
                                                   ByVal keyData As System.Windows.Forms.Keys) _
                                                As Boolean

        ' KeyPreview is turned off while a key is handled and turned back on in Finally. If an
        ' exception is shown here, the function falls through and returns False, so the key counts
        ' as unhandled.
        Try

            '上位イベントの無効化
            Me.KeyPreview = False


            Select Case keyData

                ' Returning True without doing anything consumes F4 and F10, so the controls and
                ' the base form never get them.
                Case System.Windows.Forms.Keys.F4
                    Return True

                Case System.Windows.Forms.Keys.F10
                    Return True

                Case System.Windows.Forms.Keys.F12
                    Call KEY_F12_Press()
                    Return True

                Case Else
                    ' Every other key, modifier combinations included, goes to the normal Windows
                    ' Forms handling.
                    Return MyBase.ProcessCmdKey(msg, keyData)

            End Select


        Catch exp As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & exp.Message & vbCrLf & exp.StackTrace _
                   , MsgBoxStyle.Critical, Me.Text)

        Finally
            Me.KeyPreview = True

        End Try


    End Function

    ''' <summary>
    ''' 終了ボタン処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()

        Try

            Me.Close()

        Catch exp As Exception
            ' The error is rethrown to ProcessCmdKey, which shows it in a message box.
            Throw exp

        End Try

    End Sub

    ''' <summary>
    ''' フォーム Closing イベント 
    ''' </summary>
    ''' <param name="e">フォームイベント引数</param>
    ''' <remarks>破棄</remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)

        Try
            Select Case info.CHAIN_MODE
                Case IT2ShareInfo.IT2ScreenID.ClaimTransIDasV7
                    '請求対象データがある場合は警告
                    If cboWhere1.Items.Count > 1 Then
                        If MsgBox("請求送信対象データが存在します。" & vbCrLf & "このまま画面を閉じてもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                            ' Answering No cancels the close, and Exit Sub skips the "画面終了"
                            ' history entry below.
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
            End Select

            '「画面終了」履歴出力
            info.setProcHistory(Me.Text, "画面終了", 0)

        Catch exp As Exception
            MsgBox("画面終了処理にて例外エラー発生" & vbCrLf & exp.Message, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

#End Region
#End Region

#Region "//チェック処理(再送関連のみここから)"
    ''' <summary>
    ''' ニチリウ区分全角値チェック処理
    ''' </summary>
    ''' <param name="strInvoiceNo">請求書番号</param>
    ''' <param name="strErrItem">エラーとなった項目ID</param>
    ''' <returns>True：チェックOK、False：未入力エラー、全角値あり</returns>
    ''' <remarks></remarks>
    Private Function CheckInvoiceNo(strInvoiceNo As String, ByRef strErrItem As String) As Boolean

        Try
            '請求データ取得用
            Dim dtInvoiceNo() As DataRow = Nothing                    ' データセット
            Dim nihyTable As IT2CommonLib.IT2EXHashTable = New IT2CommonLib.IT2EXHashTable    ' 条件ハッシュテーブル

            'エラーとなる全角値
            Dim get_data As String = String.Empty

            scr.setSingleDBData("grpCheckInvoiceNo")
            nihyTable.Add(ex_IS_CLAIM_ADD_DATE, System.DBNull.Value, "NOT")     ' 請求追加日
            ' The payer code is the text before the first colon, so "123:Name" gives "123". Text
            ' with no colon is used whole.
            nihyTable.Add(ex_IS_PAYER_CD, cboWhere1.Text.Split(":"c)(0))        ' 支払者コード
            nihyTable.Add(ex_IS_CLAIM_NO, cboInvoiceNo.Text)                    ' 請求書番号
            ' When the query finds no rows, the loop does nothing and the check passes.
            scr.getSingleDBDataRowAry(dtInvoiceNo, "grpCheckInvoiceNo", nihyTable)       'DBから取得
            For Each drIn As DataRow In dtInvoiceNo
                get_data = drIn("IS_CLAIM_NO").ToString()
                For i As Integer = 0 To get_data.Length - 1
                    ' Each character is measured one at a time in Shift-JIS. "A" needs 1 byte and
                    ' "Ａ" needs 2, so any character that needs more than one byte fails the check.
                    If Encoding.GetEncoding("Shift-JIS").GetByteCount(get_data.Substring(i, 1)) > 1 Then
                        ' The whole invoice number, not the single bad character, is passed back
                        ' through the ByRef argument.
                        strErrItem = get_data
                        Return False
                    End If
                Next
            Next

            Return True

        Catch ex As Exception
            ' The wrapped exception keeps only the original message. The caller does not get the
            ' inner exception or its stack trace.
            Throw New Exception("ニチリウ区分全角値チェック処理にて例外エラー発生" & vbCrLf & ex.Message)
        End Try


    End Function

#End Region

End Class
