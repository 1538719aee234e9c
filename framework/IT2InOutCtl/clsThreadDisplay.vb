Imports System.Threading

Namespace IT2InOutCtl
    ''' <summary>処理中表示：別スレッドで「処理中」の小窓を出し、DisplayEndProc で閉じる</summary>
    Public Class clsThreadDisplay
        Private th As Thread
        Private frm As Form
        Private ReadOnly shown As New ManualResetEvent(False)

        Public Sub DisplayStartProc()
            If th IsNot Nothing Then Return
            shown.Reset()
            th = New Thread(AddressOf RunForm)
            th.IsBackground = True
            th.SetApartmentState(ApartmentState.STA)
            th.Start()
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
            Application.Run(frm)
            shown.Set()
        End Sub

        Public Sub DisplayEndProc()
            Dim f As Form = frm
            If f IsNot Nothing Then
                Try
                    If f.IsHandleCreated Then f.Invoke(New MethodInvoker(AddressOf f.Close))
                Catch ex As Exception
                End Try
            End If
            If th IsNot Nothing Then th.Join(2000)
            th = Nothing
            frm = Nothing
        End Sub
    End Class
End Namespace
