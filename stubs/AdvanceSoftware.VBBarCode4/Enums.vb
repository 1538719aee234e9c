' 代替: 外部製品 AdvanceSoftware VBBarCode4 の列挙。呼び出し側は同じ設定を別名でも書く (Unit.Mm と Unit.UNIT_1mm、
' Rotate.Rotate0 と Rotate.Rotate_0) ので別名は同じ値。数値 0 で書く呼び出し側 (Type = 0 に 13 桁の JAN) もある。
Namespace AdvanceSoftware.VBBarCode4
    Public Enum BarCodeType
        ean_13 = 0
        BARCODE_CODE39 = 1
    End Enum

    Public Enum Unit
        Mm = 0
        UNIT_1mm = 0
    End Enum

    Public Enum Rotate
        Rotate0 = 0
        Rotate_0 = 0
    End Enum
End Namespace
