Namespace IT2PrintCtl
    ''' <summary>V7（CHAIN_BMS_SYSTEM=7）の帳票印刷。動きは clsPrint と同じ</summary>
    Public Class clsV7Print
        Inherits clsPrint

        ''' <summary>
        ''' Passes all four arguments unchanged; settings, preview and printing are inherited from
        ''' clsPrint.
        ''' </summary>
        Public Sub New(ByVal paraDs As DataSet, ByVal paraRptFile As String, ByVal paraSettingFile As String, ByVal paraReportID As String)
            MyBase.New(paraDs, paraRptFile, paraSettingFile, paraReportID)
        End Sub
    End Class
End Namespace
