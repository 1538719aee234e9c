' 代替: 外部製品 GrapeCity MultiRow のセルの集まり (名前または番号で引く)。
Namespace GrapeCity.Win.MultiRow
    Public Class CellCollection
        Implements IEnumerable(Of Cell)
        Private ReadOnly _owner As Section
        Private ReadOnly _list As New List(Of Cell)

        Friend Sub New(owner As Section)
            _owner = owner
        End Sub

        Public Sub Add(c As Cell)
            c.Owner = _owner
            _list.Add(c)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Friend Function IndexOf(c As Cell) As Integer
            Return _list.IndexOf(c)
        End Function

        ' 名前 (String) または番号
        Default Public ReadOnly Property Item(key As Object) As Cell
            Get
                If TypeOf key Is String Then
                    For Each c In _list
                        If String.Equals(c.Name, CStr(key), StringComparison.OrdinalIgnoreCase) Then Return c
                    Next
                    Throw New ArgumentException("セルがありません: " & CStr(key))
                End If
                Return _list(CInt(key))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of Cell) Implements IEnumerable(Of Cell).GetEnumerator
            Return _list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _list.GetEnumerator()
        End Function
    End Class
End Namespace
