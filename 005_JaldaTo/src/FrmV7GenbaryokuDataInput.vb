''' <summary>
''' 現場力連携ファイル入力: 検品システムの結果ファイル (PSD) を取り込む。流れと形式は大車輪連携ファイル入力と同じ。
''' </summary>
Public Class FrmV7GenbaryokuDataInput
    Inherits FrmV7PellelioDataInput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        ' Assigned after MyBase.New, so these replace any display identifiers the base constructor
        ' set for the inherited input screen.
        DISPLAY_ID = "DISP_INOUTGenbaryokuDataInput"
        DISPLAY_NAME = "FrmV7GenbaryokuDataInput"
    End Sub

End Class
