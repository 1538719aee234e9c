''' <summary>
''' 集計表受注データファイル出力: 集計表の受注 (データID "DS") をファイルに出力する。条件と出力は受注ファイル出力と同じ。
''' </summary>
Public Class FrmV7PickOrderDataOutput
    Inherits FrmV7OrderDataOutput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        DISPLAY_ID = "DISP_INOUTPickOrderDataOutput"
        DISPLAY_NAME = "FrmV7PickOrderDataOutput"
        ' DataID is set after MyBase.New returns, so the base constructor itself never sees "DS".
        DataID = "DS"
    End Sub

End Class
