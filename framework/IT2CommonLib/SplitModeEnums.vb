' Split-mode enums under the names screens use; all hold only zero, except IComboSplitMode, whose
' Text is 1.
Namespace IT2CommonLib

    ' SplitMode の値 : 0=分離なし(値のみ) 1=コード＋SplitChr＋名称
    Public Enum COMBO_SPLIT_MODES
        MODE_NOSPLIT = 0
    End Enum

    Public Enum IComboSplitMode
        Text = 1
    End Enum

    Public Enum SplitMode
        none = 0
    End Enum

    Public Enum SplitModeEnum
        Code_only = 0
    End Enum

    Public Enum TYPE_cmbBoxSplitMode
        None = 0
    End Enum

End Namespace
