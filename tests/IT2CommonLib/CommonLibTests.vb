Imports System.IO
Imports IT2CommonLib
Imports Xunit

Public Class CommonLibTests

    Private ReadOnly calc As New ClsFuncCalculation

    ''' <summary>
    ''' Each row is rounding code, quantity, unit price and expected amount. 3.5 × 101 = 353.5
    ''' becomes 354 under codes 0 and 2 and 353 under code 1. The negative rows give the same
    ''' results with the sign kept. The code-14 row expects 303, which is the amount for a quantity
    ''' of 3.
    ''' </summary>
    <Theory>
    <InlineData(0, 3.5, 101, 354)>
    <InlineData(1, 3.5, 101, 353)>
    <InlineData(2, 3.5, 101, 354)>
    <InlineData(14, 3.5, 101, 303)>
    <InlineData(0, -3.5, 101, -354)>
    <InlineData(1, -3.5, 101, -353)>
    Public Sub CostAmountFollowsChainCalcRule(ByVal code As Integer, ByVal quant As Decimal, ByVal price As Decimal, ByVal expected As Decimal)
        ' The last argument is the ceiling passed to GetMoneyOfCost. 99999999 is far above every
        ' amount here, so no row is clipped.
        Assert.Equal(expected, calc.GetMoneyOfCost(quant, price, code, 99999999D))
    End Sub

    <Fact>
    Public Sub TaxByTypeRateAndRounding()
        ' 外税 1005 × 8% = 80.4、内税 1080 × 8/108 = 80、非課税 0。税率 0 はチェーン税率
        Assert.Equal(80D, calc.GetShipmentAmountOfTax(1005D, "02", 8D, 10D, 0, 9999999D))
        ' The same 80.4 becomes 81 with rounding code 2, while code 0 above drops the fraction.
        Assert.Equal(81D, calc.GetShipmentAmountOfTax(1005D, "02", 8D, 10D, 2, 9999999D))
        ' Tax type 01 takes the tax out of a tax-included amount. 1080 × 8 / 108 = 80 exactly, so
        ' the rounding code has no effect.
        Assert.Equal(80D, calc.GetShipmentAmountOfTax(1080D, "01", 8D, 10D, 1, 9999999D))
        Assert.Equal(0D, calc.GetShipmentAmountOfTax(1080D, "00", 8D, 10D, 0, 9999999D))
        ' The claim-side method uses the fifth argument, 10, when the rate is zero: 1000 × 10% =
        ' 100.
        Assert.Equal(100D, calc.GetClaimAmountOfTax(1000D, "05", 0D, 10D, 0, 9999999D))
    End Sub

    <Fact>
    Public Sub SlipTaxFromTotalOrFromLines()
        ' 333 + 333 + 334 (外税10%): 明細ごとは 33 × 3 = 99、合計からは 100
        Dim lines As Decimal = 0
        For Each amount As Decimal In {333D, 333D, 334D}
            ' Each line is taxed on its own with rounding code 1, so 33.3, 33.3 and 33.4 all
            ' become 33.
            lines += calc.GetShipmentAmountOfTax(amount, "02", 10D, 10D, 1, 999999D)
        Next
        Assert.Equal(99D, lines)
        ' The second argument carries the per-line sum. With code 0 the tax is recomputed from the
        ' slip total instead: 1000 × 10% = 100.
        Assert.Equal(100D, calc.GetShipmentAmountOfTaxTotal(1000D, lines, "02", 10D, 10D, 0, 999999D))
        ' With code 3 the method returns the passed per-line sum, 99, instead of the total-based
        ' 100.
        Assert.Equal(99D, calc.GetShipmentAmountOfTaxTotal(1000D, lines, "02", 10D, 10D, 3, 999999D))
    End Sub

    <Fact>
    Public Sub ValuesAreClippedToTheMaximumAndWeightConverts()
        Assert.Equal(9999D, calc.VerificationMaxValue(12345D, 9999D))
        ' Clipping is by magnitude: a negative value past the limit comes back as the negative
        ' limit.
        Assert.Equal(-9999D, calc.VerificationMaxValue(-12345D, 9999D))
        ' 100 × 500 = 50000 is above the limit, so the sale amount is clipped to 9999.
        Assert.Equal(9999D, calc.GetMoneyOfSalePrice(100D, 500D, 0, 9999D))
        ' With unit KGM the weight is quantity × unit weight: 5 × 0.247 = 1.235.
        Assert.Equal(1.235D, calc.GetWeightFromQuant(5D, 0.247D, "KGM", 0, 99999D))
        ' The reverse divides: 1 / 0.247 ≈ 4.05, which rounding code 1 brings to 4.
        Assert.Equal(4D, calc.GetQuantFromWeight(1D, 0.247D, "KGM", 1, 99999D))
        ' A zero unit weight yields 0 rather than a division error.
        Assert.Equal(0D, calc.GetQuantFromWeight(1D, 0D, "KGM", 1, 99999D))
    End Sub

    <Fact>
    Public Sub HashKeepsOrderDuplicatesAndOverwrites()
        Dim h As New IT2EXHashTable
        ' Add with False keeps a second entry under an existing key. The fourth argument is stored
        ' per entry and read back by position with getAddInfo.
        h.Add("OL_DELV_CD", "01", False, ">=")
        h.Add("OL_DELV_CD", "02", False, "<=")
        h.Add("OL_INDEX", "A")
        ' Add with True overwrites the existing OL_INDEX entry, so it stays single and its value
        ' becomes B.
        h.Add("OL_INDEX", "B", True, "")
        ' Insert at index 0 puts USER_CD ahead of the entries added earlier, shifting each of them
        ' up by one.
        h.Insert("USER_CD", "U1", 0)
        Assert.Equal({"USER_CD", "OL_DELV_CD", "OL_DELV_CD", "OL_INDEX"}, Enumerable.Range(0, h.Count).Select(Function(i) CStr(h.getKey(i))))
        ' Position 2 is the second OL_DELV_CD after the insert, so its extra information is <=.
        Assert.Equal("<=", h.getAddInfo(2))
        Assert.Equal("B", h("OL_INDEX"))
        ' Remove drops both OL_DELV_CD entries, leaving two keys with OL_INDEX second.
        h.Remove("OL_DELV_CD")
        Assert.Equal(2, h.Keys.Count)
        Assert.Equal("OL_INDEX", h.Keys(1))
        Assert.Equal("B", h.Values(1))
    End Sub

    <Fact>
    Public Sub GeneralXmlIsReadChangedAndSavedBack()
        ' A GUID-based name means the file does not exist yet, which the next assertion relies on.
        Dim file As String = Path.Combine(Path.GetTempPath(), "GN_Test_" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Dim xml As New clsGeneralXml(file)
            ' Reading fails for a missing file; initWriteXml then prepares a document to be
            ' written.
            Assert.False(xml.initReadXml())
            Assert.True(xml.initWriteXml())
            xml.setNewData("PAYER_NAME", "0001", "4900000000001", "支払法人A")
            xml.setNewData("PAYER_NAME", "0002", "4900000000002", "支払法人B")
            ' An integer value is written here and later read back as the string 1.
            xml.setEditValue("U01", "DISP_X", 1)
            Assert.True(xml.xmlFileMake())

            ' Each reopen reads the file from disk, so the assertions check what xmlFileMake
            ' actually saved.
            xml = New clsGeneralXml(file)
            Assert.True(xml.initReadXml())
            Assert.Equal("支払法人B", xml.getValue("PAYER_NAME", "0002", "4900000000002"))
            Assert.Equal("1", xml.getValue("U01", "DISP_X"))
            ' A key that was never set reads as an empty string, not an error.
            Assert.Equal(String.Empty, xml.getValue("U01", "DISP_Y"))
            Dim rows As DataRow() = Nothing
            xml.getDataRowAry(rows, "PAYER_NAME")
            Assert.Equal(2, rows.Length)
            xml.setEditValue("U01", "DISP_X", "0")
            ' An empty second argument still removes the 4900000000001 row, so only the 0002 row
            ' survives the next save.
            xml.delValue2("PAYER_NAME", String.Empty, "4900000000001")
            Assert.True(xml.xmlFileMake())

            xml = New clsGeneralXml(file)
            Assert.True(xml.initReadXml())
            xml.getDataRowAry(rows, "PAYER_NAME")
            Assert.Equal("0002", rows.Single()("KEY2"))
            Assert.Equal("0", xml.getValue("U01", "DISP_X"))
        Finally
            ' The temp file is removed even when an assertion fails.
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub CodeListGivesNameOrCodeAndName()
        Dim file As String = Path.Combine(Path.GetTempPath(), "CODE_Test_" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            IO.File.WriteAllText(file, "<CODE_LIST><UNIT_CODE><CODE>01</CODE><NAME>個</NAME></UNIT_CODE>" &
                                       "<UNIT_CODE><CODE>02</CODE><NAME>ケース</NAME></UNIT_CODE></CODE_LIST>")
            Dim list As New clsCodeListXml(file)
            Assert.True(list.initCodeList())
            ' getCodeList returns the CODE values in file order.
            Assert.Equal(New Object() {"01", "02"}, list.getCodeList("UNIT_CODE", False))
            ' Mode 1 returns only the NAME, and mode 11 returns CODE, separator and NAME. A code
            ' not in the list comes back unchanged.
            Assert.Equal("ケース", list.getFindCodeToNoCode("UNIT_CODE", "02", 1, ":"))
            Assert.Equal("01:個", list.getFindCodeToNoCode("UNIT_CODE", "01", 11, ":"))
            Assert.Equal("09", list.getFindCodeToNoCode("UNIT_CODE", "09", 11, ":"))
            ' A path that does not exist makes initCodeList return False.
            Assert.False(New clsCodeListXml(file & ".none").initCodeList())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

End Class
