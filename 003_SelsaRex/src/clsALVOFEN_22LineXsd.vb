''' <summary>
''' 検収伝票22行伝票出力データクラス
''' </summary>
''' <remarks></remarks>
Public Class clsALVOFEN_22LineXsd

#Region "変数"

    ''' <summary>
    ''' 商品情報テーブル
    ''' </summary>
    ''' <remarks></remarks>
    Private dtItemList As DataTable

    ''' <summary>
    ''' 計算、処理機能クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private calc As IT2CommonLib.ClsFuncCalculation

    ''' <summary>
    ''' 共通情報クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private info As IT2ShareInfo.clsShareInfo

#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        ' The shared info object is kept only to pass its two price settings to GetMoneyOfCost, so
        ' every amount in the output is computed with the same settings.
        calc = New IT2CommonLib.ClsFuncCalculation
        info = paraInfo
    End Sub

#End Region

#Region "外部メソッド"

    ''' <summary>
    ''' xsd用data情報
    ''' </summary>
    ''' <param name="paraDs">抽出データセット</param>
    ''' <param name="strXsdFile">XSDファイルのパス</param>
    ''' <param name="PrintDataSet">xsd用dataset</param>
    ''' <remarks></remarks>
    Public Function setXsd(ByVal paraDs As DataSet, _
                           ByVal strXsdFile As String, _
                           ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim aryDR() As DataRow = Nothing
            Dim strSelPOCode As String = String.Empty       ' この行のPoNo
            Dim strSelTACode As String = String.Empty       ' この行のTaNo
            Dim strPOCode As String = String.Empty          ' 前行のPoNo
            Dim strTACode As String = String.Empty          ' 前行のTaNo
            Dim strNextDeliCode As String = String.Empty    ' この行の納品コード
            Dim StrDeliCode As String = String.Empty        ' 前行の納品コード
            Dim strLineNo As String = String.Empty          ' 行Ｎｏ
            Dim iPageNum As Integer = 0
            Dim iPageNumInPO As Integer = 0
            Dim HeaderDr As DataRow = Nothing
            Dim LineDr As DataRow = Nothing
            Dim CreateFlg As Boolean = False
            Dim strSelQuery As String = String.Empty
            Dim iLineCount As Integer = 1

            ' PrintDataSet is replaced before any work starts, so the caller gets a new dataset
            ' built from the XSD schema even when the method later returns False.
            PrintDataSet = New DataSet()
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' The item table is created once per call; getItemList then clears and refills it for
            ' each slip, and the header and line builders read it for the slip being processed.
            CreateItemInfoTable()

            ' An empty filter keeps every row, and the sort order matters. Rows of one PO number,
            ' of one acceptance number within it, and of one final delivery code within that come
            ' next to each other. The loop relies on this when it compares each row's keys with
            ' the previous row's keys.
            aryDR = paraDs.Tables(0).Select("", "POL_DIRCT_DELV_CD,POL_TRADE_NUMBER,POD_LABEL_FREE_NAME,POD_FINL_DELV_CD,POD_LINE_NO")
            For Each dr As DataRow In aryDR
                strSelPOCode = GetStringItem(dr("POL_TRADE_NUMBER"))
                strSelTACode = GetStringItem(dr("POD_LABEL_FREE_NAME"))
                strNextDeliCode = GetStringItem(dr("POD_FINL_DELV_CD"))
                ' One leading zero is removed, so "0123" becomes "123" and "00123" becomes "0123".
                ' CreateLinesData and updateLinesData strip the code the same way, which lets the
                ' lookup below find the print row they wrote.
                If Left(strNextDeliCode, 1) = "0" Then
                    strNextDeliCode = Mid(strNextDeliCode, 2, Len(strNextDeliCode) - 1)
                End If
                strLineNo = GetStringItem(dr("POD_LINE_NO"))
                CreateFlg = False

                ' A new PO number starts a new slip. PAGE and ACCEPT_SEQUENCE both restart at 1,
                ' and a fresh detached HeaderDr is filled. Every row of the slip is copied from
                ' that HeaderDr.
                If strSelPOCode <> strPOCode Then
                    '新しいページの起票
                    iPageNum = 1
                    iPageNumInPO = 1
                    iLineCount = 1
                    HeaderDr = PrintDataSet.Tables(0).NewRow()

                    ' The item list must be rebuilt before CreateHeaderData, because the header's
                    ' numbered item slots and all later slot lookups for this slip read it.
                    If getItemList(paraDs, strSelPOCode, strSelTACode) = False Then
                        MsgBox("検収伝票内に6商品以上存在します" + vbCrLf + "ＰＯ番号：" + strSelPOCode + vbCrLf + "検収伝票番号：" + strSelTACode, MsgBoxStyle.Exclamation, "２２行伝票出力エラー")
                        Return False
                    Else
                        '２２行要印画データの起票（Header）
                        CreateHeaderData(paraDs, dr, HeaderDr, iPageNum, iPageNumInPO)
                    End If
                    CreateFlg = True
                Else
                    '同じＰＯ伝票にもうの検収伝票が存在する場合
                    If strSelTACode <> strTACode Then
                        ' Within the same PO, a new acceptance number opens a new slip. PAGE keeps
                        ' counting on from the previous slip, for example from 2 to 3, while
                        ' ACCEPT_SEQUENCE restarts at 01.
                        iPageNum = iPageNum + 1
                        iPageNumInPO = 1
                        iLineCount = 1
                        HeaderDr = PrintDataSet.Tables(0).NewRow()

                        If getItemList(paraDs, strSelPOCode, strSelTACode) = False Then
                            MsgBox("検収伝票内に6商品以上存在します" + vbCrLf + "ＰＯ番号：" + strSelPOCode + vbCrLf + "検収伝票番号：" + strSelTACode, MsgBoxStyle.Exclamation, "２２行伝票出力エラー")
                            Return False
                        Else
                            '２２行要印画データの起票（Header）
                            CreateHeaderData(paraDs, dr, HeaderDr, iPageNum, iPageNumInPO)
                        End If

                        CreateFlg = True
                    End If
                End If

                If CreateFlg = True Then
                    ' The first print row of each slip is the total row. It is a copy of the
                    ' header marked by setQuantAmountInfo, and updateQuantAmountInfo later adds
                    ' every input row's quantities into it.
                    LineDr = PrintDataSet.Tables(0).NewRow()
                    LineDr.ItemArray = HeaderDr.ItemArray
                    setQuantAmountInfo(dr, LineDr)
                    PrintDataSet.Tables(0).Rows.Add(LineDr)
                    iLineCount = iLineCount + 1
                End If

                ' The counter is one more than the print rows already placed on the page, so 23
                ' means 22 rows are full. The next page's number is written into the detached
                ' HeaderDr. Rows already added keep their old PAGE, because ItemArray copied the
                ' values. Rows copied from now on carry the new one.
                If iLineCount = 23 Then
                    ' 一ページの22行を超えたら、改ページ
                    iPageNum = iPageNum + 1
                    iPageNumInPO = iPageNumInPO + 1
                    ' The number is left-padded with zeros to five characters, so 3 becomes
                    ' "00003". ACCEPT_SEQUENCE is padded to two characters the same way, so 2
                    ' becomes "02".
                    HeaderDr("PAGE") = Left("00000", 5 - Len(GetStringItem(iPageNum))) & GetStringItem(iPageNum)
                    HeaderDr("ACCEPT_SEQUENCE") = Left("00", 2 - Len(GetStringItem(iPageNumInPO))) & GetStringItem(iPageNumInPO)
                    iLineCount = 1
                End If

                Dim selDeliDR() As DataRow = Nothing

                ' 明細行の起票（Lines）再描画
                strSelQuery = "PO_NO = '" & strSelPOCode & "'"
                strSelQuery = strSelQuery & " AND ACCEPT_NO = '" & strSelTACode & "'"
                strSelQuery = strSelQuery & " AND FINL_DELV_CD = '" & strNextDeliCode & "'"
                ' This finds the print row already written for this delivery point in this slip.
                ' The total row carries "****" as its code, so it only matches a delivery code
                ' that is itself "****".
                selDeliDR = PrintDataSet.Tables(0).Select(strSelQuery)

                ' Each delivery point gets one print row per slip. The first input row for it
                ' creates that row and sets its quantities. Later rows with the same code are
                ' added into it by updateLinesData.
                If selDeliDR.Length = 0 Then
                    LineDr = PrintDataSet.Tables(0).NewRow()
                    LineDr.ItemArray = HeaderDr.ItemArray
                    CreateLinesData(dr, LineDr)
                    updateQuantAmountInfo(dr, PrintDataSet, strSelPOCode, strSelTACode)
                    PrintDataSet.Tables(0).Rows.Add(LineDr)
                Else
                    ' Both the delivery row and the slip's total row receive this input row's
                    ' quantities, so the total row's QUANT_n always equals the sum over the slip's
                    ' delivery rows.
                    updateLinesData(dr, PrintDataSet, strSelPOCode, strSelTACode)
                    updateQuantAmountInfo(dr, PrintDataSet, strSelPOCode, strSelTACode)
                End If

                ' Changes are committed after each input row, so the Select calls on the next row
                ' see the rows added and updated here.
                PrintDataSet.AcceptChanges()

                ' Input is sorted by delivery code within a slip, so rows with the same code
                ' follow each other and merge into one print row. Only a change of code, or the
                ' first row of a slip, uses up a new line.
                If CreateFlg = True OrElse StrDeliCode <> strNextDeliCode Then
                    iLineCount = iLineCount + 1
                End If

                ' These previous-row keys drive the slip-change tests at the top of the loop and
                ' the line-count test above.
                StrDeliCode = strNextDeliCode
                strPOCode = strSelPOCode
                strTACode = strSelTACode
            Next
            ' True is returned only when every sorted input row has been processed.
            Return True
        Catch ex As Exception
            ' Any exception is reported in a message box and turned into False. The ByRef
            ' PrintDataSet still holds the rows added before the failure.
            MsgBox("２２行伝票出力エラー:" + ex.Message + vbCrLf + ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 商品情報テーブルの生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateItemInfoTable()
        Try
            ' A new table replaces any earlier one, so its ten columns are added only once per
            ' setXsd call.
            dtItemList = New DataTable

            With dtItemList.Columns
                .Add(New DataColumn("WM_ITEM_NO", GetType(String)))
                .Add(New DataColumn("ORDER_UNIT", GetType(String)))
                .Add(New DataColumn("PO_LINE_NO", GetType(Integer)))
                .Add(New DataColumn("ITEM_NAME", GetType(String)))
                .Add(New DataColumn("ITEM_SPEC", GetType(String)))
                .Add(New DataColumn("ORIGNL_PRICE", GetType(Decimal)))
                .Add(New DataColumn("AO_PRICE", GetType(Decimal)))
                .Add(New DataColumn("AO_PRICE_COR", GetType(Decimal)))
                .Add(New DataColumn("QUANT", GetType(Decimal)))
                .Add(New DataColumn("QUANT_COR", GetType(Decimal)))
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 商品情報テーブルのデータオブジェクトの作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function getItemList(ByVal tempDs As DataSet, _
                                 ByVal PONo As String, _
                                 ByVal TANo As String) As Boolean
        Try
            Dim aryDR() As DataRow = Nothing
            Dim strLineNo As String = String.Empty         ' 行Ｎｏ
            Dim decOrignlPrice As Decimal = 0         ' 原価金額
            Dim decOrderQuant As Decimal = 0           ' 納品数量
            Dim decShipQuant As Decimal = 0           ' 納品数量訂正
            Dim decOrderUnit As Decimal = 0         ' 発注単位
            Dim strOrderUnit As String = String.Empty

            ' Only rows are cleared, so the table keeps holding the items of the most recently
            ' processed slip.
            dtItemList.Rows.Clear()

            ' A slip without an acceptance number reads it as "" (GetStringItem), so its NULL
            ' rows are matched through ISNULL here and in GetHeaderAmount.
            aryDR = tempDs.Tables(0).Select("POL_TRADE_NUMBER = '" + PONo + "' AND ISNULL(POD_LABEL_FREE_NAME, '') = '" + TANo + "'", "POD_LINE_NO")
            For Each dr As DataRow In aryDR
                strLineNo = GetStringItem(dr("POD_LINE_NO"))
                decOrignlPrice = GetDecimalItem(dr("POD_ORIGNL_PRICE"))
                decOrderQuant = GetDecimalItem(dr("POD_DELV_ORDER_QUANT"))
                decShipQuant = GetDecimalItem(dr("POD_DELV_SHIP_QUANT"))
                decOrderUnit = GetDecimalItem(dr("POD_ORDER_UNIT"))
                ' The order unit goes through Decimal, then Integer, then text. A value that does
                ' not parse as an integer becomes 0 and is padded below to "000".
                strOrderUnit = GetStringItem(GetIntegerItem(decOrderUnit))
                ' Rows with the same POD_LINE_NO form one item. Cost amounts
                ' and quantities from every delivery point are summed into it.
                Dim aryFindDR() As DataRow = dtItemList.Select("PO_LINE_NO = '" & strLineNo & "'")
                ' PO_LINE_NO is an Integer column, so the quoted line number is compared as a
                ' number. The first input row for a line number creates the item.
                If aryFindDR.Length = 0 Then
                    Dim addDr As DataRow = dtItemList.NewRow
                    With addDr
                        .Item("WM_ITEM_NO") = GetStringItem(dr("POD_ORDER_ITEM_CD"))
                        ' The order unit is zero-padded to three characters, so 6 becomes "006".
                        .Item("ORDER_UNIT") = Left("000", 3 - Len(strOrderUnit)) & strOrderUnit
                        .Item("PO_LINE_NO") = GetStringItem(dr("POD_LINE_NO"))
                        .Item("ITEM_NAME") = GetStringItem(dr("POD_ITEM_KANA"))
                        .Item("ITEM_SPEC") = GetStringItem(dr("POD_ITEM_SPEC"))
                        .Item("ORIGNL_PRICE") = decOrignlPrice
                        ' The cost amount is worked out per input row from its quantity and unit
                        ' price with the shared settings. GetHeaderAmount sums the same per-row
                        ' values, so the slip total equals the sum of the item amounts.
                        .Item("AO_PRICE") = calc.GetMoneyOfCost(decOrderQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                        .Item("AO_PRICE_COR") = calc.GetMoneyOfCost(decShipQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                        .Item("QUANT") = decOrderQuant
                        .Item("QUANT_COR") = decShipQuant
                    End With
                    dtItemList.Rows.Add(addDr)
                Else
                    ' For a repeated line number, the two amounts and the two quantities are
                    ' added. Item code, name, spec, order unit and unit price stay as set by the
                    ' first row.
                    Dim orgDr As DataRow = aryFindDR(0)
                    Dim decAmount As Decimal = GetDecimalItem(orgDr.Item("AO_PRICE"))
                    Dim decAmount_C As Decimal = GetDecimalItem(orgDr.Item("AO_PRICE_COR"))
                    Dim decQuant As Decimal = GetDecimalItem(orgDr.Item("QUANT"))
                    Dim decQuant_C As Decimal = GetDecimalItem(orgDr.Item("QUANT_COR"))
                    With orgDr
                        .Item("AO_PRICE") = decAmount + calc.GetMoneyOfCost(decOrderQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                        .Item("AO_PRICE_COR") = decAmount_C + calc.GetMoneyOfCost(decShipQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                        .Item("QUANT") = decQuant + decOrderQuant
                        .Item("QUANT_COR") = decQuant_C + decShipQuant
                    End With
                End If
                dtItemList.AcceptChanges()
            Next

            ' CreateHeaderData gives each item its own numbered slot. More than six items makes
            ' setXsd show its error and stop without creating the slip. Six or fewer, including
            ' none, is accepted.
            If dtItemList.Rows.Count > 6 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' ヘラッダ情報の作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateHeaderData(ByVal tempDs As DataSet, _
                                 ByVal readDr As DataRow, _
                                 ByRef writeDr As DataRow, _
                                 ByVal poPage As Integer, _
                                 ByVal taPage As Integer)
        Try
            Dim strSellerCD As String = String.Empty
            Dim strDelvServiceCD As String = String.Empty
            Dim ItemNo As String = String.Empty
            Dim strPONo As String = String.Empty
            Dim strTANo As String = String.Empty

            ' These keys pick the same slip rows that getItemList used, so the header totals cover
            ' the same rows as the item list.
            strPONo = GetStringItem(readDr.Item("POL_TRADE_NUMBER"))
            strTANo = GetStringItem(readDr.Item("POD_LABEL_FREE_NAME"))


            With writeDr
                .Item("DC_CODE") = GetStringItem(readDr.Item("POL_DIRCT_DELV_CD"))
                .Item("DC_NAME") = GetStringItem(readDr.Item("POL_DIRCT_DELV_KANA"))
                .Item("PO_TYPE") = GetStringItem(readDr.Item("POL_ADD_TRADE_NUMBER"))
                .Item("PO_NO") = GetStringItem(readDr.Item("POL_TRADE_NUMBER"))
                .Item("WM_SEQUENCE") = GetStringItem(readDr.Item("POL_SUB_MAJOR_CATEG"))
                .Item("WM_DEPA_CODE") = GetStringItem(readDr.Item("POL_MAJOR_CATEG"))

                strSellerCD = GetStringItem(readDr.Item("POL_SELLER_CD"))
                ' The seller code is cut to its first six characters, so "12345678" becomes
                ' "123456".
                If Len(strSellerCD) > 6 Then
                    .Item("SELLER_CD") = Left(strSellerCD, 6)
                Else
                    .Item("SELLER_CD") = strSellerCD
                End If

                .Item("SELLER_NAME") = GetStringItem(readDr.Item("POL_SELLER_KANA"))
                .Item("ORDER_DATE") = GetStringItem(readDr.Item("POL_ORDER_DATE"))
                .Item("FINL_DELV_DATE") = GetStringItem(readDr.Item("POL_FINL_DELV_DATE"))

                strDelvServiceCD = GetStringItem(readDr.Item("POL_DELV_SERVICE_CD"))
                ' A code of two or more characters keeps only its last character, so "12" becomes
                ' "2". A shorter or empty code is copied as it is.
                If strDelvServiceCD <> String.Empty AndAlso Len(strDelvServiceCD) >= 2 Then
                    .Item("DELV_SERVICE_CD") = Right(strDelvServiceCD, 1)
                Else
                    .Item("DELV_SERVICE_CD") = strDelvServiceCD
                End If

                .Item("ACCEPT_NO") = GetStringItem(readDr.Item("POD_LABEL_FREE_NAME"))
                ' GetHeaderAmount writes the two slip totals directly into writeDr, which is this
                ' same header row.
                GetHeaderAmount(tempDs, writeDr, strPONo, strTANo)

                ' The page values come in as numbers and are zero-padded here, five characters for
                ' PAGE and two for ACCEPT_SEQUENCE.
                .Item("PAGE") = Left("00000", 5 - Len(GetStringItem(poPage))) & GetStringItem(poPage)
                .Item("ACCEPT_SEQUENCE") = Left("00", 2 - Len(GetStringItem(taPage))) & GetStringItem(taPage)

                Dim intCount As Integer = 1

                ' Slot n is the n-th item in order of PO_LINE_NO (a number, so 10 follows 9).
                ' CreateLinesData, updateLinesData and updateQuantAmountInfo walk the same sorted
                ' list, which keeps QUANT_n on the same item as WM_ITEM_NO_n. Slots past the item
                ' count keep what the fresh HeaderDr holds and never carry values from an earlier
                ' slip.
                For Each dr As DataRow In dtItemList.Select("", "PO_LINE_NO")

                    ItemNo = GetStringItem(dr("WM_ITEM_NO"))

                    ' As with delivery codes, only one leading zero is removed from the item code,
                    ' so "0456" prints as "456".
                    If Left(ItemNo, 1) = "0" Then
                        .Item("WM_ITEM_NO_" & intCount) = Mid(ItemNo, 2, Len(ItemNo) - 1)
                    Else
                        .Item("WM_ITEM_NO_" & intCount) = ItemNo
                    End If
                    .Item("ORDER_UNIT_" & intCount) = GetStringItem(dr("ORDER_UNIT"))
                    .Item("PO_LINE_NO_" & intCount) = GetStringItem(dr("PO_LINE_NO"))
                    .Item("ITEM_NAME_" & intCount) = GetStringItem(dr("ITEM_NAME"))
                    .Item("ITEM_SPEC_" & intCount) = GetStringItem(dr("ITEM_SPEC"))
                    .Item("ORIGNL_PRICE_" & intCount) = GetDecimalItem(dr("ORIGNL_PRICE"))
                    .Item("AMOUNT_ORIGNL_PRICE_" & intCount) = GetDecimalItem(dr("AO_PRICE"))
                    .Item("AMOUNT_ORIGNL_PRICE_CORRECT_" & intCount) = GetDecimalItem(dr("AO_PRICE_COR"))
                    intCount = intCount + 1
                Next

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ヘラッダ情報金額部。分を除き（ＰＯ番号と検収番号まとめ）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetHeaderAmount(ByVal tempDs As DataSet, ByRef writeDr As DataRow, ByVal PONo As String, ByVal TANo As String)
        Try
            Dim aryDR() As DataRow = Nothing
            Dim decAmount As Decimal = 0 '金額
            Dim decAmount_C As Decimal = 0 ' 訂正金額
            Dim decOrignlPrice As Decimal = 0 ' 原単価
            Dim decOrderQuant As Decimal = 0 '発注数
            Dim decShipQuant As Decimal = 0 '納品数

            ' The filter matches getItemList's filter, including the ISNULL treatment of a missing
            ' acceptance number.
            aryDR = tempDs.Tables(0).Select("POL_TRADE_NUMBER = '" + PONo + "' AND ISNULL(POD_LABEL_FREE_NAME, '') = '" + TANo + "'", "POD_LINE_NO")

            For Each dr As DataRow In aryDR
                decOrignlPrice = GetDecimalItem(dr("POD_ORIGNL_PRICE"))
                decOrderQuant = GetDecimalItem(dr("POD_DELV_ORDER_QUANT"))
                decShipQuant = GetDecimalItem(dr("POD_DELV_SHIP_QUANT"))
                decAmount = decAmount + calc.GetMoneyOfCost(decOrderQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
                decAmount_C = decAmount_C + calc.GetMoneyOfCost(decShipQuant, decOrignlPrice, info.CHAIN_CAL_ORIGNL_PRICE, info.MAX_AMOUNT_ORIGNL_PRICE)
            Next

            ' Both totals are 0 when the slip has no matching rows.
            writeDr("TOTAL_ORIGNL_PRICE") = decAmount
            writeDr("TOTAL_ORIGNL_PRICE_CORRECT") = decAmount_C

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 納品小計行情報の取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub setQuantAmountInfo(ByVal readDr As DataRow, _
                                   ByRef writeDr As DataRow)

        Try

            With writeDr
                ' "****" marks the total row. updateQuantAmountInfo searches for this value, so it
                ' must not change without changing that query too.
                .Item("FINL_DELV_CD") = "****"
                .Item("FINL_DELV_NAME") = "***  ｺﾞｳｹｲ  ***"
            End With


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 納品小計行情報の更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateQuantAmountInfo(ByVal readDr As DataRow, _
                                      ByRef printDs As DataSet, _
                                      ByVal strPONo As String, _
                                      ByVal strTANo As String)
        Try
            Dim printDr() As DataRow = Nothing
            Dim strSelQuery As String = String.Empty

            ' The PO and acceptance numbers plus the "****" marker select the one total row of the
            ' current slip.
            strSelQuery = "PO_NO = '" & strPONo & "'"
            strSelQuery = strSelQuery & " AND ACCEPT_NO = '" & strTANo & "'"
            strSelQuery = strSelQuery & " AND FINL_DELV_CD = '****'"
            printDr = printDs.Tables(0).Select(strSelQuery)

            ' If the slip has no total row yet, the quantities are not added anywhere, so setXsd
            ' must add the total row before any delivery row.
            If printDr.Length > 0 Then

                With printDr(0)
                    Dim iCount As Integer = 1
                    For Each dr As DataRow In dtItemList.Select("", "PO_LINE_NO")

                        ' The slot index is the item's position in the list sorted by PO_LINE_NO.
                        ' An empty slot reads as 0 through GetDecimalItem, so the first addition
                        ' starts from zero. A line number missing from the list changes nothing.
                        If GetStringItem(readDr.Item("POD_LINE_NO")) = GetStringItem(dr("PO_LINE_NO")) Then
                            .Item("QUANT_" & iCount) = GetDecimalItem(.Item("QUANT_" & iCount)) + GetDecimalItem(readDr.Item("POD_DELV_ORDER_QUANT"))
                            .Item("QUANT_CORRECT_" & iCount) = GetDecimalItem(.Item("QUANT_CORRECT_" & iCount)) + GetDecimalItem(readDr.Item("POD_DELV_SHIP_QUANT"))
                            Exit For
                        End If
                        iCount = iCount + 1
                    Next

                End With

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 行明細の取得
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateLinesData(ByVal readDr As DataRow, _
                                ByRef writeDr As DataRow)

        Try

            Dim FinlCode As String = GetStringItem(readDr.Item("POD_FINL_DELV_CD"))

            With writeDr

                ' The stored code is stripped the same way as in setXsd, so the later lookups by
                ' FINL_DELV_CD find this row.
                If Left(FinlCode, 1) = "0" Then
                    .Item("FINL_DELV_CD") = Mid(FinlCode, 2, Len(FinlCode) - 1)
                Else
                    .Item("FINL_DELV_CD") = FinlCode
                End If

                .Item("FINL_DELV_NAME") = GetStringItem(readDr.Item("POD_FINL_DELV_KANA"))
                Dim iCount As Integer = 1
                ' Only the slot of this row's line number is set. Other slots keep what was copied
                ' from HeaderDr, and updateLinesData fills them when further rows for this
                ' delivery point arrive.
                For Each dr As DataRow In dtItemList.Select("", "PO_LINE_NO")

                    If GetStringItem(readDr.Item("POD_LINE_NO")) = GetStringItem(dr("PO_LINE_NO")) Then
                        .Item("QUANT_" & iCount) = GetDecimalItem(readDr.Item("POD_DELV_ORDER_QUANT"))
                        .Item("QUANT_CORRECT_" & iCount) = GetDecimalItem(readDr.Item("POD_DELV_SHIP_QUANT"))
                        Exit For
                    End If
                    iCount = iCount + 1
                Next

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' 行明細の更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub updateLinesData(ByVal readDr As DataRow, _
                                ByRef printDs As DataSet, _
                                ByVal strPONo As String, _
                                ByVal strTANo As String)
        Try
            Dim printDr() As DataRow = Nothing
            Dim strSelQuery As String = String.Empty
            Dim FinlCode As String = GetStringItem(readDr.Item("POD_FINL_DELV_CD"))


            ' Stripping the leading zero here keeps the key equal to the one CreateLinesData
            ' stored.
            If Left(FinlCode, 1) = "0" Then
                FinlCode = Mid(FinlCode, 2, Len(FinlCode) - 1)
            End If

            strSelQuery = "PO_NO = '" & strPONo & "'"
            strSelQuery = strSelQuery & " AND ACCEPT_NO = '" & strTANo & "'"
            strSelQuery = strSelQuery & " AND FINL_DELV_CD = '" & FinlCode & "'"

            printDr = printDs.Tables(0).Select(strSelQuery)

            ' If no row for this delivery point exists, nothing is updated. setXsd calls this only
            ' after its own lookup has found the row.
            If printDr.Length > 0 Then

                With printDr(0)
                    Dim iCount As Integer = 1
                    For Each dr As DataRow In dtItemList.Select("", "PO_LINE_NO")

                        If GetStringItem(readDr.Item("POD_LINE_NO")) = GetStringItem(dr("PO_LINE_NO")) Then
                            ' The quantities are added onto the slot's current value, so the
                            ' ordered and shipped totals for this delivery point grow with each
                            ' input row.
                            .Item("QUANT_" & iCount) = GetDecimalItem(.Item("QUANT_" & iCount)) + GetDecimalItem(readDr.Item("POD_DELV_ORDER_QUANT"))
                            .Item("QUANT_CORRECT_" & iCount) = GetDecimalItem(.Item("QUANT_CORRECT_" & iCount)) + GetDecimalItem(readDr.Item("POD_DELV_SHIP_QUANT"))
                            Exit For
                        End If
                        iCount = iCount + 1
                    Next

                End With

            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' オブジェクトのデータを文字型に変換する(値がなければEmptyを返す)
    ''' </summary>
    ''' <param name="obj">データオブジェクト</param>
    ''' <returns>文字型データ</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull gives an empty string. Nothing also ends as empty, because ToString throws
            ' and the catch returns empty. A date of the data (DATETIME) is its yyyyMMdd text.
            If TypeOf obj Is Date Then Return CDate(obj).ToString("yyyyMMdd")
            If IsDBNull(obj) Then
                Return String.Empty
            Else
                Return obj.ToString
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトを１０進数にキャスト
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, _
                                    Optional ByVal OverFlowDec As Decimal = 0D) As Decimal
        Try

            Dim transDec As Decimal

            ' A DBNull value gives 0, not the fallback, while text that does not parse gives
            ' OverFlowDec. Parsing uses the current culture's number format.
            If IsDBNull(obj) Then
                Return 0D
            Else
                If Decimal.TryParse(CStr(obj), transDec) Then
                    Return transDec
                Else
                    Return OverFlowDec
                End If
            End If

        Catch ex As Exception
            Return 0D
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトを数値データの戻す
    ''' </summary>
    ''' <param name="obj"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim transInt As Integer = 0

            If IsDBNull(obj) Then
                Return 0
            Else
                ' Text with a fraction, such as "1.5", does not parse as an Integer and gives 0,
                ' the same as a DBNull value or a failed conversion.
                If Integer.TryParse(CStr(obj), transInt) Then
                    Return transInt
                Else
                    Return 0
                End If
            End If

        Catch ex As Exception
            Return 0
        End Try
    End Function
#End Region

End Class
