' A MultiRow Template subclass whose constructor only runs InitializeComponent.
Imports GrapeCity.Win.MultiRow

Public Class mrTmpl_NonPack_2
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
