' Builds the print data set for a picking list that lays delivery destinations side by side per
' item. Source rows are sorted and grouped by seller code, delivery date, two extra text fields
' and the item code. Each group becomes one or more output rows with up to 16 destination slots,
' each holding a code, a kana name and a summed ship quantity. The constructor keeps the report
' definition path, which setXsd loads through clsPrintXml to get the source-to-XSD column map.
' Group totals are gathered in three hashtables during the row pass and stamped onto every output
' row of the group in a second pass.
Imports IT2CommonLib

Public Class clsOrderPickXXsdForObvino
#Region "06-paramter"
    ''' <summary>
    ''' Report definition path; setXsd reads it through clsPrintXml.initReadXml on every call.
    ''' </summary>
    Private strRptDefFile As String
#End Region

#Region "08-method"
    ' コンストラクタ
    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    ''' <summary>
    ''' Returns True with PrintDataSet filled, or False on any failure. PrintDataSet is only
    ''' replaced once the definition file has loaded, so an early False from initReadXml leaves the
    ''' caller's value untouched. A later failure can leave it partly filled.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, _
                                    ByVal strXsdFile As String, _
                                    ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim dr() As DataRow = Nothing
            Dim drZS As System.Data.DataRow = Nothing

            Dim clsSetXsdData As clsPrintXml
            Dim dataMapDataRowAry() As DataRow = Nothing

            Dim clsFuncDS As New IT2CommonLib.ClsFuncDataSet
            Dim strCurrentAll As String = String.Empty
            Dim strBeforeAll As String = String.Empty
            Dim strCurrentWhat As String = String.Empty
            Dim strBeforeWhat As String = String.Empty

            ' The destination code and name, together with curdcimRA044_SU, form a pending slot: a
            ' destination is written only when a later row brings a different destination or the
            ' group ends.
            Dim curstrOL_FINL_DELV_CD As String = String.Empty
            Dim curstrRA044_MSE_CD As String = String.Empty
            Dim curdcimRA044_SUM_SU As Decimal = CType(0, Decimal)
            Dim curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE As Decimal = CType(0, Decimal)
            Dim curdcimOD_SHIP_AMOUNT_SELL_PRICE As Decimal = CType(0, Decimal)
            Dim curdcimRA044_SU As Decimal = CType(0, Decimal)
            ' curintPageJp counts processed source rows and only tells the first row and empty
            ' input apart. curintPageWhat is the number of slots already filled on drZS.
            Dim curintPageJp As Integer = 0
            Dim curintPageWhat As Integer = 0

            Dim curstrOL_FINL_DELV_KANA As String = String.Empty
            Dim curstrRA044_MSE_NM As String = String.Empty

            Dim drBefore As DataRow = Nothing
            ' Group totals keyed by the concatenated group key. A, B and C hold ship quantity,
            ' original-price amount and sell-price amount. Hashtable.Add throws on a repeated key,
            ' which ends in the Catch below.
            Dim hashtableA As New Hashtable
            Dim hashtableB As New Hashtable
            Dim hashtableC As New Hashtable

            clsSetXsdData = New clsPrintXml
            ' Must run before getDataMapDataRowAry, which reads the loaded definition.
            If clsSetXsdData.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            PrintDataSet = New DataSet
            ' The XSD gives Tables(0) its columns, including the numbered slot columns filled
            ' below.
            PrintDataSet.ReadXmlSchema(strXsdFile)

            If clsSetXsdData.getDataMapDataRowAry(dataMapDataRowAry) = False Then
                Return False
            End If

            '商品別納品先横並びピッキングリスト単位（RA044_TRI_CD  +  RA044_NOU_DT）の件数じゃループする
            dr = paraDs.Tables(0).Select("", "OL_SELLER_CD,OL_CORRECT_DIRCT_DELV_DATE,OD_EXTRA_TEXT4,OD_EXTRA_TEXT2,OD_ORDER_ITEM_CD,OL_FINL_DELV_CD")

            ' The sort keeps each group contiguous and orders destinations within it. The grouping
            ' and slot logic depend on this, because a key seen again later would start a new
            ' group and repeat a hashtable key.
            For Each dataRow As DataRow In dr
                ' The group key is split into strCurrentAll (seller and date) and strCurrentWhat
                ' (the item parts); both must match the previous row for the group to continue.
                strCurrentAll = clsFuncDS.DB2String(dataRow("OL_SELLER_CD")) _
                & clsFuncDS.DB2String(dataRow("OL_CORRECT_DIRCT_DELV_DATE"))

                strCurrentWhat = clsFuncDS.DB2String(dataRow("OD_EXTRA_TEXT4"))

                strCurrentWhat = strCurrentWhat & clsFuncDS.DB2String(dataRow("OD_EXTRA_TEXT2"))

                strCurrentWhat = strCurrentWhat & clsFuncDS.DB2String(dataRow("OD_ORDER_ITEM_CD"))
                curstrOL_FINL_DELV_CD = clsFuncDS.DB2String(dataRow("OL_FINL_DELV_CD"))
                curstrOL_FINL_DELV_KANA = clsFuncDS.DB2String(dataRow("OL_FINL_DELV_KANA"))

                '商品別納品先横並びピッキングリスト単位（RA044_TRI_CD  +  RA044_NOU_DT  +  RA044_SHO_CD  +  RA044_SHO_NM  +  RA044_SHO_KKK）同じじゃないなら
                If Not (strCurrentAll = strBeforeAll AndAlso strCurrentWhat = strBeforeWhat) OrElse curintPageWhat >= 16 Then
                    'キーブレイク
                    If curintPageJp > 0 Then
                        '途中で改行始まり
                        If strCurrentAll <> strBeforeAll OrElse strCurrentWhat <> strBeforeWhat Then
                            '改頁
                            If curintPageWhat >= 16 Then
                                '前レコード設定する
                                PrintDataSet.Tables(0).Rows.Add(drZS)
                                '新しいレコード作用
                                drZS = PrintDataSet.Tables(0).NewRow

                                ' Continuation row: a full row is closed, and the new one copies
                                ' its mapped header values from the previous source row, because
                                ' the pending slot belongs to that row's group.
                                For intA As Integer = 0 To dataMapDataRowAry.Length - 1
                                    If IsDBNull(drBefore(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA)))) Then
                                        If clsFuncDS.getColType(drBefore, clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))) = 1 Then
                                            clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), 0)
                                        Else
                                            clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), "")
                                        End If
                                    Else
                                        clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), drBefore(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))))
                                    End If
                                Next
                                curintPageWhat = 0
                            End If
                            ' Flushes the pending destination of the ending group into its last
                            ' slot, for example slot 3 after two earlier destinations.
                            curintPageWhat = curintPageWhat + 1

                            clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_CD" & curintPageWhat.ToString, curstrRA044_MSE_CD)
                            clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_NM" & curintPageWhat.ToString, curstrRA044_MSE_NM)
                            clsFuncDS.setObj2DrNoNull(drZS, "RA044_SU" & curintPageWhat.ToString, curdcimRA044_SU)

                            ' Clearing the pending code stops the slot block further down from
                            ' writing this destination a second time into the next group's row.
                            curstrRA044_MSE_CD = String.Empty

                        End If

                        ' 前レコード設定する
                        PrintDataSet.Tables(0).Rows.Add(drZS)

                        If strCurrentAll <> strBeforeAll OrElse strCurrentWhat <> strBeforeWhat Then
                            '改頁
                            hashtableA.Add(strBeforeAll & strBeforeWhat, curdcimRA044_SUM_SU)
                            ' Totals are stored under the previous key before they are reset, so
                            ' each group's sums cover only its own rows.
                            hashtableB.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE)
                            hashtableC.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_SELL_PRICE)
                            curdcimRA044_SUM_SU = CType(0, Decimal)
                            curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE = CType(0, Decimal)
                            curdcimOD_SHIP_AMOUNT_SELL_PRICE = CType(0, Decimal)
                            curdcimRA044_SU = CType(0, Decimal)
                        End If
                    End If

                    ' 新しいレコード作用
                    drZS = PrintDataSet.Tables(0).NewRow

                    ' For each mapped column, a null source value becomes 0 when getColType
                    ' reports 1 and an empty string otherwise; any other value is copied as is.
                    For intA As Integer = 0 To dataMapDataRowAry.Length - 1
                        If IsDBNull(dataRow(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA)))) Then
                            If clsFuncDS.getColType(dataRow, clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))) = 1 Then
                                clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), 0)
                            Else
                                clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), "")
                            End If
                        Else
                            clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), dataRow(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))))
                        End If
                    Next

                    ' Only a key break updates the previous key. A break caused by 16 full slots
                    ' keeps it, so totals keep accumulating across continuation rows of the same
                    ' group.
                    strBeforeAll = strCurrentAll
                    strBeforeWhat = strCurrentWhat

                    ' Set to 0 on every key break, so at the slot block below the count is at most
                    ' 15 and no row ever gets more than 16 slots.
                    curintPageWhat = 0
                End If

                '商品有の場合、
                If curstrRA044_MSE_CD <> String.Empty Then
                    ' A repeat of the same destination is not written; its quantity keeps adding
                    ' to the pending slot. Example: destinations A, A, B with quantities 2, 3 and
                    ' 4 put A=5 into slot 1 when B arrives, and B=4 stays pending.
                    If curstrOL_FINL_DELV_CD <> curstrRA044_MSE_CD Then
                        curintPageWhat = curintPageWhat + 1

                        clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_CD" & curintPageWhat.ToString, curstrRA044_MSE_CD)
                        clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_NM" & curintPageWhat.ToString, curstrRA044_MSE_NM)
                        clsFuncDS.setObj2DrNoNull(drZS, "RA044_SU" & curintPageWhat.ToString, curdcimRA044_SU)

                        ' Only the per-destination quantity restarts; the group sums continue.
                        curdcimRA044_SU = CType(0, Decimal)
                    End If
                End If

                '出荷数
                If Not IsDBNull(dataRow("OD_SHIP_QUANT")) Then
                    ' A null quantity adds nothing to either sum.
                    curdcimRA044_SUM_SU = curdcimRA044_SUM_SU + CType(dataRow("OD_SHIP_QUANT"), Decimal)
                    curdcimRA044_SU = curdcimRA044_SU + CType(dataRow("OD_SHIP_QUANT"), Decimal)
                End If

                '相手渡単価発注金額
                If Not IsDBNull(dataRow("OD_SHIP_AMOUNT_ORIGNL_PRICE")) Then
                    curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE = curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE + CType(dataRow("OD_SHIP_AMOUNT_ORIGNL_PRICE"), Decimal)
                End If

                '（当社）発注金額
                If Not IsDBNull(dataRow("OD_SHIP_AMOUNT_SELL_PRICE")) Then
                    curdcimOD_SHIP_AMOUNT_SELL_PRICE = curdcimOD_SHIP_AMOUNT_SELL_PRICE + CType(dataRow("OD_SHIP_AMOUNT_SELL_PRICE"), Decimal)
                End If

                curintPageJp = curintPageJp + 1

                ' The current row's destination becomes the pending slot; drBefore keeps the row
                ' that continuation rows copy from.
                curstrRA044_MSE_CD = curstrOL_FINL_DELV_CD
                curstrRA044_MSE_NM = curstrOL_FINL_DELV_KANA
                drBefore = dataRow
            Next

            '最後レコード
            If curintPageWhat >= 16 Then
                ' Slot 16 was filled on the last row, so that row is closed and the final pending
                ' destination goes into slot 1 of a copied continuation row.
                PrintDataSet.Tables(0).Rows.Add(drZS)
                If strCurrentAll <> strBeforeAll OrElse strCurrentWhat <> strBeforeWhat Then
                    '改頁
                    hashtableA.Add(strBeforeAll & strBeforeWhat, curdcimRA044_SUM_SU)
                    hashtableB.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE)
                    hashtableC.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_SELL_PRICE)
                    curdcimRA044_SUM_SU = CType(0, Decimal)
                    curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE = CType(0, Decimal)
                    curdcimOD_SHIP_AMOUNT_SELL_PRICE = CType(0, Decimal)
                    curdcimRA044_SU = CType(0, Decimal)
                End If

                drZS = PrintDataSet.Tables(0).NewRow
                For intA As Integer = 0 To dataMapDataRowAry.Length - 1
                    If IsDBNull(drBefore(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA)))) Then
                        If clsFuncDS.getColType(drBefore, clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))) = 1 Then
                            clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), 0)
                        Else
                            clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), "")
                        End If
                    Else
                        clsFuncDS.setObj2DrNoNull(drZS, clsSetXsdData.getXSDColumnName(dataMapDataRowAry(intA)), drBefore(clsSetXsdData.getDBColumnName(dataMapDataRowAry(intA))))
                    End If
                Next
                curintPageWhat = 1
            Else
                ' Otherwise the final pending destination takes the next free slot. With A, A, B
                ' it lands in slot 2 with quantity 4.
                curintPageWhat = curintPageWhat + 1
            End If

            ' Skipped on empty input, which leaves the table empty and still returns True.
            If curintPageJp > 0 Then
                clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_CD" & curintPageWhat.ToString, curstrRA044_MSE_CD)
                clsFuncDS.setObj2DrNoNull(drZS, "RA044_MSE_NM" & curintPageWhat.ToString, curstrRA044_MSE_NM)
                clsFuncDS.setObj2DrNoNull(drZS, "RA044_SU" & curintPageWhat.ToString, curdcimRA044_SU)

                PrintDataSet.Tables(0).Rows.Add(drZS)
                ' Final group totals; with A, A, B the quantity total is 9.
                hashtableA.Add(strBeforeAll & strBeforeWhat, curdcimRA044_SUM_SU)
                hashtableB.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_ORIGNL_PRICE)
                hashtableC.Add(strBeforeAll & strBeforeWhat, curdcimOD_SHIP_AMOUNT_SELL_PRICE)
            End If

            ' Second pass: a key is rebuilt from the output row's own columns. It finds the stored
            ' totals only when these five columns carry the same strings, in the same order, as
            ' the source fields joined into the group key.
            For Each dataRow As DataRow In PrintDataSet.Tables(0).Rows
                strCurrentAll = clsFuncDS.DB2String(dataRow("RA044_TRI_CD")) _
                & clsFuncDS.DB2String(dataRow("RA044_NOU_DT"))
                strCurrentAll = strCurrentAll & clsFuncDS.DB2String(dataRow("RA044_SHO_KKK"))
                strCurrentAll = strCurrentAll & clsFuncDS.DB2String(dataRow("RA044_SHO_NM"))
                strCurrentAll = strCurrentAll & clsFuncDS.DB2String(dataRow("RA044_SHO_CD"))

                ' Every output row of a group, continuation rows included, receives the same group
                ' totals.
                dataRow("RA044_SUM_SU") = hashtableA.Item(strCurrentAll)
                dataRow("RA044_GEN_GAK") = hashtableB.Item(strCurrentAll)
                dataRow("RA044_BAI_GAK") = hashtableC.Item(strCurrentAll)
            Next

            ' Commits the added rows and total assignments, so the returned set holds no pending
            ' changes.
            PrintDataSet.AcceptChanges()

            Return True
        Catch ex As Exception
            ' Any exception, including a repeated hashtable key, is shown to the user with its
            ' stack trace and reported as False.
            MsgBox("商品別納品先横並びピッキングリスト出力エラー:" + ex.Message + vbCrLf + ex.StackTrace)
            Return False
        End Try
    End Function
#End Region
End Class
