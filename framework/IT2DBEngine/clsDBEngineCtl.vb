Imports MySqlConnector

Namespace IT2DBEngine

    ' DBエンジンの管理：名前（MASTER, ORDERSHIP, ...）ごとに1エンジン。どれも R\conf\IT2DBConf.xml の1つのデータベースにつなぐ
    Public Class clsDBEngineCtl

        ''' <summary>
        ''' One connection string is shared by every engine, but each engine opens its own
        ''' connection from it.
        ''' </summary>
        Private ReadOnly m_conn As String
        ''' <summary>
        ''' Names compare case-insensitively, so master and MASTER return the same engine.
        ''' </summary>
        Private ReadOnly m_engines As New Dictionary(Of String, clsBaseEngine)(StringComparer.OrdinalIgnoreCase)

        ' confFile：IT2DBConf.xml（DB/SERVER, PORT, DATABASE, USER, PASSWORD）、sqlDir：SQL定義フォルダ
        Public Sub New(ByVal confFile As String, ByVal sqlDir As String)
            Dim db As XElement = XDocument.Load(confFile).Root.Element("DB")
            ' ConvertZeroDateTime returns DateTime.MinValue for zero dates instead of throwing,
            ' and IgnorePrepare = False lets command's Prepare call really prepare on the server.
            Dim b As New MySqlConnectionStringBuilder With {
                .Server = CStr(db.Element("SERVER")), .Port = CUInt(CStr(db.Element("PORT"))),
                .Database = CStr(db.Element("DATABASE")), .UserID = CStr(db.Element("USER")),
                .Password = CStr(db.Element("PASSWORD")), .CharacterSet = "utf8mb4", .ConvertZeroDateTime = True, .IgnorePrepare = False}
            m_conn = b.ConnectionString
            ' Definitions load on the first lookup and stay cached, so the folder must be set
            ' before any SQL ID is resolved.
            clsSqlXml.SQL_DIR = sqlDir
        End Sub

        Public Function getEngine(ByVal engineName As String) As clsBaseEngine
            SyncLock m_engines
                ' Each name gets one engine, created under the lock and reused afterwards.
                If Not m_engines.ContainsKey(engineName) Then m_engines(engineName) = New clsBaseEngine(engineName, m_conn)
                Return m_engines(engineName)
            End SyncLock
        End Function

        Public Function getDBctl(ByVal engineName As String) As IT2DBctl.clsdbctl
            Dim eng As clsBaseEngine = getEngine(engineName)
            ' The start result is not checked; if the open fails, the next command tries again and
            ' reports the error then.
            eng.engineStart()
            Return eng.getDBctl()
        End Function

    End Class

End Namespace
