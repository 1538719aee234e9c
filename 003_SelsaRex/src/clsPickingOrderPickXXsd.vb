' Turns a flat table of order detail rows into a print dataset in which each row shows one item
' with several delivery destinations side by side in numbered slot columns. Before calling setXsd,
' the caller sets CHAIN_MODE, CHAIN_CODE and, if wanted, CodeListFile. Together with the item-code
' mode given to the constructor, these choose the sort order, the grouping keys and how many slots
' a print row holds. setXsd sorts the input, walks it once to build print rows and sums quantities
' per group into two hashtables, then walks its own output to write each group's totals into every
' row of that group.
Option Strict Off
Option Explicit On

Imports IT2CommonLib

''' <summary>
''' Instances keep their modes between calls. maxMise is rewritten for every input row, so the value
''' left from an earlier call does not carry into the next one.
''' </summary>
Public Class clsPickingOrderPickXXsd
    'JIS用CodeListのPath
    Public CodeListFile As String

    'Item_code_mode
    Private ItemCodeMode As Integer

    '特注チェーンモード
    Private chainMode As Integer
    ''' <summary>
    ''' chainCode is only ever compared with the single value "7000000000003". Any other value,
    ''' Nothing included, takes the ordinary path in every branch of setXsd.
    ''' </summary>
    Private chainCode As String

    '一頁のMISE数
    Dim maxMise As Integer = 7

    ''' <summary>
    ''' ItemCodeMode is fixed for the life of the instance. Outside the special chain code, 0 keys
    ''' items by POD_GTIN, 1 by POD_ORDER_ITEM_CD and 2 by POD_SUPP_ITEM_CD. Any other value falls
    ''' back to POD_GTIN, the same as 0.
    ''' </summary>
    Public Sub New(ByVal paraItemCodeMode As Integer)
        ItemCodeMode = paraItemCodeMode
    End Sub

    ''' <summary>
    ''' setXsd knows the values 16001, 26001 and 17001. Any other value gets the default key and
    ''' seven slots per row. In the sort step 17001 has no case of its own, so there it falls into
    ''' the default branch together with unknown values.
    ''' </summary>
    Public Property CHAIN_MODE() As Integer
        Get
            Return chainMode
        End Get
        Set(ByVal value As Integer)
            chainMode = value
        End Set
    End Property

    ''' <summary>
    ''' Read throughout setXsd: in the sort, in both header-key builds under 17001 and in the
    ''' item-key builds of the default branches. It also decides whether POD_ITEM_SPEC_KANA goes
    ''' through the code list when it is copied.
    ''' </summary>
    Public Property CHAIN_CODE() As String
        Get
            Return chainCode
        End Get
        Set(ByVal value As String)
            chainCode = value
        End Set
    End Property

    ''' <summary>
    ''' 印刷用データを作成する
    ''' </summary>
    ''' <returns> True（作成成功）、False（作成失敗）を返す。</returns>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        ' Besides the columns named in the sort and key lists, table 0 of paraDs must carry the
        ' POD_ columns copied into the slots. The table read from strXsdFile must have
        ' ITEM_TOTAL_QUANT and ITEM_TOTAL_UNIT_QUANT. A missing column throws, and the catch turns
        ' that into a False return.
        Dim drNew As DataRow
        ' PreviousKey and PreviousKey2 hold the header key and item key of the group now being
        ' filled. The group closes as soon as either one differs from the current row.
        Dim PreviousKey As String
        Dim strCurrentKey As String
        Dim PreviousKey2 As String
        Dim strCurrentKey2 As String
        ' Running sums for the current group. They are cleared only when a group closes, not when
        ' a page fills.
        Dim decTotalQuant As Decimal
        Dim decTotalUnitQuant As Decimal
        ' The two order sums are only accumulated under 26001, where they overwrite the shipped
        ' sums held in decTotalQuant and decTotalUnitQuant.
        Dim decOrderTotalQuant As Decimal
        Dim decTotalUnitOrderQuant As Decimal
        ' intIndex counts input rows handled so far. A value above zero tells the break logic that
        ' drNew already holds a row that must be added before a new one is started.
        Dim intIndex As Integer
        ' intMISEIndex is the number of destination slots filled in drNew. Reaching maxMise forces
        ' a new print row even when the keys are unchanged.
        Dim intMISEIndex As Integer

        Try
            '変数定義
            Dim clsDS2DB As New ClsFuncDataSet
            ' alDr holds the input rows in the order the chosen sort gives. Grouping depends on
            ' that order, because a group is a run of neighbouring rows with equal keys.
            Dim alDr As DataRow()
            ' htQuant is keyed by header key plus item key, concatenated with no separator. It
            ' gets one entry per group, written when that group closes.
            Dim htQuant As New Hashtable
            Dim htUnitQuant As New Hashtable
            ' clsCodeList stays Nothing when CodeListFile is empty. In that case the column copy
            ' below writes the raw code values instead of looked-up text.
            Dim clsCodeList As clsCodeListXml

            ' The code list is built and initialised once, before any rows are read, so every
            ' lookup in the copy loop uses the same loaded list.
            If Not CodeListFile = String.Empty Then
                'クラスの生成
                clsCodeList = New clsCodeListXml(CodeListFile)
                '初期処理
                clsCodeList.initCodeList()
            End If


            'データセットの生成
            PrintDataSet = New DataSet()
            'XSDファイルを読み込む
            PrintDataSet.ReadXmlSchema(strXsdFile)

            'データの取得
            Select Case CHAIN_MODE
                ' The sort columns for 16001 are the header-key fields followed by the item-key
                ' fields, so rows of one group end up next to each other.
                Case 16001
                    alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_DIRCT_DELV_CD, POL_CORRECT_DIRCT_DELV_DATE, POL_FINL_DELV_DATE, POL_DELV_SERVICE_CD, POL_TRADE_NUMBER, POL_ADD_TRADE_NUMBER, POD_ORDER_ITEM_CD, POD_GTIN, POD_FINL_DELV_CD")
                Case 26001
                    alDr = paraDs.Tables(0).Select("", "POL_SELLER_CD, POL_BUYER_CD, POL_DIRCT_DELV_CD, POL_TRADE_NUMBER, POL_FINL_DELV_DATE, POL_ORDER_DATE, POL_MAJOR_CATEG, POL_SUB_MAJOR_CATEG, POL_DELV_SERVICE_CD, POD_ORDER_ITEM_CD, POD_GTIN, POD_ITEM_KANA, POD_ITEM_SPEC_KANA, POD_ORDER_UNIT, POD_FINL_DELV_CD")
                ' Reached by 17001 as well as by unknown modes, so under 17001 the sort comes from
                ' the chain code or ItemCodeMode and not from the 17001 key fields.
                Case Else
                    '7000000000003 特注チェーン社モード
                    Select Case CHAIN_CODE
                        Case "7000000000003"
                            alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_ADD_TRADE_NUMBER, POL_DIRCT_DELV_CD, POL_DELV_SERVICE_CD, POL_ROUTE_CD,POL_MAJOR_CATEG, POL_ORDER_DATE, POL_FINL_DELV_DATE, POL_GOODS_CATEG_CD, POL_FREE_KANA, POD_ORDER_ITEM_CD, POD_USE, POD_ITEM_SPEC_KANA, POD_SHAPE_CD, POD_ADD_LINE_NO")
                        Case Else
                            ' These four lists differ only in the item-code column, which matches
                            ' the column that ItemCodeMode later uses for the item key.
                            Select Case ItemCodeMode
                                Case 0
                                    alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_SHIP_CD, POL_FINL_DELV_DATE, POL_TRADE_NUMBER, POD_ITEM_SPEC, POD_ITEM_NAME, POD_GTIN, POD_ADD_LINE_NO, POD_ORDER_UNIT")
                                Case 1
                                    alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_SHIP_CD, POL_FINL_DELV_DATE, POL_TRADE_NUMBER, POD_ITEM_SPEC, POD_ITEM_NAME, POD_ORDER_ITEM_CD, POD_ADD_LINE_NO, POD_ORDER_UNIT")
                                Case 2
                                    alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_SHIP_CD, POL_FINL_DELV_DATE, POL_TRADE_NUMBER, POD_ITEM_SPEC, POD_ITEM_NAME, POD_SUPP_ITEM_CD, POD_ADD_LINE_NO, POD_ORDER_UNIT")
                                Case Else
                                    alDr = paraDs.Tables(0).Select("", "POL_BUYER_CD, POL_SELLER_CD, POL_SHIP_CD, POL_FINL_DELV_DATE, POL_TRADE_NUMBER, POD_ITEM_SPEC, POD_ITEM_NAME, POD_GTIN, POD_ADD_LINE_NO, POD_ORDER_UNIT")
                            End Select
                    End Select
            End Select

            ' Each input row either starts a new print row or fills the next slot of the current
            ' one. Its quantities are then added to the running sums of its group.
            For Each drOld As DataRow In alDr
                Select Case CHAIN_MODE
                    ' Keys are built by plain concatenation of DB2String values, in a fixed field
                    ' order. The second pass must rebuild exactly the same text from the print row
                    ' for the hashtable lookup to find the group.
                    Case 16001
                        'KEYを組み合わせ
                        strCurrentKey = clsDS2DB.DB2String(drOld("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_DIRCT_DELV_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_CORRECT_DIRCT_DELV_DATE")) _
                                        & clsDS2DB.DB2String(drOld("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(drOld("POL_DELV_SERVICE_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(drOld("POL_ADD_TRADE_NUMBER"))
                    Case 26001
                        'KEYを組み合わせ
                        strCurrentKey = clsDS2DB.DB2String(drOld("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_DIRCT_DELV_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(drOld("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(drOld("POL_ORDER_DATE")) _
                                        & clsDS2DB.DB2String(drOld("POL_MAJOR_CATEG")) _
                                        & clsDS2DB.DB2String(drOld("POL_SUB_MAJOR_CATEG")) _
                                        & clsDS2DB.DB2String(drOld("POL_DELV_SERVICE_CD"))
                    ' Under 17001 the header key uses order date, major category, goods category
                    ' and free kana. The non-special 17001 sort does not list those columns.
                    Case 17001
                        If CHAIN_CODE = "7000000000003" Then
                            '特注チェーン社モード
                            'KEYを組み合わせ
                            strCurrentKey = clsDS2DB.DB2String(drOld("POL_BUYER_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_SELLER_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_ADD_TRADE_NUMBER")) _
                                            & clsDS2DB.DB2String(drOld("POL_DIRCT_DELV_CD")) _
                                             & clsDS2DB.DB2String(drOld("POL_DIRCT_DELV_CD")) _
                                             & clsDS2DB.DB2String(drOld("POL_DELV_SERVICE_CD")) _
                                             & clsDS2DB.DB2String(drOld("POL_ROUTE_CD")) _
                                             & clsDS2DB.DB2String(drOld("POL_MAJOR_CATEG")) _
                                             & clsDS2DB.DB2String(drOld("POL_ORDER_DATE")) _
                                             & clsDS2DB.DB2String(drOld("POL_FINL_DELV_DATE")) _
                                             & clsDS2DB.DB2String(drOld("POL_GOODS_CATEG_CD")) _
                                             & clsDS2DB.DB2String(drOld("POL_FREE_KANA"))
                        Else
                            'KEYを組み合わせ
                            strCurrentKey = clsDS2DB.DB2String(drOld("POL_BUYER_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_SELLER_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_SHIP_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_TRADE_NUMBER")) _
                                            & clsDS2DB.DB2String(drOld("POL_MAJOR_CATEG")) _
                                            & clsDS2DB.DB2String(drOld("POL_ORDER_DATE")) _
                                            & clsDS2DB.DB2String(drOld("POL_FINL_DELV_DATE")) _
                                            & clsDS2DB.DB2String(drOld("POD_ITEM_SPEC")) _
                                            & clsDS2DB.DB2String(drOld("POL_GOODS_CATEG_CD")) _
                                            & clsDS2DB.DB2String(drOld("POL_FREE_KANA"))
                        End If
                    ' The default header key already includes item fields such as POD_ITEM_SPEC,
                    ' POD_ITEM_NAME and POD_ORDER_ITEM_CD. A change in those fields therefore
                    ' closes the group through the header key alone.
                    Case Else
                        'KEYを組み合わせ
                        strCurrentKey = clsDS2DB.DB2String(drOld("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_SHIP_CD")) _
                                        & clsDS2DB.DB2String(drOld("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(drOld("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(drOld("POD_ITEM_SPEC")) _
                                        & clsDS2DB.DB2String(drOld("POD_ITEM_NAME")) _
                                        & clsDS2DB.DB2String(drOld("POD_ORDER_ITEM_CD")) _
                                        & clsDS2DB.DB2String(drOld("POD_ADD_LINE_NO")) _
                                        & clsDS2DB.DB2String(drOld("POD_ORDER_UNIT"))
                End Select

                'KEYを組み合わせ
                Select Case CHAIN_MODE
                    ' The item key is the second half of the group identity. A change here closes
                    ' a group even when the header key is unchanged.
                    Case 16001
                        strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_ORDER_ITEM_CD")) _
                                            & clsDS2DB.DB2String(drOld("POD_GTIN"))
                    Case 26001
                        strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_ORDER_ITEM_CD")) _
                                            & clsDS2DB.DB2String(drOld("POD_GTIN")) _
                                            & clsDS2DB.DB2String(drOld("POD_ITEM_KANA")) _
                                            & clsDS2DB.DB2String(drOld("POD_ITEM_SPEC_KANA")) _
                                            & clsDS2DB.DB2String(drOld("POD_ORDER_UNIT"))
                    ' This branch also covers 17001, so 17001 uses the chain-code or ItemCodeMode
                    ' item key like the default modes.
                    Case Else
                        '7000000000003 特注チェーン社モード
                        If CHAIN_CODE = "7000000000003" Then
                            strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_ORDER_ITEM_CD")) _
                                            & clsDS2DB.DB2String(drOld("POD_USE")) _
                                            & clsDS2DB.DB2String(drOld("POD_ITEM_SPEC_KANA")) _
                                            & clsDS2DB.DB2String(drOld("POD_SHAPE_CD"))
                        Else
                            ' Picks the same item-code column as the sort chosen by ItemCodeMode
                            ' earlier.
                            Select Case ItemCodeMode
                                Case 0
                                    strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_GTIN"))
                                Case 1
                                    strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_ORDER_ITEM_CD"))
                                Case 2
                                    strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_SUPP_ITEM_CD"))
                                Case Else
                                    strCurrentKey2 = clsDS2DB.DB2String(drOld("POD_GTIN"))
                            End Select
                        End If
                End Select

                'MISE数の変更
                Select Case CHAIN_MODE
                    ' 17001 rows hold nine destination slots and every other mode holds seven. The
                    ' schema must define the numbered slot columns up to that count.
                    Case 17001
                        maxMise = 9
                    Case Else
                        maxMise = 7
                End Select

                ' Worked example with maxMise 7 and one item for nine destinations. Rows 1 to 7
                ' fill slots _1 to _7. At row 8, intMISEIndex is 7, so the row is added and a new
                ' one started. Rows 8 and 9 land in slots _1 and _2 of the second row. Both print
                ' rows later receive the total of all nine rows.
                If PreviousKey <> strCurrentKey Or PreviousKey2 <> strCurrentKey2 Or intMISEIndex >= maxMise Then
                    '前回の明細KEYと異なっていたか、一頁のMISE数を超えたら、データをセットする
                    If intIndex > 0 Then
                        '前段にキーブレイクが行われたので、データを追加する
                        'データの追加
                        PrintDataSet.Tables(0).Rows.Add(drNew)

                        '新しい明細データか見極める
                        If PreviousKey <> strCurrentKey Or PreviousKey2 <> strCurrentKey2 Then
                            '新しい明細
                            '数量の集計をクリア
                            htQuant.Add(PreviousKey & PreviousKey2, decTotalQuant)
                            ' The pair is stored under the key of the group just finished.
                            ' Hashtable.Add throws if the same combined key was stored before, so
                            ' a group that reappears later in the sorted order makes the method
                            ' return False.
                            htUnitQuant.Add(PreviousKey & PreviousKey2, decTotalUnitQuant)
                            ' The sums are cleared only here, on a key change, and not on a page
                            ' overflow. Totals therefore cover every page row of the same group.
                            decTotalQuant = 0
                            decTotalUnitQuant = 0
                            decOrderTotalQuant = 0
                            decTotalUnitOrderQuant = 0
                        Else
                            '一頁のMISE数を超えたPage
                        End If
                    Else
                        '最初のデータ
                    End If

                    '現在のKEYを保存する
                    PreviousKey = strCurrentKey
                    ' The new keys are saved before the slot writes, so the next row compares
                    ' against the group it is about to join.
                    PreviousKey2 = strCurrentKey2
                    ' The index is reset to 0 and incremented before any slot is written, so the
                    ' first destination of every new print row goes to suffix _1.
                    intMISEIndex = 0

                    'メイン用データテーブルの作成
                    drNew = PrintDataSet.Tables(0).NewRow

                    'データセットにデータをセットする
                    For intTemple As Integer = 0 To (paraDs.Tables(0).Columns.Count - 1)
                        ' Header columns are copied only when the print table has a column of the
                        ' same name. Source columns that the schema lacks are ignored.
                        If PrintDataSet.Tables(0).Columns.Contains(paraDs.Tables(0).Columns(intTemple).ColumnName) Then
                            ' POL_DELV_SERVICE_CD, POL_GOODS_CATEG_CD and POL_ROUTE_CD share one
                            ' rule. DBNull becomes an empty string. Otherwise the value is looked
                            ' up in the code list under its category, passing 11 and ":", or
                            ' copied raw when no code list was loaded.
                            If paraDs.Tables(0).Columns(intTemple).ColumnName.ToUpper = "POL_DELV_SERVICE_CD" Then
                                If IsDBNull(drOld(paraDs.Tables(0).Columns(intTemple).ColumnName)) Then
                                    '読み込んだ値がDBNullならば空白を出力
                                    clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, "")
                                Else
                                    If Not IsNothing(clsCodeList) Then
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, clsCodeList.getFindCodeToNoCode("DELV_SERVICE_CODE", drOld(paraDs.Tables(0).Columns(intTemple).ColumnName), 11, ":"))
                                    Else
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                                    End If
                                End If
                            ElseIf paraDs.Tables(0).Columns(intTemple).ColumnName.ToUpper = "POL_GOODS_CATEG_CD" Then
                                If IsDBNull(drOld(paraDs.Tables(0).Columns(intTemple).ColumnName)) Then
                                    '読み込んだ値がDBNullならば空白を出力
                                    clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, "")
                                Else
                                    If Not IsNothing(clsCodeList) Then
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, clsCodeList.getFindCodeToNoCode("GOODS_CATEGORY", drOld(paraDs.Tables(0).Columns(intTemple).ColumnName), 11, ":"))
                                    Else
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                                    End If
                                End If
                            ElseIf paraDs.Tables(0).Columns(intTemple).ColumnName.ToUpper = "POD_ITEM_SPEC_KANA" Then
                                ' POD_ITEM_SPEC_KANA is looked up in the TAXTYPE_CODE category
                                ' only under the special chain code. Every other chain copies it
                                ' unchanged.
                                If CHAIN_CODE = "7000000000003" Then
                                    If IsDBNull(drOld(paraDs.Tables(0).Columns(intTemple).ColumnName)) Then
                                        '読み込んだ値がDBNullならば空白を出力
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, "")
                                    Else
                                        If Not IsNothing(clsCodeList) Then
                                            clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, clsCodeList.getFindCodeToNoCode("TAXTYPE_CODE", drOld(paraDs.Tables(0).Columns(intTemple).ColumnName), 11, ":"))
                                        Else
                                            clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                                        End If
                                    End If
                                Else
                                    clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                                End If
                            ElseIf paraDs.Tables(0).Columns(intTemple).ColumnName.ToUpper = "POL_ROUTE_CD" Then
                                If IsDBNull(drOld(paraDs.Tables(0).Columns(intTemple).ColumnName)) Then
                                    '読み込んだ値がDBNullならば空白を出力
                                    clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, "")
                                Else
                                    If Not IsNothing(clsCodeList) Then
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, clsCodeList.getFindCodeToNoCode("ROUTE_CODE", drOld(paraDs.Tables(0).Columns(intTemple).ColumnName), 11, ":"))
                                    Else
                                        clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                                    End If
                                End If
                            Else
                                ' All other shared columns are copied as they are. These header
                                ' values come from the row that opened the print row, whether that
                                ' row started a new group or overflowed a page.
                                clsDS2DB.setObj2DrNoNull(drNew, paraDs.Tables(0).Columns(intTemple).ColumnName, drOld(paraDs.Tables(0).Columns(intTemple).ColumnName))
                            End If
                        End If
                    Next
                Else
                    '同じ明細
                End If

                'カウントを＋１
                intIndex = intIndex + 1
                ' intMISEIndex now runs from 1 to maxMise. Each destination field below is written
                ' to the column with that suffix, for example POD_FINL_DELV_NAME_3 for the third
                ' destination.
                intMISEIndex = intMISEIndex + 1

                'MISE
                clsDS2DB.setObj2DrNoNull(drNew, "POD_INDEX_CHILD_" & intMISEIndex.ToString, drOld.Item("POD_INDEX_CHILD"))

                'POD_LINE_NO
                clsDS2DB.setObj2DrNoNull(drNew, "POD_LINE_NO_" & intMISEIndex.ToString, drOld.Item("POD_LINE_NO"))

                'POD_DELV_LINE_NO_
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_LINE_NO_" & intMISEIndex.ToString, drOld.Item("POD_DELV_LINE_NO"))

                'POD_FINL_DELV_CD
                clsDS2DB.setObj2DrNoNull(drNew, "POD_FINL_DELV_CD_" & intMISEIndex.ToString, drOld.Item("POD_FINL_DELV_CD"))

                'POD_FINL_DELV_GLN
                clsDS2DB.setObj2DrNoNull(drNew, "POD_FINL_DELV_GLN_" & intMISEIndex.ToString, drOld.Item("POD_FINL_DELV_GLN"))

                'POD_FINL_DELV_NAME
                clsDS2DB.setObj2DrNoNull(drNew, "POD_FINL_DELV_NAME_" & intMISEIndex.ToString, drOld.Item("POD_FINL_DELV_NAME"))

                'POD_FINL_DELV_KANA
                clsDS2DB.setObj2DrNoNull(drNew, "POD_FINL_DELV_KANA_" & intMISEIndex.ToString, drOld.Item("POD_FINL_DELV_KANA"))

                'POD_DELV_SELL_PRICE
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SELL_PRICE_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SELL_PRICE"))

                'POD_DELV_AMOUNT_SELL_PRICE
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_AMOUNT_SELL_PRICE_" & intMISEIndex.ToString, drOld.Item("POD_DELV_AMOUNT_SELL_PRICE"))

                'POD_DELV_SHIP_SELL_PRICE
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SHIP_SELL_PRICE_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SHIP_SELL_PRICE"))

                'POD_DELV_SHIP_AMOUNT_SELL_PRICE
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SHIP_AMOUNT_SELL_PRICE_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SHIP_AMOUNT_SELL_PRICE"))

                'POD_DELV_ORDER_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_ORDER_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_ORDER_QUANT"))

                'POD_DELV_ORDER_UNIT_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_ORDER_UNIT_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_ORDER_UNIT_QUANT"))

                'POD_DELV_SHIP_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SHIP_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SHIP_QUANT"))

                'POD_DELV_SHIP_UNIT_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SHIP_UNIT_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SHIP_UNIT_QUANT"))

                'POD_DELV_STOCKOUT_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_STOCKOUT_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_STOCKOUT_QUANT"))

                'POD_DELV_STOCKOUT_UNIT_QUANT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_STOCKOUT_UNIT_QUANT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_STOCKOUT_UNIT_QUANT"))

                'POD_STOCKOUT_CD
                clsDS2DB.setObj2DrNoNull(drNew, "POD_STOCKOUT_CD_" & intMISEIndex.ToString, drOld.Item("POD_STOCKOUT_CD"))

                'POD_DELV_ORDER_WEIGHT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_ORDER_WEIGHT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_ORDER_WEIGHT"))

                'POD_DELV_SHIP_WEIGHT
                clsDS2DB.setObj2DrNoNull(drNew, "POD_DELV_SHIP_WEIGHT_" & intMISEIndex.ToString, drOld.Item("POD_DELV_SHIP_WEIGHT"))


                'データの集計
                '納品数量の集計
                If Not IsDBNull(drOld.Item("POD_DELV_SHIP_QUANT")) Then
                    ' DBNull quantities are skipped rather than counted as zero. A value that CDec
                    ' cannot convert throws, and the method returns False.
                    decTotalQuant = decTotalQuant + CDec(drOld.Item("POD_DELV_SHIP_QUANT"))
                End If

                '納品数量単位数量の集計
                If Not IsDBNull(drOld.Item("POD_DELV_SHIP_UNIT_QUANT")) Then
                    decTotalUnitQuant = decTotalUnitQuant + CDec(drOld.Item("POD_DELV_SHIP_UNIT_QUANT"))
                End If

                '発注数量単位数量の集計
                Select Case CHAIN_MODE
                    ' Under 26001 the totals follow order quantities. Trace: row 1 ship 3, order 5
                    ' gives decTotalQuant 3, then 5. Row 2 ship 2, order 4 gives 5+2=7, then the
                    ' order sum 9. The group total is 9.
                    Case 26001
                        If Not IsDBNull(drOld.Item("POD_DELV_ORDER_QUANT")) Then
                            decOrderTotalQuant = decOrderTotalQuant + CDec(drOld.Item("POD_DELV_ORDER_QUANT"))
                            decTotalQuant = decOrderTotalQuant
                        End If
                        If Not IsDBNull(drOld.Item("POD_DELV_ORDER_UNIT_QUANT")) Then
                            decTotalUnitOrderQuant = decTotalUnitOrderQuant + CDec(drOld.Item("POD_DELV_ORDER_UNIT_QUANT"))
                            decTotalUnitQuant = decTotalUnitOrderQuant
                        End If
                End Select
            Next

            'データの追加
            PrintDataSet.Tables(0).Rows.Add(drNew)
            'データの集計
            htQuant.Add(PreviousKey & PreviousKey2, decTotalQuant)
            ' The last group has no following key change to close it, so it is added and its
            ' totals stored after the loop.
            htUnitQuant.Add(PreviousKey & PreviousKey2, decTotalUnitQuant)

            intIndex = 0
            'キー（文字列）とセットコード(Decimal)
            For Each dr2 As DataRow In PrintDataSet.Tables(0).Rows
                'KEYを組み合わせ
                Select Case CHAIN_MODE
                    ' The second pass rebuilds each group's key from the print row. Looked-up code
                    ' columns are cut at the first ":" so that the key again begins with the raw
                    ' code, provided the looked-up text starts with the code. That lets it match
                    ' the key the first pass built from the raw values.
                    Case 16001
                        strCurrentKey = clsDS2DB.DB2String(dr2.Item("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_DIRCT_DELV_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_CORRECT_DIRCT_DELV_DATE")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_DELV_SERVICE_CD")).Split(":"c)(0) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_ADD_TRADE_NUMBER"))
                    Case 26001
                        strCurrentKey = clsDS2DB.DB2String(dr2.Item("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_DIRCT_DELV_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_ORDER_DATE")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_MAJOR_CATEG")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_SUB_MAJOR_CATEG")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_DELV_SERVICE_CD")).Split(":"c)(0)
                    ' Under the special chain code, POL_ADD_TRADE_NUMBER is also cut at ":". The
                    ' field order matches the first pass, including POL_DIRCT_DELV_CD appearing
                    ' twice.
                    Case 17001
                        If CHAIN_CODE = "7000000000003" Then
                            '特注チェーン社モード
                            strCurrentKey = clsDS2DB.DB2String(dr2.Item("POL_BUYER_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_SELLER_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_ADD_TRADE_NUMBER")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_DIRCT_DELV_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_DIRCT_DELV_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_DELV_SERVICE_CD")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_ROUTE_CD")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_MAJOR_CATEG")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_ORDER_DATE")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_FINL_DELV_DATE")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_GOODS_CATEG_CD")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_FREE_KANA"))
                        Else
                            strCurrentKey = clsDS2DB.DB2String(dr2.Item("POL_BUYER_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_SELLER_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_SHIP_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_TRADE_NUMBER")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_MAJOR_CATEG")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_ORDER_DATE")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_FINL_DELV_DATE")) _
                                            & clsDS2DB.DB2String(dr2.Item("POD_ITEM_SPEC")) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_GOODS_CATEG_CD")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POL_FREE_KANA"))
                        End If
                    Case Else
                        strCurrentKey = clsDS2DB.DB2String(dr2.Item("POL_BUYER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_SELLER_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_SHIP_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_FINL_DELV_DATE")) _
                                        & clsDS2DB.DB2String(dr2.Item("POL_TRADE_NUMBER")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ITEM_SPEC")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ITEM_NAME")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ORDER_ITEM_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ADD_LINE_NO")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ORDER_UNIT"))
                End Select

                ' The item key is appended directly to the header key. This reproduces the
                ' PreviousKey & PreviousKey2 text used when the totals were stored.
                Select Case CHAIN_MODE
                    Case 16001
                        strCurrentKey = strCurrentKey & clsDS2DB.DB2String(dr2.Item("POD_ORDER_ITEM_CD")) & clsDS2DB.DB2String(dr2.Item("POD_GTIN"))
                    ' The fields and their order match the 26001 item key of the first pass. Only
                    ' POD_ITEM_SPEC_KANA is cut at ":".
                    Case 26001
                        strCurrentKey = strCurrentKey _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ORDER_ITEM_CD")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_GTIN")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ITEM_KANA")) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ITEM_SPEC_KANA")).Split(":"c)(0) _
                                        & clsDS2DB.DB2String(dr2.Item("POD_ORDER_UNIT"))

                    Case Else
                        '7000000000003 特注チェーン社モード
                        If CHAIN_CODE = "7000000000003" Then
                            strCurrentKey = strCurrentKey _
                                            & clsDS2DB.DB2String(dr2.Item("POD_ORDER_ITEM_CD")) _
                                            & clsDS2DB.DB2String(dr2.Item("POD_USE")) _
                                            & clsDS2DB.DB2String(dr2.Item("POD_ITEM_SPEC_KANA")).Split(":"c)(0) _
                                            & clsDS2DB.DB2String(dr2.Item("POD_SHAPE_CD"))
                        Else
                            ' The column chosen here must match the ItemCodeMode branch of the
                            ' first pass, or the lookup finds no entry.
                            Select Case ItemCodeMode
                                Case 0
                                    strCurrentKey = strCurrentKey & clsDS2DB.DB2String(dr2.Item("POD_GTIN"))
                                Case 1
                                    strCurrentKey = strCurrentKey & clsDS2DB.DB2String(dr2.Item("POD_ORDER_ITEM_CD"))
                                Case 2
                                    strCurrentKey = strCurrentKey & clsDS2DB.DB2String(dr2.Item("POD_SUPP_ITEM_CD"))
                                Case Else
                                    strCurrentKey = strCurrentKey & clsDS2DB.DB2String(dr2.Item("POD_GTIN"))
                            End Select
                        End If
                End Select

                '行毎のKEYで辞書から取り出す
                dr2.Item("ITEM_TOTAL_QUANT") = htQuant.Item(strCurrentKey)
                ' Every print row of a group, including page-overflow rows, looks up the same key,
                ' so each of them receives the total of the whole group.
                dr2.Item("ITEM_TOTAL_UNIT_QUANT") = htUnitQuant.Item(strCurrentKey)

            Next
            ' Marks every row and change as unchanged, so the caller receives the dataset with no
            ' pending edits.
            PrintDataSet.AcceptChanges()

            ' PrintDataSet is passed ByRef and replaced at the start of the call. On failure the
            ' caller still holds whatever part of the dataset was built before the exception.
            Return True

        Catch ex As Exception
            ' Every exception in the method is shown to the user in a message box with its stack
            ' trace and then reported to the caller only as False.
            MsgBox("商品別納品先横並びピッキングリスト出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False
        End Try

    End Function

End Class
