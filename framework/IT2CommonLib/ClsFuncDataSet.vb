Namespace IT2CommonLib

    ''' <summary>DB の値と DataRow の受け渡し</summary>
    Public Class ClsFuncDataSet

        ''' <summary>DB の値を文字列にする(DBNull・Nothing は空文字)。dateFormat を渡すと日付はその書式 (送信ファイルの "yyyyMMdd" など)</summary>
        Public Function DB2String(ByVal obj As Object, Optional ByVal dateFormat As String = Nothing) As String
            ' The date format applies only when the value is boxed as a Date, which is what a date
            ' column in a DataRow holds; a date stored as text falls through and comes back
            ' unchanged. For example, a Date with "yyyyMMdd" yields eight digits.
            If dateFormat IsNot Nothing AndAlso TypeOf obj Is Date Then Return CDate(obj).ToString(dateFormat)
            Return GetStringItem(obj)
        End Function

        ''' <summary>列の型区分。1 = 数値、0 = それ以外</summary>
        Public Function getColType(ByVal dr As DataRow, ByVal columnName As String) As Integer
            ' The column is found by name, and Type.GetTypeCode maps its DataType. Every integer
            ' width, Single, Double and Decimal gives 1, while String, Boolean, Char, DateTime and
            ' Object columns give 0.
            Select Case Type.GetTypeCode(dr.Table.Columns(columnName).DataType)
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return 1
                Case Else
                    Return 0
            End Select
        End Function

        ''' <summary>値を DataRow の列に入れる。DBNull は入れて列を空にする。文字列でない列 (日付など) への空文字も列を空にする。Nothing のときは入れない</summary>
        Public Sub setObj2DrNoNull(ByVal dr As DataRow, ByVal columnName As String, ByVal obj As Object)
            If obj Is Nothing Then Exit Sub
            ' The type check runs only for an empty string. A non-string column such as a date or
            ' number cannot store "", so the value becomes DBNull instead. If the name is not a
            ' column, the lookup yields Nothing, which also differs from String, and the
            ' assignment below then fails on the missing column.
            If "".Equals(obj) AndAlso dr.Table.Columns(columnName)?.DataType IsNot GetType(String) Then obj = DBNull.Value
            dr(columnName) = obj
        End Sub

        ''' <summary>符号の列が "-" の行の、名前を挙げた列（DBNull でないもの）を負の値にする</summary>
        Public Sub negateMinusRows(ByVal dt As DataTable, ByVal signColumn As String, ByVal ParamArray columnNames() As String)
            ' DataTable.Select builds its filter from concatenated text, so signColumn must be a
            ' plain column name. Rows whose sign is anything other than exactly "-" are left
            ' unchanged.
            For Each r As DataRow In dt.Select(signColumn & " = '-'")
                For Each c As String In columnNames
                    ' Negation is late-bound on the boxed value, so the listed columns need
                    ' numeric content. A value of 100 becomes -100, and calling this twice on the
                    ' same rows flips them back.
                    If Not IsDBNull(r(c)) Then r(c) = -r(c)
                Next
            Next
        End Sub

    End Class

End Namespace
