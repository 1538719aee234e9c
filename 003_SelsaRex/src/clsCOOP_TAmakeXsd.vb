' Builds the print DataSet for a slip report from order rows. setXsd reads a report definition
' through clsPrintXml and loads the print schema from an XSD file. It then walks the input rows
' sorted by delivery code, delivery date, trade number, OL_INDEX and line number. Each run of rows
' sharing an OL_INDEX becomes one print row: the first row supplies the mapped and header columns,
' every row adds numbered detail columns, and running totals are written when the group closes.
' Fixed-position numbers are cut from OD_USE, OD_ITEM_SPEC_KANA and OL_FREE_KANA and checked by
' DecimalCheck; a group with any failed check is left out, and its messages go to a log file on
' the desktop.
Imports System.IO
Imports System.Text

''' <summary>
''' Holds only the definition path and report name between calls. Every working value of setXsd is
''' local, and Pxml is replaced on each call.
''' </summary>
Public Class clsCOOP_TAmakeXsd

    ''' <summary>
    ''' Report definition reader, created anew at the start of each setXsd call and used for the
    ''' mapping between input and print column names.
    ''' </summary>
    Dim Pxml As clsPrintXml
    ''' <summary>
    ''' Path of the report definition file given to the constructor and read by initReadXml in
    ''' setXsd.
    ''' </summary>
    Private strRptDefFile As String
    ''' <summary>
    ''' Fixed name used in the message box titles, the log file name and the log heading.
    ''' </summary>
    Private reportName As String

    'コンストラクタ
    Public Sub New(ByRef paraRptDefFile As String)

        strRptDefFile = paraRptDefFile

        reportName = "伝票"

    End Sub

    ''' <summary>
    ''' Returns True only when at least one print row was produced. PrintDataSet is replaced with a
    ''' new DataSet built from the schema in strXsdFile. False comes back on a definition read
    ''' failure, when no row is kept, or after any exception, which is shown in a message box rather
    ''' than thrown; a column missing from paraDs.Tables(0) ends up there.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

        Try
            Dim drSelect() As DataRow = Nothing
            Dim drData As DataRow = Nothing
            Dim drDataMappingAry() As DataRow = Nothing
            Dim clsFDS As New IT2CommonLib.ClsFuncDataSet

            ' Counts detail rows seen so far. It stays 0 until the first row, so the first
            ' OL_INDEX change has no earlier group to close.
            Dim meisaiCount As Integer = 0
            Dim intItemCount As Integer = 0
            Dim wkString As String = String.Empty
            Dim oldLineNo As String = String.Empty
            Dim wkIndex As String = String.Empty
            ' firstFlg turns False when any check in the current group fails, which keeps that
            ' group's row out of the table. firstFlg2 stays True until the group's header columns
            ' are written.
            Dim firstFlg As Boolean = True
            Dim firstFlg2 As Boolean = True
            Dim wkShipCode As String = String.Empty
            Dim wkReturnNum As Decimal = 0
            Dim wkErrMsg As String = String.Empty
            Dim aryErrMsg As New ArrayList
            Dim ErrFileName As String = String.Empty

            ' Per-group running totals: order quantity and amount before and after correction,
            ' sale amounts, and the count of corrected lines. All are cleared when a group is
            ' closed.
            Dim wkAmountTotal As Decimal = 0
            Dim wkAmountTotalTei As Decimal = 0
            Dim wkAmountTotalTei2 As Decimal = 0
            Dim wkUriageGokeiKingaku As Decimal = 0
            Dim wkUriageGokeiKingakuTei As Decimal = 0
            Dim wkUriageGokeiKingakuTei2 As Decimal = 0
            Dim wkOd_Forr_Alloc_Amo As Decimal = 0
            Dim wkOd_Forr_Alloc_AmoTei As Decimal = 0
            ' diNum and fraNum receive the integer and decimal parts from Num_Int_Dec and are
            ' reused for every split.
            Dim diNum As Decimal = 0
            Dim fraNum As Decimal = 0
            Dim wkOd_Pack_Quan As Integer = 0
            Dim wkOd_Sell_Price As Decimal = 0
            Dim wkOd_Sell_PriceMax As Decimal = 0
            Dim wkMakerAmount As Decimal = 0
            Dim wkSellAmount As Decimal = 0
            Dim wkOd_Pack_Quan_Tei As Decimal = 0
            Dim wkAmountTotalTei2Cnt As Integer = 0
            ' Set when any line in the group has a positive OD_SELL_PRICE; sale totals are printed
            ' only then.
            Dim wkSellPriceFLG As Boolean = False
            ' tmpPaperIrisu is the per-case count that turns quantities into case counts. rarm is
            ' the piece conversion divisor, and wk_u1 is the converted order quantity of the
            ' current line.
            Dim tmpPaperIrisu As Decimal = 0
            Dim tmpPaperIrisu_Tei As Decimal = 0
            Dim wk_u1 As Decimal = 0
            Dim rarm As Decimal = 0

            Pxml = New clsPrintXml

            If Pxml.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            'まず読み込む時のマッピング定義を基に帳票セットスキーマを作成する
            PrintDataSet = New DataSet
            ' Only the schema is loaded; Tables(0) starts empty and receives one row per accepted
            ' group.
            PrintDataSet.ReadXmlSchema(strXsdFile)

            If Pxml.getDataMapDataRowAry(drDataMappingAry) = False Then
                Return False
            End If

            ' The empty filter keeps every row. The sort puts rows of one OL_INDEX next to each
            ' other in line order, which the change check below depends on, since it compares only
            ' OL_INDEX with the previous row.
            drSelect = paraDs.Tables(0).Select("", "OL_FINL_DELV_CD,OL_FINL_DELV_DATE,OL_ADD_TRADE_NUMBER,OL_INDEX,OD_ADD_LINE_NO")
            For Each drTable As DataRow In drSelect
                wkIndex = GetStringItem(drTable("OL_INDEX"))
                ' A new OL_INDEX closes the previous group by writing its totals, then opens a new
                ' print row.
                If oldLineNo <> wkIndex Then
                    ' Closes the previous group. The order quantity total is split into an integer
                    ' and one decimal digit. The corrected quantity and the corrected line count
                    ' are written only when some line was corrected. Corrected amounts are written
                    ' only when they differ from the originals.
                    If meisaiCount > 0 Then
                        '総額
                        clsFDS.setObj2DrNoNull(drData, "COL_GEN_GAK_TOTAL", CheckMaxValue(wkAmountTotal, 999999999))

                        '売上合計金額
                        If wkSellPriceFLG Then
                            clsFDS.setObj2DrNoNull(drData, "COL_BAI_GAK_TOTAL", CheckMaxValue(wkUriageGokeiKingaku, 999999999))
                        End If

                        '発注数量合計整数
                        Num_Int_Dec(wkOd_Forr_Alloc_Amo, diNum, fraNum, 1)
                        clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_INT", diNum)
                        '発注数量合計小数
                        If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_DEC", fraNum)

                        '訂正後発注数量合計整数
                        If wkOd_Forr_Alloc_AmoTei > 0 Then
                            ' Example: corrected quantities 3 and 2.5 sum to 5.5, which prints as
                            ' 5 and 5.
                            Num_Int_Dec(wkOd_Forr_Alloc_AmoTei, diNum, fraNum, 1)
                            clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_TEI_INT", diNum)
                            '発注数量合計小数
                            If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_TEI_DEC", fraNum)
                        End If

                        '伝票行数
                        If wkAmountTotalTei2Cnt > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_GYO_TOTAL", wkAmountTotalTei2Cnt)

                        '総額
                        If wkAmountTotal <> wkAmountTotalTei Then
                            ' The corrected total amount prints only when it differs from the
                            ' original total, so an uncorrected slip shows one total.
                            clsFDS.setObj2DrNoNull(drData, "COL_GEN_GAK_TOTAL_TEI", CheckMaxValue(wkAmountTotalTei, 999999999))
                        End If

                        '売上合計金額
                        If wkSellPriceFLG Then
                            If wkUriageGokeiKingaku <> wkUriageGokeiKingakuTei Then
                                clsFDS.setObj2DrNoNull(drData, "COL_BAI_GAK_TOTAL_TEI", CheckMaxValue(wkUriageGokeiKingakuTei, 999999999))
                            End If
                        End If

                        ' NewRow does not attach the row; only Rows.Add does, so a group whose
                        ' firstFlg went False is dropped without a trace in the table. Both flags
                        ' and all totals reset here, so the next group starts clean.
                        If firstFlg Then PrintDataSet.Tables(0).Rows.Add(drData)
                        firstFlg = True
                        firstFlg2 = True
                        wkSellPriceFLG = False
                        wkAmountTotal = 0
                        wkAmountTotalTei = 0
                        wkUriageGokeiKingaku = 0
                        wkUriageGokeiKingakuTei = 0
                        wkOd_Forr_Alloc_Amo = 0
                        wkOd_Forr_Alloc_AmoTei = 0
                        wkAmountTotalTei2Cnt = 0
                    End If
                    oldLineNo = wkIndex
                    ' The detail column suffix restarts at 1 for each group.
                    intItemCount = 0
                    drData = PrintDataSet.Tables(0).NewRow
                    ' Copies every mapped input column of the group's first row into the print
                    ' row, giving DBNull as an empty string. The header columns set below come
                    ' after this copy, so they take precedence for any name both write.
                    For i As Integer = 0 To drDataMappingAry.Length - 1
                        If IsDBNull(drTable(Pxml.getDBColumnName(drDataMappingAry(i)))) Then
                            clsFDS.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMappingAry(i)), "")
                        Else
                            clsFDS.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMappingAry(i)), drTable(Pxml.getDBColumnName(drDataMappingAry(i))))
                        End If
                    Next
                End If
                ' Header columns come from the group's first row only; later rows of the same
                ' OL_INDEX feed only detail columns and totals.
                If firstFlg2 Then
                    'INDEXセット
                    clsFDS.setObj2DrNoNull(drData, "COL_INDEX", oldLineNo)

                    '***** 【提供要】シート一番下のコードを印字する***** 
                    wkShipCode = GetStringItem(drTable("OL_SHIP_CD"))

                    '　社店コードを右端に印字する
                    wkString = Mid(GetStringItem(drTable("OL_FREE_KANA")), 48, 10)
                    ' OL_FREE_KANA is read by fixed positions: characters 1-29, 30-39, 40-47 and
                    ' 48-57 feed COL_G_COOP_MESSAGE, COL_G_KYOUKYU_DENPYO_NO, COL_TORI_CODE and
                    ' COL_SYATEN_CODE. Mid returns a shorter or empty string when the text ends
                    ' early, so short values print short rather than fail.
                    clsFDS.setObj2DrNoNull(drData, "COL_SYATEN_CODE", wkString)

                    '　・「シップCD」が「1」の場合は「******」を一番下の箇所に印字する。
                    If wkShipCode = "1" Then
                        ' The mark is written only for ship code 1; no mark is written here for
                        ' any other code.
                        clsFDS.setObj2DrNoNull(drData, "COL_DENPYO_NO_MARK", "******")
                    End If

                    wkString = Mid(GetStringItem(drTable("OL_FREE_KANA")), 40, 8)
                    clsFDS.setObj2DrNoNull(drData, "COL_TORI_CODE", wkString)
                    ' The name is the three trimmed parts joined with no separator.
                    wkString = GetStringItem(drTable("OL_CATEG_NAME1")).Trim + GetStringItem(drTable("OL_CATEG_NAME2")).Trim + GetStringItem(drTable("OL_REC_ABBR_NAME")).Trim
                    clsFDS.setObj2DrNoNull(drData, "COL_TORI_NAME_1", wkString)

                    ' GetStringItem gives Date values as yyyyMMdd text, so characters 3-4, 5-6 and
                    ' 7-8 are the two-digit year, month and day. A string column is cut the same
                    ' way and is expected in that form.
                    wkString = GetStringItem(drTable("OL_ORDER_DATE"))
                    '承認年月日（年）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_ORDER_DATE_Y", Mid(wkString, 3, 2))
                    '承認年月日（月）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_ORDER_DATE_M", Mid(wkString, 5, 2))
                    '承認年月日（日）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_ORDER_DATE_D", Mid(wkString, 7, 2))

                    ' The full delivery date text is kept as well as its two-digit parts.
                    wkString = GetStringItem(drTable("OL_FINL_DELV_DATE"))
                    clsFDS.setObj2DrNoNull(drData, "COL_DELV_DATE", wkString)
                    '納品年月日（年）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_DELV_DATE_Y", Mid(wkString, 3, 2))
                    '納品年月日（月）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_DELV_DATE_M", Mid(wkString, 5, 2))
                    '納品年月日（日）2桁
                    clsFDS.setObj2DrNoNull(drData, "COL_DELV_DATE_D", Mid(wkString, 7, 2))

                    '**** 【提供要】（0210）帳票上「（11）取引基本識別コード（3）」欄に「改ページ毎のTA取引基本識別コード」を印字する。 *****
                    wkString = GetStringItem(drTable("OL_TRADETYPE_CD"))
                    ' The trade type code is printed in parentheses; 01 becomes (01).
                    clsFDS.setObj2DrNoNull(drData, "COL_G_SHORI_KBN", "(" + wkString + ")")

                    wkString = Mid(GetStringItem(drTable("OL_FREE_KANA")), 30, 10)
                    clsFDS.setObj2DrNoNull(drData, "COL_G_KYOUKYU_DENPYO_NO", wkString)

                    wkString = Mid(GetStringItem(drTable("OL_FREE_KANA")), 1, 29)
                    clsFDS.setObj2DrNoNull(drData, "COL_G_COOP_MESSAGE", wkString)

                    firstFlg2 = False
                End If
                meisaiCount = meisaiCount + 1
                ' intItemCount numbers the line within its group and forms the column suffixes _1,
                ' _2 and so on. meisaiCount keeps counting across groups.
                intItemCount = intItemCount + 1

                ' 品名規格カナA
                clsFDS.setObj2DrNoNull(drData, "COL_HINMEI_KIKAKU_A_" & intItemCount.ToString, GetStringItem(drTable("OD_ORDER_ITEM_CD")))
                ' 品名規格カナB
                clsFDS.setObj2DrNoNull(drData, "COL_HINMEI_KIKAKU_B_" & intItemCount.ToString, GetStringItem(drTable("OD_ITEM_KANA")))
                ' 商品コード（メーカー品番）
                clsFDS.setObj2DrNoNull(drData, "COL_SHOUHIN_CODE_A_" & intItemCount.ToString, GetStringItem(drTable("OD_ITEM_PR")))
                ' 商品コード（商品名）
                clsFDS.setObj2DrNoNull(drData, "COL_SHOUHIN_CODE_B_" & intItemCount.ToString, GetStringItem(drTable("OD_BRAND")))

                ' 色-入数    	（ｱﾄﾞﾊﾟｯｸ電発の発注単位を使用する。）
                tmpPaperIrisu_Tei = GetDecimalItem(drTable("OD_ORDER_UNIT"), 0)
                ' OD_USE is also read by position: 5-11 is the order quantity before correction,
                ' 12-15 the piece conversion count, and 16-19 the member-given per-case count.
                ' Here a blank 16-19 falls back to OD_ORDER_UNIT, and 0 becomes 1 and is not
                ' printed. An invalid value counts as 1 and fails the group.
                wkString = Mid(GetStringItem(drTable("OD_USE")), 16, 4)
                If Not wkString.Trim.Equals(String.Empty) Then
                    If DecimalCheck(wkString, drTable, "会員指定入数（「用途」の16～19桁）", tmpPaperIrisu, wkErrMsg) Then
                        If tmpPaperIrisu = 0 Then
                            tmpPaperIrisu = 1
                        Else
                            clsFDS.setObj2DrNoNull(drData, "COL_IRO_IRISU_" & intItemCount.ToString, tmpPaperIrisu)
                        End If

                    Else
                        '値に不備があった場合処理
                        tmpPaperIrisu = 1
                        aryErrMsg.Add(wkErrMsg)
                        firstFlg = False
                    End If
                Else
                    tmpPaperIrisu = tmpPaperIrisu_Tei
                End If

                ' ピース換算数 (br)
                rarm = 0
                ' Piece conversion count: blank, zero or negative values become 1. An invalid
                ' value also uses 1 and fails the group.
                wkString = Mid(GetStringItem(drTable("OD_USE")), 12, 4)
                If Not wkString.Trim.Equals(String.Empty) Then
                    If DecimalCheck(wkString, drTable, "ピース換算数（「用途」の12～15桁）", rarm, wkErrMsg) Then
                        If rarm > 0 Then
                        Else
                            rarm = 1
                        End If
                    Else
                        '値に不備があった場合処理
                        rarm = 1
                        aryErrMsg.Add(wkErrMsg)
                        firstFlg = False
                    End If
                Else
                    rarm = 1
                End If

                ' 発　注　数    	（ｱﾄﾞ電発の依頼数量を使用する。）	
                wkReturnNum = 0
                wkString = Mid(GetStringItem(drTable("OD_USE")), 5, 7)
                ' Unlike the two fields above, a blank quantity is an error here, because
                ' DecimalCheck rejects blank text.
                If DecimalCheck(wkString, drTable, "訂正前発注数量（「用途」の5～11桁）", wkReturnNum, wkErrMsg) Then
                    If rarm > 0 Then
                        ' The quantity is divided by the conversion count and cut to one decimal:
                        ' 12 with a count of 4 gives 3.0, 10 with 4 gives 2.5, and 7 with 3 gives
                        ' 2.3.
                        wk_u1 = ToRoundDown(wkReturnNum / rarm, 1)
                    Else
                        wk_u1 = wkReturnNum
                    End If
                    Num_Int_Dec(wk_u1, diNum, fraNum, 1)
                    clsFDS.setObj2DrNoNull(drData, "COL_SU_INT_" & intItemCount.ToString, diNum)
                    If fraNum > 0 Then
                        clsFDS.setObj2DrNoNull(drData, "COL_SU_DEC_" & intItemCount.ToString, fraNum)
                    End If
                    wkOd_Forr_Alloc_Amo += wk_u1
                Else
                    '値に不備があった場合処理
                    aryErrMsg.Add(wkErrMsg)
                    firstFlg = False
                End If

                ' 訂正後発注数量（訂正前の発注数量、規格数量を同じ場合、出力しない）
                wkOd_Pack_Quan_Tei = GetDecimalItem(drTable("OD_SHIP_QUANT"), 0)

                If rarm > 0 Then
                    wkAmountTotalTei2 = ToRoundDown(wkOd_Pack_Quan_Tei / rarm, 1)
                Else
                    wkAmountTotalTei2 = wkOd_Pack_Quan_Tei
                End If

                ' The corrected quantity prints, and counts toward the corrected totals and line
                ' count, only when it differs from the converted order quantity. With 3.0 and 2.5
                ' it prints 2 and 5.
                If wk_u1 <> wkAmountTotalTei2 Then
                    Num_Int_Dec(wkAmountTotalTei2, diNum, fraNum, 1)
                    clsFDS.setObj2DrNoNull(drData, "COL_TEI_SU_INT_" & intItemCount.ToString, diNum)
                    If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_TEI_SU_DEC_" & intItemCount.ToString, fraNum)
                    wkOd_Forr_Alloc_AmoTei += wkAmountTotalTei2
                    wkAmountTotalTei2Cnt += 1
                End If

                ''' 1ケース表示名を正規化する
                ''' 第1ケースの換算数量を求める
                Dim wkOd_Pack_Quan1 As Decimal
                ' Case counts are whole cases, floored: 3.0 with a per-case count of 1 gives 3,
                ' 2.5 gives 2, and 7 with a per-case count of 6 gives 1.
                wkOd_Pack_Quan1 = ToRoundDown(wk_u1 / tmpPaperIrisu, 0)
                ''' 第2ケースの換算数量を求める
                Dim wkOd_Pack_Quan_Tei2 As Decimal
                ' When both case counts agree, only the B column is filled. Otherwise A gets the
                ' corrected count and B the original, so 3 and 2 fill B=3 and A=2.
                wkOd_Pack_Quan_Tei2 = ToRoundDown(wkAmountTotalTei2 / tmpPaperIrisu, 0)

                '第1ケース、第2ケースが一致している場合、第1ケースのみを印字する
                If wkOd_Pack_Quan1 = wkOd_Pack_Quan_Tei2 Then
                    '第1ケース規格数量
                    clsFDS.setObj2DrNoNull(drData, "COL_SIZE_CACE_B_" & intItemCount.ToString, wkOd_Pack_Quan1)
                Else
                    '第2ケース規格数量
                    clsFDS.setObj2DrNoNull(drData, "COL_SIZE_CACE_A_" & intItemCount.ToString, wkOd_Pack_Quan_Tei2)
                    '第1ケース規格数量
                    clsFDS.setObj2DrNoNull(drData, "COL_SIZE_CACE_B_" & intItemCount.ToString, wkOd_Pack_Quan1)
                End If


                ' 供給単価
                wkOd_Sell_Price = 0
                ' The supply unit price is characters 1-10 of OD_ITEM_SPEC_KANA: 0000150.50 is
                ' 150.5. It is capped at 999999.99 and split with two decimals into 150 and 50.
                wkString = Mid(GetStringItem(drTable("OD_ITEM_SPEC_KANA")), 1, 10)
                If DecimalCheck(wkString, drTable, "供給単価（「規格カナ」の1～10桁）", wkOd_Sell_Price, wkErrMsg) Then
                    wkOd_Sell_PriceMax = CheckMaxValue(wkOd_Sell_Price, 999999.99D)
                    Num_Int_Dec(wkOd_Sell_PriceMax, diNum, fraNum, 2)
                    clsFDS.setObj2DrNoNull(drData, "COL_GEN_TAN_INT_" & intItemCount.ToString, diNum)
                    If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_GEN_TAN_DEC_" & intItemCount.ToString, fraNum)
                Else
                    '値に不備があった場合処理
                    aryErrMsg.Add(wkErrMsg)
                    firstFlg = False
                End If

                ' 会員四捨五入区分
                Dim tmpRoundingType As Decimal = 0
                ' Character 11 selects rounding for this line's amounts: 0 floors, 2 ceils, and
                ' any other digit rounds half away from zero. An invalid character fails the group
                ' and leaves the type at 0.
                wkString = Mid(GetStringItem(drTable("OD_ITEM_SPEC_KANA")), 11, 1)
                If DecimalCheck(wkString, drTable, "四捨五入区分（「規格カナ」の11桁）", tmpRoundingType, wkErrMsg) Then
                Else
                    '値に不備があった場合処理
                    aryErrMsg.Add(wkErrMsg)
                    firstFlg = False
                End If

                ''' 総額（A）にて設定する
                ' 金額（訂正前の発注数量と規格数量を同じ場合、総額に合算するのは総額Aのみ）
                Dim tmpKingakuA As Decimal = RoundingProc(wkOd_Sell_Price * wk_u1, tmpRoundingType)
                Dim tmpKingakuB As Decimal = RoundingProc(wkOd_Sell_Price * wkAmountTotalTei2, tmpRoundingType)
                wkAmountTotal += tmpKingakuA
                wkAmountTotalTei += tmpKingakuB
                If tmpKingakuA <> tmpKingakuB Then
                    clsFDS.setObj2DrNoNull(drData, "COL_GEN_KIN_AF_" & intItemCount.ToString, CheckMaxValue(tmpKingakuB, 999999999))
                End If
                clsFDS.setObj2DrNoNull(drData, "COL_GEN_KIN_BF_" & intItemCount.ToString, CheckMaxValue(tmpKingakuA, 999999999))

                ' 梱包数量
                If Not IsDBNull(drTable("OD_PACK_QUANT")) Then
                    ' GetIntegerItem returns 0 for non-integer text such as 2.5, which then takes
                    ' the undivided branch below.
                    wkOd_Pack_Quan = GetIntegerItem(drTable("OD_PACK_QUANT"))
                    clsFDS.setObj2DrNoNull(drData, "COL_BUNDLE_" & intItemCount.ToString, wkOd_Pack_Quan)
                Else
                    wkOd_Pack_Quan = 0
                End If

                ' 売単価 (OD_SELL_PRICE)
                If Not IsDBNull(drTable("OD_SELL_PRICE")) Then
                    ' Sale columns are filled only for a positive OD_SELL_PRICE; zero, negative or
                    ' DBNull leaves the line out of the sale totals. wkOd_Sell_Price is
                    ' overwritten here, after the supply amounts above have used it.
                    If GetDecimalItem(drTable("OD_SELL_PRICE"), Decimal.Zero) > 0 Then
                        wkOd_Sell_Price = GetDecimalItem(drTable("OD_SELL_PRICE"), 0)
                        clsFDS.setObj2DrNoNull(drData, "COL_BAI_TAN_" & intItemCount.ToString, CheckMaxValue(wkOd_Sell_Price, 999999))
                        ' OD_AMOUNT_SELL_PRICE is taken as the original sale amount. The corrected
                        ' sale amount is price x raw OD_SHIP_QUANT / pack quantity, e.g. 200 x 10
                        ' / 5 = 400, or price x quantity when the pack quantity is 0.
                        wkMakerAmount = GetDecimalItem(drTable("OD_AMOUNT_SELL_PRICE"), 0)
                        If wkOd_Pack_Quan > 0 Then
                            wkSellAmount = RoundingProc(((wkOd_Sell_Price * wkOd_Pack_Quan_Tei) / wkOd_Pack_Quan), tmpRoundingType)
                        Else
                            wkSellAmount = RoundingProc(wkOd_Sell_Price * wkOd_Pack_Quan_Tei, tmpRoundingType)
                        End If
                        wkUriageGokeiKingaku += wkMakerAmount
                        wkSellPriceFLG = True

                        ' A corrected line adds the computed amount to the corrected sale total
                        ' and prints it. An uncorrected line adds the original amount, so both
                        ' totals agree when no line changed.
                        If wk_u1 <> wkAmountTotalTei2 Then
                            clsFDS.setObj2DrNoNull(drData, "COL_BAI_KIN_AF_" & intItemCount.ToString, CheckMaxValue(wkSellAmount, 999999999))
                            wkUriageGokeiKingakuTei += wkSellAmount
                        Else
                            wkUriageGokeiKingakuTei += wkMakerAmount
                        End If
                        clsFDS.setObj2DrNoNull(drData, "COL_BAI_KIN_BF_" & intItemCount.ToString, CheckMaxValue(wkMakerAmount, 999999999))
                    End If
                End If

            Next
            ' After the loop, the last group is closed with the same steps as inside the loop,
            ' because no OL_INDEX change follows it.
            clsFDS.setObj2DrNoNull(drData, "COL_GEN_GAK_TOTAL", CheckMaxValue(wkAmountTotal, 999999999))
            If wkSellPriceFLG Then clsFDS.setObj2DrNoNull(drData, "COL_BAI_GAK_TOTAL", CheckMaxValue(wkUriageGokeiKingaku, 999999999))

            Num_Int_Dec(wkOd_Forr_Alloc_Amo, diNum, fraNum, 1)
            '発注数量合計整数
            clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_INT", diNum)
            '発注数量合計小数
            If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_DEC", fraNum)

            '訂正後発注数量合計整数
            If wkOd_Forr_Alloc_AmoTei > 0 Then
                Num_Int_Dec(wkOd_Forr_Alloc_AmoTei, diNum, fraNum, 1)
                clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_TEI_INT", diNum)
                '発注数量合計小数
                If fraNum > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_SU_TOTAL_TEI_DEC", fraNum)
            End If

            '伝票行数
            If wkAmountTotalTei2Cnt > 0 Then clsFDS.setObj2DrNoNull(drData, "COL_GYO_TOTAL", wkAmountTotalTei2Cnt)

            '総額
            If wkAmountTotal <> wkAmountTotalTei Then
                clsFDS.setObj2DrNoNull(drData, "COL_GEN_GAK_TOTAL_TEI", CheckMaxValue(wkAmountTotalTei, 999999999))
            End If

            If wkSellPriceFLG Then
                '売上合計金額
                If wkUriageGokeiKingaku <> wkUriageGokeiKingakuTei Then
                    clsFDS.setObj2DrNoNull(drData, "COL_BAI_GAK_TOTAL_TEI", CheckMaxValue(wkUriageGokeiKingakuTei, 999999999))
                End If
            End If

            ' Added only when the last group passed every check.
            If firstFlg Then PrintDataSet.Tables(0).Rows.Add(drData)

            ' Marks all added rows as unchanged.
            PrintDataSet.AcceptChanges()

            '値に不備があった時のMsgBox表示
            If aryErrMsg.Count > 0 Then
                ' Every message is added together with firstFlg set False, so the log lists only
                ' lines of groups left out. The rows that passed are still returned.
                CreateErrLogFile(aryErrMsg, ErrFileName)
                MsgBox("出力対象データ内にデータ不備があるため" + Me.reportName + "にエラーのあった伝票情報が出力できませんでした。" & vbNewLine _
                & "デスクトップに作成されたエラーログファイルに詳細なエラー内容が記載されています。" & vbNewLine _
                & "エラーログファイル名：" + ErrFileName, MsgBoxStyle.Exclamation, Me.reportName + "出力エラー")
            End If

            ' No rows means there were no input rows or every group failed; the caller gets False
            ' after the notice.
            If PrintDataSet.Tables(0).Rows.Count = 0 Then
                MsgBox(Me.reportName + "に出力可能な該当データは存在しませんでした", MsgBoxStyle.Information, Me.reportName + "出力")
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Any exception, including those rethrown by the helpers, ends here with a message and
            ' False.
            MsgBox("チェーンストア統一伝票出力エラー:" + ex.Message + vbNewLine + ex.StackTrace)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' 数値チェック
    ''' </summary>
    ''' <param name="obj">チェック対象値</param>
    ''' <param name="dr">伝票・明細データ</param>
    ''' <param name="strItemName">項目名</param>
    ''' <param name="retValue">戻り値</param>
    ''' <param name="ErrMsg">エラーメッセージ</param>
    ''' <returns>True:チェックOK、False:チェックNG</returns>
    ''' <remarks></remarks>
    Private Function DecimalCheck(ByVal obj As String, _
                                     ByVal dr As DataRow, _
                                     ByVal strItemName As String, _
                                     ByRef retValue As Decimal, _
                                     ByRef ErrMsg As String) As Boolean
        ' Returns True with retValue parsed only for non-blank text that has no double-byte
        ' characters and that IsNumeric accepts. Each failure sets retValue to 0 and builds ErrMsg
        ' from the item name, the bad value where there is one, and the slip and line keys of dr.
        Try
            Dim bolReadFlg As Boolean = False
            'チェック対象項目に文字列が格納されていれば
            If obj.Trim.Equals(String.Empty) = False Then
                '全角チェック
                For i As Integer = 0 To obj.Length - 1
                    ' A character is double-byte when Shift-JIS needs more than one byte for it.
                    ' This runs before IsNumeric, so text with any such character gets the
                    ' full-width message rather than the non-numeric one.
                    If Encoding.GetEncoding("Shift-JIS").GetByteCount(obj.Substring(i, 1)) > 1 Then bolReadFlg = True
                Next

                '全角が存在するならばエラー
                If bolReadFlg Then
                    ErrMsg = "項目「" & strItemName & "」に全角値が設定されています。" & vbNewLine
                    ErrMsg = ErrMsg & "エラー値：" & obj & vbNewLine
                    ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbNewLine
                    ErrMsg = ErrMsg & "利用会社コード：" + GetStringItem(dr("OL_SELLER_GLN")) & vbNewLine
                    ErrMsg = ErrMsg & "発注帳合企業コード：" + GetStringItem(dr("OL_PAYER_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "最終納品先コード：" + GetStringItem(dr("OL_FINL_DELV_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "日生協取引先コード：" + GetStringItem(dr("OL_SELLER_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "指定納品日：" + GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbNewLine
                    ErrMsg = ErrMsg & "伝票番号：" + GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbNewLine
                    ErrMsg = ErrMsg & "行：" + GetStringItem(dr("OD_ADD_LINE_NO"))
                    retValue = 0
                    Return False
                End If

                If IsNumeric(obj) Then
                    ' GetDecimalItem parses with Decimal.TryParse and gives 0 if that fails.
                    retValue = GetDecimalItem(obj)
                Else
                    ErrMsg = "項目「" & strItemName & "」に半角数値以外の文字が設定されています。" & vbNewLine
                    ErrMsg = ErrMsg & "エラー値：" & obj & vbNewLine
                    ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbNewLine
                    ErrMsg = ErrMsg & "利用会社コード：" + GetStringItem(dr("OL_SELLER_GLN")) & vbNewLine
                    ErrMsg = ErrMsg & "発注帳合企業コード：" + GetStringItem(dr("OL_PAYER_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "最終納品先コード：" + GetStringItem(dr("OL_FINL_DELV_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "日生協取引先コード：" + GetStringItem(dr("OL_SELLER_CD")) & vbNewLine
                    ErrMsg = ErrMsg & "指定納品日：" + GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbNewLine
                    ErrMsg = ErrMsg & "伝票番号：" + GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbNewLine
                    ErrMsg = ErrMsg & "行：" + GetStringItem(dr("OD_ADD_LINE_NO"))
                    retValue = 0
                    Return False
                End If
            Else
                ' Blank or all-space text fails. Callers that allow a blank field test for it
                ' before calling.
                ErrMsg = "項目「" & strItemName & "」が設定されていせん。" & vbNewLine
                ErrMsg = ErrMsg & "【エラーとなった伝票・明細情報】" & vbNewLine
                ErrMsg = ErrMsg & "利用会社コード：" + GetStringItem(dr("OL_SELLER_GLN")) & vbNewLine
                ErrMsg = ErrMsg & "発注帳合企業コード：" + GetStringItem(dr("OL_PAYER_CD")) & vbNewLine
                ErrMsg = ErrMsg & "最終納品先コード：" + GetStringItem(dr("OL_FINL_DELV_CD")) & vbNewLine
                ErrMsg = ErrMsg & "日生協取引先コード：" + GetStringItem(dr("OL_SELLER_CD")) & vbNewLine
                ErrMsg = ErrMsg & "指定納品日：" + GetStringItem(dr("OL_DIRCT_DELV_DATE")) & vbNewLine
                ErrMsg = ErrMsg & "伝票番号：" + GetStringItem(dr("OL_ADD_TRADE_NUMBER")) & vbNewLine
                ErrMsg = ErrMsg & "行：" + GetStringItem(dr("OD_ADD_LINE_NO"))
                retValue = 0
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Errors are rethrown with a prefix and reach the handler in setXsd.
            Throw New Exception("数値チェック処理にて例外エラー：" + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 切り捨て端数処理
    ''' </summary>
    ''' <param name="dValue">元の値</param>
    ''' <param name="iDigits">残す小数桁数</param>
    ''' <returns>丸めた値</returns>
    ''' <remarks></remarks>
    Private Function ToRoundDown(ByVal dValue As Decimal, ByVal iDigits As Integer) As Decimal
        ' Floors toward negative infinity at iDigits decimals: 2.333 with 1 becomes 23.33, floored
        ' to 23, then 2.3; -2.33 gives -2.4. An iDigits of 0 floors to a whole number.
        Try
            Dim cof As Decimal = CDec(10 ^ iDigits)
            Return Math.Floor(dValue * cof) / cof
        Catch ex As Exception
            Throw New Exception("数値の端数処理にて例外エラー：" + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' 0：切り捨て
    ''' 2：切り上げ
    ''' その他：四捨五入
    ''' </summary>
    ''' <param name="dValue"></param>
    ''' <param name="roundType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RoundingProc(ByVal dValue As Decimal, ByVal roundType As Decimal) As Decimal
        Try

            ' Under 0, 2.7 floors to 2; under 2, 2.1 ceils to 3. Otherwise 2.5 becomes Fix(3.0) =
            ' 3 and -2.5 becomes Fix(-3.0) = -3, which is half away from zero.
            Select Case roundType
                Case 0
                    dValue = Math.Floor(dValue)
                Case 2
                    dValue = Math.Ceiling(dValue)
                Case Else
                    dValue = Fix(dValue + 0.5 * Math.Sign(dValue))
            End Select

            Return dValue
        Catch ex As Exception
            Throw New Exception(ex.Message + vbNewLine + ex.StackTrace)
        End Try
    End Function


    ''' <summary>
    ''' Splits num into its integer part and its first iDigits decimal digits as a whole number,
    ''' both truncated toward zero: 12.345 with 1 gives 12 and 3, and 150.5 with 2 gives 150 and 50.
    ''' For a negative value both parts are negative, and callers print the decimal only when it is
    ''' above 0.
    ''' </summary>
    Private Sub Num_Int_Dec(ByVal num As Decimal, ByRef int As Decimal, ByRef dec As Decimal, ByVal iDigits As Integer)
        Try
            Dim pow As Decimal = CDec(10 ^ iDigits)
            int = 0
            dec = 0

            int = Fix(num)

            If num = int Then

                dec = 0
            Else
                dec = pow * (num - int)
                dec = Fix(dec)
            End If

        Catch ex As Exception
            Throw New Exception(vbNewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 引数を比較し、最大値を超えていれば最大値を返却する
    ''' </summary>
    ''' <param name="value">比較値</param>
    ''' <param name="maxValue">最大値</param>
    ''' <returns>比較結果</returns>
    ''' <remarks></remarks>
    Private Function CheckMaxValue(ByVal value As Decimal, ByVal maxValue As Decimal) As Decimal
        ' Caps only from above: 1000000000 with a maximum of 999999999 gives 999999999, and
        ' negative values pass through.
        Try
            Dim retValue As Decimal = value
            If value > maxValue Then retValue = maxValue
            Return retValue
        Catch ex As Exception
            Throw New Exception("最大値検証処理にて例外エラー発生" + vbNewLine + ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' オブジェクトから文字列へ変換する。
    ''' </summary>
    ''' <param name="obj">変換対象</param>
    ''' <returns>文字列に変換後の値</returns>
    ''' <remarks></remarks>
    Private Function GetStringItem(ByVal obj As Object) As String
        ' DBNull gives an empty string. Nothing throws in ToString, is caught, and also gives an
        ' empty string. A date of the data (DATETIME) is the yyyyMMdd text its dates are cut from.
        Try
            If TypeOf obj Is Date Then Return CDate(obj).ToString("yyyyMMdd")
            If IsDBNull(obj) = True Then
                Return String.Empty
            Else
                Return obj.ToString
            End If
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' オブジェクト格納情報を10進型で返却します
    ''' 変換に失敗した場合は指定値を返却する
    ''' </summary>
    ''' <param name="obj">変換対象オブジェクト</param>
    ''' <returns>10進型数値</returns>
    ''' <remarks></remarks>
    Private Function GetDecimalItem(ByVal obj As Object, Optional OverFlowDec As Decimal = 0D) As Decimal
        ' DBNull and exceptions give 0, and unparseable text gives OverFlowDec, which defaults to
        ' 0.
        Try
            Dim outParam As Decimal = 0
            If IsDBNull(obj) = True Then
                Return 0
            ElseIf Decimal.TryParse(obj, outParam) Then
                Return outParam
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return Decimal.Zero
        End Try
    End Function

    ''' <summary>
    ''' オブジェクト格納情報を整数で返却します
    ''' 変換に失敗すると0を返す
    ''' </summary>
    ''' <param name="obj">変換対象オブジェクト</param>
    ''' <returns>変換済み数値</returns>
    ''' <remarks></remarks>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        ' Only text that Int32.TryParse accepts yields a value; decimals such as 2.5 and
        ' out-of-range numbers give 0.
        Try
            Dim outParam As Integer = 0
            If IsDBNull(obj) = True Then
                Return 0
            ElseIf Int32.TryParse(obj, outParam) Then
                Return outParam
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' エラーログファイルをデスクトップに出力する
    ''' </summary>
    ''' <param name="ErrList">エラーメッセージ格納用配列</param>
    ''' <remarks></remarks>
    Private Sub CreateErrLogFile(ByVal ErrList As ArrayList, ByRef ErrFileName As String)
        Try
            Dim sw As IO.StreamWriter
            ' The name carries the time to the second, and the writer appends, so two calls in the
            ' same second share one file. Only the name, not the full path, goes back through
            ' ErrFileName for the message box.
            Dim strErrLogFileName As String = Me.reportName + "出力エラー" + Format(Now(), "yyyyMMddHHmmss") + ".log"
            Dim desktopPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
            Dim filePath As String = System.IO.Path.Combine(desktopPath, strErrLogFileName)
            Dim wkCnt As Integer = 1
            ErrFileName = strErrLogFileName

            'フォルダがなければ作成する必要あり
            If Not IO.Directory.Exists(desktopPath) Then IO.Directory.CreateDirectory(desktopPath)

            sw = New StreamWriter(filePath, True, System.Text.Encoding.GetEncoding("shift_jis"))

            sw.WriteLine(Me.reportName + "の出力にて" & ErrList.Count & "件のエラーが検出されました" + ControlChars.CrLf)


            ' Entries are numbered from 1, with a blank line after each.
            For Each strval As String In ErrList
                sw.WriteLine("■エラー内容" + wkCnt.ToString)
                sw.WriteLine(strval)
                sw.WriteLine("")
                wkCnt += 1
            Next

            sw.Close()
            sw = Nothing

        Catch ex As Exception
            Throw New Exception("ログファイル作成処理にて例外エラー：" + ex.Message)
        End Try
    End Sub

End Class
