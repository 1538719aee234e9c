Imports System.IO

''' <summary>
''' テストの実行環境：runtime\ の写し（R\conf, R\xml ...）と、テスト用データベース quateren_test
''' （scripts/test.sh が作る。AE_DB_CONF があればその設定）を指す conf\IT2DBConf.xml。
''' </summary>
Public Module TestRoot

    Public ReadOnly Property Top As String
        Get
            Dim env As String = Environment.GetEnvironmentVariable("AE_TOP")
            If Not String.IsNullOrEmpty(env) Then Return env
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."))
        End Get
    End Property

    ''' <summary>runtime\ を新しいフォルダに写し、そのルートを返す</summary>
    Public Function Lay(ByVal name As String) As String
        Dim root As String = Path.Combine(Path.GetTempPath(), "ae-test-" & Process.GetCurrentProcess.Id, name)
        If Directory.Exists(root) Then Directory.Delete(root, True)
        CopyTree(Path.Combine(Top, "runtime"), root)
        Directory.CreateDirectory(Path.Combine(root, "bin"))
        Directory.CreateDirectory(Path.Combine(root, "wk"))
        Dim conf As String = Path.Combine(root, "conf", "IT2DBConf.xml")
        Dim given As String = Environment.GetEnvironmentVariable("AE_DB_CONF")
        If Not String.IsNullOrEmpty(given) Then
            File.Copy(given, conf, True)
        Else
            File.WriteAllText(conf, System.Text.RegularExpressions.Regex.Replace(File.ReadAllText(conf), "<DATABASE>.*</DATABASE>", "<DATABASE>quateren_test</DATABASE>"))
        End If
        Return root
    End Function

    Private Sub CopyTree(ByVal src As String, ByVal dst As String)
        Directory.CreateDirectory(dst)
        For Each f As String In Directory.GetFiles(src)
            File.Copy(f, Path.Combine(dst, Path.GetFileName(f)), True)
        Next
        For Each d As String In Directory.GetDirectories(src)
            CopyTree(d, Path.Combine(dst, Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>テスト用データベースで SQL を実行し、SELECT なら結果を返す（準備と確かめ用）</summary>
    Public Function Sql(ByVal root As String, ByVal text As String) As DataTable
        Dim conf As New DataSet
        conf.ReadXml(Path.Combine(root, "conf", "IT2DBConf.xml"))
        Dim r As DataRow = conf.Tables("DB").Rows(0)
        Using cn As New MySqlConnector.MySqlConnection(String.Format("Server={0};Port={1};Database={2};User ID={3};Password={4};AllowUserVariables=true", r("SERVER"), r("PORT"), r("DATABASE"), r("USER"), r("PASSWORD")))
            cn.Open()
            Dim dt As New DataTable
            Using cmd As New MySqlConnector.MySqlCommand(text, cn), rd = cmd.ExecuteReader()
                dt.Load(rd)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>SQL の最初の行の最初の列（文字列）</summary>
    Public Function Scalar(ByVal root As String, ByVal text As String) As String
        Return Sql(root, text).Rows(0)(0) & ""
    End Function

    ''' <summary>画面の中の部品を名前で探す</summary>
    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>取引先の設定（CHAIN_INFO.xml の &lt;USER&gt;）</summary>
    Public Sub UserSetting(ByVal root As String, ByVal user As String, ByVal chain As String, ByVal xml As String)
        Dim f As String = Path.Combine(root, "xml", chain, "CHAIN_INFO.xml")
        File.WriteAllText(f, File.ReadAllText(f).Replace("</CHAIN_INFO>", "<USER><USER_CODE>" & user & "</USER_CODE>" & xml & "</USER></CHAIN_INFO>"))
    End Sub

End Module
