''' <summary>
''' Declares an empty class that the ToolboxItem attribute marks as available to designer toolboxes.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTemp_SeikyuList

End Class
