<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_List

End Class
