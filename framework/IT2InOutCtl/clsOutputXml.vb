Namespace IT2InOutCtl
    ''' <summary>出力定義（データ定義と同じ形式。BASIC_INFO の OUT_* で抽出元を、ITEM_INFO で並びを決める）</summary>
    Public Class clsOutputXml
        Inherits clsInputXml

        Public Sub New(ByVal file As Object)
            MyBase.New(file)
        End Sub

        ''' <summary>
        ''' When OUT_DB_ENGINE is blank, this falls back to the parent definition's engine.
        ''' getOutTable does the same with OUT_TABLE.
        ''' </summary>
        Public Function getOutDBEngine() As String
            Dim s As String = Basic("OUT_DB_ENGINE")
            Return If(s = String.Empty, getParentDBEngine(), s)
        End Function
        Public Function getOutSQLID() As String
            Return Basic("OUT_SQL_ID")
        End Function
        Public Function getOutTable() As String
            Dim s As String = Basic("OUT_TABLE")
            Return If(s = String.Empty, getParentTable(), s)
        End Function
        ''' <summary>
        ''' Only the exact text 1 turns the heading on; blank or any other value means no heading.
        ''' </summary>
        Public Function getHeaderUse() As Boolean
            Return Basic("HEADER") = "1"
        End Function
        ''' <summary>
        ''' A blank ENCODE means Shift_JIS. The name is later passed to Encoding.GetEncoding.
        ''' </summary>
        Public Function getEncode() As String
            Dim s As String = Basic("ENCODE")
            Return If(s = String.Empty, "Shift_JIS", s)
        End Function
        ''' <summary>出力する項目（USER_USED=1）を CSV_NO 順に</summary>
        Public Function getOutColumns() As List(Of clsFileColumns)
            Dim items() As DataRow = Nothing
            getColumnDataRowArray(items, 99)
            ' Where and Select keep the order that getColumnDataRowArray returns and drop items
            ' whose USER_USED is not 1.
            Return items.Where(Function(r) getUserUsed(r) = 1).Select(Function(r) New clsFileColumns(r)).ToList
        End Function
    End Class
End Namespace
