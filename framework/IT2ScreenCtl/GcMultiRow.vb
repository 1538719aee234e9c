Namespace IT2ScreenCtl.IT2EXECMultiRow

    ''' 入力エラーのセル ("行:セル名" → メッセージ) を持つ MultiRow
    Public Class GcMultiRow
        Inherits GrapeCity.Win.MultiRow.GcMultiRow

        ''' <summary>
        ''' A flag set from outside, kept apart from the error cells.
        ''' </summary>
        Private mValidateError As Boolean
        ''' <summary>
        ''' Keys are "row:cell name" and values are messages.
        ''' </summary>
        Private mErrorCells As New Hashtable

        Public Property ValidateError() As Boolean
            Get
                ' Reports an error when the flag is set or at least one error cell is recorded.
                Return mValidateError OrElse mErrorCells.Count > 0
            End Get
            Set(ByVal value As Boolean)
                mValidateError = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the live table, so callers add and remove entries directly.
        ''' </summary>
        Public ReadOnly Property ValidateErrorCells() As Hashtable
            Get
                Return mErrorCells
            End Get
        End Property

    End Class

End Namespace
