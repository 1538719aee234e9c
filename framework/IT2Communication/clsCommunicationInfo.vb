' Carries one communication run's outcome. Fail sets the error flag and message together and
' returns the same object, so callers can return it in one step. File results are added only
' inside this assembly and are read through R_FILE_COUNT and RESULT.
Namespace IT2Communication
    ''' <summary>通信処理の結果。R_PROC_ERR_FLG は True が正常（False で R_PROC_ERR_MSG に理由）</summary>
    Public Class clsCommunicationInfo
        Public P_PROTOCOL As String = String.Empty
        Public R_PROC_ERR_FLG As Boolean = True
        Public R_PROC_ERR_MSG As String = String.Empty
        Public R_PROC_START_DATE As String = String.Empty
        Friend Results As New List(Of clsCommunicationResult)

        Public ReadOnly Property R_FILE_COUNT() As Integer
            Get
                Return Results.Count
            End Get
        End Property

        Public Function RESULT(ByVal index As Integer) As clsCommunicationResult
            Return Results(index)
        End Function

        Friend Function Fail(ByVal msg As String) As clsCommunicationInfo
            R_PROC_ERR_FLG = False
            R_PROC_ERR_MSG = msg
            Return Me
        End Function
    End Class
End Namespace
