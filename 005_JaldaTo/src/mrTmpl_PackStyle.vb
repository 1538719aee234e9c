Partial Public Class mrTmpl_PackStyle

End Class
