' 代替: 外部製品 GrapeCity MultiRow のイベント引数 (セル位置・セル名・範囲、編集の取消)。
Namespace GrapeCity.Win.MultiRow
    ''' <summary>
    ''' Event argument classes carrying a row index, cell index, cell name and scope; begin-edit
    ''' arguments add cancellation, end-edit arguments say whether editing was canceled, and
    ''' data-error arguments always use the Row scope.
    ''' </summary>
    Public Class CellEventArgs
        Inherits EventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
        Public ReadOnly Property CellName As String
        Public ReadOnly Property Scope As CellScope
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, scope As CellScope)
            Me.RowIndex = rowIndex : Me.CellIndex = cellIndex : Me.CellName = cellName : Me.Scope = scope
        End Sub
    End Class

    Public Class CellCancelEventArgs
        Inherits ComponentModel.CancelEventArgs
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property CellIndex As Integer
        Public ReadOnly Property CellName As String
        Public ReadOnly Property Scope As CellScope
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, scope As CellScope)
            Me.RowIndex = rowIndex : Me.CellIndex = cellIndex : Me.CellName = cellName : Me.Scope = scope
        End Sub
    End Class

    Public Class CellBeginEditEventArgs
        Inherits CellCancelEventArgs
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, scope As CellScope)
            MyBase.New(rowIndex, cellIndex, cellName, scope)
        End Sub
    End Class

    Public Class CellEndEditEventArgs
        Inherits CellEventArgs
        Public ReadOnly Property EditCanceled As Boolean
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, scope As CellScope, editCanceled As Boolean)
            MyBase.New(rowIndex, cellIndex, cellName, scope)
            Me.EditCanceled = editCanceled
        End Sub
    End Class

    Public Class CellEditedFormattedValueChangedEventArgs
        Inherits CellEventArgs
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, scope As CellScope)
            MyBase.New(rowIndex, cellIndex, cellName, scope)
        End Sub
    End Class

    ' 値をデータソースへ書けなかったとき
    Public Class DataErrorEventArgs
        Inherits CellEventArgs
        Public ReadOnly Property Exception As Exception
        Public Sub New(rowIndex As Integer, cellIndex As Integer, cellName As String, ex As Exception)
            MyBase.New(rowIndex, cellIndex, cellName, CellScope.Row)
            Exception = ex
        End Sub
    End Class
End Namespace
