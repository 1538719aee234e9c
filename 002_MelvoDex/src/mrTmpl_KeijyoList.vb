' A MultiRow grid template whose constructor initializes it through InitializeComponent.
Imports GrapeCity.Win.MultiRow

Partial Public Class mrTmpl_KeijyoList
    Inherits GrapeCity.Win.MultiRow.Template

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナに必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
End Class
