Partial Public Class mrTmpl_OrderSummary
    Inherits GrapeCity.Win.MultiRow.Template
End Class
