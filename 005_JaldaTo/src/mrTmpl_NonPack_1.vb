' A MultiRow template whose constructor only initializes it through InitializeComponent.
Partial Public Class mrTmpl_NonPack_1
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

End Class
