' 代替: 外部製品 GrapeCity MultiRow の Section (セルを並べた帯。Row と ColumnHeaderSection の基底)。
Namespace GrapeCity.Win.MultiRow
    Public Class Section
        Friend Grid As GcMultiRow

        Public Sub New()
            Cells = New CellCollection(Me)
        End Sub

        Public ReadOnly Property Cells As CellCollection
        Public Property Name As String = ""
        Public Property Height As Integer
        Public Property Width As Integer
        Public Property DefaultCellStyle As CellStyle
        Public Property Border As Border

        Default Public ReadOnly Property Item(key As Object) As Cell
            Get
                Return Cells(key)
            End Get
        End Property

        ' 高さはセルの下端の最大 (Height が小さいとき)
        Friend Function LayoutHeight() As Integer
            Dim h = Height
            For Each c In Cells
                If c.Visible Then h = Math.Max(h, c.Bottom)
            Next
            Return h
        End Function

        Friend Sub CopyTo(s As Section)
            s.Name = Name : s.Height = Height : s.Width = Width : s.Border = Border
            s.DefaultCellStyle = If(DefaultCellStyle Is Nothing, Nothing, DefaultCellStyle.Clone())
            For Each c In Cells
                s.Cells.Add(c.Clone())
            Next
        End Sub
    End Class
End Namespace
