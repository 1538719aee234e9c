''' <summary>
''' Declares a public class; this declaration adds no fields, methods or state.
''' </summary>
Public Class mrTmpl_List2

End Class
