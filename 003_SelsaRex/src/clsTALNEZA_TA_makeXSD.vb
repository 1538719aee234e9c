' Turns sorted order lines into purchase-slip rows for a print DataSet whose columns come from an
' XSD file, with the column mapping read from the report definition through clsPrintXml. setXsd
' walks the rows once. A change of OL_INDEX, or a slip already holding nine lines, closes the
' current output row with its totals and opens a new one whose header fields come from the first
' row of that slip. Each row then fills the numbered detail columns 1 to 9 and adds to running
' totals, which are written when the slip closes and once more after the loop. The private helpers
' split numbers into whole and decimal parts, round, cap values and convert nullable fields, and
' any error, including invalid tax data, shows a message box and makes setXsd return False.
Option Explicit On
Imports IT2DBEngine
Imports IT2PrintCtl
Public Class clsTALNEZA_TA_makeXSD
    Dim Pxml As clsPrintXml
    Dim strRptDefFile As String
    Dim strUserTelNo As String
    ''' <summary>
    ''' When set, its text goes into TORI_NAME_UNDER of every slip; when left Nothing that column is
    ''' not written.
    ''' </summary>
    Public Property UserTelNo() As String
        Get
            Return strUserTelNo
        End Get
        Set(ByVal value As String)
            strUserTelNo = value
        End Set
    End Property

    '-----------------------------------------------------------------------------------------------------
    ' 機能  :　コンストラクタ
    ' 備考  :　PRINT_CFG.XMLを取得し宣言
    Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub
    '-----------------------------------------------------------------------------------------------------
    ' 機能  : XMLファイルよりXSD作成
    ' 引数  : paraDs - データセットデータ[I](PrintText画面ではバインド済DataSet)
    '       : strXsdFile - 出力XSDファイル名[I]
    '       : PrintDataSet - DataSet(出力用XSD)[O]
    ' 戻り値: True - 正常終了　False - 異常終了
    ' 備考  :　
    Public Function setXsd(ByVal paraDs As System.Data.DataSet, _
                           ByVal strXsdFile As String, _
                           ByRef PrintDataSet As System.Data.DataSet) As Boolean
        Try

            Dim dr() As System.Data.DataRow = Nothing
            Dim prdr As System.Data.DataRow = Nothing
            Dim fdc() As System.Data.DataRow = Nothing

            Dim cf As New IT2CommonLib.ClsFuncDataSet

            Dim toku_cd As String = String.Empty '得意先コード
            Dim key_toku_cd As String = String.Empty
            Dim koume As Integer = 0
            Dim sub_i As Integer = 0

            Dim BUYER_CD As String = String.Empty '得意先コード
            Dim SURYOU_TOTAL As Decimal = 0
            Dim SURYOU_TEI_TOTAL As Decimal = 0
            Dim UNIT_QUAN As Decimal = 0
            Dim SHIP_QUAN As Decimal = 0
            Dim TTANKA As Decimal = 0
            Dim BTANKA As Decimal = 0
            Dim KEIGEN As Decimal = 0
            Dim KEIBAI As Decimal = 0

            Dim SU_TOTAL_INT As Decimal = 0
            Dim SU_TOTAL_DEC As Decimal = 0
            Dim TEI_KING As Decimal = 0 '原価額計
            Dim TEI_KING_TEI As Decimal = 0 '原価額計
            Dim BAI_KING As Decimal = 0 '売価額計
            Dim TEI_BAKA As Decimal = 0 '売価額計
            Dim keta_int As Decimal
            Dim keta_dec As Decimal
            Dim strBuffer As String = String.Empty
            '戻り先xsd XmlTextWriter作成
            Pxml = New clsPrintXml
            ' initReadXml must succeed before getDataMapDataRowAry can supply the column map; on
            ' failure the method returns False and leaves PrintDataSet as the caller passed it.
            If Pxml.initReadXml(strRptDefFile) = False Then
                setXsd = False
                Exit Function
            End If
            PrintDataSet = New System.Data.DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)
            '元となるDataRowをソート（得意先コード,取引番号,行番号)
            '※前提条件）元となるDataRowとXMLの記載順が一致している事
            dr = paraDs.Tables(0).Select("", "OL_BUYER_CD,OL_BUYER_KANA,OL_DIRCT_DELV_CD,OL_DIRCT_DELV_DATE,OL_MAJOR_CATEG,OL_DELV_SERVICE_CD,OL_TRADE_NUMBER,OD_LINE_NO")
            '元となるデータ有りの場合、出力用のXSDに編集
            If Pxml.getDataMapDataRowAry(fdc) = False Then
                setXsd = False
                Exit Function
            End If
            '得意先伝票行ループ--------------------------------------------------------------START
            For Each fds As System.Data.DataRow In dr
                'キーはUniqueKey + RowNum
                key_toku_cd = cf.DB2String(fds("OL_INDEX"))
                '得意先伝票キーブレイク
                If toku_cd <> key_toku_cd Or koume >= 9 Then
                    ' sub_i is never reset, so it only tells whether any row came before; on the
                    ' first break there is no open slip to close.
                    If sub_i > 0 Then
                        '前得意先伝票確定
                        SU_TOTAL_INT = CheckMaxValue(SU_TOTAL_INT, 9999999.9D)
                        ' Num_Int_Dec with 1 digit splits the capped total into its whole part and
                        ' one tenths digit, e.g. 12.35 gives 12 and 3.
                        Num_Int_Dec(SU_TOTAL_INT, keta_int, keta_dec, 1)
                        cf.setObj2DrNoNull(prdr, "SU_TOTAL_INT", keta_int)
                        cf.setObj2DrNoNull(prdr, "SU_TOTAL_DEC", keta_dec)
                        ' SU_TOTAL_DEC holds the summed shipped quantity, split the same way into
                        ' the TEI columns.
                        SU_TOTAL_DEC = CheckMaxValue(SU_TOTAL_DEC, 9999999.9D)
                        Num_Int_Dec(SU_TOTAL_DEC, keta_int, keta_dec, 1)
                        cf.setObj2DrNoNull(prdr, "SU_TOTAL_TEI_INT", keta_int)
                        cf.setObj2DrNoNull(prdr, "SU_TOTAL_TEI_DEC", keta_dec)
                        TEI_KING = CheckMaxValue(TEI_KING, 999999999)
                        cf.setObj2DrNoNull(prdr, "GEN_GAK_TOTAL", TEI_KING)
                        TEI_KING_TEI = CheckMaxValue(TEI_KING_TEI, 999999999)
                        cf.setObj2DrNoNull(prdr, "GEN_GAK_TOTAL_TEI", TEI_KING_TEI)
                        BAI_KING = CheckMaxValue(BAI_KING, 999999999)
                        cf.setObj2DrNoNull(prdr, "BAI_GAK_TOTAL", BAI_KING)
                        TEI_BAKA = CheckMaxValue(TEI_BAKA, 999999999)
                        cf.setObj2DrNoNull(prdr, "BAI_GAK_TOTAL_TEI", TEI_BAKA)
                        PrintDataSet.Tables(0).Rows.Add(prdr)
                    End If
                    toku_cd = key_toku_cd '現在の得意先コードでブレイク

                    ' Totals and the line counter restart only here, so they cover the lines of
                    ' one slip.
                    prdr = PrintDataSet.Tables(0).NewRow
                    koume = 0
                    SU_TOTAL_INT = 0
                    SU_TOTAL_DEC = 0
                    TEI_KING = 0
                    TEI_KING_TEI = 0
                    BAI_KING = 0
                    TEI_BAKA = 0
                    For i = 0 To fdc.Length - 1
                        ' A null source value writes an empty string; a mapped column whose code
                        ' list name is set and not empty is left unwritten here.
                        If IsDBNull(fds(Pxml.getDBColumnName(fdc(i)))) = True Then
                            cf.setObj2DrNoNull(prdr, Pxml.getXSDColumnName(fdc(i)), String.Empty)
                        Else
                            If IsDBNull(Pxml.getCodeListName(fdc(i))) = True Then
                                cf.setObj2DrNoNull(prdr, Pxml.getXSDColumnName(fdc(i)), fds(Pxml.getDBColumnName(fdc(i))))
                            Else
                                If Pxml.getCodeListName(fdc(i)) = String.Empty Then
                                    cf.setObj2DrNoNull(prdr, Pxml.getXSDColumnName(fdc(i)), fds(Pxml.getDBColumnName(fdc(i))))
                                Else
'/* リスト表示名称を使った別処理の場合は、ここに取込んで処理することも可能 */
                                End If
                            End If
                        End If
                    Next
                    'データセット項目の一部編集

                    ''元取引空白
                    Dim lngMaking As Integer = GetIntegerItem(fds("OL_MAKING_ORIGIN"))
                    If lngMaking <> 0 Then
                        ''工程区分
                    Else
                        cf.setObj2DrNoNull(prdr, "D_UPPER", "***EOS***EOS***EOS***")
                    End If
                    ' DENPYO_KBN is overwritten only for trade type "01"; otherwise the mapped
                    ' value stays.
                    If GetStringItem(fds("OL_TRADETYPE_CD")).Equals("01") = True Then
                        '伝票区分
                        cf.setObj2DrNoNull(prdr, "DENPYO_KBN", "50")
                    End If
                    If UserTelNo IsNot Nothing Then
                        cf.setObj2DrNoNull(prdr, "TORI_NAME_UNDER", UserTelNo)
                    End If

                    Dim strEUnder As String = String.Empty
                    Dim dblTaxRate As Decimal = 0
                    Dim strTradeNo As String = GetStringItem(fds("OL_TRADE_NUMBER")) '伝票番号
                    ''E（下）　消費税マークの表示
                    strBuffer = GetStringItem(fds("OL_TAXTYPE_CD"))
                    ' An empty tax type gives "0"; a two-character code contributes its second
                    ' character, and any other length throws and ends the whole call.
                    If strBuffer.Equals(String.Empty) = True Then
                        strEUnder = "0"
                    Else
                        If strBuffer.Length = 2 Then
                            strEUnder = Mid(strBuffer, 2, 1)
                        Else
                            'エラーMSG
                            Throw New Exception(vbCrLf & "伝票番号[" & strTradeNo & "]の税区分に2桁以外の値が設定されているため仕入伝票を出力できません。" & vbCrLf & "※受注ファイル入力データの場合は対象伝票を削除した上で、税区分に正しい値を設定したデータで再度取込を行ってください。")
                        End If
                    End If
                    If IsDBNull(fds("OL_TAX_RATE")) = True Then
                        ' A null rate appends "000", so an empty tax type with no rate gives
                        ' "0000".
                        strEUnder &= "000"
                    Else
                        dblTaxRate = GetDecimalItem(fds("OL_TAX_RATE"))
                        If dblTaxRate < 100D Then
                            If (dblTaxRate - Math.Floor(dblTaxRate)) <> 0 Then
                                ' The text after the decimal point must be shorter than two
                                ' characters, so 8.5 passes and 8.25 throws.
                                If Split(dblTaxRate.ToString, ".")(1).Length < 2 Then
                                Else
                                    'エラーMSG
                                    Throw New Exception(vbCrLf & "伝票番号[" & strTradeNo & "]の税率に小数が2桁以上設定されているため仕入伝票を出力できません。" & vbCrLf & "※受注ファイル入力データの場合は対象伝票を削除した上で、税率に小数桁を1桁で設定したデータで再度取込を行ってください。")
                                End If
                            End If
                            ' keta_int is the whole part and keta_dec the tenths digit; for rates
                            ' from 0 up to below 100 the padding below yields three characters.
                            Num_Int_Dec(dblTaxRate, keta_int, keta_dec, 1)
                            Dim intRate As Integer = GetIntegerItem(keta_int)
                            strBuffer = intRate.ToString
                            If strBuffer.Length = 2 Then
                                strEUnder &= strBuffer
                            Else
                                If strBuffer.Length = 1 Then
                                    strEUnder &= "0" & strBuffer
                                End If
                            End If
                            intRate = GetIntegerItem(keta_dec)
                            strBuffer = intRate.ToString
                            If strBuffer.Length = 1 Then
                                strEUnder &= strBuffer
                            End If
                        Else
                            'エラーMSG
                            Throw New Exception(vbCrLf & "伝票番号[" & strTradeNo & "]の税率に[100]以上の値が設定されているため仕入伝票を出力できません。" & vbCrLf & "※受注ファイル入力データの場合は対象伝票を削除した上で、税率に0～99.9の範囲内の値を設定したデータで再度取込を行ってください。")
                        End If
                    End If
                    cf.setObj2DrNoNull(prdr, "E_UNDER", strEUnder)

                    '発注日(受注キーで置き換え)
                    strBuffer = GetStringItem(fds("OL_ORDER_DATE"))
                    If strBuffer.Equals(String.Empty) = False Then
                        ' The yyyyMMdd text keeps six characters from the third on, i.e. yyMMdd; a
                        ' shorter string gives fewer characters.
                        strBuffer = Mid(strBuffer, 3, 6)
                        cf.setObj2DrNoNull(prdr, "HATYU_DATE", strBuffer)
                    End If

                    '納品日(受注キーで置き換え)
                    strBuffer = GetStringItem(fds("OL_DIRCT_DELV_DATE"))
                    If strBuffer.Equals(String.Empty) = False Then
                        strBuffer = Mid(strBuffer, 3, 6)
                        cf.setObj2DrNoNull(prdr, "NOHIN_DATE", strBuffer)
                    End If

                    'バイオマークを付与（便NO） F（下）
                    strBuffer = GetStringItem(fds("OL_DELV_SERVICE_CD"))
                    If strBuffer.Equals(String.Empty) = False Then
                        ' Only the second character of the service code is printed as BIN_NO; a
                        ' one-character code gives an empty string.
                        strBuffer = Mid(strBuffer, 2, 1)
                        cf.setObj2DrNoNull(prdr, "BIN_NO", strBuffer)
                    End If

                End If

                ' The header block above runs only for the first line of a slip; from here on
                ' every row fills its own numbered line.
                sub_i += 1
                koume += 1

                '取引先キー明細展開------------------------------------------
                BUYER_CD = GetStringItem(fds("OL_BUYER_CD"))

                UNIT_QUAN = GetDecimalItem(fds("OD_ORDER_UNIT"))
                ' CheckMaxValue caps only from above, so values wider than the printed field print
                ' as the maximum and negative values pass through.
                UNIT_QUAN = CheckMaxValue(UNIT_QUAN, 9999)

                SHIP_QUAN = GetDecimalItem(fds("OD_ORDER_UNIT_QUANT"))
                SHIP_QUAN = CheckMaxValue(SHIP_QUAN, 9999)
                SURYOU_TOTAL = GetDecimalItem(fds("OD_ORDER_QUANT"))
                SURYOU_TOTAL = CheckMaxValue(SURYOU_TOTAL, 9999999.9D)
                SURYOU_TEI_TOTAL = GetDecimalItem(fds("OD_SHIP_QUANT"))
                SURYOU_TEI_TOTAL = CheckMaxValue(SURYOU_TEI_TOTAL, 9999999.9D)
                TTANKA = GetDecimalItem(fds("OD_ORIGNL_PRICE"))
                TTANKA = CheckMaxValue(TTANKA, 999999.99D)
                BTANKA = GetDecimalItem(fds("OD_SELL_PRICE"))
                BTANKA = CheckMaxValue(BTANKA, 999999)

                ''品名・規格上段
                cf.setObj2DrNoNull(prdr, "HINMEI_KIKAKU_UPPER_" & koume.ToString, fds("OD_ITEM_NAME"))
                ''品名・規格下段
                cf.setObj2DrNoNull(prdr, "HINMEI_KIKAKU_UNDER_" & koume.ToString, fds("OD_ITEM_KANA"))
                ''商品番号（上）
                cf.setObj2DrNoNull(prdr, "SHO_CD_UPPER_" & koume.ToString, fds("OD_ORDER_ITEM_CD"))
                ''商品番号（下）
                cf.setObj2DrNoNull(prdr, "SHO_CD_UNDER_" & koume.ToString, fds("OD_GTIN"))
                ''　入数
                cf.setObj2DrNoNull(prdr, "IRO_IRISU_UNDER_" & koume.ToString, UNIT_QUAN)
                ''　注数(ケース)
                cf.setObj2DrNoNull(prdr, "SIZE_CASE_UNDER_" & koume.ToString, SHIP_QUAN)

                ''数量　←発注数
                Num_Int_Dec(SURYOU_TOTAL, keta_int, keta_dec, 1)
                cf.setObj2DrNoNull(prdr, "SURYO_INT_" & koume.ToString, keta_int)
                cf.setObj2DrNoNull(prdr, "SURYO_DEC_" & koume.ToString, keta_dec)

                ''数量(訂正)　←出荷数
                Num_Int_Dec(SURYOU_TEI_TOTAL, keta_int, keta_dec, 1)
                cf.setObj2DrNoNull(prdr, "SURYO_TEI_INT_" & koume.ToString, keta_int)
                cf.setObj2DrNoNull(prdr, "SURYO_TEI_DEC_" & koume.ToString, keta_dec)
                ''原単価
                Num_Int_Dec(TTANKA, keta_int, keta_dec, 2)
                cf.setObj2DrNoNull(prdr, "GEN_TANKA_INT_" & koume.ToString, keta_int)
                cf.setObj2DrNoNull(prdr, "GEN_TANKA_DEC_" & koume.ToString, keta_dec)

                cf.setObj2DrNoNull(prdr, "GENKA_KINGAKU_UNDER_" & koume.ToString, fds("OD_AMOUNT_ORIGNL_PRICE"))
                ''原価金額（上）（訂正）
                If SURYOU_TOTAL.Equals(SURYOU_TEI_TOTAL) = False Then
                    ''数量と出荷数が異なる場合
                    If BUYER_CD = "0001" Then
                        KEIGEN = RoundingProc(SURYOU_TEI_TOTAL * TTANKA, 0)
                    Else
                        KEIGEN = RoundingProc(SURYOU_TEI_TOTAL * TTANKA, 1)
                    End If
                    KEIGEN = CheckMaxValue(KEIGEN, 999999999)
                    cf.setObj2DrNoNull(prdr, "GENKA_KINGAKU_UPPER_" & koume.ToString, KEIGEN)
                    cf.setObj2DrNoNull(prdr, "TEISEI_FLAG_" & koume.ToString, 1)    '訂正チェック
                Else
                    ''数量と出荷数が同じ場合、原価金額を取得
                    KEIGEN = GetDecimalItem(fds("OD_AMOUNT_ORIGNL_PRICE"))
                    KEIGEN = CheckMaxValue(KEIGEN, 999999999)
                    cf.setObj2DrNoNull(prdr, "TEISEI_FLAG_" & koume.ToString, 0)
                End If

                ''売単価
                cf.setObj2DrNoNull(prdr, "BAI_TANKA_UNDER_" & koume.ToString, BTANKA)
                ''売価金額
                cf.setObj2DrNoNull(prdr, "BAIKA_KINGAKU_UNDER_" & koume.ToString, fds("OD_AMOUNT_SELL_PRICE"))
                ''売価金額(文字)
                If BUYER_CD.Equals("0001") = False Then
                    cf.setObj2DrNoNull(prdr, "BAIKA_KINGAKU_UNDER_STRING_" & koume.ToString, fds("OD_MINOR_CATEG")) 'OD_MINOR_CATEG:"セット内容" をここから設定する(カスタマイズです、要注意)
                End If

                ''売価金額(訂正)取得
                If SURYOU_TOTAL.Equals(SURYOU_TEI_TOTAL) = False AndAlso BUYER_CD = "0001" Then
                    ''数量と出荷数が異なる場合
                    ' Only buyer 0001 gets a corrected sell amount, and it is truncated.
                    KEIBAI = RoundingProc(SURYOU_TEI_TOTAL * BTANKA, 0)
                    KEIBAI = CheckMaxValue(KEIBAI, 999999999)
                    cf.setObj2DrNoNull(prdr, "BAIKA_KINGAKU_UPPER_" & koume.ToString, KEIBAI)
                Else
                    ''数量と出荷数が同じ場合、売価金額を取得
                    ' Other buyers take the stored amount also when the quantities differ.
                    KEIBAI = GetDecimalItem(fds("OD_AMOUNT_SELL_PRICE"))
                    KEIBAI = CheckMaxValue(KEIBAI, 999999999)
                End If

                ''数量総計加算
                SU_TOTAL_INT += SURYOU_TOTAL
                SU_TOTAL_DEC += SURYOU_TEI_TOTAL
                ''原価金額計
                TEI_KING += GetDecimalItem(fds("OD_AMOUNT_ORIGNL_PRICE"))
                TEI_KING_TEI += KEIGEN
                ''売価金額計
                BAI_KING += GetDecimalItem(fds("OD_AMOUNT_SELL_PRICE"))
                TEI_BAKA += KEIBAI
            Next
            '得意先伝票行ループ--------------------------------------------------------------END
            If Not prdr Is Nothing Then
                ''数量総計
                SU_TOTAL_INT = CheckMaxValue(SU_TOTAL_INT, 9999999.9D)
                Num_Int_Dec(SU_TOTAL_INT, keta_int, keta_dec, 1)
                cf.setObj2DrNoNull(prdr, "SU_TOTAL_INT", keta_int)
                cf.setObj2DrNoNull(prdr, "SU_TOTAL_DEC", keta_dec)
                SU_TOTAL_DEC = CheckMaxValue(SU_TOTAL_DEC, 9999999.9D)
                Num_Int_Dec(SU_TOTAL_DEC, keta_int, keta_dec, 1)
                cf.setObj2DrNoNull(prdr, "SU_TOTAL_TEI_INT", keta_int)
                cf.setObj2DrNoNull(prdr, "SU_TOTAL_TEI_DEC", keta_dec)
                ''原価金額計
                TEI_KING = CheckMaxValue(TEI_KING, 999999999)
                cf.setObj2DrNoNull(prdr, "GEN_GAK_TOTAL", TEI_KING)
                TEI_KING_TEI = CheckMaxValue(TEI_KING_TEI, 999999999)
                cf.setObj2DrNoNull(prdr, "GEN_GAK_TOTAL_TEI", TEI_KING_TEI)
                ''売価金額計
                BAI_KING = CheckMaxValue(BAI_KING, 999999999)
                cf.setObj2DrNoNull(prdr, "BAI_GAK_TOTAL", BAI_KING)
                TEI_BAKA = CheckMaxValue(TEI_BAKA, 999999999)
                cf.setObj2DrNoNull(prdr, "BAI_GAK_TOTAL_TEI", TEI_BAKA)
                PrintDataSet.Tables(0).Rows.Add(prdr)
                ' AcceptChanges marks every added row as unchanged.
                PrintDataSet.AcceptChanges()
            End If
            setXsd = True
        Catch e As Exception
            ' Rows added before the error remain in PrintDataSet, but the caller gets False.
            MsgBox("サンプル商事様専用仕入伝票出力エラー:" & e.Message & vbCrLf & e.StackTrace)
            setXsd = False
        End Try
    End Function
    '-----------------------------------------------------------------------------------------------------
    ' 機能  : 数字を切り捨て
    ' 引数  : 数字
    '       : 端数処理位置
    ' 戻り値: dValue
    Private Function ToRoundDown(ByVal dValue As Decimal, ByVal iDigits As Integer) As Decimal
        Try
            ' Example: 1.239 with 2 digits gives Floor(123.9)/100 = 1.23; Floor moves negatives
            ' away from zero, so -1.231 gives -1.24.
            Dim dCoef As Decimal = CDec(System.Math.Pow(10, iDigits))
            ToRoundDown = System.Math.Floor(dValue * dCoef) / dCoef
        Catch ex As Exception
            Throw New Exception("数値の端数処理にて例外エラー：" & ex.Message)
        End Try
    End Function

    '----------------------------------------------------------------------------------------------------
    ' 機能  : 数字を端数処理
    ' 引数  : 数字
    '       : 端数処理方法	0：切り捨て	2：切り上げ	その他：四捨五入
    ' 戻り値: dValue
    Private Function RoundingProc(ByVal dValue As Decimal, ByVal roundType As Decimal) As Decimal

        Try
            ' Only 0 and 2 are handled specially; 1 and any other value round half away from zero.
            Select Case roundType
                Case 0
                    '切捨
                    dValue = System.Math.Floor(dValue)
                Case 2
                    '切上
                    dValue = System.Math.Ceiling(dValue)
                Case Else
                    '四捨五入
                    dValue = Fix(CDbl(dValue) + 0.5 * System.Math.Sign(dValue))
            End Select
            RoundingProc = dValue
        Catch ex As Exception
            Throw New Exception(ex.Message & vbCrLf & ex.StackTrace)
        End Try

    End Function
    '------------------------------------------------------------------------------
    ' 機能  : 数字を整数部と小数部に分ける
    ' 引数  : num：数字
    '         int：整数部分
    '         dec：小数部分
    '         iDigits：端数処理位置
    ' 戻り値: なし
    Private Sub Num_Int_Dec(ByVal num As Decimal, ByRef int As Decimal, ByRef dec As Decimal, ByVal iDigits As Integer)
        Try
            Dim dCoef As Decimal = CDec(System.Math.Pow(10, iDigits))
            int = 0
            dec = 0
            ' Fix truncates toward zero, and the fraction is scaled by 10^iDigits and truncated
            ' again, so further digits are dropped, not rounded; -1.25 with 1 digit gives -1 and
            ' -2.
            int = Fix(num)
            If num = int Then
                dec = 0
            Else
                dec = dCoef * (num - int)
                dec = Fix(dec)
            End If
        Catch ex As Exception
            Throw New Exception(vbCrLf & ex.Message)
        End Try
    End Sub
    '------------------------------------------------------------------------------
    ' 機能  : 金額が規定値を超えたかどうかのチェック＆差し替え
    ' 引数  :  value-チェック対象金額
    '          maxvalue-規定値
    ' 戻り値: チェック後の金額
    Private Function CheckMaxValue(ByVal value As Decimal, ByVal maxValue As Decimal) As Decimal
        Try
            CheckMaxValue = value
            ' Values at or below maxValue, negatives included, come back unchanged.
            If value > maxValue Then
                CheckMaxValue = maxValue
            End If
        Catch ex As Exception
            Throw New Exception("最大値検証処理にて例外エラー発生" & vbCrLf & ex.Message)
        End Try
    End Function

    '------------------------------------------------------------------------------
    ' 機能  : 文字列取得
    ' 引数  : obj：対象オブジェクト
    ' 戻り値: string：変換結果
    '------------------------------------------------------------------------------
    Private Function GetStringItem(ByVal obj As Object) As String
        Try
            ' Null and any conversion failure both give an empty string, which callers treat as no
            ' value.
            If IsDBNull(obj) = True Then
                Return String.Empty
            End If
            ' A date of the data (DATETIME) is the yyyyMMdd text its dates are cut from.
            If TypeOf obj Is Date Then Return CDate(obj).ToString("yyyyMMdd")
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    '------------------------------------------------------------------------------
    ' 機能  : Decimal型の値を取得
    ' 引数  : obj：対象オブジェクト
    ' 戻り値: decimal：変換結果
    '------------------------------------------------------------------------------
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim rtnD As Decimal = 0D
            If IsDBNull(obj) = True Then
                Return 0D
            End If
            ' The object is parsed as text; null gives 0 and text that does not parse gives
            ' OverFlowDec, which every call here leaves at 0.
            If Decimal.TryParse(obj, rtnD) = True Then
                Return rtnD
            Else
                Return OverFlowDec
            End If
        Catch ex As Exception
            Return 0D
        End Try
    End Function
    '------------------------------------------------------------------------------
    ' 機能  : 整数を取得
    ' 引数  : obj：対象オブジェクト
    ' 戻り値: integer：変換結果
    '------------------------------------------------------------------------------
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim rtnI As Integer = 0
            If IsDBNull(obj) = True Then
                Return 0
            End If
            ' Text with a decimal point such as "12.5" does not parse as Integer and gives 0, the
            ' same as null.
            If Integer.TryParse(obj, rtnI) = True Then
                Return rtnI
            Else
                Return 0
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
