Namespace IT2InOutCtl
    ''' <summary>定義の1項目（ITEM_INFO の1行）を型付きで持つ</summary>
    Public Class clsFileColumns
        Public CSV_NO As Integer
        Public ITEM_NAME As String
        Public DB_COLUMN As String
        Public LENGTH As Integer
        Public ATTRIBUTE As Integer

        Public Sub New(ByVal dr As DataRow)
            ' Val turns blank or non-numeric cells into 0 instead of raising an error, and & ""
            ' turns DBNull into an empty string.
            CSV_NO = CInt(Val(dr("CSV_NO") & ""))
            ITEM_NAME = dr("ITEM_NAME") & ""
            DB_COLUMN = dr("DB_COLUMN") & ""
            ' LENGTH and ITEM_ATTRIBUTE may be absent from the table; the field then keeps its
            ' default of 0.
            If dr.Table.Columns.Contains("LENGTH") Then LENGTH = CInt(Val(dr("LENGTH") & ""))
            If dr.Table.Columns.Contains("ITEM_ATTRIBUTE") Then ATTRIBUTE = CInt(Val(dr("ITEM_ATTRIBUTE") & ""))
        End Sub
    End Class
End Namespace
