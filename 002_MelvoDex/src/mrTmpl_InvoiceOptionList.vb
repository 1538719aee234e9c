' Defines a MultiRow template that can be added from the toolbox and is set up by
' InitializeComponent.
Imports GrapeCity.Win.MultiRow
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_InvoiceOptionList
    Inherits Template

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

End Class
