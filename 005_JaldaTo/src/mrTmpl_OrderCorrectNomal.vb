' Declares a GrapeCity MultiRow grid template, which InitializeComponent configures during
' construction.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win.MultiRow.InputMan
Imports GrapeCity.Win.MultiRow.InputMan.Extender

Public Class mrTmpl_OrderCorrectNomal
    Inherits Template

    Public Sub New()
        InitializeComponent()
    End Sub
End Class
