' Sends files to, and fetches files from, an HTTP server described in COMM_SETTING.xml, recording
' outcomes on one clsCommunicationInfo instead of throwing. initComm must run first: it replaces
' that result object, loads the settings and checks the kind. SendCommunication and
' RecvCommunication refuse to work unless initComm ran with the matching kind. Every request reads
' host, port and timeout from the SERVER row on each call.
Imports System.IO
Imports System.Net
Imports System.Text

Namespace IT2Communication
    ' 通信設定 DIR_CHAIN_XML\COMM_SETTING.xml（DataSet XML）
    '   表 SERVER 1行: PROTOCOL(HTTP) HOST(127.0.0.1) PORT TIMEOUT(秒) RECV_DIR(受信ファイルの置き場。相対は DIR_CHAIN_XML から)
    '   表 DATA  行ごと: DATA_ID(SHI,PAC,INV…) KIND(SND|RCV) NAME
    ' 相手サーバー（HTTP。手順は stubs/EdiServer の先頭）: POST /send/<DATAID>/<名前> 本文=ファイル
    '   / GET /recv → 1行1件 "<DATAID>/<名前>" または "<名前>"（TAB 以降はバイト数）/ GET /recv/[<DATAID>/]<名前> → 本体（サーバーから消える）
    ' 受け取ったファイルは RECV_DIR に "<DATAID>_<名前>"（名前がデータIDで始まればそのまま）で置く。
    ''' <summary>チェーンとのデータ送受信</summary>
    Public Class clsCommunicationProcMain
        Public Const SETTING_FILE As String = "COMM_SETTING.xml"
        Private ReadOnly dirXml As String
        Private setting As DataSet
        Private kind As String = String.Empty
        Private dataID As String = String.Empty
        ''' <summary>
        ''' Replaced only by initComm, so results accumulate over later calls and a failure stays
        ''' set until the next initComm.
        ''' </summary>
        Private commInfo As New clsCommunicationInfo

        Public Sub New(ByVal paraDirXml As Object, ByVal paraChainCode As String, ByVal paraChainName As Object, ByVal paraUserCode As Object, ByVal paraUserName As Object, ByVal paraHistory As Object)
            dirXml = CStr(paraDirXml)
        End Sub

        ''' <summary>
        ''' Only the first SERVER row counts; no rows, no such column, a null or blanks give def, so
        ''' a missing PORT yields 18900 in BaseUrl.
        ''' </summary>
        Private Function Server(ByVal col As String, ByVal def As String) As String
            Dim t As DataTable = setting.Tables("SERVER")
            If t.Rows.Count = 0 OrElse Not t.Columns.Contains(col) OrElse IsDBNull(t.Rows(0)(col)) OrElse CStr(t.Rows(0)(col)).Trim = "" Then Return def
            Return CStr(t.Rows(0)(col)).Trim
        End Function

        Private ReadOnly Property BaseUrl() As String
            Get
                Return "http://" & Server("HOST", "127.0.0.1") & ":" & Server("PORT", "18900") & "/"
            End Get
        End Property

        Private ReadOnly Property RecvDir() As String
            Get
                ' Backslashes become the platform separator first, so a Windows-style setting such
                ' as the default also works on Mono; GetFullPath then resolves the .. parts
                ' against dirXml.
                Return Path.GetFullPath(Path.Combine(dirXml, Server("RECV_DIR", "..\..\wk\data\Recv").Replace("\"c, Path.DirectorySeparatorChar)))
            End Get
        End Property

        ''' <summary>通信の準備。kind は "SND"/"RCV"、送信ではデータIDが設定に必要</summary>
        Public Function initComm(ByVal paraKind As String, ByVal paraDataID As String) As clsCommunicationInfo
            commInfo = New clsCommunicationInfo With {.R_PROC_START_DATE = Now.ToString("yyyy/MM/dd HH:mm:ss")}
            ' paraKind is upper-cased, so "snd" is accepted, and it must not be Nothing; a Nothing
            ' data ID becomes empty.
            kind = paraKind.ToUpper : dataID = If(paraDataID, String.Empty)
            Dim f As String = Path.Combine(dirXml, SETTING_FILE)
            If Not File.Exists(f) Then Return commInfo.Fail("通信設定ファイルがありません" & vbCrLf & f)
            setting = New DataSet
            setting.ReadXml(f)
            If Not setting.Tables.Contains("SERVER") Then Return commInfo.Fail("通信設定ファイルにサーバーの設定がありません" & vbCrLf & f)
            commInfo.P_PROTOCOL = Server("PROTOCOL", "HTTP")
            If kind = "SND" Then
                ' Sending needs a DATA row whose DATA_ID matches ignoring case and whose KIND is
                ' anything but RCV, so a blank KIND counts.
                Dim ok As Boolean = setting.Tables.Contains("DATA") AndAlso setting.Tables("DATA").Select().Any(
                    Function(r) String.Equals(r("DATA_ID") & "", dataID, StringComparison.OrdinalIgnoreCase) AndAlso (r("KIND") & "").ToUpper <> "RCV")
                If Not ok Then Return commInfo.Fail("データ種別[" & dataID & "]の送信設定がありません")
            ElseIf kind <> "RCV" Then
                Return commInfo.Fail("通信区分が正しくありません[" & paraKind & "]")
            End If
            Return commInfo
        End Function

        Private Function Request(ByVal method As String, ByVal url As String, Optional ByVal body() As Byte = Nothing) As Byte()
            Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
            req.Method = method
            req.Proxy = Nothing
            ' TIMEOUT is in seconds: "30" gives 30000 ms; Val reads leading digits only, so a
            ' non-numeric value gives 0.
            req.Timeout = CInt(Val(Server("TIMEOUT", "30"))) * 1000
            If body IsNot Nothing Then
                req.ContentType = "application/octet-stream"
                req.ContentLength = body.Length
                Using s As Stream = req.GetRequestStream()
                    s.Write(body, 0, body.Length)
                End Using
            End If
            Using res As HttpWebResponse = CType(req.GetResponse(), HttpWebResponse)
                Using s As Stream = res.GetResponseStream(), ms As New MemoryStream
                    s.CopyTo(ms)
                    Return ms.ToArray
                End Using
            End Using
        End Function

        Private Function CommErrMessage(ByVal ex As Exception) As String
            Dim we As WebException = TryCast(ex, WebException)
            ' A WebException with no response means no HTTP answer came back, as with a refused
            ' connection or a timeout, so the message names host and port.
            If we IsNot Nothing AndAlso we.Response Is Nothing Then Return "通信サーバーに接続できません（" & Server("HOST", "") & ":" & Server("PORT", "") & "）" & vbCrLf & ex.Message
            Return "通信処理でエラーが発生しました" & vbCrLf & ex.Message
        End Function

        ''' <summary>ファイルを送る。成功で R_FILE_COUNT=1</summary>
        Public Function SendCommunication(ByVal file As String, ByVal blnResultDisp As Boolean) As clsCommunicationInfo
            If kind <> "SND" OrElse setting Is Nothing Then Return commInfo.Fail("送信の初期処理が行われていません")
            If Not System.IO.File.Exists(file) Then Return commInfo.Fail("送信ファイルがありません" & vbCrLf & file)
            Try
                Dim body() As Byte = System.IO.File.ReadAllBytes(file)
                Request("POST", BaseUrl & "send/" & Uri.EscapeDataString(dataID) & "/" & Uri.EscapeDataString(Path.GetFileName(file)), body)
                ' Each successful send adds one result, so R_FILE_COUNT counts every send since
                ' initComm.
                commInfo.Results.Add(New clsCommunicationResult With {.FILE_PATH = file, .FILE_DATA_KIND = dataID, .FILE_SIZE = body.Length})
                Return commInfo
            Catch ex As Exception
                Return commInfo.Fail(CommErrMessage(ex))
            End Try
        End Function

        ''' <summary>待っているファイルをすべて受け取り RECV_DIR に置く（名前の先頭はデータID）。RECV_DIR に残っていたファイルも渡す</summary>
        Public Function RecvCommunication(ByVal blnResultDisp As Boolean) As clsCommunicationInfo
            If kind <> "RCV" OrElse setting Is Nothing Then Return commInfo.Fail("受信の初期処理が行われていません")
            Try
                Dim list As String = Encoding.UTF8.GetString(Request("GET", BaseUrl & "recv"))
                Directory.CreateDirectory(RecvDir)
                ' 前回受け取って取り込めなかったファイル（受信フォルダに残ったもの）から渡す
                For Each f As String In Directory.GetFiles(RecvDir).Where(Function(x) Not x.EndsWith(".part")).OrderBy(Function(x) File.GetLastWriteTimeUtc(x))
                    commInfo.Results.Add(New clsCommunicationResult With {.FILE_PATH = f, .FILE_DATA_KIND = IT2InOutCtl.clsInputProcMain.OnlineDataID(f), .FILE_SIZE = New FileInfo(f).Length})
                Next
                For Each line As String In list.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim entry As String = line.Split(ControlChars.Tab)(0).Trim
                    If entry = String.Empty Then Continue For
                    ' For a bare name p is -1, so Substring(p + 1) keeps the whole entry and
                    ' OnlineDataID supplies the ID. For SHI/a.txt, p is 3, the name is a.txt and
                    ' the ID is SHI.
                    Dim p As Integer = entry.IndexOf("/"c)
                    Dim name As String = entry.Substring(p + 1)
                    Dim dk As String = If(p > 0, entry.Substring(0, p), IT2InOutCtl.clsInputProcMain.OnlineDataID(name)).ToUpper
                    Dim url As String = BaseUrl & "recv/" & If(p > 0, Uri.EscapeDataString(entry.Substring(0, p)) & "/", "") & Uri.EscapeDataString(name)
                    ' SHI/a.txt is saved as SHI_a.txt, while SHI/SHI01.txt keeps its name because
                    ' it already starts with the ID.
                    If Not name.StartsWith(dk, StringComparison.OrdinalIgnoreCase) Then name = dk & "_" & name
                    Dim dest As String = Path.Combine(RecvDir, name)
                    Dim body() As Byte = Request("GET", url)
                    ' Writing to .part and then moving means an interrupted download leaves only a
                    ' .part file, which the leftover scan skips and CommErrProc deletes.
                    System.IO.File.WriteAllBytes(dest & ".part", body)
                    If System.IO.File.Exists(dest) Then System.IO.File.Delete(dest)
                    System.IO.File.Move(dest & ".part", dest)
                    ' Drops the leftover entry added above for the same path, so a replaced file
                    ' is reported once, with its new size.
                    commInfo.Results.RemoveAll(Function(r) r.FILE_PATH = dest)
                    commInfo.Results.Add(New clsCommunicationResult With {.FILE_PATH = dest, .FILE_DATA_KIND = dk, .FILE_SIZE = body.Length})
                Next
                If System.IO.File.Exists(CommErrFile) Then System.IO.File.Delete(CommErrFile)
                Return commInfo
            Catch ex As Exception
                commInfo.Fail(CommErrMessage(ex))
                System.IO.File.WriteAllText(CommErrFile, commInfo.R_PROC_ERR_MSG, Encoding.GetEncoding("shift_jis"))
                Return commInfo
            End Try
        End Function

        ''' <summary>受信の通信異常の印 conf\COMM_ERR.err（メインメニューのエラー表示が見る）。次に受信できれば消す</summary>
        Private ReadOnly Property CommErrFile() As String
            Get
                ' Two levels above the settings folder, then conf: settings in X\a\b give
                ' X\conf\COMM_ERR.err.
                Return Path.GetFullPath(Path.Combine(dirXml, "..", "..", "conf", "COMM_ERR.err"))
            End Get
        End Property

        ''' <summary>通信異常の後始末：受信途中のファイルを消す</summary>
        Public Sub CommErrProc()
            ' Does nothing before initComm has loaded the settings, or when the receive folder
            ' does not exist yet.
            If setting Is Nothing OrElse Not Directory.Exists(RecvDir) Then Return
            For Each f As String In Directory.GetFiles(RecvDir, "*.part")
                System.IO.File.Delete(f)
            Next
        End Sub
    End Class
End Namespace
