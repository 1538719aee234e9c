' Processing, screen and chain mode enums. GeneralProcMode separates insert (0) from update (1),
' and the chain modes carry fixed screen numbers.
Namespace IT2CommonLib

    ' 処理モード（0=新規 1=修正）
    Public Enum GeneralProcMode
        Insert = 0
        Update = 1
    End Enum

    ' 画面モード（1=電話発注画面）
    Public Enum SoMode
        TEL = 1
    End Enum

    ' 取引修正画面のチェーンモード
    Public Enum INP_CHAIN_MODE
        SHIP = 22001
        CHECKING = 24001
        ARRIVAL_ENTRY = 25001
        ARRIVAL_CHECK = 26001
    End Enum

End Namespace
