' Turns sorted order-detail rows into print rows for a slip layout that an XSD describes. It makes
' one print row per OL_INDEX value and spreads that slip's line items across numbered columns. The
' constructor stores the report-definition path; callers set CHAIN_MODE, and optionally
' CodeListFile, before calling setXsd. setXsd reads both definitions, sorts the input and fills
' the print table. A DataMap from the report definition copies header fields once per slip, while
' detail fields get a suffix counting lines inside the slip. Modes 18001 and 14003 add their own
' label, size text and quantity columns; other values use the default columns.
Imports IT2CommonLib

Public Class clsTrunAround1Xsd

    ''' <summary>
    ''' Built anew on each setXsd call from strRptDefFile; supplies the DataMap rows and the
    ''' DB-to-XSD column names used to fill slip headers.
    ''' </summary>
    Private Pxml As SelsaRex.clsPrintXml
    Private strRptDefFile As String
    ''' <summary>
    ''' Backing store for CHAIN_MODE; its value chooses the sort order and every mode-specific
    ''' branch in setXsd, so it must be set before that call.
    ''' </summary>
    Private chainMode As Integer
    ''' <summary>
    ''' Optional path to a code-list file; a code list is loaded only when this is non-empty, and
    ''' mode 18001 relies on it for unit, cultivation and defrost text.
    ''' </summary>
    Public CodeListFile As String
    'クラスオブジェクト生成
    Public Sub New(ByRef paraRptDefFile As String)
        ' Only the path is kept here; the report definition itself is read later, inside each
        ' setXsd call.
        strRptDefFile = paraRptDefFile
    End Sub

    ''' <summary>
    ''' Selects the slip variant: 18001 and 14003 have dedicated branches, and any other value takes
    ''' the default paths.
    ''' </summary>
    Public Property CHAIN_MODE() As Integer
        Get
            Return chainMode
        End Get
        Set(ByVal value As Integer)
            chainMode = value
        End Set
    End Property

    '帳票のXSDファイルをセットする
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        ' setXsd fills PrintDataSet from the first table of paraDs using the slip schema in
        ' strXsdFile. It returns False when the report definition or its DataMap cannot be read,
        ' or when any exception is raised (after a message box). It returns True once the table is
        ' filled and its changes are accepted.
        Dim prow As DataRow
        Dim DrDataMap() As DataRow
        ' OL_INDEX of the current input row as text; a change in this value ends one slip and
        ' starts the next.
        Dim strIDX As String
        Dim i As Integer
        Dim j As Integer
        ' Index of the slip being filled; it begins as Nothing, so the first row with a non-empty
        ' index opens the first slip.
        Dim keyNo As String
        Dim mDrPrtData() As DataRow

        Dim codelist As clsCodeListXml
        Dim ClsDataSetFunc As New ClsFuncDataSet

        ' Contract-type code compared with OL_TRADE_NUMBER_CD in mode 14003 to choose the
        ' weight-based quantity layout.
        Dim CST_FLAT_RATE As String = "11"    'フラット契約

        Try
            Pxml = New SelsaRex.clsPrintXml
            ' Without a readable report definition no DataMap exists, so the method stops before
            ' PrintDataSet is replaced.
            If Not Pxml.initReadXml(strRptDefFile) Then
                Return False
            End If

            ' CStr turns a Nothing path into an empty string, so an unset CodeListFile skips
            ' loading instead of failing.
            If CStr(CodeListFile) <> String.Empty Then
                codelist = New clsCodeListXml(CodeListFile)
                codelist.initCodeList()
            End If

            ' PrintDataSet is replaced here, so a caller's earlier DataSet is dropped even when a
            ' later step returns False.
            PrintDataSet = New DataSet
            '印刷データセットのClone
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' Rows must come out grouped by OL_INDEX, because a slip closes as soon as the index
            ' differs from the previous row. These sort keys have to keep rows with the same index
            ' next to each other.
            Select Case CHAIN_MODE
                Case 18001
                    ' Mode 18001 also sorts by OL_SHIP_NUMBER before the line number, so lines
                    ' within a slip follow ship number first.
                    mDrPrtData = paraDs.Tables(0).Select("", "OL_PAYER_CD,OL_BUYER_CD,OL_CLAIM_CD,OL_SELLER_CD,OL_SELLER_BRANCH,OL_SHIP_CD,OL_FINL_DELV_DATE,OL_DIRCT_DELV_DATE,OL_DELV_SERVICE_CD,OL_FINL_DELV_CD,OL_TRADE_NUMBER,OL_SHIP_NUMBER,OD_LINE_NO")

                Case Else
                    mDrPrtData = paraDs.Tables(0).Select("", "OL_PAYER_CD,OL_BUYER_CD,OL_CLAIM_CD,OL_SELLER_CD,OL_SELLER_BRANCH,OL_SHIP_CD,OL_FINL_DELV_DATE,OL_DIRCT_DELV_DATE,OL_DELV_SERVICE_CD,OL_FINL_DELV_CD,OL_TRADE_NUMBER,OD_LINE_NO")

            End Select

            'DataMap(セット元DBの項目定義)の読み込み
            If Not Pxml.getDataMapDataRowAry(DrDataMap) Then
                ' Runs after PrintDataSet is built, so a failure here leaves the caller with an
                ' empty DataSet that has the schema.
                Return False
            End If

            ' Each input row becomes one line of the current slip; header fields come only from
            ' the row that opens a slip.
            For Each Dr As DataRow In mDrPrtData
                'インデックス
                strIDX = ClsDataSetFunc.DB2String(Dr.Item("OL_INDEX"))

                If keyNo <> strIDX Then
                    ' i counts all rows already processed, so it is zero only before the first
                    ' slip, when no row exists yet to add.
                    If i > 0 Then
                        PrintDataSet.Tables(0).Rows.Add(prow)
                    End If
                    keyNo = strIDX
                    'INDEXをキーに内訳データを複数行にする。
                    'その時、改ページ項目を纏めれる
                    j = 0
                    ' A fresh row from the schema's first table; it is added to the table only
                    ' when the next slip starts or the loop ends.
                    prow = PrintDataSet.Tables(0).NewRow
                    'DBのデータを印刷位置のデータをデータセットに埋めて行く
                    'DataMapを使って
                    For ii As Integer = 0 To DrDataMap.Length - 1
                        'セットするデータがDBNullの時、Dr.Item(n)に空文字を設定する
                        If IsDBNull(Dr.Item(Pxml.getDBColumnName(DrDataMap(ii)))) Then
                            ' A DBNull source value becomes an empty string in the mapped XSD
                            ' column, so header fields of a new slip do not stay null.
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                Pxml.getXSDColumnName(DrDataMap(ii)), "")
                        Else
                            ' A map row with no code-list name, whether DBNull or empty, copies
                            ' the database value unchanged.
                            If IsDBNull(Pxml.getCodeListName(DrDataMap(ii))) Then
                                '対で無い場合はそのままの値
                                ClsDataSetFunc.setObj2DrNoNull(prow,
                                    Pxml.getXSDColumnName(DrDataMap(ii)),
                                    Dr.Item(Pxml.getDBColumnName(DrDataMap(ii))))

                            ElseIf Pxml.getCodeListName(DrDataMap(ii)) = "" Then
                                '対で無い場合はそのままの値
                                ClsDataSetFunc.setObj2DrNoNull(prow,
                                    Pxml.getXSDColumnName(DrDataMap(ii)),
                                    Dr.Item(Pxml.getDBColumnName(DrDataMap(ii))))

                            Else
                            End If
                        End If
                    Next
                    'タイトル等の内容を個別に設定する
                    '帳票により異なるため
                    Dim strTaxRate As New Decimal
                    ' Reset for each slip, so a date or rate from an earlier slip never carries
                    ' over.
                    Dim strDeriDate As String = String.Empty
                    Dim strJre As String = String.Empty
                    ' Only modes 18001 and 14003 add a reduced-rate label; both write a fixed
                    ' text, to D_M and G_3 respectively, and only when the tax rate is present.
                    Select Case CHAIN_MODE
                        Case 18001
                            'タイトル等の内容を個別に設定する
                            '帳票により異なるため
                            strDeriDate = ClsDataSetFunc.DB2String(Dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd")
                            If IsDBNull(Dr.Item("OL_TAX_RATE")) Then
                            Else
                                ' If the text does not parse, TryParse leaves strTaxRate at 0, so
                                ' no label is set. Example: "8.0" parses to 8 and qualifies, while
                                ' "8%" gives 0.
                                Decimal.TryParse(Dr.Item("OL_TAX_RATE").ToString(), strTaxRate)
                                ' The date is compared as its yyyyMMdd text. Example: "20190930" <
                                ' "20191001", so that slip gets no label.
                                If strDeriDate < "20191001" Then
                                Else
                                    ' Needs both an exact rate of 8 and a delivery date not before
                                    ' the cutoff literal; either test failing leaves D_M as the
                                    ' DataMap set it.
                                    If strTaxRate = 8 Then
                                        '消費税込み
                                        ClsDataSetFunc.setObj2DrNoNull(prow, "D_M", "軽減税率")
                                    Else
                                    End If
                                End If

                            End If

                        Case 14003
                            'タイトル等の内容を個別に設定する
                            '帳票により異なるため
                            strDeriDate = ClsDataSetFunc.DB2String(Dr.Item("OL_FINL_DELV_DATE"), "yyyyMMdd")
                            If IsDBNull(Dr.Item("OL_TAX_RATE")) Then
                            Else
                                Decimal.TryParse(Dr.Item("OL_TAX_RATE").ToString(), strTaxRate)
                                ' Same text comparison of yyyyMMdd strings as in mode 18001, so
                                ' the date must have been formatted with all eight digits.
                                If strDeriDate < "20191001" Then
                                Else
                                    If strTaxRate = 8 Then
                                        '消費税込み
                                        ClsDataSetFunc.setObj2DrNoNull(prow, "G_3", "ｹｲｹﾞﾝｾﾞｲﾘﾂ")
                                    Else
                                    End If
                                End If
                            End If
                    End Select

                End If
                ' i grows on every row, but it is read only to tell whether any slip has been
                ' opened.
                i += 1
                ' j is the line's 1-based position in its slip; it was reset to 0 when the slip
                ' opened. Each detail column name ends with it, e.g. GTIN_1 and GTIN_2.
                j += 1
                'DBのデータを印刷位置のデータをデータセットに埋めて行く
                'DataMapを使って

                ClsDataSetFunc.setObj2DrNoNull(prow,
                        "GTIN_" & j.ToString(),
                        Dr.Item("OD_GTIN"))

                ' Item codes from both order and supplier side fill the A and B variants of the
                ' line's code columns.
                ClsDataSetFunc.setObj2DrNoNull(prow,
                       "SHO_CD_A_" & j.ToString(),
                       Dr.Item("OD_ORDER_ITEM_CD"))

                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "SHO_CD_B_" & j.ToString(),
                    Dr.Item("OD_SUPP_ITEM_CD"))

                ClsDataSetFunc.setObj2DrNoNull(prow,
                        "SHO_NM_A_" & j.ToString(),
                        Dr.Item("OD_ITEM_NAME"))

                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "SHO_NM_B_" & j.ToString(),
                    Dr.Item("OD_ITEM_KANA"))

                'チェンストア統一伝票：帳票改修対応
                'チェンストア統一伝票へ商品小分類を追加
                ClsDataSetFunc.setObj2DrNoNull(prow,
                                               "SHO_NM_C_" & j.ToString(),
                                               Dr.Item("OD_DETAIL_CATEG"))
                ClsDataSetFunc.setObj2DrNoNull(prow,
                       "KIKAKU_A_" & j.ToString(),
                       Dr.Item("OD_ITEM_SPEC"))

                ClsDataSetFunc.setObj2DrNoNull(prow,
                       "KIKAKU_B_" & j.ToString(),
                       Dr.Item("OD_ITEM_SPEC_KANA"))


                ClsDataSetFunc.setObj2DrNoNull(prow,
                       "SHO_CD_KBN_" & j.ToString(),
                       Dr.Item("OD_ITEM_CD_TYPE"))
                ' Mode 18001 joins up to eight attributes into one COLOR_ text, separated by
                ' single spaces and skipping DBNull parts. Example: size kana "L", no spec, size
                ' code "03" gives "L 03".
                Select Case CHAIN_MODE
                    Case 18001
                        Dim wSize As String = String.Empty
                        If IsDBNull(Dr.Item("OD_SIZE_KANA")) Then
                        Else
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_SIZE_KANA"))
                        End If

                        ' Each later part adds a space only if something is already in wSize, so
                        ' the text never starts with a space.
                        If IsDBNull(Dr.Item("OD_ITEM_SPEC_KANA")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_ITEM_SPEC_KANA"))
                        End If

                        '追加SIZE_CD
                        If IsDBNull(Dr.Item("OD_SIZE_CD")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_SIZE_CD"))
                        End If

                        If IsDBNull(Dr.Item("OD_CULT_CD")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            ' Cultivation and defrost codes are turned into text through the code
                            ' list instead of being copied raw.
                            wSize &= codelist.getFindCodeToNoCode("CULTIVATION_CODE", ClsDataSetFunc.DB2String(Dr.Item("OD_CULT_CD")), 1, ":")
                        End If

                        If IsDBNull(Dr.Item("OD_COLOR_KANA")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_COLOR_KANA"))
                        End If

                        If IsDBNull(Dr.Item("OD_DEFROST_CD")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= codelist.getFindCodeToNoCode("DEFROST_CODE", ClsDataSetFunc.DB2String(Dr.Item("OD_DEFROST_CD")), 1, ":")
                        End If

                        If IsDBNull(Dr.Item("OD_COLOR_CD")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_COLOR_CD"))
                        End If

                        If IsDBNull(Dr.Item("OD_MINOR_CATEG")) Then
                        Else
                            If wSize <> String.Empty Then
                                wSize &= Space(1)
                            End If
                            wSize &= ClsDataSetFunc.DB2String(Dr.Item("OD_MINOR_CATEG"))
                        End If

                        ' The whole joined text goes into one column; other modes put only the
                        ' color kana there.
                        ClsDataSetFunc.setObj2DrNoNull(prow, "COLOR_" & j.ToString(), wSize)
                    Case Else
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                               "COLOR_" & j.ToString(),
                               Dr.Item("OD_COLOR_KANA"))
                End Select

                '数量関係
                Select Case CHAIN_MODE
                    ' Quantity columns depend on the mode; in 14003 they also depend on the
                    ' contract type of the row.
                    Case 14003
                        ' No contract type, or any type other than CST_FLAT_RATE, uses the
                        ' standard case and piece quantities. The flat-rate type puts order and
                        ' ship quantities in the case columns and the weights in the SU columns,
                        ' sets the unit-weight code, and leaves IRISU_ unset.
                        If IsDBNull(Dr.Item("OL_TRADE_NUMBER_CD")) Then
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "IRISU_" & j.ToString(),
                                Dr.Item("OD_SHIP_ORDER_UNIT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "CASE_" & j.ToString(),
                                Dr.Item("OD_ORDER_UNIT_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "TEI_CASE_" & j.ToString(),
                                Dr.Item("OD_SHIP_UNIT_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "SU_" & j.ToString(),
                                Dr.Item("OD_ORDER_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "TEI_SU_" & j.ToString(),
                                Dr.Item("OD_SHIP_QUANT"))
                        ElseIf Dr.Item("OL_TRADE_NUMBER_CD") = CST_FLAT_RATE Then
                            '契約区分：11（フラット契約）の時、数量・数量単位をセット
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                           "CASE_" & j.ToString(),
                                           Dr.Item("OD_ORDER_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                           "TEI_CASE_" & j.ToString(),
                                           Dr.Item("OD_SHIP_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                           "SU_" & j.ToString(),
                                           Dr.Item("OD_ORDER_WEIGHT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                           "TEI_SU_" & j.ToString(),
                                           Dr.Item("OD_SHIP_WEIGHT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                           "TAN_TOU_TAN_" & j.ToString(),
                                           Dr.Item("OD_ORDER_UNIT_WEIGHT_CD"))
                        Else
                            ' Same five quantities as the DBNull branch, so only the flat-rate
                            ' type changes the layout.
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                               "IRISU_" & j.ToString(),
                               Dr.Item("OD_SHIP_ORDER_UNIT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "CASE_" & j.ToString(),
                                Dr.Item("OD_ORDER_UNIT_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "TEI_CASE_" & j.ToString(),
                                Dr.Item("OD_SHIP_UNIT_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "SU_" & j.ToString(),
                                Dr.Item("OD_ORDER_QUANT"))
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "TEI_SU_" & j.ToString(),
                               Dr.Item("OD_SHIP_QUANT"))
                        End If

                    ' Mode 18001 writes the standard quantities, then category, weight, free-text
                    ' and slip-total columns for the same line.
                    Case 18001
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "IRISU_" & j.ToString(),
                            Dr.Item("OD_SHIP_ORDER_UNIT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "CASE_" & j.ToString(),
                            Dr.Item("OD_ORDER_UNIT_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TEI_CASE_" & j.ToString(),
                            Dr.Item("OD_SHIP_UNIT_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SU_" & j.ToString(),
                            Dr.Item("OD_ORDER_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TEI_SU_" & j.ToString(),
                            Dr.Item("OD_SHIP_QUANT"))

                        '数量項目の後ろに設定項目
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "OD_MINOR_CATEG_" & j.ToString(),
                            Dr.Item("OD_MINOR_CATEG"))

                        '詳細品種
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "OD_DETAIL_CATEG_" & j.ToString(),
                            Dr.Item("OD_DETAIL_CATEG"))

                        '取扱い数量
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "OD_ORDER_WEIGHT_" & j.ToString(),
                            Dr.Item("OD_ORDER_WEIGHT"))

                        ' OL_FREE is treated as comma-separated text. Fewer than three pieces
                        ' clears all three columns; otherwise the first three pieces are used and
                        ' any further pieces are ignored. Example: "a,b" gives blanks, while
                        ' "a,b,c,d" gives a, b, c.
                        If Split(Dr.Item("OL_FREE").ToString, ",").Length() < 3 Then
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                "OL_FREE1", String.Empty)
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                        "OL_FREE2", String.Empty)

                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                        "OL_FREE3", String.Empty)

                        Else
                            '分解してセット
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                  "OL_FREE1", Split(Dr.Item("OL_FREE").ToString, ",")(0))

                            ' Each piece comes from its own Split of the same text, so the three
                            ' values always come from one consistent split.
                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                        "OL_FREE2", Split(Dr.Item("OL_FREE").ToString, ",")(1))

                            ClsDataSetFunc.setObj2DrNoNull(prow,
                                        "OL_FREE3", Split(Dr.Item("OL_FREE").ToString, ",")(2))
                        End If

                        ' Mode 18001 puts OD_FIELD_NAME in TAN_TOU_TAN_; mode 14003 writes that
                        ' column only for the flat-rate type.
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                               "TAN_TOU_TAN_" & j.ToString(),
                               Dr.Item("OD_FIELD_NAME"))

                        '伝票計
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SHIP_GEN_KEI_" & j.ToString(),
                            Dr.Item("OD_SHIP_AMOUNT_ORIGNL_PRICE"))

                        ClsDataSetFunc.setObj2DrNoNull(prow,
                                             "SHIP_BAI_KEI_" & j.ToString(),
                                             Dr.Item("OD_SHIP_AMOUNT_SELL_PRICE"))

                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SHIP_WEIGHT_" & j.ToString(),
                            Dr.Item("OD_SHIP_WEIGHT"))
                    ' Any mode other than 14003 and 18001 uses the same five quantity columns as
                    ' the standard 14003 branch.
                    Case Else
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                                "IRISU_" & j.ToString(),
                                Dr.Item("OD_SHIP_ORDER_UNIT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "CASE_" & j.ToString(),
                            Dr.Item("OD_ORDER_UNIT_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TEI_CASE_" & j.ToString(),
                            Dr.Item("OD_SHIP_UNIT_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SU_" & j.ToString(),
                            Dr.Item("OD_ORDER_QUANT"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TEI_SU_" & j.ToString(),
                            Dr.Item("OD_SHIP_QUANT"))
                End Select
                ' Mode 18001 shows the unit as code-list text and the unit-weight code as size;
                ' other modes show the raw unit code and the size kana.
                Select Case CHAIN_MODE
                    Case 18001
                        ' Unlike the Case Else, this reads the code list, so mode 18001 needs
                        ' CodeListFile set before setXsd.
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TANI_" & j.ToString(),
                            codelist.getFindCodeToNoCode("UNIT_CODE", ClsDataSetFunc.DB2String(Dr.Item("OD_ORDER_UNIT_CD")), 1, ":"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SIZE_" & j.ToString(),
                            Dr.Item("OD_ORDER_UNIT_WEIGHT_CD"))
                    Case Else
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "TANI_" & j.ToString(),
                            Dr.Item("OD_ORDER_UNIT_CD"))
                        ClsDataSetFunc.setObj2DrNoNull(prow,
                            "SIZE_" & j.ToString(),
                            Dr.Item("OD_SIZE_KANA"))
                End Select
                ' Unit prices and amounts for both price kinds are written alike in every mode.
                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "GEN_TAN_" & j.ToString(),
                    Dr.Item("OD_SHIP_ORIGNL_PRICE"))
                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "BAI_TAN_" & j.ToString(),
                    Dr.Item("OD_SHIP_SELL_PRICE"))
                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "GEN_GAK_" & j.ToString(),
                    Dr.Item("OD_AMOUNT_ORIGNL_PRICE"))
                ClsDataSetFunc.setObj2DrNoNull(prow,
                    "BAI_GAK_" & j.ToString(),
                    Dr.Item("OD_AMOUNT_SELL_PRICE"))
            Next
            '最後の行を追加
            If i > 0 Then
                ' The last slip is never closed by an index change, so it has to be added here; i
                ' > 0 skips this when the input had no rows.
                PrintDataSet.Tables(0).Rows.Add(prow)
            End If

            ' Marks all added rows Unchanged, so a consumer reading RowState sees the filled table
            ' as the base data.
            PrintDataSet.AcceptChanges()
            Return True
        Catch ex As Exception
            ' Any failure while reading, sorting or filling shows its message and stack trace; the
            ' method then returns False, and PrintDataSet may hold a partly filled table.
            MsgBox("チェーンストア統一伝票出力エラー:" & ex.Message & vbNewLine & ex.StackTrace)
            Return False
        End Try

    End Function


End Class
