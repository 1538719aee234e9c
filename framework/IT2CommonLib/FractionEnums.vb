Namespace IT2CommonLib

    ' 端数処理 : 0=四捨五入 1=切捨て 2=切上げ
    Public Enum FRACTION_TYPE
        ROUND = 0
        FLOOR = 1
        CEILING = 2
    End Enum

    ''' <summary>
    ''' FlrType shares the values 1 and 2 with FRACTION_TYPE but has no member for rounding to
    ''' nearest.
    ''' </summary>
    Public Enum FlrType
        FLR_TYPE_FLOOR = 1
        FLR_TYPE_CEILING = 2
    End Enum

End Namespace
