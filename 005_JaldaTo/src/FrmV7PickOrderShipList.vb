''' <summary>
''' 集計表一覧: 集計表の受注 (PICKING_ORDERSHIP_*) を期間で検索する。明細は集計表取引番号別数量訂正を開く。
''' </summary>
Public Class FrmV7PickOrderShipList
    Inherits FrmV7OrderShipList

    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)
        DISPLAY_ID = "DISP_FrmV7PickOrderShipList"
        DISPLAY_NAME = "PickOrderShipList"
    End Sub

    ''' <summary>
    ''' Shows FrmV7PickTradeCorrect modally for the key, then runs the search again so the list
    ''' reflects any corrections made there.
    ''' </summary>
    Public Overrides Sub gotoDetailsForm(ByVal strDetailKeyNo As String)
        Try
            Dim frm As New FrmV7PickTradeCorrect(Info, strDetailKeyNo)
            frm.ShowDialog() : Me.Enabled = True
            frm.Dispose()
            SearchButtonClick(True)
        Catch ex As Exception
            ' An exception here skips Dispose and the refresh, and only a message box is shown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

End Class
