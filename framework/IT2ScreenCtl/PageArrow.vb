Namespace IT2ScreenCtl

    ''' 頁送りの矢印 (picBefore / picNext) の絵。元の絵は無いので、黒い三角を描いただけの代わり
    Public Module PageArrow

        Public Function PageArrowImage(ByVal forward As Boolean) As Bitmap
            Dim bmp As New Bitmap(24, 20)
            ' Swaps the tip and the base so one triangle points right (forward) or left.
            Dim tip As Integer = If(forward, 18, 6), back As Integer = If(forward, 6, 18)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' A filled triangle from the base at y 2 and 18 to the tip at mid-height y 10.
                g.FillPolygon(Brushes.Black, New Point() {New Point(back, 2), New Point(tip, 10), New Point(back, 18)})
            End Using
            Return bmp
        End Function

    End Module

End Namespace
