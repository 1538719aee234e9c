' Writes the first table of a picking-list/shipment DataSet to a Shift_JIS CSV file as a hierarchy
' of lettered records. A first pass over the rows only counts order-level groups, so that total
' can go into the single H header line. A second pass walks the same rows again and writes A
' (buyer), B (order), C (order line) and D (delivery destination) records whenever the key for
' that level differs from the previous row. Keys are compared only with the row just before, so
' rows must arrive grouped by buyer, order index, line and delivery code, or parent records
' repeat. The class-level SendRecordCount first holds the header total, then is reset to count the
' lines of the second pass. Exceptions are shown in a message box and rethrown, and the writer is
' closed in Finally.
Option Strict Off
Option Explicit On
Imports IT2DBEngine.DBEngine
Imports IT2CommonLib
Imports System.IO
Partial Public Class FrmV7ShipTrans
	Inherits System.Windows.Forms.Form
#Region "共通部"

    ''' <summary>
    ''' Returns False only when outDs is Nothing and True once every row is written; any other
    ''' failure is rethrown rather than reported as False. All data comes from outDs.Tables(0), and
    ''' other tables are ignored. Header fields also read the form's info settings and strSendDate,
    ''' so those must be set before the call.
    ''' </summary>
    Private Function OutputDS2CSV_PickShip(ByRef outDs As DataSet, strCSVFilePath As String) As Boolean
        ' Stays Nothing until the file is opened, which lets the Finally block tell whether there
        ' is anything to close, including on the early return for a missing DataSet.
        Dim wfile As StreamWriter
        ' Previous-row keys for change detection: sBefDel holds buyer code plus GLN, sBefIndex the
        ' order index, sBefOrderIndex the line key and sBefChildIndex the final delivery code. All
        ' start empty.
        Dim sBefDel As String = ""
        Dim sBefIndex As String = ""
        Dim sBefChildIndex As String = ""
        Dim sBefOrderIndex As String = ""

        Try
            If IsNothing(outDs) Then
                Return False
            End If
            ' Per-row keys. The buyer, order and line keys end with a comma, so even a blank value
            ' differs from the empty starting key and the first row always counts as a new buyer.
            Dim csvColumnObj As String
            Dim csvColumnObjHead As String
            Dim csvColumnObjBody As String
            Dim csvColumnObjDetail As String
            Dim csvColumnObjOrder As String

            ' Pending-write flags for the A, B, C and D records. A change at one level raises its
            ' own flag and every lower one, and each flag is cleared once its line is written.
            Dim isOutputHead As Boolean = False
            Dim isOutputBody As Boolean = False
            Dim isOutputDetail As Boolean = False
            Dim isOutputOrder As Boolean = False

            Dim strHead As String                  ''# 実データ行用ROW格納項目 
            Dim clsDB2String As ClsFuncDataSet
            clsDB2String = New ClsFuncDataSet

            Dim outDsRow As DataRow = Nothing
            ' The False argument overwrites any existing file instead of appending.
            wfile = New StreamWriter(strCSVFilePath, False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            ' Each WriteLine is flushed at once, so lines written before an exception stay in the
            ' file.
            wfile.AutoFlush = True
            '#データ件数カウントの初期化
            SendRecordCount = 0
            ' The first pass writes nothing. It repeats the second pass's buyer and order change
            ' tests so the H record can state how many B records will follow before any of them is
            ' written.
            Dim o_row As DataRow
            '■発注
            'バイヤー
            For Each o_row In outDs.Tables(0).Rows
                csvColumnObjHead = clsDB2String.DB2String(o_row("POL_BUYER_CD")) & ","
                csvColumnObjHead += clsDB2String.DB2String(o_row("POL_BUYER_GLN")) & ","
                '発注
                csvColumnObjBody = clsDB2String.DB2String(o_row("POL_INDEX")) & ","

                '■基本情報
                If csvColumnObjHead <> sBefDel Then
                    ' A new buyer also forces a new order group, even if POL_INDEX repeats across
                    ' buyers.
                    isOutputHead = True
                    isOutputBody = True
                    sBefDel = csvColumnObjHead
                End If

                '■明細情報
                If csvColumnObjBody <> sBefIndex Then
                    ' A change of POL_INDEX under the same buyer also starts a new counted group.
                    isOutputBody = True
                    isOutputDetail = True
                    sBefIndex = csvColumnObjBody
                End If

                ' Example: rows (buyer X, order 1), (X, 1), (X, 2), (Y, 3) raise the flag on rows
                ' 1, 3 and 4, giving a count of 3.
                If isOutputBody Then
                    SendRecordCount += 1
                    isOutputBody = False
                End If
            Next
            '■ヘッダー
            'バイヤー

            outDsRow = outDs.Tables(0).Rows(0)

            ' Order-level header values come only from the first row, and later rows are not
            ' consulted. If the first table is empty, the Rows(0) lookup above throws after the
            ' output file has already been created, and the Catch block handles it.
            strHead = makeCSVColumn("H", 0)
            strHead += makeCSVColumn(info.USER_CODE, 0)
            strHead += makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
            strHead += makeCSVColumn(info.CHAIN_SBDH_ID, 0)
            strHead += makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
            strHead += makeCSVColumn(info.CHAIN_SBDH_TYPE_VERSION, 0)
            ' The message ID below uses the same pattern, so both fields carry the same stamp.
            strHead += Format(strSendDate, "yyyyMMddHHmmssf") & ","
            strHead += makeCSVColumn("Picking List_Shipment", 0)
            strHead += Format(strSendDate, "yyyy-MM-ddTHH:mm:ss") & ","
            '#テストフラグ
            If info.TEST_FLG_SHIP = 1 Then
                ' A flag value of 1 writes "1", and any other value leaves the field empty.
                ' Literal fields here add their own comma because they bypass makeCSVColumn.
                strHead += "1,"
            Else
                strHead += ","
            End If
            '#伝票番号
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_FINL_TRANS_ID_SHIP")), 0)
            '#メッセージID
            strHead += "MSG-" & Format(strSendDate, "yyyyMMddHHmmssf") & ","
            '#The Final Receiver's Station address
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_FINAL_RECEIVER_STATION_AD")), 0)
            '#Sender's Station address
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_SENDER_STATION_AD")), 0)
            '#The Direct Receiver's Station address
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_DIRECT_RECEIVER_STATION_AD")), 0)
            '#Total number of the message contents
            strHead += makeCSVColumn(SendRecordCount, 0)
            '#Common Version ID
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_COMMON_VERSION_ID")), 0)
            '#Message Version
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_MESSAGE_VERSION_ID")), 0)
            '#Name Space
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_NAME_SPACE")), 0)
            '#Extra Version
            strHead += makeCSVColumn(clsDB2String.DB2String(outDsRow("POL_EXTRA_VERSION_ID")), 0)

            ' Exactly one H line is written, and it comes before any data line. Like every line,
            ' it passes through removeC first.
            wfile.WriteLine(removeC(strHead))

            ' Resets for the second pass. sBefChildIndex and sBefOrderIndex need no reset because
            ' the first pass never changes them. SendRecordCount restarts so that afterwards it
            ' holds the number of A–D lines written, not the B count placed in the header.
            outDsRow = Nothing
            isOutputHead = False
            isOutputBody = False
            isOutputDetail = False
            sBefDel = ""
            sBefIndex = ""
            '#データ件数カウントの初期化
            SendRecordCount = 0

            '■発注
            'バイヤー
            For Each o_row In outDs.Tables(0).Rows
                ' In the second pass each row is tested top-down (buyer, order, line, delivery),
                ' and each level writes its record before the next level is tested. The output
                ' therefore always puts a parent before its children: A, then B, then C, then D.
                csvColumnObjHead = clsDB2String.DB2String(o_row("POL_BUYER_CD")) & ","
                csvColumnObjHead += clsDB2String.DB2String(o_row("POL_BUYER_GLN")) & ","
                '発注
                csvColumnObjBody = clsDB2String.DB2String(o_row("POL_INDEX")) & ","
                '発注明細
                csvColumnObjOrder = clsDB2String.DB2String(o_row("POD_INDEX")) & ","
                ' The line key joins POD_INDEX and POD_LINE_NO, so the same line number under a
                ' different POD_INDEX still starts a new C record.
                csvColumnObjOrder += clsDB2String.DB2String(o_row("POD_LINE_NO")) & ","
                ' This key drives the D (delivery destination) records, while csvColumnObjOrder
                ' drives the C records. It has no trailing comma.
                csvColumnObjDetail = clsDB2String.DB2String(o_row("POD_FINL_DELV_CD"))

                '■基本情報
                If csvColumnObjHead <> sBefDel Then
                    ' A buyer change raises all four flags, so the new buyer gets a full A, B, C,
                    ' D chain even when its lower keys match the previous row.
                    isOutputHead = True
                    isOutputBody = True
                    isOutputDetail = True
                    isOutputOrder = True
                    sBefDel = csvColumnObjHead

                End If

                ' The A record carries only buyer columns. It is written once per run of
                ' consecutive rows with the same buyer code and GLN.
                If isOutputHead Then
                    strHead = makeCSVColumn("A", 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_BUYER_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_BUYER_GLN")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_BUYER_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_BUYER_KANA")), 0)
                    wfile.WriteLine(removeC(strHead))
                    ' This pass also counts A lines, unlike the first pass, which counted only
                    ' order groups.
                    SendRecordCount += 1
                    isOutputHead = False
                End If
                '■明細情報
                If csvColumnObjBody <> sBefIndex Then
                    ' A new order forces a fresh C and D record beneath it, even if the line key
                    ' or delivery code matches the previous row.
                    isOutputBody = True
                    isOutputDetail = True
                    isOutputOrder = True
                    sBefIndex = csvColumnObjBody
                End If

                If isOutputBody Then
                    ' The B record holds order-level columns from the current row. Because it is
                    ' written only when the order or buyer changes, these values are taken from
                    ' the first row of each order group.
                    strHead = makeCSVColumn("B", 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_TRADE_NUMBER")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_ADD_TRADE_NUMBER")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DIRCT_DELV_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DIRCT_DELV_GLN")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DIRCT_DELV_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DIRCT_DELV_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DISP_SPACE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DISP_SPACE_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DISP_SPACE_KANA")), 0)

                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SELLER_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SELLER_GLN")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SELLER_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SELLER_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SELLER_BRANCH")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIPFROM_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_ROUTE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DELV_SERVICE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_STOCK_TRANS_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DELV_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DELV_TIME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_TRANSPORT_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_MAJOR_CATEG")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SUB_MAJOR_CATEG")), 0)

                    ' Date columns pass the "yyyyMMdd" format to DB2String, and all other columns
                    ' use its default conversion.
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_ORDER_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_FINL_DELV_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_CORRECT_DIRCT_DELV_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_TRANS_OWNERSHIP_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_GOODS_CATEG_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_ORDER_CATEG_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_TEMPERATURE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_TRADE_NUMBER_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_PACK_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_VAR_MEASURE_CD")), 0)


                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_FREE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_FREE_KANA")), 0)
                    ' The totals are written as stored in the row and are not recomputed from the
                    ' C or D lines that follow.
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_AMOUNT_ORIGNL_PRICE_TOTAL")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_AMOUNT_SELL_PRICE_TOTAL")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_TAX_TOTAL")), 0)

                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_QUANT_TOTAL")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_UNITQUANT_TOTAL")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POL_SHIP_UNIT_WEIGHT_TOTAL")), 0)

                    wfile.WriteLine(removeC(strHead))
                    SendRecordCount += 1
                    isOutputBody = False
                End If

                ' ■発注明細
                If csvColumnObjOrder <> sBefOrderIndex Then
                    ' Example: rows with (POD_INDEX, POD_LINE_NO) of (10, 1), (10, 1), (10, 2)
                    ' write a C record on the first and third rows. The second row adds only a D
                    ' record, and only if its delivery code changed.
                    sBefOrderIndex = csvColumnObjOrder
                    isOutputDetail = True
                    isOutputOrder = True
                End If

                ' This flag may already be set by a buyer or order change above, so a C record is
                ' written for a new order even when its line key repeats.
                If isOutputDetail Then
                    ' The C record describes one order line: item identity, origin and attributes,
                    ' prices, and ordered, shipped and stock-out quantities and weights.
                    strHead = makeCSVColumn("C", 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_LINE_NO")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ADD_LINE_NO")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_MINOR_CATEG")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DETAIL_CATEG")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SCHEDUL_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DEADLINE_DATE"), "yyyyMMdd"), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_CENTER_DELV_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_GTIN")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_ITEM_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SUPP_ITEM_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_CD_TYPE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_SPEC")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_SPEC_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_PACK_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_PREF_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_COUNTRY_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_FIELD_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_WATER_AREA_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_WATER_AREA_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_AREA_OF_ORIGIN")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_GRADE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_CLASS")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_BRAND")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_PR")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_BIO_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_BREED_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_CULT_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DEFROST_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ITEM_PRESERVE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHAPE_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_USE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_STATUTO_CLASSIFI_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_ORIGNL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_AMOUNT_ORIGNL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_SELL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_AMOUNT_SELL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_ITEM_TAX")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_ORDER_UNIT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_UNIT_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_UNIT_PACKAGE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_STOCKOUT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_STOCKOUT_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_UNIT_WEIGHT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_UNIT_WEIGHT_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_ITEM_WEIGHT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_ORDER_WEIGHT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_SHIP_WEIGHT")), 0)

                    wfile.WriteLine(removeC(strHead))
                    SendRecordCount += 1
                    isOutputDetail = False
                End If

                '■配送先
                If csvColumnObjDetail <> sBefChildIndex Then
                    ' Only the final delivery code is compared here. A new line still gets a D
                    ' record through the flag raised above, even if its delivery code repeats.
                    sBefChildIndex = csvColumnObjDetail
                    isOutputOrder = True
                End If

                If isOutputOrder Then
                    ' The D record holds per-destination label text and per-destination prices,
                    ' quantities and weights for the current line.
                    strHead = makeCSVColumn("D", 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_LINE_NO")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_FINL_DELV_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_FINL_DELV_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_FINL_DELV_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_BAR_PRINT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_CATEG_NAME1")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_CATEG_NAME2")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_REC_ABBR_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_LABEL_FREE_NAME")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_LABEL_FREE_KANA")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_SHIP_SELL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_SHIP_AMOUNT_SELL_PRICE")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_ORDER_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_ORDER_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_SHIP_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_SHIP_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_STOCKOUT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_STOCKOUT_UNIT_QUANT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_STOCKOUT_CD")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_ORDER_WEIGHT")), 0)
                    strHead += makeCSVColumn(clsDB2String.DB2String(o_row("POD_DELV_SHIP_WEIGHT")), 0)

                    ' Each D line adds to SendRecordCount, so the final count is the number of A,
                    ' B, C and D lines together.
                    wfile.WriteLine(removeC(strHead))
                    SendRecordCount += 1
                    isOutputOrder = False
                End If

            Next

            ' Reached only after every row is processed. Finally still runs afterwards and closes
            ' the writer.
            Return True

        Catch oExcept As Exception
            ' Shows the stack trace in a critical message box titled with the form's caption.
            ' Throw then rethrows the original exception, so the caller still sees the failure and
            ' no False is returned on this path.
            MsgBox(oExcept.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw

        Finally
            ' Runs on success, on the early return and on an exception. The check skips closing
            ' when the writer was never created.
            If wfile IsNot Nothing Then
                wfile.Close()
            End If
        End Try
    End Function

#End Region

End Class
