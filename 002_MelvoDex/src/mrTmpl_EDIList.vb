''' <summary>
''' A MultiRow grid template that is offered in the designer toolbox, with its layout set up by the
''' constructor's InitializeComponent call.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_EDIList
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()
        MyBase.New()

        ' このコールは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub


End Class
