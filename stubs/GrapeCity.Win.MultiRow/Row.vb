' 代替: 外部製品 GrapeCity MultiRow の Row (テンプレートの行の形、およびグリッドの 1 行)。
Namespace GrapeCity.Win.MultiRow
    Public Class Row
        Inherits Section
        Friend _index As Integer = -1

        Public ReadOnly Property Index As Integer
            Get
                Return _index
            End Get
        End Property

        Public Property BackColor As Color = Color.Empty

        Friend Function CloneFor(grid As GcMultiRow, index As Integer) As Row
            Dim r As New Row
            CopyTo(r)
            r.Grid = grid
            r._index = index
            Return r
        End Function
    End Class
End Namespace
