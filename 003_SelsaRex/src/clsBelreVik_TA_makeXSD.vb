' Builds a print DataSet, shaped by an XSD schema, from a table of order-slip detail rows, with
' one print row per slip. setXsd reads a column map from the report definition file through
' clsPrintXml and sorts the source rows. It then walks them in order, opening a new print row
' whenever OL_INDEX changes and writing each detail line into numbered columns of that row. Slip
' totals build up across the lines and are written into the row just before it is added to the
' table. The seller name and telephone tables are read by seller code while the header is filled,
' so both must be assigned before setXsd runs. The private helpers below read nullable column
' values, split numbers into integer and fractional parts, and round and cap amounts.
Imports IT2CommonLib
Imports IT2ScreenCtl
Imports IT2DBEngine.ClsOraDBEngine
Imports IT2ShareInfo.ShareInfo

Public Class clsBelreVik_TA_makeXSD
    ''' <summary>
    ''' Created anew on each setXsd call from strRptDefFile; it supplies the data map rows and, for
    ''' each map row, the source and print column names.
    ''' </summary>
    Dim Pxml As clsPrintXml
    ''' <summary>
    ''' Set once by the constructor and read on every setXsd call.
    ''' </summary>
    Dim strRptDefFile As String  '定義ファイル名
    ''' <summary>
    ''' Indexed by the trimmed OL_SELLER_CD without a null check, so it must be assigned through
    ''' SELLER_NAME before setXsd.
    ''' </summary>
    Dim htSellerName As IT2EXHashTable '売り手名
    ''' <summary>
    ''' Indexed the same way as htSellerName, and is printed instead of the name for codes that do
    ''' not take the fixed-name layout.
    ''' </summary>
    Dim htSellerTel As IT2EXHashTable '売り手電話

    ''' <summary>
    ''' Only stores the path; the file is not opened until setXsd calls initReadXml.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    Public Property SELLER_NAME() As IT2EXHashTable
        Get
            Return htSellerName
        End Get
        Set(ByVal Value As IT2EXHashTable)
            htSellerName = Value
        End Set
    End Property

    Public Property SELLER_TEL() As IT2EXHashTable
        Get
            Return htSellerTel
        End Get
        Set(ByVal Value As IT2EXHashTable)
            htSellerTel = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns True only when every step completes, and False when the definition file or its data
    ''' map cannot be read or any exception is caught. Each run of equal OL_INDEX values in the
    ''' sorted rows becomes one print row, with detail line k written to columns ending in _k.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String _
                           , ByRef PrintDataSet As DataSet) As Boolean
        '根拠データセットから印刷対象データセットを作成する
        '引数：[IN]paraDs：処理対象データセット
        '　　：[IN]strXsdfile：印刷データのスキーマ（XSD)ファイル
        '　　：[OUT]PrintDataSet;印刷対象データセット。
        Try
            Dim retDr() As DataRow = Nothing '抽出データ行
            Dim retPrtDr As DataRow = Nothing '印刷対象データ行
            Dim arrDtDefDr() As DataRow = Nothing 'データマップ配列
            Dim clsFDS As ClsFuncDataSet = New ClsFuncDataSet
            ' i counts detail rows across all slips and only tells the first row apart from later
            ' ones; j counts lines within the current slip and supplies the column suffix.
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim s As String = String.Empty
            ' Holds the OL_INDEX of the slip being built; a change in this value ends one print
            ' row and starts the next.
            Dim Pre_INDEX As String = String.Empty
            Dim Key_INDEX As String = String.Empty
            Dim IsFirstLine As Boolean = True '伝票初行
            Dim decVaryOrderQuant As Decimal = Decimal.Zero '訂正後発注数量
            Dim decOrderQuant As Decimal = Decimal.Zero '発注数量
            Dim decOrigPrice As Decimal = Decimal.Zero '原単価
            ' Never reassigned in this method, so it stays zero and every RoundingProc call here
            ' takes its Floor branch; 964.7 becomes 964.
            Dim decRoundType As Decimal = Decimal.Zero '端数処理区分
            Dim decOrigAmount As Decimal = Decimal.Zero '原価金額
            Dim decVaryOrigAmount As Decimal = Decimal.Zero '訂正後原価金額
            Dim decSelAmount As Decimal = Decimal.Zero '売価金額
            Dim decVarSelAmount As Decimal = Decimal.Zero '訂正後売価金額
            Dim intPackQuant As Integer = 0 '入数
            Dim decSelPrice As Decimal = Decimal.Zero '売単価
            Dim decIntPart As Decimal = Decimal.Zero '整数部分
            Dim decDeciPart As Decimal = Decimal.Zero '小数部分
            ' Slip accumulators, cleared after each flush; the corrected quantity total only sums
            ' corrected lines, while the corrected amount totals sum every line, using the
            ' original amount for uncorrected ones.
            Dim decTotalOrigAmount As Decimal = Decimal.Zero '原価合計金額
            Dim decTotalVaryOrigAmount As Decimal = Decimal.Zero '訂正後原価合計金額
            Dim decTotalSelAmount As Decimal = Decimal.Zero '売価合計金額
            Dim decTotalVarySelAmount As Decimal = Decimal.Zero '訂正後売価合計金額
            Dim decTotalOrderQuant As Decimal = Decimal.Zero '発注総数量
            Dim decTotalVaryOrderQuant As Decimal = Decimal.Zero '訂正後総発注数量
            ' Counts corrected lines only, not all lines, and is written only when above zero.
            Dim intTotalLineCount As Integer = 0
            ' Taken from the slip's first row; 0 selects claim-code handling, 1 or 2 selects
            ' seller-code handling, and any other value leaves the trade code and name columns
            ' unset.
            Dim intDtAllAryNum As Integer = 0
            ' Reset for each line; True when that line's shipped quantity differs from its ordered
            ' quantity, which turns on the corrected columns and the recalculated amounts.
            Dim bHasDiff As Boolean = False

            '実印刷データの抽出
            Pxml = New clsPrintXml
            ' Returns before PrintDataSet is assigned, so the caller's variable is left as it was
            ' passed in.
            If Not (Pxml.initReadXml(strRptDefFile)) Then Return False
            '印刷データセットの器を作る
            PrintDataSet = New DataSet
            ' Only the first table of this schema is used; every print row is created from it and
            ' added to it.
            PrintDataSet.ReadXmlSchema(strXsdFile)
            '印刷データセットの初期値
            '*.ｘｍｌファイルからＸＭＬのデータ行定義を得る。
            If Not Pxml.getDataMapDataRowAry(arrDtDefDr) Then Return False
            '根拠データを売り手コード、伝票番号、インデックス、行番号順にソート
            'データセットにあるソート機能を利用
            'データセットのDataTableオブジェクトのSelectメソッドを呼ぶ
            '1つ目の引数は何も記述しない
            '2つめの引数に下記形式でソート条件を指定できる
            '"列名1 降順または昇順,列名2 降順または昇順,…"
            '根拠データセットの抽出と並べ替え
            retDr = paraDs.Tables(0).Select("", "OL_SELLER_CD,OL_TRADE_NUMBER,OL_INDEX,OD_LINE_NO")

            For Each dr As DataRow In retDr
                Key_INDEX = GetStringItem(dr("OL_INDEX"))
                ' A new OL_INDEX ends the previous slip: its totals are capped and written, the
                ' row is added and the accumulators cleared, and only then is the next row
                ' created. The same flush is repeated after the loop for the last slip, so both
                ' copies must be changed together.
                If Pre_INDEX <> Key_INDEX Then
                    ' i is zero only on the very first detail row, when there is no print row yet
                    ' to flush.
                    If i > 0 Then
                        '前レコードを設定
                        decTotalOrigAmount = CheckMaxValue(decTotalOrigAmount, 999999999)
                        decTotalVaryOrigAmount = CheckMaxValue(decTotalVaryOrigAmount, 999999999)
                        decTotalSelAmount = CheckMaxValue(decTotalSelAmount, 999999999)
                        decTotalVarySelAmount = CheckMaxValue(decTotalVarySelAmount, 999999999)
                        '原価、売価合計金額の値をセット
                        clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_GAK_TOTAL" _
                                                   , decTotalOrigAmount) '原価金額
                        clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_GAK_TOTAL" _
                                                   , decTotalSelAmount) '売価金額
                        ' One fractional digit: a total of 25.75 gives 25 in the INT column and 7
                        ' in the DEC column, and DEC is written only when positive.
                        Num_Int_Dec(decTotalOrderQuant, decIntPart, decDeciPart, 1)
                        '発注総数量
                        clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_INT", decIntPart)
                        If decDeciPart > 0 Then
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_DEC", decDeciPart)
                        End If
                        ' Only corrected lines add to this total, so it is positive only when some
                        ' line was corrected to a non-zero quantity.
                        If decTotalVaryOrderQuant > 0 Then
                            Num_Int_Dec(decTotalVaryOrderQuant, decIntPart, decDeciPart, 1)
                            '修正後-発注総数量
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_TEI_INT", decIntPart)
                            If decDeciPart > 0 Then
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_TEI_DEC", decDeciPart)
                            End If
                        End If
                        '行数
                        If intTotalLineCount > 0 Then
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_GYO_TOTAL", intTotalLineCount)
                        End If

                        '訂正後総額を設定
                        If decTotalVaryOrderQuant > 0 OrElse decTotalOrigAmount <> decTotalVaryOrigAmount Then
                            '訂正後発注総数量がゼロより大きい場合、
                            '　もしくは伝票計の[原価合計]と[訂正後原価合計]が異なっている場合
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_GAK_TOTAL_TEI", decTotalVaryOrigAmount)
                        End If
                        If decTotalVaryOrderQuant > 0 OrElse decTotalSelAmount <> decTotalVarySelAmount Then
                            '訂正後発注総数量がゼロより大きい場合、
                            '　もしくは伝票計の[売価合計]と[訂正後売価合計]が異なっている場合
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_GAK_TOTAL_TEI", decTotalVarySelAmount)
                        End If

                        PrintDataSet.Tables(0).Rows.Add(retPrtDr)
                        'データレコードの追加後、再度、伝票初行を示すフラグを立てる
                        IsFirstLine = True
                        decTotalOrigAmount = Decimal.Zero '原価合計金額
                        decTotalVaryOrigAmount = Decimal.Zero '訂正後原価合計金額
                        decTotalSelAmount = Decimal.Zero '売価合計金額
                        decTotalVarySelAmount = Decimal.Zero '訂正後売価合計金額
                        decTotalOrderQuant = Decimal.Zero '発注数量（発注の総数量）
                        decTotalVaryOrderQuant = Decimal.Zero '訂正後総数量
                        intTotalLineCount = 0 '行数合計
                    End If

                    Pre_INDEX = Key_INDEX
                    j = 0
                    ' The row stays detached until the flush adds it, so every line of the slip
                    ' can keep writing into it.
                    retPrtDr = PrintDataSet.Tables(0).NewRow

                    ' Mapped columns are filled once per slip from its first detail row only; a
                    ' null source value is written as an empty string.
                    For intCol As Integer = 0 To arrDtDefDr.Length - 1
                        If IsDBNull(dr(Pxml.getDBColumnName(arrDtDefDr(intCol)))) Then
                            clsFDS.setObj2DrNoNull(retPrtDr, Pxml.getXSDColumnName(arrDtDefDr(intCol)), "")
                        Else
                            '列の代入
                            clsFDS.setObj2DrNoNull(retPrtDr, Pxml.getXSDColumnName(arrDtDefDr(intCol)), dr(Pxml.getDBColumnName(arrDtDefDr(intCol))))
                        End If

                    Next

                    Dim TaxRate As Decimal = Decimal.Zero
                    Dim ymd As String = String.Empty
                    Dim ReducedTax As String = String.Empty
                    '20191001追加 ADD START
                    ymd = GetStringItem(dr("OL_FINL_DELV_DATE"))
                    ' Runs only for the slip's first row, so the message depends on that row's tax
                    ' rate and delivery date; an unparsable rate leaves TaxRate at zero and writes
                    ' no message.
                    If Not IsDBNull(dr("OL_TAX_RATE")) Then
                        Decimal.TryParse(dr("OL_TAX_RATE").ToString, TaxRate)
                        ' A text comparison: with both sides as eight-digit yyyyMMdd text it
                        ' follows date order, and an empty date sorts below the cut-off.
                        If ymd >= "20191001" Then
                            If TaxRate = 8 Then '軽減税率の場合
                                ' A rate of exactly 8 writes a fixed message text to
                                ' COL_G_COOP_MESSAGE.
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_G_COOP_MESSAGE", "ｹｲｹﾞﾝｾﾞｲﾘﾂ")
                            End If
                        End If
                    End If
                    '20191001追加 ADD END

                End If
                '伝票初行情報の設定
                If IsFirstLine Then
                    '伝票番号(インデックス)をセット
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_INDEX", Pre_INDEX)
                    ' IsFirstLine is True exactly once per slip, right after its print row is
                    ' created, so these header fields come from the slip's first sorted line.
                    intDtAllAryNum = GetIntegerItem(dr("OL_MAKING_ORIGIN")) '明細連携元

                    '納品店コード
                    s = GetStringItem(dr("OL_BUYER_CD")) & "-" & GetStringItem(dr("OL_FINL_DELV_CD"))
                    ' The store code is the buyer code and the final delivery code joined by a
                    ' hyphen; A12 and 034 give A12-034.
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_SYATEN_CODE", s)
                    '分類コード
                    s = GetStringItem(dr("OL_MAJOR_CATEG"))
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_BUNRUI_CODE", s)
                    '伝票区分
                    Select Case intDtAllAryNum
                        ' Origins 1 and 2 print a fixed 00 slip type and asterisks in the slip
                        ' number mark; every other origin prints OL_SUB_MAJOR_CATEG and no mark.
                        Case 1, 2
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_DENKU", "00")
                        Case Else
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_DENKU", GetStringItem(dr("OL_SUB_MAJOR_CATEG")))
                    End Select
                    '伝票番号(マーク)
                    Select Case intDtAllAryNum
                        Case 1, 2
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_DENPYO_NO_MARK", "******")
                    End Select

                    '取引先コード:得意先コードの指定
                    Dim sSellerCD As String = GetStringItem(dr("OL_SELLER_CD")).Trim
                    ' Both codes are trimmed, so trailing padding does not affect the lookups and
                    ' comparisons below.
                    Dim sClaimCD As String = GetStringItem(dr("OL_CLAIM_CD")).Trim

                    '取引先コード
                    Select Case intDtAllAryNum
                        Case 0
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_CODE", sClaimCD)
                        Case 1, 2
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_CODE", sSellerCD)
                    End Select

                    ' Name and telephone are always keyed by seller code, even when origin 0
                    ' prints the claim code; a table left as Nothing makes this throw, and the
                    ' Catch turns that into a message box and False.
                    Dim sSellerName As String = GetStringItem(htSellerName((sSellerCD)))
                    Dim sSellerTEL As String = GetStringItem(htSellerTel((sSellerCD)))

                    '取引先名
                    Select Case intDtAllAryNum
                        Case 0
                            If sClaimCD < "700000" OrElse sClaimCD = "990000" Then '生協
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_1", "ｻﾝﾌﾟﾙｼｮｳｼﾞ")
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_2", sClaimCD)
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_3", sSellerName)
                            Else
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_2", sSellerName)
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_3", sSellerTEL)
                            End If
                        Case 1, 2
                            ' Same rule as the origin 0 case, applied to the seller code instead
                            ' of the claim code.
                            If sSellerCD < "700000" OrElse sSellerCD = "990000" Then
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_1", "ｻﾝﾌﾟﾙｼｮｳｼﾞ")
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_2", sSellerCD)
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_3", sSellerName)
                            Else
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_2", sSellerName)
                                clsFDS.setObj2DrNoNull(retPrtDr, "COL_TORI_NAME_3", sSellerTEL)
                            End If
                    End Select

                    '発注日付
                    s = GetStringItem(dr("OL_ORDER_DATE"))
                    '発注日付年
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_ORDER_DATE_Y", Mid(s, 3, 2))
                    '発注日付月
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_ORDER_DATE_M", Mid(s, 5, 2))
                    '発注日付日
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_ORDER_DATE_D", Mid(s, 7, 2))

                    '納品日
                    s = GetStringItem(dr("OL_FINL_DELV_DATE"))
                    '納品日
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_DELV_DATE", s)
                    ' Characters 3-4, 5-6 and 7-8 of a yyyyMMdd text give a two-digit year, month
                    ' and day, the same cuts used for the order date above; Mid returns shorter or
                    ' empty pieces for a short or empty text rather than failing.
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_DELV_DATE_Y", Mid(s, 3, 2)) '納品日（年）
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_DELV_DATE_M", Mid(s, 5, 2)) '納品日（月）
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_DELV_DATE_D", Mid(s, 7, 2)) '納品日（日）

                    '上書き直送納品日（売上データの場合）
                    s = GetStringItem(dr("OL_CORRECT_DIRCT_DELV_DATE"))
                    ' Only a non-blank corrected direct-delivery date that differs from the final
                    ' delivery date is split into the three G_ columns, using the same character
                    ' positions.
                    If Not s.Trim.Equals(String.Empty) Then
                        If Not s.Equals(GetStringItem(dr("OL_FINL_DELV_DATE"))) Then
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_G_SHORI_KBN", Mid(s, 3, 2)) '当日の処理区分
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_G_DELV_CODE", Mid(s, 5, 2)) '当日のデリバリコード
                            clsFDS.setObj2DrNoNull(retPrtDr, "COL_G_KYOUKYU_DENPYO_NO", Mid(s, 7, 2)) '供給区分番号
                        End If
                    End If

                    ' Cleared so later lines of the same slip skip the header block; the flush
                    ' sets it again for the next slip.
                    IsFirstLine = False
                End If

                ' j restarts at zero with each slip, so its first line writes to the columns
                ' ending in _1.
                i += 1  '明細行数の一時カウンタ
                j += 1  '明細行行数の一時カウンタ
                bHasDiff = False
                '商品名称(品名１-規格４)
                s = GetStringItem(dr("OD_ITEM_KANA")) & " " & GetStringItem(dr("OD_ITEM_SPEC_KANA"))
                ' Kana name and spec kana are joined by one space, so a missing part leaves a
                ' leading or trailing space.
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_HINMEI_KIKAKU_B_" & j.ToString, s)
                '社内部門コード
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SHOUHIN_CODE_A_" & j.ToString() _
                                            , GetStringItem(dr("OD_ORDER_ITEM_CD")))
                '商品コード（JAN)
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SHOUHIN_CODE_B_" & j.ToString() _
                                            , GetStringItem(dr("OD_GTIN")))

                '色入数
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_IRO_IRISU_" & j.ToString() _
                                            , GetDecimalItem(dr("OD_ORDER_UNIT"), Decimal.Zero))

                'サイズケース入数
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SIZE_CACE_B_" & j.ToString() _
                                            , GetDecimalItem(dr("OD_ORDER_UNIT_QUANT"), Decimal.Zero))

                '数量（発注数量）を設定
                decOrderQuant = GetDecimalItem(dr("OD_ORDER_QUANT"), Decimal.Zero) '発注数量（訂正前）
                ' The order quantity keeps one fractional digit: 12.5 gives INT 12 and DEC 5, and
                ' a whole quantity leaves the DEC column unset.
                Num_Int_Dec(decOrderQuant, decIntPart, decDeciPart, 1)
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_INT_" & j.ToString() _
                                              , decIntPart)
                If decDeciPart > Decimal.Zero Then
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_DEC_" & j.ToString() _
                                                  , decDeciPart)
                End If

                '発注総数量に加算
                decTotalOrderQuant = decTotalOrderQuant + decOrderQuant

                '訂正後発注数量を設定
                'OD_SHIP_QUANT = 訂正後の発注数量
                decVaryOrderQuant = _
                    GetDecimalItem(dr("OD_SHIP_QUANT"), Decimal.Zero) '発注数量（訂正後発注数量）

                ' A line counts as corrected when OD_SHIP_QUANT differs from OD_ORDER_QUANT,
                ' including a drop to zero; a null ship quantity reads as zero, so it marks any
                ' non-zero order as corrected.
                If decOrderQuant <> decVaryOrderQuant Then
                    '発注数量と訂正後発注数量が異なる場合に各数量を代入する
                    Num_Int_Dec(decVaryOrderQuant, decIntPart, decDeciPart, 1)
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_TEI_SU_INT_" & j.ToString() _
                                                  , decIntPart) '訂正後数量（整数）
                    If decDeciPart > Decimal.Zero Then
                        clsFDS.setObj2DrNoNull(retPrtDr, "COL_TEI_SU_DEC_" & j.ToString() _
                                                      , decDeciPart) '訂正後数量（小数）
                    End If
                    '訂正後の発注総数量に加算
                    decTotalVaryOrderQuant = decTotalVaryOrderQuant + decVaryOrderQuant
                    '訂正ありの行数に加算
                    intTotalLineCount = intTotalLineCount + 1
                    bHasDiff = True
                End If

                '原単価（整数、小数）を設定
                decOrigPrice = GetDecimalItem(dr("OD_ORIGNL_PRICE"), Decimal.Zero)
                ' The unit cost is capped at 999999.99 and split at two fractional digits: 123.456
                ' gives INT 123 and DEC 45, truncated rather than rounded.
                Num_Int_Dec(CheckMaxValue(decOrigPrice, 999999.99D) _
                       , decIntPart, decDeciPart, 2)
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_TAN_INT_" & j.ToString() _
                                              , decIntPart)
                If decDeciPart > Decimal.Zero Then
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_TAN_DEC_" & j.ToString() _
                                                  , decDeciPart)
                End If

                '原価金額の設定
                decOrigAmount = CheckMaxValue(GetDecimalItem(dr("OD_AMOUNT_ORIGNL_PRICE") _
                                                , Decimal.Zero), 999999999)
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_KIN_BF_" & j.ToString() _
                                              , decOrigAmount)

                '訂正後原価金額の設定
                decVaryOrigAmount = CheckMaxValue(RoundingProc(decOrigPrice * decVaryOrderQuant, decRoundType), 999999999)
                '訂正後でない場合は金額は同じにする
                If Not bHasDiff Then
                    decVaryOrigAmount = decOrigAmount
                End If
                ' On a corrected line the cost amount is recalculated as unit cost × shipped
                ' quantity, floored and capped, so 120.5 × 8 = 964. An uncorrected line copies
                ' OD_AMOUNT_ORIGNL_PRICE, so this test passes only for corrected lines.
                If bHasDiff OrElse decOrigAmount <> decVaryOrigAmount Then
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_KIN_AF_" & j.ToString() _
                                                  , decVaryOrigAmount) '訂正後原価金額
                End If

                ' Each line's amounts are already capped at 999999999 here; the sums are capped
                ' again at the flush.
                decTotalOrigAmount = decTotalOrigAmount + decOrigAmount
                decTotalVaryOrigAmount = decTotalVaryOrigAmount + decVaryOrigAmount

                '入数を設定
                If Not IsDBNull(dr("OD_PACK_QUANT")) Then
                    ' The pack quantity is printed capped at 99 and also divides the corrected
                    ' selling amount below; a null or non-integer value leaves it at zero, so no
                    ' division takes place.
                    intPackQuant = GetIntegerItem(dr("OD_PACK_QUANT"))
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_BUNDLE_" & j.ToString() _
                                                 , CheckMaxValue(intPackQuant, 99))
                Else
                    intPackQuant = 0 '入数をゼロにする
                End If

                '売単価、売価金額、訂正後売価金額を算定し代入
                If Not IsDBNull(dr("OD_SELL_PRICE")) _
                OrElse GetDecimalItem(dr("OD_SELL_PRICE"), Decimal.Zero) > Decimal.Zero Then
                    ' The branch is taken whenever OD_SELL_PRICE is not null; for a null price the
                    ' second test reads zero and fails, so the Else branch zeroes all three
                    ' selling figures.
                    decSelPrice = GetDecimalItem(dr("OD_SELL_PRICE"), Decimal.Zero)

                    '売価金額の設定
                    decSelAmount = CheckMaxValue(GetDecimalItem(dr("OD_AMOUNT_SELL_PRICE"), Decimal.Zero), 999999999)

                    ' 売単価 × 訂正後数量 ÷ 入数
                    If intPackQuant > 0 Then
                        ' Divides by the pack quantity when it is positive: price 200, shipped 6
                        ' and pack 3 give 200 × 6 / 3 = 400, then floored and capped.
                        decVarSelAmount = RoundingProc(decSelPrice * decVaryOrderQuant / intPackQuant, decRoundType) '訂正後売価金額
                    Else
                        decVarSelAmount = RoundingProc(decSelPrice * decVaryOrderQuant, decRoundType) '訂正後売価金額
                    End If

                    decVarSelAmount = CheckMaxValue(decVarSelAmount, 999999999)
                Else
                    '売単価、売価金額に値がない場合
                    decSelPrice = Decimal.Zero
                    decSelAmount = Decimal.Zero
                    decVarSelAmount = Decimal.Zero
                End If

                '訂正後でない場合は金額は同じにする
                If Not bHasDiff Then
                    decVarSelAmount = decSelAmount
                End If

                ' Every line adds to both selling totals; an unpriced line adds zero to each.
                decTotalSelAmount = decTotalSelAmount + decSelAmount

                decTotalVarySelAmount = decTotalVarySelAmount + decVarSelAmount

                '売単価、売価金額、訂正後売価金額を代入
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_TAN_" & j.ToString() _
                                              , CheckMaxValue(decSelPrice, 999999)) '売単価(BS)
                ' The unit selling price is capped at the whole number 999999, unlike the cost
                ' price cap of 999999.99.
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_KIN_BF_" & j.ToString() _
                                              , decSelAmount) '売価金額

                ' As with cost, an uncorrected line has equal amounts, so only corrected lines
                ' print the selling amount after correction.
                If (bHasDiff OrElse decSelAmount <> decVarSelAmount) Then
                    '差異がある場合または売価金額と訂正後売価金額が異なる場合
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_KIN_AF_" & j.ToString() _
                                                  , decVarSelAmount) '訂正後売価金額
                End If

            Next
            ' Repeats the in-loop flush for the last slip, which has no following index change to
            ' trigger it.
            decTotalOrigAmount = CheckMaxValue(decTotalOrigAmount, 999999999)
            decTotalVaryOrigAmount = CheckMaxValue(decTotalVaryOrigAmount, 999999999)
            decTotalSelAmount = CheckMaxValue(decTotalSelAmount, 999999999)
            decTotalVarySelAmount = CheckMaxValue(decTotalVarySelAmount, 999999999)
            '原価、売価合計金額の値をセット
            clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_GAK_TOTAL", decTotalOrigAmount) '原価金額
            clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_GAK_TOTAL", decTotalSelAmount) '売価金額

            '発注総数量
            Num_Int_Dec(decTotalOrderQuant, decIntPart, decDeciPart, 1)
            clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_INT", decIntPart)
            If decDeciPart > Decimal.Zero Then
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_DEC", decDeciPart)
            End If
            If decTotalVaryOrderQuant > Decimal.Zero Then
                Num_Int_Dec(decTotalVaryOrderQuant, decIntPart, decDeciPart, 1)
                '修正後-発注総数量
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_TEI_INT", decIntPart)
                If decDeciPart > 0 Then
                    clsFDS.setObj2DrNoNull(retPrtDr, "COL_SU_TOTAL_TEI_DEC", decDeciPart)
                End If
            End If

            '行数
            If intTotalLineCount > 0 Then
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_GYO_TOTAL", intTotalLineCount)
            End If

            '訂正後総額を設定
            If decTotalVaryOrderQuant > Decimal.Zero OrElse decTotalOrigAmount <> decTotalVaryOrigAmount Then
                '訂正後発注総数量がゼロより大きい場合、
                '　もしくは伝票計の[原価合計]と[訂正後原価合計]が異なっている場合
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_GEN_GAK_TOTAL_TEI", decTotalVaryOrigAmount)
            End If
            If decTotalVaryOrderQuant > Decimal.Zero OrElse decTotalSelAmount <> decTotalVarySelAmount Then
                '訂正後発注総数量がゼロより大きい場合、
                '　もしくは伝票計の[売価合計]と[訂正後売価合計]が異なっている場合
                clsFDS.setObj2DrNoNull(retPrtDr, "COL_BAI_GAK_TOTAL_TEI", decTotalVarySelAmount)
            End If


            ' Adds the last slip; AcceptChanges then marks all the added rows as unchanged.
            PrintDataSet.Tables(0).Rows.Add(retPrtDr)
            '最終伝票処理後に変換
            PrintDataSet.AcceptChanges()

            Return True

        Catch ex As Exception
            ' Every exception in setXsd ends here: the message and stack trace are shown in a
            ' modal box and False is returned, while PrintDataSet keeps any rows already added.
            MsgBox("チェーンストア統一伝票出力エラー:" & ex.Message _
                 & vbCrLf & ex.StackTrace)
            Return False
        End Try
    End Function

    '数値データを指定桁で切り捨てて返す
    Private Function ToRoundDown(ByVal dValue As Decimal, ByVal iDigits As Integer) As Decimal
        ' Truncates toward negative infinity at iDigits decimals: 12.345 with 2 gives
        ' Floor(1234.5) / 100 = 12.34, and -12.345 gives -12.35.
        Dim dRate As Decimal
        Try
            dRate = Math.Pow(10.0, iDigits)
            Return Math.Floor(dValue * dRate) / dRate
        Catch ex As Exception
            ' Rethrows as a plain Exception that carries only the original message text.
            Throw New Exception("数値の端数処理にて例外エラー：" & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' roundType 0 floors (-1.2 to -2), 2 takes the ceiling (1.2 to 2), and any other value rounds
    ''' half away from zero: 2.5 to 3 and -2.5 to -3.
    ''' </summary>
    Private Function RoundingProc(ByVal dValue As Decimal, ByVal roundType As Decimal) As Decimal
        Try
            Select Case roundType
                Case 0 : dValue = Math.Floor(dValue)
                Case 2 : dValue = Math.Ceiling(dValue)
                ' Adds half a unit with the value's sign, then Fix truncates toward zero: 2.4 +
                ' 0.5 = 2.9 gives 2, and 2.5 + 0.5 = 3.0 gives 3.
                Case Else : dValue = Fix(CType(dValue, Double) + 0.5 * Math.Sign(dValue))
            End Select
            Return dValue

        Catch ex As Exception
            Throw New Exception(ex.Message + vbCrLf + ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The integer part truncates toward zero, and the fraction is its first iDigits digits, also
    ''' truncated: 7.89 with 1 gives 7 and 8, and -7.89 gives -7 and -8, so callers that check DEC
    ''' &gt; 0 never print a negative fraction.
    ''' </summary>
    Private Sub Num_Int_Dec(ByVal num As Decimal, ByRef int As Decimal, ByRef dec As Decimal, ByVal iDigits As Integer)
        '機能：数値を整数と小数部分に分けて返す
        '引数：[IN]num：数値
        '　　：[OUT]int:整数部分
        '　　：[OUT]dec:小数部分
        Dim dRate As Decimal
        Try
            dRate = Math.Pow(10.0, iDigits)
            '0にしておく
            int = 0
            dec = 0
            int = Fix(num)
            ' A whole number skips the multiplication and leaves dec at zero.
            If num = int Then
                dec = 0
            Else
                dec = dRate * (num - int)
                dec = Fix(dec)
            End If

        Catch ex As Exception
            Throw New Exception(vbCrLf & ex.Message)
        End Try
    End Sub

    '最大数字を超えていた場合、使用可能な最大値を返す処理
    Private Function CheckMaxValue(ByVal value As Decimal, ByVal maxValue As Decimal) As Decimal
        ' Caps from above only: values at or below maxValue, negatives included, are returned
        ' unchanged, and 1000000000 with 999999999 gives 999999999.
        Dim decRtn As Decimal = value

        Try
            If value > maxValue Then
                decRtn = maxValue
            End If

            Return decRtn
        Catch ex As Exception
            Throw New Exception("最大値検証処理にて例外エラー発生" & vbCrLf & ex.Message)
        End Try
    End Function

    '文字列型の値を返す処理
    '  IsDBNullの有無をチェックする
    '  引数：[IN]obj:取得対象列の値
    '  　戻り値：列の値
    '  　　ただし，IsDBNullがTrueの場合、Emptyを返す

    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' DBNull yields an empty string, and so does any exception raised while converting the
            ' value.
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            ' A date of the data (DATETIME) is the yyyyMMdd text its dates are cut from; any
            ' other non-null value is returned as its ToString text.
            If TypeOf obj Is Date Then Return CDate(obj).ToString("yyyyMMdd")
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    '数値型の値を返す処理
    '  IsDBNullの有無をチェックする
    '  引数：[IN]obj:取得対象列の項目
    '  　戻り値：列の値
    '  　デフォルトはDecimalの0
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = Decimal.Zero) As Decimal
        Try
            Dim decNum As Decimal = Decimal.Zero

            If IsDBNull(obj) Then
                Return Decimal.Zero
            End If
            ' The object is converted to text for TryParse, and text that does not parse returns
            ' OverFlowDec; every caller here passes zero, so null, unparsable and failing values
            ' all read as zero.
            If Decimal.TryParse(obj, decNum) Then
                Return decNum
            Else
                Return OverFlowDec
            End If

        Catch ex As Exception
            Return Decimal.Zero
        End Try
    End Function

    '数値型の値(Integer型）を返す処理
    '  IsDBNullの有無をチェックする
    '  引数：[IN]obj:取得対象列の項目
    '  　戻り値：列の値
    '  　デフォルトはIntegerの0

    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim intNum As Integer = 0

            If IsDBNull(obj) Then
                Return 0
            End If
            ' A fractional value such as 3.5 does not parse as Integer and returns 0, so a
            ' fractional pack quantity or origin reads as zero.
            If Integer.TryParse(obj, intNum) Then
                Return intNum
            Else
                Return 0
            End If

        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
