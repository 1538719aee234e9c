Namespace IT2CommonLib

    ''' <summary>端数処理(digits = 残す小数桁数)</summary>
    Public Class ClsFuncMathematics

        ''' <summary>四捨五入(0.5 は 0 から遠い方へ)</summary>
        Public Function Round(ByVal value As Decimal, ByVal digits As Integer) As Decimal
            ' AwayFromZero makes 2.5 round to 3 and -2.5 to -3, whereas the default banker's
            ' rounding would give 2 and -2.
            Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
        End Function

        Public Function Round(ByVal value As Double, ByVal digits As Integer) As Double
            ' Each Double overload goes through Decimal so the scaling is exact decimal
            ' arithmetic. A Double outside Decimal's range makes CDec throw an OverflowException.
            Return CDbl(Round(CDec(value), digits))
        End Function

        ''' <summary>切り捨て(小さい方へ)</summary>
        Public Function RoundDown(ByVal value As Decimal, ByVal digits As Integer) As Decimal
            Dim p As Decimal = Pow10(digits)
            ' The steps are scale, floor, then unscale: 1.239 with digits 2 gives 123.9, then 123,
            ' then 1.23. A negative value such as -1.231 gives -1.24, because Floor moves toward
            ' negative infinity.
            Return Math.Floor(value * p) / p
        End Function

        Public Function RoundDown(ByVal value As Double, ByVal digits As Integer) As Double
            Return CDbl(RoundDown(CDec(value), digits))
        End Function

        ''' <summary>切り捨て(0 の方へ)</summary>
        Public Function RoundDownFix(ByVal value As Double, ByVal digits As Integer) As Double
            Dim p As Decimal = Pow10(digits)
            ' Truncate drops toward zero, so -1.239 with digits 2 becomes -1.23, where RoundDown
            ' would give -1.24.
            Return CDbl(Decimal.Truncate(CDec(value) * p) / p)
        End Function

        ''' <summary>切り上げ(大きい方へ)</summary>
        Public Function RoundUp(ByVal value As Decimal, ByVal digits As Integer) As Decimal
            Dim p As Decimal = Pow10(digits)
            ' Ceiling moves toward positive infinity: 1.231 with digits 2 becomes 1.24, and -1.239
            ' becomes -1.23.
            Return Math.Ceiling(value * p) / p
        End Function

        Public Function RoundUp(ByVal value As Double, ByVal digits As Integer) As Double
            Return CDbl(RoundUp(CDec(value), digits))
        End Function

        Private Shared Function Pow10(ByVal digits As Integer) As Decimal
            Dim p As Decimal = 1D
            ' A loop keeps the factor an exact Decimal. Digits of zero or less leave the factor at
            ' 1, so values are rounded to whole numbers, and more than 28 digits overflows
            ' Decimal.
            For i As Integer = 1 To digits
                p *= 10D
            Next
            Return p
        End Function

    End Class

End Namespace
