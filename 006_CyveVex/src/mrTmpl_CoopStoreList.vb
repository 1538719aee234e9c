''' <summary>
''' Declares a public class that has no members in this declaration.
''' </summary>
Public Class mrTmpl_CoopStoreList

End Class
