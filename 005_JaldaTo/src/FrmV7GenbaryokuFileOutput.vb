''' <summary>
''' 現場力連携ファイル出力: 検品システム連携ファイル (ODD/TRG) を出力する。流れと形式は大車輪連携ファイル出力と同じ。
''' </summary>
Public Class FrmV7GenbaryokuFileOutput
    Inherits FrmV7PellelioFileOutput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        ' Assigned after MyBase.New, so these replace any display identifiers the base constructor
        ' set for the inherited output screen.
        DISPLAY_ID = "DISP_INOUTGenbaryokuFileOutput"
        DISPLAY_NAME = "FrmV7GenbaryokuFileOutput"
    End Sub

End Class
