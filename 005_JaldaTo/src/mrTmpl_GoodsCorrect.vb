''' <summary>
''' Text and combo cells 9-29 pair up, sharing position and data column.
''' </summary>
<System.ComponentModel.ToolboxItem(True)> _
Public Class mrTmpl_GoodsCorrect
    Inherits GrapeCity.Win.MultiRow.Template

    Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。

    End Sub

End Class
