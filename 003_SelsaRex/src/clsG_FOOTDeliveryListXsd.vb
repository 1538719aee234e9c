''' <summary>
''' G-FOOT様 納品明細書：明細１行１レコードを出力部数分（NO_OF_COPY）繰り返す。clsNorritroDeliveryListXsd と同じ
''' </summary>
Public Class clsG_FOOTDeliveryListXsd
    Inherits clsNorritroDeliveryListXsd

    ''' <summary>
    ''' All report data building is inherited; the definition path is only passed up.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String)
        MyBase.New(paraRptDefFile)
    End Sub

End Class
