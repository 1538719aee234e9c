''' <summary>
''' スケジューラ起動の受信：引数1 = チェーンコード。スケジューラ起動の印（プロセス1）を付け、
''' メニューと同じ共有情報で、画面を出さずに受信する（BMS対応チェーンは FrmV7Receive、他は frmReceive。
''' 印刷は受信画面で保存した帳票）。その間 quateRen は「スケジューラ起動中です」で起動しない。
''' </summary>
Public Module Scheduler

    Public Sub Main(ByVal CmdArgs() As String)
        'ボタンの見出しを、字の枠に行が丸ごと入らなくても描く（Mono）
        IT2CommonLib.clsButtonCaption.Use()
        Dim processCtl As New IT2ProcessCtl.clsProcessCtl
        ' Only 10 means this run wrote a scheduler marker; with no argument or any other code it
        ' quits before Try, leaving any other process's marker alone.
        If CmdArgs.Length = 0 OrElse processCtl.quateRenStartProc(1, True, True) <> 10 Then Exit Sub
        Try
            Dim blnInitError As Boolean
            Dim ITZ99Z As New ITZP.ClsITZ99Z(blnInitError)
            If blnInitError Then Throw New ApplicationException("設定ファイルを読み込めません（..\conf）")
            Dim Info As New IT2ShareInfo.clsShareInfo(ITZ99Z.Combine("..", String.Empty), CmdArgs(0), IT2BmsMenu.BmsMenu.FirstVendor(ITZ99Z.p_ITZ09D, CmdArgs(0)))
            ' チェーンのライセンス（未登録なら試用期間内）はメニューからの選択と同じく要る（BMS対応チェーンはBMSメニューと同じく試用版で動く）。
            ' 無ければ受信せず、終了コード 1 で終わる（無人の起動なので、答えを待つ画面は出さない）
            Dim datLimit As Date, license As New PriroTia.clsLicenseCheck
            ' Chains with CHAIN_BMS_SYSTEM 7 skip the chain license check; others need a license
            ' or a trial still running, and the trial end date is not used.
            If Info.CHAIN_BMS_SYSTEM <> 7 AndAlso Not (license.checkChainLicense(CmdArgs(0)) OrElse license.checkChainTrialLimit(CmdArgs(0), datLimit)) Then
                Environment.ExitCode = 1
                ' Exit Try still runs Finally, so the marker is removed and exit code 1 is kept.
                Exit Try
            End If
            Dim frm As Object
            ' frm is typed Object, so SetScheduler, ReceiveProc and Dispose are bound at run time
            ' on whichever screen was built.
            If Info.CHAIN_BMS_SYSTEM = 7 Then frm = New BrariLio.FrmV7Receive(Info) Else frm = New BrariLio.frmReceive(Info)
            If frm.SetScheduler() Then frm.ReceiveProc(False)
            frm.Dispose()
        Catch ex As Exception
            MsgBox("受信処理に失敗しました" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "quateRen/AE(IT2Scheduler)")
        Finally
            ' Runs on every path inside Try, so a failed receive does not leave the marker behind.
            processCtl.quateRenEndProc(1)
        End Try
    End Sub

End Module
