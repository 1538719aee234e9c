''' <summary>
''' 集計表出荷確定ファイル入力: 集計表の出荷確定 (データID "SHS") を取り込む。流れは出荷確定ファイル入力と同じ。
''' </summary>
Public Class FrmV7PickShipmentDataInput
    Inherits FrmV7ShipmentDataInput

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        ' These are set after MyBase.New, so they override any values the base constructor gave
        ' the same fields.
        DISPLAY_ID = "DISP_INOUTPickShipmentDataInput"
        DISPLAY_NAME = "FrmV7PickShipmentDataInput"
        DataID = "SHS"
    End Sub

End Class
