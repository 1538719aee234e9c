Namespace IT2ScreenCtl

    ''' コンボの入力検索方法 (前方一致・部分一致)
    Public Enum TMODE
        ''' <summary>
        ''' Match at the start of the text.
        ''' </summary>
        FORWARDMATCH = 0
        ''' <summary>
        ''' Match anywhere in the text.
        ''' </summary>
        PARTIALMATCH = 1
    End Enum

End Namespace
