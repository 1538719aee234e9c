' Gathers shared enums in one class: a list sort order that includes None, and two
' processing-history log levels, 0 and 9.
Namespace IT2CommonLib

    ''' <summary>共通の区分</summary>
    Public Class clsCommon

        ''' <summary>一覧の並び順(MySorted)</summary>
        Public Enum enmSort
            Asc = 0
            Desc = 1
            None = 2
        End Enum

        ''' <summary>処理履歴のログ区分(setProcHistory のレベル)</summary>
        Public Enum LOG_KIND
            LOG_OFF = 0
            LOG_ERROR = 9
        End Enum

    End Class

End Namespace
