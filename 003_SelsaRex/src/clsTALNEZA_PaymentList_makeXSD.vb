''' <summary>
''' TALNEZA様 支払明細書：支払データ（PL_）からの帳票データ作成は clsTALDEBEX_PaymentList_makeXSD と同じ
''' </summary>
Public Class clsTALNEZA_PaymentList_makeXSD
    Inherits clsTALDEBEX_PaymentList_makeXSD

    Public Sub New(ByRef paraRptDefFile As String)
        MyBase.New(paraRptDefFile)
    End Sub

End Class
