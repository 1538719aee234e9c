''' <summary>操作履歴のレベル（Info.setProcHistory のレベル：0 通常、9 エラー）</summary>
Public Enum pLogLevel
    Level_0 = 0
    Level_9 = 9
End Enum
