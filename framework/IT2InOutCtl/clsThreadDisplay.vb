Imports System.IO
Imports System.Threading

Namespace IT2InOutCtl
    ''' <summary>処理中表示：別スレッドで「処理中」の小窓を出し、DisplayEndProc で閉じる</summary>
    Public Class clsThreadDisplay
        Private th As Thread
        Private frm As Form
        ''' <summary>
        ''' Set by the Shown handler and again when the message loop ends, so a form that closes
        ''' early still releases the waiter.
        ''' </summary>
        Private ReadOnly shown As New ManualResetEvent(False)

        ''' <summary>処理中表示：DIR_XML に NonDisplay.xml があれば出さず、NewDisplay.xml があれば別プロセス IT2newDisp.exe（実行中ファイル RunInOut の間）、無ければ別スレッドの小窓</summary>
        Public Shared Function StartFor(ByVal info As IT2ShareInfo.clsShareInfo) As clsThreadDisplay
            ' Returns Nothing when no window is shown here, and EndFor accepts that Nothing.
            If File.Exists(info.DIR_XML & "NonDisplay.xml") Then Return Nothing
            If File.Exists(info.DIR_XML & "\NewDisplay.xml") Then
                Try
                    ' Creates the empty RunInOut marker in DIR_WK before starting the external
                    ' display, and EndFor deletes it. Any failure here is ignored, and no window
                    ' is shown.
                    Using fs As FileStream = File.Create(info.DIR_WK & "\RunInOut")
                    End Using
                    Process.Start(info.DIR_BIN_NEW & "\IT2newDisp.exe", "1")
                Catch ex As Exception
                End Try
                Return Nothing
            End If
            Dim d As New clsThreadDisplay
            d.DisplayStartProc()
            Return d
        End Function

        Public Shared Sub EndFor(ByVal info As IT2ShareInfo.clsShareInfo, ByVal d As clsThreadDisplay)
            If d IsNot Nothing Then d.DisplayEndProc()
            If File.Exists(info.DIR_WK & "\RunInOut") Then File.Delete(info.DIR_WK & "\RunInOut")
        End Sub

        Public Sub DisplayStartProc()
            ' A second call while a thread exists does nothing.
            If th IsNot Nothing Then Return
            shown.Reset()
            th = New Thread(AddressOf RunForm)
            th.IsBackground = True
            ' WinForms needs a single-threaded apartment. As a background thread, it cannot keep
            ' the process alive.
            th.SetApartmentState(ApartmentState.STA)
            th.Start()
            ' Blocks the caller for up to five seconds until the form is shown.
            shown.WaitOne(5000)
        End Sub

        Private Sub RunForm()
            frm = New Form With {.Text = "処理中", .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False,
                                 .StartPosition = FormStartPosition.CenterScreen, .Size = New Size(300, 100), .TopMost = True, .ShowInTaskbar = False}
            Dim lbl As New Label With {.Text = "処理中です。しばらくお待ちください…", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
            Dim bar As New ProgressBar With {.Dock = DockStyle.Bottom, .Style = ProgressBarStyle.Marquee, .Height = 16}
            frm.Controls.Add(lbl)
            frm.Controls.Add(bar)
            AddHandler frm.Shown, Sub() shown.Set()
            ' Runs this thread's message loop until the form closes.
            Application.Run(frm)
            shown.Set()
        End Sub

        Public Sub DisplayEndProc()
            Dim f As Form = frm
            If f IsNot Nothing Then
                Try
                    ' Close must run on the thread that owns the form, hence Invoke; exceptions
                    ' while closing are ignored.
                    If f.IsHandleCreated Then f.Invoke(New MethodInvoker(AddressOf f.Close))
                Catch ex As Exception
                End Try
            End If
            ' Waits at most two seconds for the thread, then clears both fields so
            ' DisplayStartProc can start a new window.
            If th IsNot Nothing Then th.Join(2000)
            th = Nothing
            frm = Nothing
        End Sub
    End Class
End Namespace
