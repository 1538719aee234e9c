Imports GrapeCity.Win.MultiRow

''' <summary>
''' MultiRow 템플릿
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_List2
    Inherits GrapeCity.Win.MultiRow.Template


End Class
