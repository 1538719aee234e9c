Namespace IT2ShareInfo

    ' チェーンモード（Info.CHAIN_MODE の値）
    Public Enum ChainMode
        ''' <summary>
        ''' Compared with clsShareInfo.CHAIN_MODE, which reads 0 when unset.
        ''' </summary>
        GARDETEC = 19001
    End Enum

End Namespace
