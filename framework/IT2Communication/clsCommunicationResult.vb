Namespace IT2Communication
    ''' <summary>送受信した1ファイルの結果（ERR_FLG=True が正常）と、その取込結果</summary>
    Public Class clsCommunicationResult
        ''' <summary>
        ''' Full path of the file this result describes; starts empty rather than Nothing, so string
        ''' operations on it never fail.
        ''' </summary>
        Public FILE_PATH As String = String.Empty
        Public FILE_DATA_KIND As String = String.Empty
        ''' <summary>
        ''' Size in bytes, held in a Long so files of 2 GB and more still fit.
        ''' </summary>
        Public FILE_SIZE As Long
        ''' <summary>
        ''' Starts True, which the class summary defines as success, so any failure path must set it
        ''' to False explicitly.
        ''' </summary>
        Public ERR_FLG As Boolean = True
        Public ERR_MESSAGE As String = String.Empty
        Public LEVEL As Integer
        Public RECORD_COUNT As Integer
        Public INPUT_P_COUNT As Integer
        Public INPUT_C_COUNT As Integer
        Public UPDATE_P_COUNT As Integer
        Public UPDATE_C_COUNT As Integer
        Public ERROR_C_COUNT As Integer
        Public RELATION_USER_FLG As Boolean
    End Class
End Namespace
