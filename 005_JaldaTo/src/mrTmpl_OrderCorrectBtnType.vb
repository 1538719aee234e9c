' A GrapeCity MultiRow template that the ToolboxItem attribute makes available in the designer
' toolbox.
<System.ComponentModel.ToolboxItem(True)> _
Partial Public Class mrTmpl_OrderCorrectBtnType
    Inherits GrapeCity.Win.MultiRow.Template

    ''' <summary>
    ''' Each new instance runs InitializeComponent as soon as it is constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
