' Text-mode enums under the different names screens use, each holding only the members those
' screens need. Values follow the shared meaning listed below, so members with different names can
' carry the same number.
Namespace IT2CommonLib

    ' TextMode の値（画面ごとに別名の列挙で指定される）
    '   テキスト : 0=文字 1=数値 2=日付(YYYYMMDD)
    '   コンボ   : 0=コード＋名称 1=名称のみ 2=コードのみ
    Public Enum CboTextMode
        Code = 2
    End Enum

    Public Enum eTextMode
        Text = 0
    End Enum

    Public Enum IT2TextMode
        Normal = 0
    End Enum

    Public Enum ITextMode
        NoFormat = 0
        TextNumber = 1
    End Enum

    Public Enum TEXT_MODES
        MODE_STRING = 0
        MODE_NUMBER = 2
    End Enum

    Public Enum TextModeEnum
        Unknown = 0
        Numeric = 1
        ''' <summary>
        ''' HalfInt shares the value 1 with Numeric, so the two compare equal and cannot be told
        ''' apart once stored.
        ''' </summary>
        HalfInt = 1
    End Enum

    Public Enum TextModeType
        ALL = 0
        NUMERIC_ONLY = 1
    End Enum

    Public Enum TYPE_cmbBoxTextMode
        Text = 0
        No_Text = 2
    End Enum

End Namespace
