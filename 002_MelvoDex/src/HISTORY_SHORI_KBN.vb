''' <summary>操作履歴の処理区分（Info.setProcHistory のレベル：0 通常、9 エラー）</summary>
Public Enum HISTORY_SHORI_KBN
    CLICK = 0
    ERR = 9
End Enum
