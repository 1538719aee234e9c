Namespace IT2CommonLib

    ''' <summary>共通定数</summary>
    Public Class IT2CommonClass

        ''' <summary>チェーンモード(Info.CHAIN_MODE)</summary>
        Public Const CHAIN_MODE_22001 As Integer = 22001
        ''' <summary>
        ''' These are compile-time constants, so changing one requires rebuilding every assembly
        ''' that uses it.
        ''' </summary>
        Public Const CHAIN_MODE_25001 As Integer = 25001

    End Class

End Namespace
