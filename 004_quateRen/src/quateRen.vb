' Starts the application. It asks the process-control object for a start-up status and acts on it
' by bringing another process forward, ending, or setting an error flag. It then builds the shared
' ITZ99Z object and opens one of two main screens, chosen by that object's p_strSysEnv value. When
' the screen closes, quateRenEndProc(1) is called. ITZ99Z is a public module field, so other code
' in the program can reach it.
Imports System.Threading

Public Module quateRen

    Public ITZ99Z As ITZP.ClsITZ99Z


#Region "スタートアップ"

    Public Sub Main(ByVal CmdArgs() As String)
        Dim fmGM As quateRenGM
        Dim blnInitError As Boolean
        Try
            'ツールバーのボタンを画面のツールバーの中に収める（Mono）
            IT2CommonLib.clsToolBarFit.Use()
            'ボタンの見出しを、字の枠に行が丸ごと入らなくても描く（Mono）
            IT2CommonLib.clsButtonCaption.Use()

            Dim fmTM As quateRenTM
            Dim blnProcCheckErrMsg As Boolean

            ''-起動時処理..............................................................
            Dim processCtl As New IT2ProcessCtl.clsProcessCtl

            blnProcCheckErrMsg = False
            Dim blnKidou As Boolean = False

            ' Any argument sets blnKidou, and the first argument is passed to quateRenGM further
            ' down.
            If CmdArgs.Length > 0 Then
                Dim firstArg As String = CmdArgs(0)
                blnKidou = True
            End If
            ''ＡＥ起動
            Dim process As Integer
            ' Status 10 and status 5 bring IT1iteran forward and then wait one second. Statuses 5
            ' and 90 show a message and end the process. Status 20 warns and calls
            ' quateRenStartProc again with True. Status 999 only sets the flag handed to
            ' quateRenGM, and any other value falls through.
            process = processCtl.quateRenStartProc(1, blnKidou, False)
            ''スケジューラ起動用
            If process = 10 Then
                processCtl.setProcessActive("IT1iteran")
                Thread.Sleep(1000)
            ElseIf process = 5 Then
                ''既に起動中です
                MsgBox("quateRen/AEは既に起動中です", MsgBoxStyle.Information, "quateRen/AE")
                processCtl.setProcessActive("IT1iteran")
                Thread.Sleep(1000)
                End
            ElseIf process = 20 Then
                '' 異常終了している可能性があります
                MsgBox("quateRen/AEの前回起動時に異常終了している可能性があります", MsgBoxStyle.Exclamation, "quateRen/AE")
                processCtl.quateRenStartProc(1, True, False)
            ElseIf process = 90 Then
                ''スケジューラ起動中です
                MsgBox("スケジューラ起動中です", MsgBoxStyle.Information, "quateRen/AE")
                End
            ElseIf process = 999 Then
                'プロセス確認エラーの場合、そのことを示すフラグtrueとする
                blnProcCheckErrMsg = True
            End If

            ITZ99Z = New ITZP.ClsITZ99Z(blnInitError)


            ' Only "G" and "T" open a screen. Any other value returns here without calling
            ' quateRenEndProc.
            If ITZ99Z.p_strSysEnv = "G" Then

                If CmdArgs.Length > 0 Then
                    fmGM = New quateRenGM(CmdArgs(0))
                Else
                    fmGM = New quateRenGM()
                End If

                ''プロセス確認エラーの場合
                fmGM.blnProcCheckErrMsg = blnProcCheckErrMsg
                fmGM.ShowDialog()
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here.
                fmGM.Dispose()

            ElseIf ITZ99Z.p_strSysEnv = "T" Then
                fmTM = New quateRenTM()
                fmTM.ShowDialog()
                fmTM.Dispose()
            Else
                Exit Sub
            End If


            '' 何か入れないと正常終了しない
            processCtl.quateRenEndProc(1)

        Catch exp As Exception
            ' End stops the process immediately, so quateRenEndProc is not called after a startup
            ' failure.
            MsgBox("起動時に失敗しました" & vbCrLf & _
                   exp.Message & vbCrLf & _
                   exp.StackTrace, MsgBoxStyle.Critical, "quateRen/AE(quateRen)")
            End
        End Try

    End Sub

#End Region

End Module
