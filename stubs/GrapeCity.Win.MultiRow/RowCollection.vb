' 代替: 外部製品 GrapeCity MultiRow のグリッドの行の集まり (番号で引く)。
Namespace GrapeCity.Win.MultiRow
    Public Class RowCollection
        Implements IEnumerable(Of Row)
        Friend ReadOnly List As New List(Of Row)

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return List(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Friend Sub Renumber()
            For i = 0 To List.Count - 1
                List(i)._index = i
            Next
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of Row) Implements IEnumerable(Of Row).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class
End Namespace
