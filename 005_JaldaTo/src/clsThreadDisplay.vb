Public Class clsThreadDisplay

#Region "変数定数定義"

    Private DispFrm As frmProcDisp                 ' ｽﾚｯﾄﾞで表示するリレーション
    Private Disp_Thread As Threading.Thread

#End Region

#Region "ｽﾚｯﾄﾞ処理定義"

    Public Sub DisplayStartProc()

        DispFrm = New frmProcDisp
        Disp_Thread = New Threading.Thread(AddressOf DisplayWait_ctl)

        Try
            Disp_Thread.Start()          ' ｽﾚｯﾄﾞの開始
            ' Spins until the worker is Running. The 300 ms sleep and DoEvents then give the form
            ' time to appear before the long work starts. Start errors are swallowed, so the
            ' caller goes on without a window.
            Do
            Loop Until Disp_Thread.ThreadState = Threading.ThreadState.Running
            System.Threading.Thread.Sleep(300)          '同期を失わないため。
            System.Windows.Forms.Application.DoEvents()
        Catch e As System.Exception
        End Try

    End Sub

    Private Sub DisplayWait_ctl()     ' 別ｽﾚｯﾄﾞによる画面の表示
        Try
            ' Blocks this worker until the form closes or the thread is aborted. The form runs its own
            ' message loop on this thread (a modal ShowDialog here would leave the caller's dialog
            ' behind it unresponsive under Mono).
            Application.Run(DispFrm)      ' 画面表示
        Catch e As System.Threading.ThreadAbortException
            Try
                ' Cancels the abort so the Finally can still close and dispose the form.
                System.Threading.Thread.ResetAbort()
            Catch
            End Try
        Catch                         ' 独自の例外をキャッチする場合
        Finally
            Try
                DispFrm.Close()
                DispFrm.Dispose()
                DispFrm = Nothing
            Catch
            End Try
        End Try
    End Sub

    Public Sub DisplayEndProc()

        Dim f As frmProcDisp = DispFrm      ' 画面は表示スレッドのもの。そのスレッドで閉じさせる
        If Not IsNothing(f) AndAlso f.IsHandleCreated Then
            f.Invoke(New MethodInvoker(AddressOf f.Close))
        End If

        If Not IsNothing(Disp_Thread) Then

            Try
                ' The Close above ends the worker's message loop (Application.Run), which takes the form off
                ' Mono's modal stack (an abort leaves it there, and the screens take no more clicks).
                ' Abort only a worker that does not end. Join waits until its Finally has released the form.
                If Not Disp_Thread.Join(5000) Then Disp_Thread.Abort()      ' スレッドの中止
                Disp_Thread.Join()       ' スレッドの終了を待つ
                Disp_Thread = Nothing

                DispFrm = Nothing
            Catch e As System.Threading.ThreadAbortException
                System.Threading.Thread.ResetAbort()
            Catch                         ' 独自の例外をキャッチする場合
            Finally
                Try
                    DispFrm.Close()
                    DispFrm.Dispose()
                    DispFrm = Nothing
                Catch
                End Try
            End Try
        End If
    End Sub

#End Region

End Class
