Namespace IT2CommonLib

    ''' <summary>
    ''' 金額・数量・重量・消費税の計算。計算区分(Info.CHAIN_CAL_*、CHAIN_DECIMAL_TAX_CALC 等):
    ''' 0 = 四捨五入、1 = 切り捨て、2 = 切り上げ、14 = 数量を切り捨ててから単価を掛ける。それ以外は端数処理なし。
    ''' 端数は 0 から見て処理する(負の値も絶対値で同じ結果)。金額・数量・税は整数、重量は小数 3 桁に丸め、
    ''' 結果は最大値(Info.MAX_*)の範囲に収める。重量は単価と同じ重量単位(重量単位コード)で持つ。
    ''' 税区分: "01" = 内税(金額に含まれる税)、"02" "05" = 外税、それ以外 = 非課税。税率 0 はチェーン税率を使う。
    ''' </summary>
    Public Class ClsFuncCalculation

        ''' <summary>
        ''' Weights are rounded to three decimal places. Amounts, quantities and taxes are rounded
        ''' to whole numbers.
        ''' </summary>
        Private Const WEIGHT_DIGITS As Integer = 3
        Private Const CAL_QUANT_DOWN As Integer = 14
        ''' <summary>
        ''' Sum codes 0 to 2 recompute the tax from the amount total, and other codes use the detail
        ''' tax total.
        ''' </summary>
        Private Const TAXSUM_DETAIL As Integer = 3

        ''' <summary>原価金額 = 数量 × 原単価</summary>
        Public Function GetMoneyOfCost(ByVal quant As Decimal, ByVal price As Decimal, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Code 14 truncates the quantity to a whole number, then rounds the product half away
            ' from zero. For example, 2.7 × 10.25 becomes 2 × 10.25 = 20.5, which rounds to 21.
            If calcCode = CAL_QUANT_DOWN Then Return VerificationMaxValue(Fraction(Fraction(quant, 1, 0) * price, 0, 0), maxValue)
            Return VerificationMaxValue(Fraction(quant * price, calcCode, 0), maxValue)
        End Function

        ''' <summary>売価金額 = 数量 × 売単価(区分 14 は切り捨てた数量 × 売単価のまま)</summary>
        Public Function GetMoneyOfSalePrice(ByVal quant As Decimal, ByVal price As Decimal, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Unlike cost, the product is not rounded here: 2.7 × 10.25 gives 20.5.
            If calcCode = CAL_QUANT_DOWN Then Return VerificationMaxValue(Fraction(quant, 1, 0) * price, maxValue)
            Return VerificationMaxValue(Fraction(quant * price, calcCode, 0), maxValue)
        End Function

        ''' <summary>原価金額 = 重量 × 重量単価</summary>
        Public Function GetMoneyOfCostFromWeight(ByVal weight As Decimal, ByVal price As Decimal, ByVal weightCode As String, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Weight is used in place of quantity, so code 14 also truncates the weight to a whole
            ' number.
            Return GetMoneyOfCost(weight, price, calcCode, maxValue)
        End Function

        ''' <summary>売価金額 = 重量 × 重量売単価</summary>
        Public Function GetMoneyOfSalePriceFromWeight(ByVal weight As Decimal, ByVal price As Decimal, ByVal weightCode As String, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            Return GetMoneyOfSalePrice(weight, price, calcCode, maxValue)
        End Function

        ''' <summary>重量 = 数量 × 入り目重量</summary>
        Public Function GetWeightFromQuant(ByVal quant As Decimal, ByVal itemWeight As Decimal, ByVal weightCode As String, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Rounded to three places. For example, 3 × 0.3335 = 1.0005 becomes 1.001 with code 0
            ' and 1.000 with code 1.
            Return VerificationMaxValue(Fraction(quant * itemWeight, calcCode, WEIGHT_DIGITS), maxValue)
        End Function

        ''' <summary>数量 = 重量 ÷ 入り目重量(入り目重量 0 は 0)</summary>
        Public Function GetQuantFromWeight(ByVal weight As Decimal, ByVal itemWeight As Decimal, ByVal weightCode As String, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Guards against division by zero.
            If itemWeight = 0D Then Return 0D
            ' For example, 10 / 3 with code 2 gives 4. Code 14 reaches Fraction's default case, so
            ' the quotient is left unrounded.
            Return VerificationMaxValue(Fraction(weight / itemWeight, calcCode, 0), maxValue)
        End Function

        ''' <summary>明細の消費税額(端数は CHAIN_DECIMAL_TAX_CALC)</summary>
        Public Function GetShipmentAmountOfTax(ByVal amount As Decimal, ByVal taxType As String, ByVal taxRate As Decimal, ByVal chainTaxRate As Decimal, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' Tax returns an unrounded value, and rounding and clamping happen here.
            Return VerificationMaxValue(Fraction(Tax(amount, taxType, taxRate, chainTaxRate), calcCode, 0), maxValue)
        End Function

        ''' <summary>
        ''' 伝票の消費税額合計。集計区分(CHAIN_DECIMAL_TAXSUM_CALC) 0～2 は金額合計から計算してその区分で端数処理、
        ''' 3 とそれ以外は明細の税額の合計。
        ''' </summary>
        Public Function GetShipmentAmountOfTaxTotal(ByVal amountTotal As Decimal, ByVal taxTotal As Decimal, ByVal taxType As String, ByVal taxRate As Decimal, ByVal chainTaxRate As Decimal, ByVal sumCode As Integer, ByVal maxValue As Decimal) As Decimal
            ' For example, a total of 1000 with type "02", rate 8 and sumCode 0 gives 80.
            If sumCode >= 0 AndAlso sumCode < TAXSUM_DETAIL Then
                Return VerificationMaxValue(Fraction(Tax(amountTotal, taxType, taxRate, chainTaxRate), sumCode, 0), maxValue)
            End If
            ' taxTotal is only clamped here, and amountTotal is not used.
            Return VerificationMaxValue(taxTotal, maxValue)
        End Function

        ''' <summary>請求の消費税額(端数は CHAIN_DECIMAL_TAX_CALC_IP)</summary>
        Public Function GetClaimAmountOfTax(ByVal amount As Decimal, ByVal taxType As String, ByVal taxRate As Decimal, ByVal chainTaxRate As Decimal, ByVal calcCode As Integer, ByVal maxValue As Decimal) As Decimal
            Return GetShipmentAmountOfTax(amount, taxType, taxRate, chainTaxRate, calcCode, maxValue)
        End Function

        ''' <summary>-最大値～最大値に収める</summary>
        Public Function VerificationMaxValue(ByVal value As Decimal, ByVal maxValue As Decimal) As Decimal
            If value > maxValue Then Return maxValue
            If value < -maxValue Then Return -maxValue
            Return value
        End Function

        Private Shared Function Tax(ByVal amount As Decimal, ByVal taxType As String, ByVal taxRate As Decimal, ByVal chainTaxRate As Decimal) As Decimal
            ' A rate of 0 means the chain rate is used.
            Dim rate As Decimal = If(taxRate = 0D, chainTaxRate, taxRate)
            Select Case taxType
                Case "01"
                    ' Tax included in the amount: 1100 at rate 10 gives 1100 × 10 / 110 = 100.
                    Return amount * rate / (100D + rate)
                Case "02", "05"
                    ' Tax added to the amount: 1000 at rate 10 gives 100.
                    Return amount * rate / 100D
                Case Else
                    Return 0D
            End Select
        End Function

        ''' <summary>計算区分 0/1/2 で digits 桁に端数処理(0 から見て)</summary>
        Private Shared Function Fraction(ByVal value As Decimal, ByVal calcCode As Integer, ByVal digits As Integer) As Decimal
            ' The scale factor is 1 for 0 digits and 1000 for 3 digits.
            Dim p As Decimal = CDec(10 ^ digits)
            Select Case calcCode
                Case 0
                    ' Midpoints round away from zero: 2.5 gives 3 and -2.5 gives -3.
                    Return Math.Round(value, digits, MidpointRounding.AwayFromZero)
                Case 1
                    ' Truncates toward zero: -1.2349 at 3 digits gives -1.234.
                    Return Decimal.Truncate(value * p) / p
                Case 2
                    ' Takes the ceiling of the magnitude and restores the sign: -1.2341 at 3
                    ' digits gives -1.235.
                    Return Math.Sign(value) * Math.Ceiling(Math.Abs(value) * p) / p
                Case Else
                    ' Any other code, including 14, returns the value unrounded.
                    Return value
            End Select
        End Function

    End Class

End Namespace
