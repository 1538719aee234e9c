Imports System.IO
Imports System.Threading

Namespace Global.IT2ProcessCtl

    ''' <summary>
    ''' プロセス制御：起動中の印（..\wk\<プロセス名>.pid に "PID,スケジューラ起動(0/1),起動日時(Ticks)"）を正常終了で消す
    ''' プロセス番号と名称・実行ファイルは ..\conf\IT2ProcessConf.xml
    ''' </summary>
    Public Class clsProcessCtl

        Private Const c_PROCCONF As String = "IT2ProcessConf.xml"
        ''' <summary>
        ''' Paths are resolved from the program's folder, not from the working directory.
        ''' </summary>
        Private ReadOnly m_strBinPath As String = AppDomain.CurrentDomain.BaseDirectory
        Private m_frmWait As Form
        Private m_intStartProcNo As Integer = 0
        Private m_procStart As Process

        Private Function LocalPath(ByVal strPath As String) As String
            ' Backslashes become the platform separator, so ..\ paths also work on Mono.
            Return Path.GetFullPath(Path.Combine(m_strBinPath, strPath.Replace("\"c, Path.DirectorySeparatorChar)))
        End Function

        '設定の行（NO, NAME, EXE）
        Private Function GetProcRow(ByVal intProcNo As Integer) As DataRow
            ' The settings file is read again on each call; a missing file gives Nothing.
            Dim strFile As String = LocalPath("..\conf\" & c_PROCCONF)
            If Not File.Exists(strFile) Then Return Nothing
            Dim ds As New DataSet
            ds.ReadXml(strFile)
            For Each dr As DataRow In ds.Tables("PROCESS").Rows
                If CInt(dr("NO")) = intProcNo Then Return dr
            Next
            Return Nothing
        End Function

        Public Function getProcessNo2Name(ByVal intProcNo As Integer) As String
            Dim dr As DataRow = GetProcRow(intProcNo)
            If dr IsNot Nothing Then Return dr("NAME").ToString
            ' Without settings, process 1 is named IT1iteran and any other number n becomes "IT" &
            ' n, such as IT2.
            If intProcNo = 1 Then Return "IT1iteran"
            Return "IT" & intProcNo
        End Function

        Private Function MarkerFile(ByVal strProcName As String) As String
            Return LocalPath("..\wk\" & strProcName & ".pid")
        End Function

        '印のプロセスが生きていれば、その印の内容を返す
        Private Function ReadMarker(ByVal strFile As String, ByRef blnAlive As Boolean) As String()
            blnAlive = False
            If Not File.Exists(strFile) Then Return Nothing
            Dim strText As String = File.ReadAllText(strFile).Trim
            '書き始めの（または書けずに残った）空の印は、印なしと同じ
            If strText = String.Empty Then Return Nothing
            Dim strItem() As String = strText.Split(","c)
            Try
                Dim proc As Process = Process.GetProcessById(CInt(strItem(0)))
                '同じPIDの別プロセスでないことを起動日時で確かめる
                blnAlive = Not proc.HasExited AndAlso (strItem.Length < 3 OrElse Math.Abs(proc.StartTime.Ticks - CLng(strItem(2))) < TimeSpan.TicksPerSecond)
            Catch ex As ArgumentException
                ' GetProcessById throws ArgumentException when no process has that id.
                blnAlive = False
            End Try
            ' Items are returned even for a dead process, so callers can tell a stale marker from
            ' none.
            Return strItem
        End Function

        Private Sub WriteMarker(ByVal strFile As String, ByVal blnSchedule As Boolean)
            Directory.CreateDirectory(Path.GetDirectoryName(strFile))
            Dim proc As Process = Process.GetCurrentProcess
            ' Marker text is "PID,flag,ticks", where flag 1 marks a scheduler start.
            File.WriteAllText(strFile, proc.Id & "," & If(blnSchedule, "1", "0") & "," & proc.StartTime.Ticks)
        End Sub

        ''' <summary>
        ''' 起動確認：0 起動、5 既に起動中、10 スケジューラ用に起動、20 前回異常終了、90 スケジューラ起動中、999 確認エラー
        ''' blnKidou（引数付き起動）は前回の印が残っていても起動する。
        ''' </summary>
        Public Function quateRenStartProc(ByVal intProcNo As Integer, ByVal blnKidou As Boolean, ByVal blnSchedule As Boolean) As Integer
            Try
                Dim strFile As String = MarkerFile(getProcessNo2Name(intProcNo))
                Dim blnAlive As Boolean
                Dim strItem() As String = ReadMarker(strFile, blnAlive)
                ' A marker holding this process's own PID counts as no marker and is simply
                ' rewritten.
                If strItem IsNot Nothing AndAlso CInt(strItem(0)) <> Process.GetCurrentProcess.Id Then
                    If blnAlive Then
                        ' A live marker with flag 1 gives 90, so a scheduler run blocks a normal
                        ' start; with any other flag it gives 5.
                        If strItem.Length > 1 AndAlso strItem(1) = "1" Then Return 90
                        Return 5
                    End If
                    ' A dead process's marker gives 20 unless blnKidou; with blnKidou it is
                    ' overwritten.
                    If Not blnKidou Then Return 20
                End If
                WriteMarker(strFile, blnSchedule)
                ' The scheduler call (1, True, True) with no live marker writes "PID,1,ticks" and
                ' gets 10.
                Return If(blnSchedule, 10, 0)
            Catch ex As Exception
                Return 999
            End Try
        End Function

        ''' <summary>
        ''' 正常終了：自プロセスの印を消す
        ''' </summary>
        Public Sub quateRenEndProc(ByVal intProcNo As Integer)
            Dim strFile As String = MarkerFile(getProcessNo2Name(intProcNo))
            Dim blnAlive As Boolean
            Dim strItem() As String = ReadMarker(strFile, blnAlive)
            ' The file is deleted only when the marker holds this process's PID, so another
            ' process's marker stays.
            If strItem IsNot Nothing AndAlso CInt(strItem(0)) = Process.GetCurrentProcess.Id Then
                File.Delete(strFile)
            End If
        End Sub

        ''' <summary>
        ''' 印のプロセスを前面に出す
        ''' </summary>
        Public Sub setProcessActive(ByVal strProcName As String)
            Dim blnAlive As Boolean
            Dim strItem() As String = ReadMarker(MarkerFile(strProcName), blnAlive)
            If strItem Is Nothing OrElse Not blnAlive Then Exit Sub
            Try
                ' The Visual Basic AppActivate is given the process id from the marker.
                AppActivate(CInt(strItem(0)))
            Catch ex As Exception
                '前面に出せない環境ではそのまま
            End Try
        End Sub

        ''' <summary>
        ''' 設定のプロセスを引数付きで起動する（Mono上では mono 経由）
        ''' </summary>
        Public Sub StartProcess(ByVal intProcNo As Integer, ByVal strArg As String)
            Dim dr As DataRow = GetProcRow(intProcNo)
            If dr Is Nothing Then Throw New ApplicationException("プロセス" & intProcNo & "の設定がありません（" & c_PROCCONF & "）")
            Dim strExe As String = LocalPath(dr("EXE").ToString)
            Dim psi As ProcessStartInfo
            ' The Mono.Runtime type is present only under Mono; there the program is run through
            ' the mono command, with the exe and the argument each quoted.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                psi = New ProcessStartInfo("mono", """" & strExe & """ """ & strArg & """")
            Else
                psi = New ProcessStartInfo(strExe, """" & strArg & """")
            End If
            psi.UseShellExecute = False
            ' The started program runs from its own folder, so its relative ..\ paths resolve the
            ' same way.
            psi.WorkingDirectory = Path.GetDirectoryName(strExe)
            m_intStartProcNo = intProcNo
            ' The number and process are kept for WaitScreenEnd.
            m_procStart = Process.Start(psi)
        End Sub

        Public Sub WaitScreenStart()
            m_frmWait = New Form
            m_frmWait.FormBorderStyle = FormBorderStyle.FixedDialog
            m_frmWait.ControlBox = False
            m_frmWait.ShowInTaskbar = False
            m_frmWait.StartPosition = FormStartPosition.CenterScreen
            m_frmWait.ClientSize = New Size(360, 80)
            m_frmWait.Text = "quateRen/AE"
            Dim lbl As New Label
            lbl.Dock = DockStyle.Fill
            lbl.TextAlign = ContentAlignment.MiddleCenter
            lbl.Text = "システムを起動しています。しばらくお待ちください。"
            m_frmWait.Controls.Add(lbl)
            ' The form is shown modelessly and DoEvents lets it paint before the start goes on.
            m_frmWait.Show()
            Application.DoEvents()
        End Sub

        ''' <summary>
        ''' 起動したプロセスが印を書く（または終わる）まで最大30秒待って、待機画面を閉じる
        ''' </summary>
        Public Sub WaitScreenEnd()
            ' Without a prior StartProcess there is nothing to wait for, and the form is only
            ' closed.
            If m_procStart IsNot Nothing Then
                Dim strFile As String = MarkerFile(getProcessNo2Name(m_intStartProcNo))
                Dim datLimit As Date = Now.AddSeconds(30)
                ' The loop ends when the started process writes a live marker with its own PID,
                ' when it exits, or after 30 seconds, checking every 200 ms.
                Do While Now < datLimit AndAlso Not m_procStart.HasExited
                    Dim blnAlive As Boolean
                    Dim strItem() As String = ReadMarker(strFile, blnAlive)
                    If strItem IsNot Nothing AndAlso blnAlive AndAlso CInt(strItem(0)) = m_procStart.Id Then Exit Do
                    ' DoEvents keeps the wait form responsive while polling.
                    Application.DoEvents()
                    Thread.Sleep(200)
                Loop
            End If
            If m_frmWait IsNot Nothing Then
                m_frmWait.Close()
                m_frmWait.Dispose()
                m_frmWait = Nothing
            End If
        End Sub

    End Class

End Namespace
