Imports System.IO
Imports System.Text

Namespace IT2logger

    ' ログ：LOG_DIR\yyyyMMdd.log に「日時 [種別] クラスID 内容」を追記する
    Public Class clsLogger

        ''' <summary>
        ''' The default is the log folder beside the application's base directory. clsShareInfo
        ''' replaces it with its root's log folder, and because it is Shared the change applies to
        ''' every logger.
        ''' </summary>
        Friend Shared LOG_DIR As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "log")
        ''' <summary>
        ''' Shared, so writes from all instances in the process take turns.
        ''' </summary>
        Private Shared ReadOnly m_lock As New Object
        Private ReadOnly m_id As String

        Public Sub New(Optional ByVal classId As String = "")
            m_id = classId
        End Sub

        Public Sub DEBUG(ByVal message As String)
            write("DEBUG", message)
        End Sub

        Public Sub ERR(ByVal message As String)
            write("ERROR", message)
        End Sub

        Private Sub write(ByVal kind As String, ByVal message As String)
            Try
                SyncLock m_lock
                    Directory.CreateDirectory(LOG_DIR)
                    ' The file name uses the date at the time of writing, so each day starts a new
                    ' file. Now is read twice, so a line written just at midnight can carry the
                    ' next day's timestamp.
                    File.AppendAllText(Path.Combine(LOG_DIR, Now.ToString("yyyyMMdd") & ".log"), _
                                       Now.ToString("yyyy/MM/dd HH:mm:ss.fff") & " [" & kind & "] " & m_id & " " & message & vbCrLf, Encoding.UTF8)
                End SyncLock
            Catch
                ' ログが書けなくても処理は止めない
            End Try
        End Sub

    End Class

End Namespace
