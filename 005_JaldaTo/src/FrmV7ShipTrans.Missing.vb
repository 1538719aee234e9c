Partial Public Class FrmV7ShipTrans

    'makeCSVColumnの出力区分（0:文字列 ""でくくる、1:数値）とキー連結用区切り文字
    Private Const UtoQ As Integer = 0
    Private Const UtoN As Integer = 1
    ''' <summary>
    ''' Same comma that group keys and empty CSV columns append directly.
    ''' </summary>
    Private Const SepC As String = ","

End Class
