' 代替: 外部製品 GrapeCity MultiRow の CellPosition (行番号とセル番号の組)。
Namespace GrapeCity.Win.MultiRow
    Public Structure CellPosition
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
        Public Sub New(rowIndex As Integer, cellIndex As Integer)
            Me.RowIndex = rowIndex : Me.CellIndex = cellIndex
        End Sub
    End Structure
End Namespace
