' 代替: 小売チェーンの EDI サーバ (外部のサーバ)。127.0.0.1 だけで待つ簡易版。
'
' 起動: mono EdiServer.exe <root> [port]
'   root: 受け取り/渡しのフォルダの親 (省略時は環境変数 AE_EDI_ROOT、無ければ現在のフォルダ)
'   port: 省略時は環境変数 AE_EDI_PORT、無ければ 18900
'   <root>/inbox/<DATAID>/<name>  送られたファイル (同名があれば "name(1).ext" のように残す)
'   <root>/outbox/<DATAID>/<name> と <root>/outbox/<name>  受信側へ渡すファイル (置けば渡る)
'
' プロトコル (HTTP/1.1, http://127.0.0.1:<port>/、名前は URL エンコード):
'   POST (または PUT) /send/<DATAID>/<name>   本文 = ファイルのバイト列
'        → 200 "OK<TAB><DATAID>/<保存名><TAB><バイト数>"; 名前が不正なら 400
'   GET  /recv[?dataid=<DATAID>]   渡せるファイルの一覧 (UTF-8 テキスト、1 行 1 件、古い順)
'        → 200 "<DATAID>/<name><TAB><バイト数>" (outbox 直下のファイルは "<name><TAB><バイト数>")
'          dataid を付けるとその DATAID と outbox 直下だけ。無ければ空の本文
'   GET  /recv/<DATAID>/<name>  または  /recv/<name>
'        → 200 本文 = ファイル。渡したファイルは outbox から消える。無ければ 404
'   その他 → 404 (パス違い) / 405 (メソッド違い)
Imports System.IO
Imports System.Net
Imports System.Text

Module EdiServer
    Private Root As String

    Sub Main(args As String())
        Root = Path.GetFullPath(If(args.Length > 0, args(0), If(Environment.GetEnvironmentVariable("AE_EDI_ROOT"), ".")))
        Dim port = 18900
        Dim p = If(args.Length > 1, args(1), Environment.GetEnvironmentVariable("AE_EDI_PORT"))
        If Not String.IsNullOrEmpty(p) Then port = CInt(p)
        Directory.CreateDirectory(Path.Combine(Root, "inbox"))
        Directory.CreateDirectory(Path.Combine(Root, "outbox"))
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("EdiServer: http://127.0.0.1:" & port & "/ root=" & Root)
        Do
            Dim ctx = listener.GetContext()
            Try
                Handle(ctx)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                Try
                    Reply(ctx, 500, ex.Message)
                Catch
                End Try
            End Try
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext)
        Dim req = ctx.Request
        Dim seg = req.Url.AbsolutePath.Trim("/"c).Split("/"c).Select(Function(s) Uri.UnescapeDataString(s)).ToArray()
        Console.WriteLine(Now.ToString("HH:mm:ss") & " " & req.HttpMethod & " " & req.Url.AbsolutePath)
        Select Case seg(0)
            Case "send"
                If req.HttpMethod <> "POST" AndAlso req.HttpMethod <> "PUT" Then Reply(ctx, 405, "POST /send/<DATAID>/<name>") : Return
                If seg.Length <> 3 OrElse Not SafeName(seg(1)) OrElse Not SafeName(seg(2)) Then Reply(ctx, 400, "bad name") : Return
                Dim dir = Directory.CreateDirectory(Path.Combine(Root, "inbox", seg(1))).FullName
                Dim name = FreeName(dir, seg(2))
                Dim tmp = Path.Combine(dir, "." & name & ".part")
                Using fs = File.Create(tmp)
                    req.InputStream.CopyTo(fs)
                End Using
                File.Move(tmp, Path.Combine(dir, name))
                Reply(ctx, 200, "OK" & vbTab & seg(1) & "/" & name & vbTab & New FileInfo(Path.Combine(dir, name)).Length)
            Case "recv"
                If req.HttpMethod <> "GET" Then Reply(ctx, 405, "GET /recv") : Return
                If seg.Length = 1 Then
                    Dim sb As New StringBuilder
                    For Each f In Waiting(req.QueryString("dataid"))
                        sb.Append(f.Key).Append(vbTab).Append(f.Value.Length).Append(vbLf)
                    Next
                    Reply(ctx, 200, sb.ToString())
                    Return
                End If
                If seg.Length > 3 OrElse Not seg.Skip(1).All(AddressOf SafeName) Then Reply(ctx, 400, "bad name") : Return
                Dim file = Path.Combine(Root, "outbox", String.Join(Path.DirectorySeparatorChar, seg.Skip(1)))
                If Not IO.File.Exists(file) Then Reply(ctx, 404, "not found") : Return
                Dim data = IO.File.ReadAllBytes(file)
                ctx.Response.ContentType = "application/octet-stream"
                ctx.Response.ContentLength64 = data.Length
                ctx.Response.OutputStream.Write(data, 0, data.Length)
                ctx.Response.Close()
                IO.File.Delete(file)
            Case Else
                Reply(ctx, 404, "unknown path")
        End Select
    End Sub

    ' 渡せるファイル ("<DATAID>/<name>" または "<name>" → ファイル)、古い順
    Private Function Waiting(dataId As String) As IEnumerable(Of KeyValuePair(Of String, FileInfo))
        Dim outbox As New DirectoryInfo(Path.Combine(Root, "outbox"))
        Dim list As New List(Of KeyValuePair(Of String, FileInfo))
        For Each f In outbox.GetFiles()
            If Not f.Name.StartsWith(".") Then list.Add(New KeyValuePair(Of String, FileInfo)(f.Name, f))
        Next
        For Each d In outbox.GetDirectories()
            If Not String.IsNullOrEmpty(dataId) AndAlso d.Name <> dataId Then Continue For
            For Each f In d.GetFiles()
                If Not f.Name.StartsWith(".") Then list.Add(New KeyValuePair(Of String, FileInfo)(d.Name & "/" & f.Name, f))
            Next
        Next
        Return list.OrderBy(Function(x) x.Value.LastWriteTimeUtc).ThenBy(Function(x) x.Key, StringComparer.Ordinal)
    End Function

    Private Function SafeName(s As String) As Boolean
        Return s <> "" AndAlso s <> "." AndAlso s <> ".." AndAlso Not s.StartsWith(".") AndAlso
               s.IndexOfAny(Path.GetInvalidFileNameChars().Concat({"/"c, "\"c, ":"c}).ToArray()) < 0
    End Function

    Private Function FreeName(dir As String, name As String) As String
        Dim n = name, i = 0
        While File.Exists(Path.Combine(dir, n))
            i += 1
            n = Path.GetFileNameWithoutExtension(name) & "(" & i & ")" & Path.GetExtension(name)
        End While
        Return n
    End Function

    Private Sub Reply(ctx As HttpListenerContext, status As Integer, text As String)
        Dim b = Encoding.UTF8.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/plain; charset=utf-8"
        ctx.Response.ContentLength64 = b.Length
        ctx.Response.OutputStream.Write(b, 0, b.Length)
        ctx.Response.Close()
    End Sub
End Module
