Namespace IT2InOutCtl
    ''' <summary>入出力処理の業務エラー（利用者に見せるメッセージ）</summary>
    Public Class IT2InOutException
        Inherits Exception
        ''' <summary>
        ''' Takes any object and converts it with CStr, so a number or other value can be passed as
        ''' the message.
        ''' </summary>
        Public Sub New(ByVal message As Object)
            MyBase.New(CStr(message))
        End Sub
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class
End Namespace
