Imports System.IO
Imports MySqlConnector

Namespace Global.ITZP

    ''' <summary>
    ''' ランチャーのデータベース（接続先は ..\conf\IT2DBConf.xml）
    ''' SQL中の値は @p0, @p1 ... で渡す
    ''' </summary>
    Public Class ClsITZ09D

        ''' <summary>
        ''' The connection string is built once, and each call opens and closes its own connection
        ''' from it.
        ''' </summary>
        Private ReadOnly m_strConnect As String

        ''' <summary>
        ''' Reads the first row of table DB in IT2DBConf.xml. A missing file, table or row makes the
        ''' constructor throw, and so does a PORT that CUInt cannot convert.
        ''' </summary>
        Public Sub New(ByVal strConfPath As String)
            Dim ds As New DataSet
            ds.ReadXml(Path.Combine(strConfPath, "IT2DBConf.xml"))
            Dim dr As DataRow = ds.Tables("DB").Rows(0)
            Dim csb As New MySqlConnectionStringBuilder
            csb.Server = dr("SERVER").ToString
            csb.Port = CUInt(dr("PORT"))
            csb.Database = dr("DATABASE").ToString
            csb.UserID = dr("USER").ToString
            ' PASSWORD is optional. Without that column no password is set.
            If ds.Tables("DB").Columns.Contains("PASSWORD") Then csb.Password = dr("PASSWORD").ToString
            csb.CharacterSet = "utf8mb4"
            m_strConnect = csb.ConnectionString
        End Sub

        Private Function MakeCommand(ByVal con As MySqlConnection, ByVal strSQL As String, ByVal objParam() As Object) As MySqlCommand
            Dim cmd As New MySqlCommand(strSQL, con)
            For i As Integer = 0 To objParam.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, objParam(i))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' The connection is disposed on return, and the filled DataTable stays usable without it.
        ''' </summary>
        Public Function GetDataTable(ByVal strSQL As String, ByVal ParamArray objParam() As Object) As DataTable
            Using con As New MySqlConnection(m_strConnect)
                con.Open()
                Dim dt As New DataTable
                Using da As New MySqlDataAdapter(MakeCommand(con, strSQL, objParam))
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>
        ''' Returns the affected-row count from ExecuteNonQuery.
        ''' </summary>
        Public Function ExecuteSQL(ByVal strSQL As String, ByVal ParamArray objParam() As Object) As Integer
            Using con As New MySqlConnection(m_strConnect)
                con.Open()
                Return MakeCommand(con, strSQL, objParam).ExecuteNonQuery()
            End Using
        End Function

    End Class

End Namespace
