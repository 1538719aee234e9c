''' <summary>
''' 集計表出荷確定ファイル出力: 集計表の出荷確定 (データID "SHS") を出力する。流れは出荷確定ファイル出力と同じ。
''' </summary>
Public Class FrmV7PickShipmentDataOutput
    Inherits FrmV7ShipmentDataOutput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        DISPLAY_ID = "DISP_INOUTPickShipmentDataOutput"
        DISPLAY_NAME = "FrmV7PickShipmentDataOutput"
        ' The class adds nothing beyond this constructor, so all other behaviour comes from
        ' FrmV7ShipmentDataOutput.
        DataID = "SHS"
    End Sub

End Class
