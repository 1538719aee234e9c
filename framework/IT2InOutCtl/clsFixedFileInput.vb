Namespace IT2InOutCtl
    ''' <summary>固定長ファイルの取込（clsInputProcMain を固定長で使う）</summary>
    Public Class clsFixedFileInput
        Inherits clsInputProcMain

        Public Sub New(ByVal paraDBECTL As IT2DBEngine.clsDBEngineCtl, ByVal paraChainCode As String, ByVal paraUserCode As Object, ByVal paraDirXml As Object, ByVal paraHistory As IT2History.clsRegistHistory)
            ' Adds nothing of its own; DataInput reads fixed width when its fixedWidth argument is
            ' True or FILE_TYPE is FIX.
            MyBase.New(paraDBECTL, paraChainCode, paraUserCode, paraDirXml, paraHistory)
        End Sub
    End Class
End Namespace
