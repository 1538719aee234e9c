Namespace IT2InOutCtl
    ''' <summary>入出力処理のシステムエラー（InnerException に原因を持つ）</summary>
    Public Class IT2InOutSystemException
        Inherits Exception
        Public Sub New(ByVal message As String, ByVal inner As Exception)
            ' With no inner exception, a plain Exception carrying the same message becomes
            ' InnerException, so it is never Nothing.
            MyBase.New(message, If(inner, New Exception(message)))
        End Sub
    End Class
End Namespace
