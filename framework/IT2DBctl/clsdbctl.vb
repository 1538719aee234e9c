Imports MySqlConnector

Namespace IT2DBctl

    ' エンジンの接続で DataReader を開く
    Public Class clsdbctl

        ''' <summary>
        ''' All commands run on this engine's connection and inside its current transaction.
        ''' </summary>
        Private ReadOnly m_engine As IT2DBEngine.clsBaseEngine
        Private m_err As String = String.Empty

        Public p_oleRdr As MySqlDataReader

        Friend Sub New(ByVal engine As IT2DBEngine.clsBaseEngine)
            m_engine = engine
        End Sub

        Friend ReadOnly Property ENGINE() As IT2DBEngine.clsBaseEngine
            Get
                Return m_engine
            End Get
        End Property

        Public ReadOnly Property ERR_MSG() As String
            Get
                Return m_err
            End Get
        End Property

        ''' <summary>
        ''' Any reader still open in rdr is closed first, because the connection serves only one
        ''' open reader at a time. The caller must close the new reader before the engine runs other
        ''' commands.
        ''' </summary>
        Public Function OpenReader(ByRef rdr As MySqlDataReader, ByVal sql As String) As Boolean
            Try
                If rdr IsNot Nothing AndAlso Not rdr.IsClosed Then rdr.Close()
                ' command opens the connection when needed and throws if it cannot; that lands in
                ' the Catch with the SQL appended to ERR_MSG.
                rdr = m_engine.command(sql, Nothing).ExecuteReader()
                Return True
            Catch ex As Exception
                m_err = ex.Message & vbCrLf & sql
                Return False
            End Try
        End Function

        ' テーブルの列情報（列名・列の型・列サイズ：DataReader のスキーマ表）
        Public Function GetMDBTableInfo(ByVal tableName As String, ByRef info As DataTable) As Boolean
            Try
                ' WHERE 1 = 0 returns no rows, so only the column schema is read.
                Using cmd As MySqlCommand = m_engine.command("SELECT * FROM " & tableName & " WHERE 1 = 0", Nothing), r As MySqlDataReader = cmd.ExecuteReader()
                    info = r.GetSchemaTable()
                End Using
                Return True
            Catch ex As Exception
                ' Unlike OpenReader, only the message is stored, without the SQL.
                m_err = ex.Message
                Return False
            End Try
        End Function

    End Class

End Namespace
