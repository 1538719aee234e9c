' 代替: 外部製品 GrapeCity MultiRow の CellStyle (セルの色・フォント・書式)。空の値は上位 (セクション、グリッド) の設定に従う。
Namespace GrapeCity.Win.MultiRow
    Public Class CellStyle
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property DisabledForeColor As Color = Color.Empty
        Public Property SelectionBackColor As Color = Color.Empty
        Public Property SelectionForeColor As Color = Color.Empty
        Public Property PatternColor As Color = Color.Empty
        Public Property Font As Font
        Public Property Format As String = ""
        Public Property TextAlign As MultiRowContentAlignment
        Public Property ImageAlign As MultiRowContentAlignment
        Public Property TextAdjustment As TextAdjustment
        Public Property ImeMode As ImeMode = ImeMode.NoControl
        Public Property Multiline As MultiRowTriState
        Public Property WordWrap As MultiRowTriState
        Public Property UseCompatibleTextRendering As MultiRowTriState
        Public Property Margin As Padding
        Public Property Padding As Padding

        Friend Function Clone() As CellStyle
            Return DirectCast(MemberwiseClone(), CellStyle)
        End Function
    End Class
End Namespace
