'==========================================================================================
'　クラス名    ：FrmV7ShipTrans.vb
'　クラス名    ：出荷処理画面
'　機能　      ：
'==========================================================================================
Option Explicit On
Option Strict On

Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2Communication.clsComm
Imports IT2CommonLib.clsCommonChk
Imports System.ComponentModel

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    'インスタンス宣言

    Private Function setInitSend() As Boolean

        ' Builds a fresh reportIDAry on each call, so earlier selections are discarded. Boxes are
        ' checked in order 1 to 5, and each ticked box adds the report ID that scr.getExtraValue
        ' returns for that box's name. For example, if boxes 2 and 4 are ticked, the list holds
        ' two IDs with box 2's first. Returns True on success; on any exception it shows the
        ' message and stack trace and returns False.
        Try
            Dim reportID As String

            reportIDAry = New ArrayList
            'レポート制御
            'チェックがついている場合は印刷
            If chkRpt1.Checked Then
                reportID = scr.getExtraValue(chkRpt1.Name)
                reportIDAry.Add(reportID)
            End If

            If chkRpt2.Checked Then
                reportID = scr.getExtraValue(chkRpt2.Name)
                reportIDAry.Add(reportID)
            End If

            If chkRpt3.Checked Then
                reportID = scr.getExtraValue(chkRpt3.Name)
                reportIDAry.Add(reportID)
            End If

            If chkRpt4.Checked Then
                reportID = scr.getExtraValue(chkRpt4.Name)
                reportIDAry.Add(reportID)
            End If

            If chkRpt5.Checked Then
                reportID = scr.getExtraValue(chkRpt5.Name)
                reportIDAry.Add(reportID)
            End If


            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
        Return False
    End Function

    Private Sub setCheckBoxCheck(ByRef CheckB As System.Windows.Forms.CheckBox)

        Try
            ' Reads the saved checked state stored under this box's name and c_CHECKED. Any
            ' exception is swallowed, so a first run with no saved entry leaves the box at its
            ' designer state.
            Dim keyValue = GnXml.getValue(CheckB.Name, c_CHECKED)

            ' A missing or empty value leaves the box as it is. Only "TRUE", in any case, ticks
            ' it, and only while the screen definition shows it; nothing here ever unticks it.
            If keyValue <> String.Empty Then
                If keyValue.ToUpper = "TRUE" AndAlso CheckB.Visible Then
                    CheckB.Checked = True
                End If
            End If
        Catch ex As Exception
            '初回読込時エラー処理なし
        End Try

    End Sub

    Private Sub setCheckBoxRec(ByRef CheckB As System.Windows.Forms.CheckBox)

        Try
            ' A ticked box is always saved as "TRUE". An unticked box is saved as "FALSE" only
            ' while it is visible, so a hidden box keeps whatever value was stored before.
            ' setCheckBoxCheck reads these values back, and it too only ticks visible boxes.
            If CheckB.Checked Then
                Call GnXml.setEditValue(CheckB.Name, c_CHECKED, "TRUE")
            ElseIf CheckB.Visible Then
                Call GnXml.setEditValue(CheckB.Name, c_CHECKED, "FALSE")
            End If
        Catch ex As Exception
            '読込時エラー処理なし
        End Try

    End Sub

    ''' <summary>
    ''' 外部場所ドロップダウン押下時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbWhere1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWhere1.CheckedChanged
        Try
            ' Clearing the text before disabling the combo leaves no stale place selection behind
            ' when the radio button is turned off.
            If rdbWhere1.Checked Then
                cboWhere1.Enabled = True
            Else
                cboWhere1.Text = ""
                cboWhere1.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' 場所２活性処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbWhere2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbWhere2.CheckedChanged
        Try
            ' Mirrors the first place handler for the second radio button and combo.
            If rdbWhere2.Checked Then
                cboWhere2.Enabled = True
            Else
                cboWhere2.Text = ""
                cboWhere2.Enabled = False
            End If
        Catch ex As Exception
            MsgBox("画面処理にて予期せぬエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' 画面クローズ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ToolBar1_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ctlToolBer_Exit.ButtonClick
        ' Close raises OnClosing first, which may cancel. OnClosed, which saves the settings, runs
        ' only if the close goes ahead.
        Try
            ' 終了ボタン押下処理
            Me.Close()

        Catch ex As Exception
            MsgBox("画面終了処理にてエラーが発生しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        ' The five boxes must be written with setEditValue before xmlFileMake writes the file;
        ' otherwise the latest states would not be saved. Any failure in saving or in logging the
        ' history shows a single generic message.
        Try
            '画面終了時にも事前に画面情報を保存
            Call setCheckBoxRec(Me.chkRpt1)
            Call setCheckBoxRec(Me.chkRpt2)
            Call setCheckBoxRec(Me.chkRpt3)
            Call setCheckBoxRec(Me.chkRpt4)
            Call setCheckBoxRec(Me.chkRpt5)

            GnXml.xmlFileMake()

            '操作履歴登録
            info.setProcHistory(Me.Text, "画面終了", 0)

        Catch ex As Exception
            MsgBox("画面設定の保存に失敗しました", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

    ''' <summary>画面クローズ前処理</summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)

        Try

            ' The unsent-data question is asked only in these two chain modes. Unsent data is
            ' judged only by whether cboWhere1 holds any items.
            If info.CHAIN_MODE = 25001 OrElse info.CHAIN_MODE = 30001 Then
                '出荷確定・出荷一括実行の場合、未送信データがある場合、質問

                If cboWhere1.Items.Count > 0 Then
                    ' Answering No sets Cancel, so the form stays open and OnClosed's save and
                    ' history logging do not run.
                    If MsgBox("出荷確定済未送信データが存在します。" & vbCrLf & "画面を閉じてもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "送信対象確認") = MsgBoxResult.No Then
                        '「いいえ」の場合、画面表示はそのまま
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            MsgBox("画面クローズ処理時に例外エラー発生：" & vbCrLf & ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' ファンクションキーを無効にする
    ''' </summary>
    ''' <param name="msg"></param>
    ''' <param name="keyData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        Try
            ' KeyPreview is off while the key is handled and is set back to True in Finally on
            ' every path. If an exception is caught, the function returns the default False.
            Me.KeyPreview = False

            Select Case keyData
                ' Returning True marks F4 and F10 as handled, so the base form and controls never
                ' receive them.
                Case Keys.F4
                    Return True
                Case Keys.F10
                    Return True
                Case Keys.F12
                    '閉じる
                    Call KEY_F12_Press()
                    Return True
                Case Else
                    ' All other keys go through normal command-key processing.
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            Me.KeyPreview = True
        End Try

    End Function

    ''' <summary>F12の処理</summary>
    ''' <remarks></remarks>
    Private Sub KEY_F12_Press()

        ' Uses Close rather than disposing directly, so OnClosing can cancel the close and
        ' OnClosed saves the checkbox settings.
        Me.Close()

    End Sub

End Class
