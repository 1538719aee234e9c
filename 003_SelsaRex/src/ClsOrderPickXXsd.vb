' Turns a table of order-detail rows into rows for a printed picking list. Each printed row holds
' one header and up to seven delivery lines of the same item, side by side in numbered columns.
' setXsd works in two passes. First it sorts the source rows, packs them into a DataSet built from
' an XSD schema, and sums shipped quantities per header-and-item group into two hashtables. Then
' it walks the packed rows, rebuilds each group key and writes the totals back. The constructor's
' item-code mode and the CHAIN_MODE, CHAIN_CODE and REPORT_MODE properties choose the sort order
' and key columns, so set them before setXsd runs.
Option Explicit On 

Imports IT2ShareInfo.CONST_OPERATION_MODE

Imports IT2CommonLib.ClsFuncStr
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2CommonLib.ClsFuncSystem
Imports IT2CommonLib.ClsFuncOrder
Imports IT2CommonLib
Imports System, System.Drawing, System.Drawing.Printing
Imports System.Windows.Forms, System.Runtime.InteropServices


Imports IT2PrintCtl.ClsPrintSub

Imports VBBC4BarCode
Imports VBBC4BarCode.GS1.SystemType
Imports VBBC4BarCode.GS1.ClsBarCodeGS1
Imports VBBC4BarCode.GS1.SystemType.GTIN
Imports VBBC4BarCode.GS1.SystemType.SSCC18

''' <summary>
''' Holds the settings that steer one picking-list build, plus the single method that performs it.
''' Apart from these settings, an instance keeps nothing between calls: setXsd works only on locals,
''' so one object can be reused for several builds with the same layout.
''' </summary>
Public Class clsOrderPickXXsd
    ' コード変換に使用する
    Public CodeListFile As String

    ''' <summary>
    ''' Chooses which item column identifies an item within a header group: 0 uses OD_GTIN, 1
    ''' OD_ORDER_ITEM_CD, 2 OD_SUPP_ITEM_CD, and any other value falls back to OD_GTIN. It also
    ''' picks the matching sort order when CHAIN_MODE has no case of its own. It is set only through
    ''' the constructor.
    ''' </summary>
    Private ItemCodeMode As Integer
    ''' <summary>
    ''' Backing field of CHAIN_MODE. Its value selects one of the chain-specific sort orders and key
    ''' layouts in setXsd; 0 (the default) or any value without a case uses the generic layout under
    ''' Case Else.
    ''' </summary>
    Private chainMode As Integer
    ''' <summary>
    ''' Backing field of REPORT_MODE. setXsd looks at it only when CHAIN_MODE is 18001: 0 keeps the
    ''' shorter sort and header key, and any other value adds OL_ORDER_DATE and OL_CATEG_NAME2 to
    ''' both.
    ''' </summary>
    Private ReportMode As Integer = 0


    ''' <summary>
    ''' The item-code mode is fixed here because no property changes it later. CHAIN_MODE,
    ''' CHAIN_CODE, REPORT_MODE and CodeListFile are set afterwards, before setXsd is called.
    ''' </summary>
    Public Sub New(ByVal paraItemCodeMode As Integer)

        ItemCodeMode = paraItemCodeMode

    End Sub

    ''' <summary>
    ''' Backing field of CHAIN_CODE. It starts as Nothing, which in VB string comparison equals
    ''' neither of the two codes tested in setXsd, so an unset code takes the third 17001 branch.
    ''' </summary>
    Private chainCode As String
    ''' <summary>
    ''' Selects the chain-specific layout, which setXsd reads in five Select Case blocks: three in
    ''' the first pass and two in the second. A new chain layout must be added to the key blocks of
    ''' both passes in the same way, so that the totals keys rebuilt in the second pass match those
    ''' stored in the first.
    ''' </summary>
    Public Property CHAIN_MODE() As Integer
        Get
            Return chainMode
        End Get
        Set(ByVal Value As Integer)
            chainMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Only consulted when CHAIN_MODE is 17001. There the values 7000000000002 and 7000000000003
    ''' each get their own sort order and header key, and any other value uses a third layout.
    ''' </summary>
    Public Property CHAIN_CODE() As String
        Get
            Return chainCode
        End Get
        Set(ByVal Value As String)
            chainCode = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes ReportMode. It changes the result only for CHAIN_MODE 18001, and both passes read
    ''' it, so it must be set before setXsd is called.
    ''' </summary>
    Public Property REPORT_MODE() As Integer
        Get
            Return ReportMode
        End Get
        Set(ByVal Value As Integer)
            ReportMode = Value
        End Set
    End Property

#Region "XSD"
    ''' <summary>
    ''' Builds the print DataSet from paraDs.Tables(0) using the table layout read from strXsdFile,
    ''' and returns it through PrintDataSet, replacing whatever the caller passed in. Returns True
    ''' on success; on any exception it shows a message box and returns False. Every column named in
    ''' the sort strings and detail writes must exist in the source table. The key and total columns
    ''' must also exist in the first XSD table, because reading a missing column by name throws.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

        ' Everything sits inside this Try, including loading the code list and reading the schema,
        ' so file, cast and duplicate-key errors all end in the message box and a False result. A
        ' failure after PrintDataSet has been replaced leaves the caller with a partly filled
        ' DataSet.
        Try

            ' Helper instance used for every null-aware read (DB2String) and write
            ' (setObj2DrNoNull) in both passes.
            Dim clsDataSet As New ClsFuncDataSet
            ' Current row: a source row in the first pass, then a row of the print table in the
            ' second pass.
            Dim OrderHistoryDr As DataRow
            ' The print row being filled. It stays open across source rows until a key change, or
            ' a full set of seven slots, forces it into the print table.
            Dim PrintDr As DataRow
            ' Source rows in the sort order chosen below. The packing logic relies on rows with
            ' equal keys being adjacent in this array.
            Dim OrderHistoryList() As DataRow

            ' Item part of the group key for the current source row: the item column chosen by
            ' ItemCodeMode, plus any chain-specific item columns.
            Dim strGroupKey As String = ""
            ' Header part of the group key for the current row, built from payer, buyer, seller,
            ' date and similar columns according to CHAIN_MODE. In the second pass the item part
            ' is appended to it, so there it holds the full hashtable key.
            Dim strGroupKeyString As String = ""
            ' Item key of the print row currently open. Paired with strGroupKey_Back, it forms the
            ' hashtable key under which the running totals are stored.
            Dim strOrderHistoryNoForHash As String = ""
            '金額を合計する為に使用　（頭に支払者を含める）
            ' ２）ハッシュテーブル
            Dim iTotal_Itrm As Decimal
            ' iTotal_Quantity sums OD_SHIP_UNIT_QUANT, while iTotal_Itrm above sums OD_SHIP_QUANT.
            ' Both run over every source row of the current header-and-item group, across as many
            ' print rows as the group spills into, and restart at zero when the group changes.
            Dim iTotal_Quantity As Decimal

            ' Group totals of OD_SHIP_QUANT, keyed by header key followed by item key. Filled in
            ' the first pass and read in the second to set ITEM_TOTAL_QUANT. Hashtable.Add throws
            ' on a repeated key, so each group must appear as one contiguous run of sorted rows.
            Dim iHashTotalList_Quantity As Hashtable = New Hashtable
            ' Same keys as the table above, holding totals of OD_SHIP_UNIT_QUANT for
            ' ITEM_TOTAL_UNIT_QUANT.
            Dim iHashTotalList_UnitQuantity As Hashtable = New Hashtable

            ' Counts source rows processed. It only tells the first row (0, nothing to flush yet)
            ' from later ones.
            Dim itemCount As Integer
            ' Number of detail slots already used in the open print row, from 0 to 7. It becomes
            ' the numeric suffix of the detail column names, so a print row carries its lines in
            ' columns ending _1 through _7.
            Dim PageCLine As Integer

            ' Stays Nothing when no code-list file is configured; the delivery-service column is
            ' then copied unchanged.
            Dim clsCodeList As clsCodeListXml

            Dim idx As Integer

            ' CodeListFile is compared with String.Empty, and VB treats an unset (Nothing) string
            ' as equal to it, so both cases leave the code list unloaded.
            If (CodeListFile <> String.Empty) Then
                ' The list is loaded once per call, before any row is processed, so every
                ' delivery-service lookup in the first pass uses the same list.
                clsCodeList = New IT2CommonLib.clsCodeListXml(CodeListFile)
                clsCodeList.initCodeList()
            End If

            ' A fresh DataSet is created on every call, so rows from an earlier call never carry
            ' over. Its tables and columns come entirely from the XSD file, and only Tables(0) is
            ' used.
            PrintDataSet = New DataSet
            ' ReadXmlSchema throws if the file is missing or not a valid schema, which ends the
            ' call in the Catch with False.
            PrintDataSet.ReadXmlSchema(strXsdFile)

            '同一受注＆同一商品のリスト
            Select Case CHAIN_MODE
                ' Select with an empty filter returns every source row, ordered by the
                ' comma-separated column list. For this chain the list opens with the header-key
                ' columns in the order the key uses them, then the item columns, so each
                ' header-and-item group forms one contiguous run. The trailing OL_FINL_DELV_CD and
                ' OL_TRADE_NUMBER only order the delivery lines inside a group.
                Case 15002
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                "OL_PAYER_CD," & _
                                                                "OL_BUYER_CD," & _
                                                                "OL_CLAIM_CD," & _
                                                                "OL_SELLER_CD," & _
                                                                "OL_SELLER_BRANCH," & _
                                                                "OL_SHIP_CD," & _
                                                                "OL_FINL_DELV_DATE," & _
                                                                "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                                "OL_DELV_SERVICE_CD," & _
                                                                "OL_GOODS_CATEG_CD," & _
                                                                "OD_ORDER_ITEM_CD," & _
                                                                "OD_GTIN," & _
                                                                "OD_SUPP_ITEM_CD," & _
                                                                "OL_FINL_DELV_CD," & _
                                                                "OL_TRADE_NUMBER")
                ' Chain 17001 puts the final delivery date first in both sort and header key, so
                ' the list groups by date before payer. The three CHAIN_CODE branches differ in
                ' whether OD_ITEM_SPEC, OL_SELLER_BRANCH, OL_DELV_SERVICE_CD or OL_SHIP_CD take
                ' part.
                Case 17001
                    ' CHAIN_CODE is compared as a string, and only these exact values select the
                    ' special orders. The same three-way test is repeated when the header key is
                    ' built in both passes.
                    If CHAIN_CODE = "7000000000002" Then
                        OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OD_ITEM_SPEC," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SELLER_BRANCH," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                    ElseIf CHAIN_CODE = "7000000000003" Then
                        OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_DELV_SERVICE_CD," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                    Else
                        OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OD_ITEM_SPEC," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SHIP_CD," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                    End If
                ' For 18001 the sort also covers supplier code, spec, colour, size, unit and
                ' prices, because the 18001 item key includes them. REPORT_MODE 0 leaves out order
                ' date and OL_CATEG_NAME2, which the other report mode adds to both sort and
                ' header key.
                Case 18001
                    If ReportMode = 0 Then
                        OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                "OL_PAYER_CD," & _
                                                                "OL_CLAIM_CD," & _
                                                                "OL_BUYER_CD," & _
                                                                "OL_SELLER_BRANCH," & _
                                                                "OL_BUYER_CD," & _
                                                                "OL_SELLER_CD," & _
                                                                "OL_FINL_DELV_DATE," & _
                                                                "OL_DELV_SERVICE_CD," & _
                                                                "OD_ORDER_ITEM_CD," & _
                                                                "OD_SUPP_ITEM_CD," & _
                                                                "OD_ITEM_SPEC," & _
                                                                "OD_COLOR_KANA," & _
                                                                "OD_SIZE_KANA," & _
                                                                "OD_SHIP_ORDER_UNIT," & _
                                                                "OD_SHIP_ORIGNL_PRICE," & _
                                                                "OD_SHIP_SELL_PRICE," & _
                                                                "OL_FINL_DELV_CD," & _
                                                                "OL_TRADE_NUMBER")

                    Else
                        ' Same as above plus OL_ORDER_DATE and OL_CATEG_NAME2, matching the longer
                        ' header key built when REPORT_MODE is not 0.
                        OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                "OL_PAYER_CD," & _
                                                                "OL_CLAIM_CD," & _
                                                                "OL_BUYER_CD," & _
                                                                "OL_SELLER_BRANCH," & _
                                                                "OL_BUYER_CD," & _
                                                                "OL_SELLER_CD," & _
                                                                "OL_FINL_DELV_DATE," & _
                                                                "OL_ORDER_DATE," & _
                                                                "OL_DELV_SERVICE_CD," & _
                                                                "OL_CATEG_NAME2," & _
                                                                "OD_ORDER_ITEM_CD," & _
                                                                "OD_SUPP_ITEM_CD," & _
                                                                "OD_ITEM_SPEC," & _
                                                                "OD_COLOR_KANA," & _
                                                                "OD_SIZE_KANA," & _
                                                                "OD_SHIP_ORDER_UNIT," & _
                                                                "OD_SHIP_ORIGNL_PRICE," & _
                                                                "OD_SHIP_SELL_PRICE," & _
                                                                "OL_FINL_DELV_CD," & _
                                                                "OL_TRADE_NUMBER")

                    End If
                ' 19001 groups on payer, buyer, seller, branch, final delivery date and delivery
                ' service; claim and ship codes play no part in its header key.
                Case 19001
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                            "OL_PAYER_CD," & _
                                                            "OL_BUYER_CD," & _
                                                            "OL_SELLER_CD," & _
                                                            "OL_SELLER_BRANCH," & _
                                                            "OL_FINL_DELV_DATE," & _
                                                            "OL_DELV_SERVICE_CD," & _
                                                            "OD_ORDER_ITEM_CD," & _
                                                            "OL_FINL_DELV_CD," & _
                                                            "OL_TRADE_NUMBER")
                ' 20001 uses OL_DIRCT_DELV_DATE where the generic layout uses the corrected direct
                ' delivery date. It sorts on OD_DETAIL_CATEG because the item key for this chain
                ' includes it.
                Case 20001
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                            "OL_PAYER_CD," & _
                                                            "OL_BUYER_CD," & _
                                                            "OL_SELLER_CD," & _
                                                            "OL_SELLER_BRANCH," & _
                                                            "OL_SHIP_CD," & _
                                                            "OL_FINL_DELV_DATE," & _
                                                            "OL_DIRCT_DELV_DATE," & _
                                                            "OL_DELV_SERVICE_CD," & _
                                                            "OD_ORDER_ITEM_CD," & _
                                                            "OD_GTIN," & _
                                                            "OD_DETAIL_CATEG," & _
                                                            "OL_FINL_DELV_CD," & _
                                                            "OL_TRADE_NUMBER")
                ' 21001 has the shortest header key of the payer-based layouts: payer, buyer,
                ' claim, seller and final delivery date.
                Case 21001
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                            "OL_PAYER_CD," & _
                                                            "OL_BUYER_CD," & _
                                                            "OL_SELLER_CD," & _
                                                            "OL_FINL_DELV_DATE," & _
                                                            "OD_ORDER_ITEM_CD," & _
                                                            "OL_FINL_DELV_CD," & _
                                                            "OL_MAJOR_CATEG," & _
                                                            "OL_TRADE_NUMBER")
                ' 23001 sorts on supplier code, colour, size and ship order unit, which its item
                ' key also uses.
                Case 23001
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                            "OL_PAYER_CD," & _
                                                            "OL_BUYER_CD," & _
                                                            "OL_CLAIM_CD," & _
                                                            "OL_SELLER_CD," & _
                                                            "OL_FINL_DELV_DATE," & _
                                                            "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                            "OL_DELV_SERVICE_CD," & _
                                                            "OD_ORDER_ITEM_CD," & _
                                                            "OD_SUPP_ITEM_CD," & _
                                                            "OD_COLOR_NAME," & _
                                                            "OD_SIZE_NAME," & _
                                                            "OD_SHIP_ORDER_UNIT," & _
                                                            "OL_FINL_DELV_CD," & _
                                                            "OL_TRADE_NUMBER")
                ' 26001 starts with seller and buyer and leaves the payer out; its header key is
                ' only seller, buyer and final delivery date.
                Case 26001
                    OrderHistoryList = paraDs.Tables(0).Select("", _
                                                            "OL_SELLER_CD," & _
                                                            "OL_BUYER_CD," & _
                                                            "OL_FINL_DELV_DATE," & _
                                                            "OD_ORDER_ITEM_CD," & _
                                                            "OD_GTIN," & _
                                                            "OD_ITEM_KANA," & _
                                                            "OD_ITEM_SPEC_KANA," & _
                                                            "OD_ORDER_UNIT," & _
                                                            "OL_FINL_DELV_CD," & _
                                                            "OL_TRADE_NUMBER")

                ' Any CHAIN_MODE without its own case, including the default 0, uses the generic
                ' header columns. The sort then differs only in which item column comes first,
                ' matching the one ItemCodeMode makes the item key.
                Case Else
                    Select Case ItemCodeMode
                        ' Item mode 0 keys on OD_GTIN, so OD_GTIN is sorted before the other item
                        ' codes.
                        Case 0
                            OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SELLER_BRANCH," & _
                                                                    "OL_SHIP_CD," & _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                                    "OL_DELV_SERVICE_CD," & _
                                                                    "OD_GTIN," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OD_SUPP_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                        ' Mode 1 keys on OD_ORDER_ITEM_CD and sorts it first among the item
                        ' columns.
                        Case 1
                            OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SELLER_BRANCH," & _
                                                                    "OL_SHIP_CD," & _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                                    "OL_DELV_SERVICE_CD," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OD_GTIN," & _
                                                                    "OD_SUPP_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                        ' Mode 2 keys on OD_SUPP_ITEM_CD and sorts it first among the item
                        ' columns.
                        Case 2
                            OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SELLER_BRANCH," & _
                                                                    "OL_SHIP_CD," & _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                                    "OL_DELV_SERVICE_CD," & _
                                                                    "OD_SUPP_ITEM_CD," & _
                                                                    "OD_GTIN," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                        ' Other modes key on OD_GTIN like mode 0; this order leaves
                        ' OD_SUPP_ITEM_CD out of the sort.
                        Case Else
                            OrderHistoryList = paraDs.Tables(0).Select("", _
                                                                    "OL_PAYER_CD," & _
                                                                    "OL_BUYER_CD," & _
                                                                    "OL_CLAIM_CD," & _
                                                                    "OL_SELLER_CD," & _
                                                                    "OL_SELLER_BRANCH," & _
                                                                    "OL_SHIP_CD," & _
                                                                    "OL_FINL_DELV_DATE," & _
                                                                    "OL_CORRECT_DIRCT_DELV_DATE," & _
                                                                    "OL_DELV_SERVICE_CD," & _
                                                                    "OD_GTIN," & _
                                                                    "OD_ORDER_ITEM_CD," & _
                                                                    "OL_FINL_DELV_CD," & _
                                                                    "OL_TRADE_NUMBER")
                    End Select
            End Select
            ' Header key of the print row currently open. Starting it as an empty string makes the
            ' first source row count as a key change, so that row opens the first print row as
            ' long as its header or item key is not empty.
            Dim strGroupKey_Back As String = ""

            ' First pass. For each sorted source row: build the header key and item key; decide
            ' whether to close the open print row and start a new one; write the row into the next
            ' numbered detail slot; add its quantities to the running group totals.
            For Each OrderHistoryDr In OrderHistoryList
                Select Case CHAIN_MODE
                    ' The header key is built here from raw source values. The second pass
                    ' rebuilds it from the print row, where OL_DELV_SERVICE_CD may hold code-list
                    ' text, so that column is cut at ':' there.
                    Case 15002
                        'パレットキー＆商品コード
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_GOODS_CATEG_CD"))
                    ' Chain 17001 header key: date first, then payer, buyer and claim, with the
                    ' remaining columns chosen by CHAIN_CODE exactly as in the sort above.
                    Case 17001
                        ' For this code the key adds OD_ITEM_SPEC, seller and OL_SELLER_BRANCH.
                        If CHAIN_CODE = "7000000000002" Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH"))

                        ElseIf CHAIN_CODE = "7000000000003" Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))
                        Else
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD"))
                        End If

                    ' With REPORT_MODE 0 the key leaves out order date and OL_CATEG_NAME2, so
                    ' lines that differ only in those still share a print row.
                    Case 18001
                        If ReportMode = 0 Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))
                        Else
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_ORDER_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CATEG_NAME2"))
                        End If


                    ' 19001 header key: six columns, with the delivery service last.
                    Case 19001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))

                    ' 20001 keys on OL_DIRCT_DELV_DATE, matching its sort.
                    Case 20001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))
                    ' 21001 key has five header columns and no delivery service.
                    Case 21001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE"))
                    ' Corrected direct delivery date comes before final delivery date here. The
                    ' second pass builds this key in the same order, which it must do for the
                    ' totals lookup to find it.
                    Case 23001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))
                    ' 26001 key: seller, buyer and final delivery date only, in that order.
                    Case 26001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE"))

                    ' Generic header key, used for CHAIN_MODE 0 and any value without its own
                    ' case.
                    Case Else
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD"))
                End Select

                ' Item key: the item code chosen by ItemCodeMode. Together with the header key, it
                ' decides whether a source row may join the open print row.
                Select Case ItemCodeMode
                    Case 0
                        strGroupKey = clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                    Case 1
                        strGroupKey = clsDataSet.DB2String(OrderHistoryDr("OD_ORDER_ITEM_CD"))
                    Case 2
                        strGroupKey = clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                    Case Else
                        strGroupKey = clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                End Select

                ' Some chains widen the item key with descriptive columns such as name, spec,
                ' colour, size, unit and prices, so a print row holds only lines that agree on all
                ' of them. Chains without a case here group on the item code alone.
                Select Case CHAIN_MODE
                    Case 18001
                        '1行圧縮のため、JAN&サプライヤー品番&規格
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORIGNL_PRICE"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_SELL_PRICE"))

                        ' An empty selling price adds an extra "0" after the empty value. The
                        ' second pass appends the same "0" under the same test, which keeps the
                        ' rebuilt totals key identical to the one stored here.
                        If clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_SELL_PRICE")) = "" Then
                            strGroupKey = strGroupKey & "0"
                        End If
                    ' 19001 appends kana name, GTIN, kana spec, colour, size and unit, so lines of
                    ' one item with a different colour or size start a new print row.
                    Case 19001
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    ' 20001 widens the item key with name, GTIN and OD_DETAIL_CATEG.
                    Case 20001
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_DETAIL_CATEG"))
                    ' 21001 adds kana name, GTIN, supplier code and ship order unit.
                    Case 21001
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    ' 23001 adds name, supplier code, minor and detail categories, colour, size
                    ' and ship order unit.
                    Case 23001
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_MINOR_CATEG"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_DETAIL_CATEG"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_NAME"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_NAME"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    ' 26001 adds GTIN, kana name, kana spec and ship order unit.
                    Case 26001
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC_KANA"))
                        strGroupKey = strGroupKey & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                End Select

                If strGroupKey_Back <> strGroupKeyString Or _
                    strOrderHistoryNoForHash <> strGroupKey Or PageCLine >= 7 Then

                    '初回でない場合＝前の行を追加
                    If itemCount > 0 Then
                        ' The open row is attached to the print table only now, when it is
                        ' complete. NewRow leaves a row detached, so without this Add the row
                        ' would never reach the table.
                        PrintDataSet.Tables(0).Rows.Add(PrintDr)

                        '同一受注＆同一商品
                        If strGroupKey_Back <> strGroupKeyString Or _
                            strOrderHistoryNoForHash <> strGroupKey Then
                            ' Totals are stored only when a key actually changed, not when a row
                            ' merely filled its seven slots. A group spread over several print
                            ' rows is therefore recorded once, with the sum of all its lines. The
                            ' key is the old header key followed by the old item key, which the
                            ' second pass rebuilds from each print row.
                            iHashTotalList_Quantity.Add(strGroupKey_Back & strOrderHistoryNoForHash, iTotal_Itrm)

                            ' The OD_SHIP_UNIT_QUANT total goes into the second table under the
                            ' same key.
                            iHashTotalList_UnitQuantity.Add(strGroupKey_Back & strOrderHistoryNoForHash, iTotal_Quantity)

                            ' Reset only after storing, so that a seven-slot overflow carries the
                            ' running sums into the next print row of the same group.
                            iTotal_Itrm = 0
                            iTotal_Quantity = 0
                        End If
                    End If

                    ' Remember the keys of the row being opened. They are compared with the next
                    ' source row and used as the hashtable key when this group ends.
                    strGroupKey_Back = strGroupKeyString
                    strOrderHistoryNoForHash = strGroupKey


                    ' The new row starts with no slots used; the increment below makes the current
                    ' source row slot 1.
                    PageCLine = 0

                    'ヘッダ部を作成するために、１行目を出力する。
                    PrintDr = PrintDataSet.Tables(0).NewRow

                    ' Copies every source column that the print table also defines into the new
                    ' row, taking values from the source row that opened it. These become the
                    ' row's header fields and the key columns the second pass reads back. The copy
                    ' runs only when a row is opened, so these fields keep the opening row's
                    ' values.
                    For idx = 0 To paraDs.Tables(0).Columns.Count - 1
                        ' Columns the XSD table does not define are skipped, so such header fields
                        ' are not carried into the print row.
                        If PrintDataSet.Tables(0).Columns.Contains(paraDs.Tables(0).Columns(idx).ColumnName) = True Then
                            ' The column name is upper-cased before matching, so the
                            ' delivery-service column gets its special handling whatever case the
                            ' source table uses.
                            Select Case paraDs.Tables(0).Columns(idx).ColumnName.ToUpper
                                Case "OL_DELV_SERVICE_CD"
                                    ' A null delivery-service code is written as an empty string,
                                    ' so the code list is never queried with a null value.
                                    If IsDBNull(OrderHistoryDr.Item(paraDs.Tables(0).Columns(idx).ColumnName)) Then
                                        clsDataSet.setObj2DrNoNull(PrintDr, paraDs.Tables(0).Columns(idx).ColumnName, "")
                                    Else
                                        ' With a code list loaded, the raw code is looked up in
                                        ' the DELV_SERVICE_CODE list and the returned text is
                                        ' stored instead. The ':' passed here is the character the
                                        ' second pass splits on to get back the part it puts in
                                        ' its key.
                                        If Not IsNothing(clsCodeList) Then
                                            clsDataSet.setObj2DrNoNull(PrintDr, paraDs.Tables(0).Columns(idx).ColumnName, _
                                                                           clsCodeList.getFindCodeToNoCode("DELV_SERVICE_CODE", CType(OrderHistoryDr.Item(paraDs.Tables(0).Columns(idx).ColumnName), String), 11, ":"))
                                        Else
                                            ' Without a code list the raw value is stored, and the
                                            ' second pass's split leaves it whole unless it
                                            ' contains a colon.
                                            clsDataSet.setObj2DrNoNull(PrintDr, paraDs.Tables(0).Columns(idx).ColumnName, OrderHistoryDr.Item(paraDs.Tables(0).Columns(idx).ColumnName))

                                        End If
                                    End If
                                Case Else
                                    ' Every other shared column is copied as it is.
                                    clsDataSet.setObj2DrNoNull(PrintDr, paraDs.Tables(0).Columns(idx).ColumnName, OrderHistoryDr.Item(paraDs.Tables(0).Columns(idx).ColumnName))
                            End Select
                        End If
                    Next
                End If

                ' itemCount only grows, so after the first source row every new print row flushes
                ' the previous one.
                itemCount = itemCount + 1
                ' PageCLine now runs from 1 to 7 and names the slot for this line. The columns
                ' below end in _1 for the first line of a print row, _2 for the next, up to _7;
                ' after that, the next source row forces a new print row.
                PageCLine = PageCLine + 1


                '明細部分

                clsDataSet.setObj2DrNoNull(PrintDr, "OL_TRADE_NUMBER_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_TRADE_NUMBER"))
                ' As with the trade number above, each detail field goes into the column ending in
                ' the slot number; the third line of a print row, for example, fills
                ' OL_ADD_TRADE_NUMBER_3.
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_ADD_TRADE_NUMBER_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_ADD_TRADE_NUMBER"))

                ' Direct-delivery destination of this line: code, GLN, name and kana name.
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_DIRCT_DELV_CD_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_DIRCT_DELV_CD"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_DIRCT_DELV_GLN_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_DIRCT_DELV_GLN"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_DIRCT_DELV_NAME_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_DIRCT_DELV_NAME"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_DIRCT_DELV_KANA_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_DIRCT_DELV_KANA"))

                ' Final delivery destination of this line, in the same four fields.
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_FINL_DELV_CD_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_FINL_DELV_CD"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_FINL_DELV_GLN_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_FINL_DELV_GLN"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_FINL_DELV_NAME_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_FINL_DELV_NAME"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OL_FINL_DELV_KANA_" & CType(PageCLine, String), OrderHistoryDr.Item("OL_FINL_DELV_KANA"))

                ' Ordered quantity, order unit and quantity per unit for this line.
                clsDataSet.setObj2DrNoNull(PrintDr, "OD_ORDER_QUANT_" & CType(PageCLine, String), OrderHistoryDr.Item("OD_ORDER_QUANT"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OD_ORDER_UNIT_" & CType(PageCLine, String), OrderHistoryDr.Item("OD_ORDER_UNIT"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OD_ORDER_UNIT_QUANT_" & CType(PageCLine, String), OrderHistoryDr.Item("OD_ORDER_UNIT_QUANT"))

                ' Shipped quantities for this line; these same two values feed the group totals
                ' below.
                clsDataSet.setObj2DrNoNull(PrintDr, "OD_SHIP_QUANT_" & CType(PageCLine, String), OrderHistoryDr.Item("OD_SHIP_QUANT"))
                clsDataSet.setObj2DrNoNull(PrintDr, "OD_SHIP_UNIT_QUANT_" & CType(PageCLine, String), OrderHistoryDr.Item("OD_SHIP_UNIT_QUANT"))
                ' Null shipped quantities are skipped rather than counted, and a non-numeric value
                ' fails the Decimal conversion and ends the whole build in the Catch. Example:
                ' lines with 3, null and 5 give a group total of 8.
                If Not IsDBNull(OrderHistoryDr.Item("OD_SHIP_QUANT")) Then
                    iTotal_Itrm = iTotal_Itrm + CType(OrderHistoryDr.Item("OD_SHIP_QUANT"), Decimal)
                End If
                ' Same rule for the unit quantity, summed into iTotal_Quantity.
                If Not IsDBNull(OrderHistoryDr.Item("OD_SHIP_UNIT_QUANT")) Then
                    iTotal_Quantity = iTotal_Quantity + CType(OrderHistoryDr.Item("OD_SHIP_UNIT_QUANT"), Decimal)
                End If

            Next
            ' The loop flushes a print row only when a later row opens a new one, so the last open
            ' row must be added here after the loop ends.
            PrintDataSet.Tables(0).Rows.Add(PrintDr)

            ' The final group's totals are likewise stored here, since no later key change exists
            ' to trigger the store inside the loop.
            iHashTotalList_Quantity.Add(strGroupKey_Back & strOrderHistoryNoForHash, iTotal_Itrm)
            iHashTotalList_UnitQuantity.Add(strGroupKey_Back & strOrderHistoryNoForHash, iTotal_Quantity)


            '同一受注＆同一商品のリスト
            itemCount = 0
            '第1段構造との差異
            '制御は第１段だけ。第2段では参加しない
            For Each OrderHistoryDr In PrintDataSet.Tables(0).Rows

                ' Second pass over the finished print rows. The header and item keys are rebuilt
                ' from the values copied into each row, joined into one string, and used to fetch
                ' the group totals. The key columns and their order must match the first pass
                ' block for block, or the lookup misses.
                Select Case CHAIN_MODE
                    ' Same fields as the first pass, except that OL_DELV_SERVICE_CD is cut at the
                    ' first ':'. The print row may hold code-list text rather than the raw code
                    ' that went into the stored key.
                    Case 15002
                        'パレットキー＆商品コード
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_GOODS_CATEG_CD"))
                    ' 17001 keys match the first pass; only the 7000000000003 branch uses the
                    ' delivery service and so needs the split.
                    Case 17001
                        If CHAIN_CODE = "7000000000002" Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH"))

                        ElseIf CHAIN_CODE = "7000000000003" Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)
                        Else
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD"))
                        End If

                    ' Both report modes match the first pass, splitting the delivery-service code
                    ' as above.
                    Case 18001
                        If ReportMode = 0 Then
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)
                        Else
                            strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_ORDER_DATE")) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0) & _
                                                clsDataSet.DB2String(OrderHistoryDr("OL_CATEG_NAME2"))
                        End If


                    ' 19001 key, with the delivery service split.
                    Case 19001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)

                    ' 20001 key, with the delivery service split.
                    Case 20001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)
                    ' 21001 has no delivery-service column, so it reads exactly as in the first
                    ' pass.
                    Case 21001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE"))
                    ' Same column order as the first pass, with the corrected direct date before
                    ' the final date and the delivery service split.
                    Case 23001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)
                    ' 26001 has no delivery-service column in its key, so nothing needs splitting.
                    Case 26001
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE"))
                    ' Generic key, with the delivery service split as above.
                    Case Else
                        strGroupKeyString = clsDataSet.DB2String(OrderHistoryDr("OL_PAYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_BUYER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CLAIM_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SELLER_BRANCH")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_SHIP_CD")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_FINL_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_CORRECT_DIRCT_DELV_DATE")) & _
                                            clsDataSet.DB2String(OrderHistoryDr("OL_DELV_SERVICE_CD")).Split(":"c)(0)
                End Select

                ' The item code is appended straight onto the header key, giving header then item.
                ' This is the same concatenation the first pass used when it stored totals under
                ' strGroupKey_Back & strOrderHistoryNoForHash.
                Select Case ItemCodeMode
                    Case 0
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                    Case 1
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ORDER_ITEM_CD"))
                    Case 2
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                    Case Else
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                End Select


                ' The chain-specific item columns are appended in the same order as in the first
                ' pass.
                Select Case CHAIN_MODE
                    Case 18001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORIGNL_PRICE"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_SELL_PRICE"))
                        ' Same empty-price "0" rule as the first pass, needed for the keys to
                        ' match.
                        If clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_SELL_PRICE")) = "" Then
                            strGroupKeyString = strGroupKeyString & "0"
                        End If

                    Case 19001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    Case 20001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_DETAIL_CATEG"))
                    Case 21001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    Case 23001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_NAME"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SUPP_ITEM_CD"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_MINOR_CATEG"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_DETAIL_CATEG"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_COLOR_NAME"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SIZE_NAME"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                    Case 26001
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_GTIN"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_ITEM_SPEC_KANA"))
                        strGroupKeyString = strGroupKeyString & clsDataSet.DB2String(OrderHistoryDr("OD_SHIP_ORDER_UNIT"))
                End Select

                ' Every print row of a group gets the full group total, including rows created by
                ' the seven-slot overflow. Example: a group of nine lines, each shipping 2, is
                ' split into rows of seven and two slots, and both rows receive ITEM_TOTAL_QUANT
                ' 18. Hashtable.Item returns Nothing when the key is absent.
                OrderHistoryDr("ITEM_TOTAL_QUANT") = iHashTotalList_Quantity.Item(strGroupKeyString)
                ' Unit-quantity total from the second table, under the same key.
                OrderHistoryDr("ITEM_TOTAL_UNIT_QUANT") = iHashTotalList_UnitQuantity.Item(strGroupKeyString)
            Next

            ' Marks all added and edited rows as unchanged, so the DataSet reports no pending
            ' changes when it is handed back.
            PrintDataSet.AcceptChanges()

            ' Assigning to the function name sets the return value; this line is reached only when
            ' both passes finish.
            setXsd = True
        Catch ex As Exception
            ' The modal message box shows the exception text and stack trace. The error is not
            ' rethrown, so callers learn of it only through the False result.
            MsgBox("商品別納品先横並びピッキングリスト出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            setXsd = False
        End Try

    End Function
#End Region
End Class
