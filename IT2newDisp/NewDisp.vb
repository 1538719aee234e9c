' 処理中表示 (IT2newDisp.exe): 作業フォルダ (..\wk) に実行中ファイル (RunInOut / RunPickMerge) がある間だけ窓を出し、無くなれば閉じる。
Imports System.IO

Module NewDisp

    ' 画面は R & "\bin\IT2newDisp.exe" で起こす。Mono では \ が区切りにならず基底フォルダが R の上になるので、exe の場所から求める
    Private ReadOnly Wk As String = Path.Combine(Path.GetDirectoryName(Reflection.Assembly.GetEntryAssembly.Location.Replace("\"c, Path.DirectorySeparatorChar)), "..", "wk")

    ''' <summary>
    ''' The window stays up while either flag file exists.
    ''' </summary>
    Private Function Running() As Boolean
        Return File.Exists(Path.Combine(Wk, "RunInOut")) OrElse File.Exists(Path.Combine(Wk, "RunPickMerge"))
    End Function

    ' 窓は画面上端の中央に出し、最前面にはしない。別プロセスの窓は処理中の問い (MsgBox) より後に現れることがあり、中央や最前面ではその問いを覆って Enter も届かなくなる
    Sub Main()
        Dim frm As New Form With {.Text = "処理中", .FormBorderStyle = FormBorderStyle.FixedDialog, .ControlBox = False,
                                  .StartPosition = FormStartPosition.Manual, .Location = New Point((Screen.PrimaryScreen.WorkingArea.Width - 300) \ 2, 0), .ClientSize = New Size(300, 70)}
        frm.Controls.Add(New Label With {.Text = "処理中です。しばらくお待ちください。", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        ' Each 300 ms tick checks the flag files. If neither exists even at start, the window
        ' closes on the first tick.
        Dim tm As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler tm.Tick, Sub() If Not Running() Then frm.Close()
        ' Closing the form ends Application.Run, and Main then returns.
        Application.Run(frm)
    End Sub

End Module
