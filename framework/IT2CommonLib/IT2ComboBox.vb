Namespace IT2CommonLib

    ' IT2EXCcmbBox の別名で指定される列挙
    Public NotInheritable Class IT2ComboBox

        ' MySorted の並べ替え : 0=名称（テキスト）順 1=コード順
        Public Enum ComboBoxSorted
            ''' <summary>
            ''' These values match the sortMode argument of IT2EXCcmbBox.MySorted, which treats 0 as
            ''' name order and any other value as code order.
            ''' </summary>
            NotConvertSort = 0
            ConvertSortOnlyNumber = 1
        End Enum

        Public Enum PressMode
            NORMAL = 0
        End Enum

    End Class

End Namespace
