Namespace IT2ShareInfo

    Public Enum IT2ScreenID
        ''' <summary>
        ''' No member has value 0, so a default IT2ScreenID matches no named screen.
        ''' </summary>
        ClaimTransIDasV7 = 2
    End Enum

End Namespace
