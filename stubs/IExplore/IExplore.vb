' 代替: Internet Explorer（%ProgramFiles%\Internet Explorer\IExplore.exe、外部のプログラム）。
' quateRenGM のツールバー［サポート］［バージョン］が URL を引数に起動する（Mono では ProgramFiles が空なので
' 実行フォルダの Internet Explorer\IExplore.exe、scripts/lay.sh が置く）。
' URL をこの機械の既定のブラウザ（xdg-open）で開き、開けなければ URL を表示する。
Module IExplore

    Sub Main(ByVal args() As String)
        'ボタンの見出しを、字の枠に行が丸ごと入らなくても描く（Mono。IExplore.vbproj が IT2CommonLib の clsButtonCaption.vb を取り込む）
        IT2CommonLib.clsButtonCaption.Use()
        Dim url As String = If(args.Length > 0, args(0), String.Empty)
        Try
            Using p As Process = Process.Start(New ProcessStartInfo("xdg-open", """" & url & """") With {.UseShellExecute = False})
                p.WaitForExit()
                If p.ExitCode = 0 Then Return
            End Using
        Catch ex As ComponentModel.Win32Exception
            'xdg-open がない
        End Try
        MsgBox(url, MsgBoxStyle.Information, "Internet Explorer")
    End Sub

End Module
