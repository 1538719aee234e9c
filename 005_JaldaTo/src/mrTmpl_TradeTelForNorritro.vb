''' <summary>
''' Empty public class with no members, marked ToolboxItem(True) so the designer Toolbox offers it.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_TradeTelForNorritro

End Class
