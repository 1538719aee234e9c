Partial Public Class mrTmpl_StoreInfo

End Class
