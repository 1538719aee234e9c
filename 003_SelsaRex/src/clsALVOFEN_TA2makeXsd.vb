' Turns the first table of a source DataSet into rows of a print DataSet whose columns come from
' an XSD file, using a report definition read through clsPrintXml for the header column mapping.
' Each setXsd call reads the definition, loads the schema, sorts the source rows, then walks them,
' grouping consecutive rows that share a break key into one output row with up to nine numbered
' detail slots. Header columns are filled once per output row from the data map and the optional
' TelandAddress pair, and detail columns get the suffixes _1 to _9. The two classes differ only in
' the row filter and in which source columns feed the detail slots.
Option Strict Off
Option Explicit On

''' <summary>
''' Builds the print rows only from source rows whose POL_ADD_TRADE_NUMBER is one of three fixed
''' codes.
''' </summary>
Public Class clsALVOFEN_TA2makeXsd
    ''' <summary>
    ''' Report definition reader, replaced on each setXsd call; its data map drives the header
    ''' columns.
    ''' </summary>
    Dim Pxml As clsPrintXml
    Dim strRptDefFile As String

    ''' <summary>
    ''' Optional pair written to TORI_NAME_M and TORI_NAME_D; when set it needs at least two
    ''' elements, since setXsd reads indexes 0 and 1.
    ''' </summary>
    Private strTelandAddress() As String
    Public Property TelandAddress() As String()
        Get
            Return strTelandAddress
        End Get
        Set(ByVal Value As String())
            strTelandAddress = Value
        End Set
    End Property


    ''' <summary>
    ''' Only stores the definition path; it is first read in setXsd, so problems with it surface
    ''' there.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    ''' <summary>
    ''' Replaces PrintDataSet with a new DataSet and fills it, returning True. It returns False when
    ''' the definition or data map cannot be read or when an exception is caught, and the caller's
    ''' reference has already changed by then.
    ''' </summary>
    Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

        Try

            Dim drAry() As DataRow
            Dim drData As DataRow
            Dim cA As IT2CommonLib.ClsFuncDataSet
            cA = New IT2CommonLib.ClsFuncDataSet

            Dim i As Integer
            Dim StrLastKey As String
            Dim strCurRecKey As String

            Dim Ac1, Ac5, Ac6 As Integer

            Dim drdataPrev As DataRow
            Dim drDataMapAry() As DataRow

            Dim strAcceptCatWkC As String
            Dim strAcceptCatWkJ As String
            Dim strAcceptCatWkK As String

            ' Only source rows carrying one of these three POL_ADD_TRADE_NUMBER values are
            ' printed.
            strAcceptCatWkC = "73"
            strAcceptCatWkJ = "07"
            strAcceptCatWkK = "37"

            Pxml = New clsPrintXml
            If Pxml.initReadXml(strRptDefFile) = False Then Return False

            PrintDataSet = New DataSet
            ' The schema defines the print table's columns, including the numbered detail columns
            ' written below; the table starts empty.
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' The sort decides which rows are adjacent, and the grouping below compares each row
            ' only with the one before it, so rows with equal keys that are separated by other
            ' rows give separate output rows.
            drAry = paraDs.Tables(0).Select( _
                                            "(" & "POL_ADD_TRADE_NUMBER='" & strAcceptCatWkC & "'" & _
                                            " or " & "POL_ADD_TRADE_NUMBER='" & strAcceptCatWkJ & "'" & _
                                            " or " & "POL_ADD_TRADE_NUMBER='" & strAcceptCatWkK & "'" & _
                                            ")", _
                   "POL_DIRCT_DELV_CD,POD_FINL_DELV_CD,POL_USER_CD,POD_LABEL_FREE_NAME,POD_DELV_LINE_NO,POL_MAJOR_CATEG,POL_SUB_MAJOR_CATEG,POL_ORDER_DATE,POL_FINL_DELV_DATE,POL_TRADE_NUMBER,POL_ADD_TRADE_NUMBER")


            ' On failure this returns before any row is built, leaving PrintDataSet as an empty
            ' schema-only DataSet.
            If Pxml.getDataMapDataRowAry(drDataMapAry) = False Then Return False

            For Each dr As DataRow In drAry

                'キー情報を見て
                'ブレークする場合
                '１）departcode２）pddelvcd ｓ情報をブレークキーとする
                strCurRecKey = cA.DB2String(dr("POL_SELLER_CD")) & ":" & _
                               cA.DB2String(dr("POL_MAJOR_CATEG")) & ":" & _
                               cA.DB2String(dr("POL_SUB_MAJOR_CATEG")) & ":" & _
                               cA.DB2String(dr("POL_ORDER_DATE")) & ":" & _
                               cA.DB2String(dr("POL_FINL_DELV_DATE")) & ":" & _
                               cA.DB2String(dr("POD_FINL_DELV_CD")) & ":" & _
                               cA.DB2String(dr("POL_TRADE_NUMBER")) & ":" & _
                               cA.DB2String(dr("POL_ADD_TRADE_NUMBER")) & ":" & _
                               cA.DB2String(dr("POD_LABEL_FREE_NAME"))

                ' A new output row starts when the key changes or when nine slots are used.
                ' StrLastKey starts as Nothing, which VB compares as an empty string, and the key
                ' always holds eight colons, so the first row always starts one. Example: ten
                ' consecutive rows with one key give two output rows, with slots 1 to 9 in the
                ' first, slot 1 in the second, and the header repeated.
                If StrLastKey <> strCurRecKey Or Ac1 >= 9 Then
                    ' The previous output row is added only once it is complete; on the first
                    ' break there is none yet.
                    If i > 0 Then
                        PrintDataSet.Tables(0).Rows.Add(drData)
                    End If
                    StrLastKey = strCurRecKey
                    'インスタンスを作成
                    drData = PrintDataSet.Tables(0).NewRow
                    ' Reset so that the increment below makes the first detail slot 1.
                    Ac1 = 0

                    ' Header columns come from the first source row of the group. A null source
                    ' value is written as an empty string. A value is copied when the entry's code
                    ' list name is null or empty, and entries that name a code list leave the
                    ' column unset.
                    For j As Integer = 0 To drDataMapAry.Length - 1
                        If IsDBNull(dr(Pxml.getDBColumnName(drDataMapAry(j)))) = True Then
                            cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), "")
                        Else
                            If IsDBNull(Pxml.getCodeListName(drDataMapAry(j))) = True Then
                                cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), dr(Pxml.getDBColumnName(drDataMapAry(j))))
                            Else
                                If Pxml.getCodeListName(drDataMapAry(j)) = String.Empty Then
                                    cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), dr(Pxml.getDBColumnName(drDataMapAry(j))))
                                Else
                                    'コードリスト検索
                                End If

                            End If
                        End If
                    Next

                    ' Written into every output row, including those repeated after nine slots.
                    If Not (Me.strTelandAddress Is Nothing) Then
                        cA.setObj2DrNoNull(drData, "TORI_NAME_M", Me.strTelandAddress(0))
                        cA.setObj2DrNoNull(drData, "TORI_NAME_D", Me.strTelandAddress(1))
                    End If

                End If
                ' i counts processed rows and serves only the first-break check above.
                i = i + 1
                Ac1 = Ac1 + 1

                '明細領域
                'データマップ設定
                cA.setObj2DrNoNull(drData, "SHO_NM_A_" & Ac1.ToString, dr("POD_ITEM_KANA"))
                cA.setObj2DrNoNull(drData, "SHO_NM_B_" & Ac1.ToString, dr("POD_ITEM_SPEC"))
                cA.setObj2DrNoNull(drData, "SHO_NM_C_" & Ac1.ToString, dr("POD_ITEM_SPEC_KANA"))
                cA.setObj2DrNoNull(drData, "GTIN_" & Ac1.ToString, dr("POD_GTIN"))
                cA.setObj2DrNoNull(drData, "SHO_CD_A_" & Ac1.ToString, dr("POD_ORDER_ITEM_CD"))
                cA.setObj2DrNoNull(drData, "IRISU_" & Ac1.ToString, dr("POD_ORDER_UNIT"))
                cA.setObj2DrNoNull(drData, "CASE_" & Ac1.ToString, dr("POD_DELV_SHIP_UNIT_QUANT"))
                cA.setObj2DrNoNull(drData, "SU_" & Ac1.ToString, dr("POD_DELV_ORDER_QUANT"))
                cA.setObj2DrNoNull(drData, "TEI_SU_" & Ac1.ToString, dr("POD_DELV_SHIP_QUANT"))
                cA.setObj2DrNoNull(drData, "GEN_TAN_" & Ac1.ToString, dr("POD_SHIP_ORIGNL_PRICE"))
                cA.setObj2DrNoNull(drData, "BAI_TAN_" & Ac1.ToString, dr("POD_SHIP_SELL_PRICE"))

            Next

            '*******************************************************************

            If drData Is Nothing = False Then
                PrintDataSet.Tables(0).Rows.Add(drData)
                ' Marks the added rows as unchanged, so the DataSet reports no pending changes.
                PrintDataSet.AcceptChanges()
            End If

            Return True

        Catch ex As Exception

            ' Errors are shown to the user with the stack trace and are not rethrown; the caller
            ' sees only False.
            MsgBox("ＡＢＣ様専用TA2型伝票出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)

        End Try
        Return False
    End Function


End Class


''' <summary>
''' Same grouping as clsALVOFEN_TA2makeXsd, but it prints every source row and fills the detail
''' slots with supplier code, colour and size columns.
''' </summary>
Public Class clsALVOFEN_TA2_FAmakeXsd
    Dim Pxml As clsPrintXml
    Dim strRptDefFile As String

    Private strTelandAddress() As String
    Public Property TelandAddress() As String()
        Get
            Return strTelandAddress
        End Get
        Set(ByVal Value As String())
            strTelandAddress = Value
        End Set
    End Property


    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

        Try

            Dim drAry() As DataRow
            Dim drData As DataRow
            Dim cA As IT2CommonLib.ClsFuncDataSet
            cA = New IT2CommonLib.ClsFuncDataSet

            Dim i As Integer
            Dim StrLastKey As String
            Dim strCurRecKey As String

            Dim Ac1, Ac5, Ac6 As Integer

            Dim drdataPrev As DataRow
            Dim drDataMapAry() As DataRow

            Pxml = New clsPrintXml
            If Pxml.initReadXml(strRptDefFile) = False Then Return False

            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' An empty filter selects all rows; the sort order and break key are the same as in
            ' the other class.
            drAry = paraDs.Tables(0).Select("", _
                   "POL_DIRCT_DELV_CD,POD_FINL_DELV_CD,POL_USER_CD,POD_LABEL_FREE_NAME,POD_DELV_LINE_NO,POL_MAJOR_CATEG,POL_SUB_MAJOR_CATEG,POL_ORDER_DATE,POL_FINL_DELV_DATE,POL_TRADE_NUMBER,POL_ADD_TRADE_NUMBER")


            If Pxml.getDataMapDataRowAry(drDataMapAry) = False Then Return False

            For Each dr As DataRow In drAry

                'キー情報を見て
                'ブレークする場合
                '１）departcode２）pddelvcd ｓ情報をブレークキーとする
                strCurRecKey = cA.DB2String(dr("POL_SELLER_CD")) & ":" & _
                               cA.DB2String(dr("POL_MAJOR_CATEG")) & ":" & _
                               cA.DB2String(dr("POL_SUB_MAJOR_CATEG")) & ":" & _
                               cA.DB2String(dr("POL_ORDER_DATE")) & ":" & _
                               cA.DB2String(dr("POL_FINL_DELV_DATE")) & ":" & _
                               cA.DB2String(dr("POD_FINL_DELV_CD")) & ":" & _
                               cA.DB2String(dr("POL_TRADE_NUMBER")) & ":" & _
                               cA.DB2String(dr("POL_ADD_TRADE_NUMBER")) & ":" & _
                               cA.DB2String(dr("POD_LABEL_FREE_NAME"))

                ' Same break rule as the other class: a key change or nine used slots.
                If StrLastKey <> strCurRecKey Or Ac1 >= 9 Then
                    If i > 0 Then
                        PrintDataSet.Tables(0).Rows.Add(drData)
                    End If
                    StrLastKey = strCurRecKey
                    'インスタンスを作成
                    drData = PrintDataSet.Tables(0).NewRow
                    Ac1 = 0

                    For j As Integer = 0 To drDataMapAry.Length - 1
                        If IsDBNull(dr(Pxml.getDBColumnName(drDataMapAry(j)))) = True Then
                            cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), "")
                        Else
                            If IsDBNull(Pxml.getCodeListName(drDataMapAry(j))) = True Then
                                cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), dr(Pxml.getDBColumnName(drDataMapAry(j))))
                            Else
                                If Pxml.getCodeListName(drDataMapAry(j)) = String.Empty Then
                                    cA.setObj2DrNoNull(drData, Pxml.getXSDColumnName(drDataMapAry(j)), dr(Pxml.getDBColumnName(drDataMapAry(j))))
                                Else
                                    'コードリスト検索
                                End If

                            End If
                        End If
                    Next

                    If Not (Me.strTelandAddress Is Nothing) Then
                        cA.setObj2DrNoNull(drData, "TORI_NAME_M", Me.strTelandAddress(0))
                        cA.setObj2DrNoNull(drData, "TORI_NAME_D", Me.strTelandAddress(1))
                    End If

                End If
                i = i + 1
                Ac1 = Ac1 + 1

                '明細領域
                'データマップ設定
                cA.setObj2DrNoNull(drData, "SHO_NM_A_" & Ac1.ToString, dr("POD_ITEM_KANA"))
                ' Unlike the other class, slot B carries POD_SUPP_ITEM_CD, and the two spec
                ' columns go to COLOR_ and SIZE_.
                cA.setObj2DrNoNull(drData, "SHO_NM_B_" & Ac1.ToString, dr("POD_SUPP_ITEM_CD"))
                cA.setObj2DrNoNull(drData, "GTIN_" & Ac1.ToString, dr("POD_GTIN"))
                cA.setObj2DrNoNull(drData, "SHO_CD_A_" & Ac1.ToString, dr("POD_ORDER_ITEM_CD"))
                cA.setObj2DrNoNull(drData, "COLOR_" & Ac1.ToString, dr("POD_ITEM_SPEC_KANA"))
                cA.setObj2DrNoNull(drData, "IRISU_" & Ac1.ToString, dr("POD_ORDER_UNIT"))
                cA.setObj2DrNoNull(drData, "SIZE_" & Ac1.ToString, dr("POD_ITEM_SPEC"))

                cA.setObj2DrNoNull(drData, "CASE_" & Ac1.ToString, dr("POD_DELV_SHIP_UNIT_QUANT"))
                cA.setObj2DrNoNull(drData, "SU_" & Ac1.ToString, dr("POD_DELV_ORDER_QUANT"))
                cA.setObj2DrNoNull(drData, "TEI_SU_" & Ac1.ToString, dr("POD_DELV_SHIP_QUANT"))
                cA.setObj2DrNoNull(drData, "GEN_TAN_" & Ac1.ToString, dr("POD_SHIP_ORIGNL_PRICE"))
                cA.setObj2DrNoNull(drData, "BAI_TAN_" & Ac1.ToString, dr("POD_SHIP_SELL_PRICE"))


            Next

            '*******************************************************************

            If drData Is Nothing = False Then
                ' Adds the final output row, which the loop leaves unadded.
                PrintDataSet.Tables(0).Rows.Add(drData)
                PrintDataSet.AcceptChanges()
            End If

            Return True

        Catch ex As Exception

            MsgBox("ＡＢＣ様専用TA2型伝票出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)

        End Try
        Return False
    End Function


End Class
