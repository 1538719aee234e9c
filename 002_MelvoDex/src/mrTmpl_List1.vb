' A GrapeCity MultiRow template whose constructor calls InitializeComponent when created.
Partial Public Class mrTmpl_List1
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
