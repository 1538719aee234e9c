' Press-search mode enums under the several names screens use; each holds a single member equal to
' zero.
Namespace IT2CommonLib

    ' PressSearchMode の値 : 0=検索なし 1=キー入力が項目かそのコードと揃ったら選択
    Public Enum IComboPressSearchMode
        StringSearch = 0
    End Enum

    Public Enum IT2PressSearchMode
        Normal = 0
    End Enum

    Public Enum SEARCH_MODES
        MODE_NONE = 0
    End Enum

    Public Enum SearchModeEnum
        Form_to_Ctl = 0
    End Enum

    Public Enum TYPE_PressSearchMode
        None = 0
    End Enum

End Namespace
