''' <summary>
''' Declares a GrapeCity MultiRow template type; this declaration adds no members to the inherited
''' Template.
''' </summary>
Public Class mrTmpl_OrderCorrect
    Inherits GrapeCity.Win.MultiRow.Template

End Class
