' Declares a public class with no members, importing the MultiRow namespace.
Imports GrapeCity.Win.MultiRow

Public Class mrTmpl_NonPack_3

End Class
