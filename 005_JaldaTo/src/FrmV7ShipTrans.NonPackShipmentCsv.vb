' Writes the non-associated package shipment notification as a Shift_JIS CSV file, built from the
' shipment DataSet and the packing DataSet. The shipment rows are sorted once and walked twice.
' The first walk only counts key changes, so the H header line can carry a record count; the
' second walk writes the body. In the body, each change of packing index emits an A line, and each
' change of the buyer/final-delivery key emits a B line followed by C lines taken from the packing
' table. The D and F lines of a group are buffered and written when the next group starts or after
' the last row, and the shared SendRecordCount ends as the number of lines written after the
' header.
Option Explicit On

Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib

Imports IT2Communication.ClsIT2Conect
Imports IT2ConstDefine.ClsIT2ConstDefine
Imports ShrInfo = IT2ShareInfo.ClsShareInfo
Imports IT2Logger.ClsLogger
Imports ExplorerLib.ClsExploler
Imports IT2ProcLib.ClsProcedure
Imports IT2CommonLib.ClsCommonFunc
Imports IT2CommonLib.ClsFuncDataSet
Imports CyveVex.FrmMasterManage
Imports IT2DBEngine.ClassModule

Imports IT2PrintOut.ClsPRTInterface
Imports IT2PrintOut.ClsPRTStructure

Partial Public Class FrmV7ShipTrans
    Inherits System.Windows.Forms.Form

    '************************************************************************************************
    '機能      :非関連商品CSV出力用Function
    '
    '引数      :outDS                 -I/O- 出庫データセット 
    '               NonPackDs         -I/-  非関連梱包データセット
    '               strCSVFilePath    -I/-  非関連商品CSV出力用ファイルパス
    '
    '返り値    :TRUE  -- 正常終了
    '         :FALSE -- 異常終了
    '**************************************************************************************************
    Private Function OutputDS2CSV_NonPackShipment(ByRef outDs As DataSet, ByRef NonPackDs As DataSet, _
                                                  ByVal strCSVFilePath As String) As Boolean

        ' Left unassigned until the file is opened, so the Finally block closes it only once the
        ' open has been reached.
        Dim sw1 As StreamWriter

        Dim drTemp() As DataRow
        Dim drTemp2() As DataRow
        Dim strTemp As String
        Dim strTemp2 As String

        Dim strA As String
        Dim strB As String
        Dim strC As String
        Dim strJ As String
        Dim strD As String
        Dim strE As String
        Dim strF As String

        Dim strLastStr As String
        Dim strLastStr2 As String

        ' In the second walk, blnSection00 marks a new packing index (an A line is due) and
        ' blnSection a new buyer/final-delivery group (B and C lines are due). blnSection06 turns
        ' True after the first group's B/C step, so the buffer flush never fires before a group
        ' has been opened.
        Dim blnSection00 As Boolean
        Dim blnSection As Boolean
        Dim blnSection06 As Boolean

        Dim objFds As New ClsFuncDataSet

        Try

            ' A missing DataSet returns False before any file is created or overwritten.
            If IsNothing(outDs) Then Return False

            blnSection00 = False
            blnSection = False
            blnSection06 = False

            Dim bufListMaitenance As New ArrayList

            ' D lines of the current group wait here, so they come after that group's A/B/C lines
            ' and before the next group's.
            Dim bufListDetail As New ArrayList

            ' F lines of the current group are kept apart from the D lines, so each flush writes
            ' all D lines of the group before its F lines.
            Dim ArrJ As New ArrayList

            '出力ファイル指定
            sw1 = New StreamWriter(strCSVFilePath, False, _
                                                 System.Text.Encoding.GetEncoding("Shift_JIS"))

            'ヘッダ出力

            SendRecordCount = 0
            ' Both walks use this order, and the grouping below relies on it to keep rows with the
            ' same packing index, buyer and final delivery adjacent. An empty filter keeps every
            ' row.
            drTemp = outDs.Tables(0).Select("", _
                "OL_PACKING_INDEX,OL_BUYER_CD,OL_BUYER_GLN,OL_FINL_DELV_CD,OL_FINL_DELV_GLN")
            Dim i As Integer

            ' The first walk writes nothing and counts rows whose payer/buyer key or OL_INDEX
            ' differs from the previous row. On the first row strLastStr is Nothing, which VB
            ' compares as an empty string, and strTemp always holds at least four commas, so the
            ' first row always counts. For example, three rows with the same payer/buyer and
            ' OL_INDEX values 1, 1, 2 give a count of 2.
            For i = 0 To drTemp.Length - 1

                strTemp = objFds.DB2String(drTemp(i).Item("OL_PAYER_CD")) & ","
                strTemp = strTemp & objFds.DB2String(drTemp(i).Item("OL_PAYER_GLN")) & ","
                strTemp = strTemp & objFds.DB2String(drTemp(i).Item("OL_BUYER_CD")) & ","
                strTemp = strTemp & objFds.DB2String(drTemp(i).Item("OL_BUYER_GLN")) & ","

                ' OL_INDEX is used only in this counting walk; the second walk groups by other
                ' columns.
                strTemp2 = objFds.DB2String(drTemp(i).Item("OL_INDEX")) & ","

                '出荷先が一致した場合
                If strTemp <> strLastStr Then
                    blnSection00 = True
                    blnSection = True
                    strLastStr = strTemp
                End If

                '納品先が一致した場合
                If strTemp2 <> strLastStr2 Then
                    blnSection = True
                    strLastStr2 = strTemp2
                End If

                If blnSection Then
                    SendRecordCount += 1
                    blnSection = False
                End If

            Next

            If 1 = 1 Then

                ' The header line holds record type H, the four identifiers from info, two empty
                ' columns, the document title, today's date, the test flag, five empty columns
                ' and, as the last column, the count from the first walk.
                strTemp = makeCSVColumn("H", 0)
                strTemp = strTemp & makeCSVColumn(info.USER_SBDH_ID, 0)
                strTemp = strTemp & makeCSVColumn(info.USER_SBDH_ID_PUBLISHER, 0)
                strTemp = strTemp & makeCSVColumn(info.CHAIN_SBDH_ID, 0)
                strTemp = strTemp & makeCSVColumn(info.CHAIN_SBDH_ID_PUBLISHER, 0)
                strTemp = strTemp & ","
                strTemp = strTemp & ","
                strTemp = strTemp & makeCSVColumn("Non-associated Package Shipment Notification", 0)
                ' The date comes from the local clock at writing time, not from the data.
                strTemp = strTemp & Format(Now, "yyyyMMdd") & ","

                ' Only a value of 1 writes "1"; any other value leaves the column empty.
                If info.TEST_FLG_SHIP = 1 Then
                    strTemp = strTemp & "1" & ","
                Else
                    strTemp = strTemp & "" & ","
                End If

                strTemp = strTemp & ","
                strTemp = strTemp & ","
                strTemp = strTemp & ","
                strTemp = strTemp & ","
                strTemp = strTemp & ","
                strTemp = strTemp & SendRecordCount

                sw1.WriteLine(strTemp)

            End If
            ' Reset so the second walk starts with no carried-over keys; from here on
            ' SendRecordCount counts the body lines actually written.
            blnSection00 = False
            blnSection = False
            strLastStr = ""
            strLastStr2 = ""

            '詳細データ 
            SendRecordCount = 0


            ' For each row, the second walk flushes the previous group's buffered D/F lines if a
            ' new group starts, buffers this row's D and F lines, and then writes the A line and
            ' the B/C lines that the key changes call for.
            For i = 0 To drTemp.Length - 1

                ' strA is kept separately because it also feeds the packing-table filters below.
                strA = objFds.DB2String(drTemp(i).Item("OL_PACKING_INDEX"))
                strTemp = strA
                strB = objFds.DB2String(drTemp(i).Item("OL_BUYER_CD"))
                strC = makeCSVColumn(strB, 0)
                strJ = objFds.DB2String(drTemp(i).Item("OL_BUYER_GLN"))
                ' The group key joins the buyer code, buyer GLN, final delivery code and final
                ' delivery GLN columns, so a difference in any one of them opens a new B/C group.
                strTemp2 = strC & makeCSVColumn(strJ, 0)
                strD = objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_CD"))
                strTemp2 = strTemp2 & makeCSVColumn(strD, 0)
                strE = objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_GLN"))
                strTemp2 = strTemp2 & makeCSVColumn(strE, 0)

                ' Seeding the last keys with the first row's keys stops a change from being
                ' detected on row 0. The A and B/C output for that row is forced at the i = 0
                ' check further down, after the row's details are buffered.
                If i = 0 Then
                    strLastStr = strTemp
                    strLastStr2 = strTemp2
                End If

                '出荷先が一致した場合
                If strTemp <> strLastStr Then
                    blnSection00 = True
                    blnSection = True
                    strLastStr = strTemp
                End If

                '納品先が一致した場合
                If strTemp2 <> strLastStr2 Then
                    blnSection = True
                    strLastStr2 = strTemp2
                End If

                ' The flush runs before this row's D/F lines are buffered, so the buffers hold
                ' exactly the rows of the group that just ended. Example: with r1 and r2 in group
                ' (X,Y) and then r3 in (X,Z), at r3 the lines of r1 and r2 are written, and r3's
                ' lines start the new buffers.
                If blnSection06 Then
                    '納品先が一致した場合
                    If blnSection Then
                        'Detailデータ出力
                        For j As Integer = 0 To bufListDetail.Count - 1
                            sw1.WriteLine(bufListDetail(j))
                            SendRecordCount += 1
                        Next
                        bufListDetail = New ArrayList
                        For j As Integer = 0 To ArrJ.Count - 1
                            sw1.WriteLine(ArrJ(j))
                            SendRecordCount += 1
                        Next
                        ArrJ = New ArrayList
                    End If

                End If

                'JANコードがゼロの場合（JANなし)
                If IsDBNull(drTemp(i).Item("OD_SHIP_QUANT")) = False Then
                    ' A row with a null, zero or negative shipped quantity produces no D line, but
                    ' it can still produce an F line below.
                    If Not drTemp(i).Item("OD_SHIP_QUANT") <= 0 Then
                        strF = makeCSVColumn("D", 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_TRADE_NUMBER")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_LINE_NO")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_ORDER_DATE")), 2)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_DATE")), 2)

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_GTIN")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_ITEM_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SUPP_ITEM_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ITEM_CD_TYPE")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_MAJOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SUB_MAJOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_MINOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_DETAIL_CATEG")), 0)

                        strF = strF & ","
                        strF = strF & ","
                        strF = strF & ","

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_GOODS_CATEG_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_ORDER_CATEG_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_EOS_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_TRADETYPE_CD")), 0)

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_UNIT_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_ORIGNL_PRICE")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_SELL_PRICE")), 1)

                        ' Buffered rather than written, so it lands after the B/C lines that this
                        ' same row may trigger.
                        bufListDetail.Add(removeC(strF))
                    End If
                End If

                '在庫品切ｾｸｼｮﾝ
                If IsDBNull(drTemp(i).Item("OD_STOCKOUT_QUANT")) = False Then
                    ' Any nonzero stockout quantity, negative included, produces an F line; a null
                    ' produces none.
                    If Not drTemp(i).Item("OD_STOCKOUT_QUANT") = 0 Then
                        strF = makeCSVColumn("F", 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_STOCKOUT_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_STOCKOUT_UNIT_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_STOCKOUT_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_TRADE_NUMBER")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_LINE_NO")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_ORDER_DATE")), 2)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_DATE")), 2)

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_GTIN")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_ITEM_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SUPP_ITEM_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ITEM_CD_TYPE")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_MAJOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SUB_MAJOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_MINOR_CATEG")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_DETAIL_CATEG")), 0)

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_GOODS_CATEG_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_ORDER_CATEG_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_EOS_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_TRADETYPE_CD")), 0)

                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT_QUANT")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_ORDER_UNIT_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_ORIGNL_PRICE")), 1)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OD_SHIP_SELL_PRICE")), 1)

                        ArrJ.Add(removeC(strF))

                    End If
                End If


                ' The first row forces both an A line and a B/C block, since the seeding above
                ' kept the key comparisons from firing.
                If i = 0 Then
                    blnSection00 = True
                    blnSection = True
                End If

                '初回または出庫元が異なる場合Ｂ/Ｃセクション出力
                If blnSection00 Then
                    'B/Cセクション出力
                    drTemp2 = NonPackDs.Tables(0).Select("NP_PACKING_INDEX='" & strA & "'")

                    ' A packing index with no packing row stops the export with a message and
                    ' returns False. The Finally block still closes the file, which keeps the
                    ' header and any lines already written.
                    If drTemp2.Length = 0 Then
                        MsgBox("発注データと出荷梱包データに矛盾が発生しております。データを作成できません", MsgBoxStyle.Exclamation, Me.Text)
                        OutputDS2CSV_NonPackShipment = False
                        Exit Function
                    End If

                    '取引先に関するセクション（Bセクション）
                    strF = makeCSVColumn("A", 0)
                    ' The A line takes claim, seller and ship-from data from the shipment row, and
                    ' the contact person, phone, fax and dates from the first matching packing
                    ' row. Direct-delivery data follows, and one empty column comes before the
                    ' delivery service code.
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_CLAIM_CD")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_CLAIM_GLN")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_CLAIM_NAME")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_CLAIM_KANA")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SELLER_CD")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SELLER_GLN")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SELLER_NAME")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SELLER_KANA")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SELLER_BRANCH")), 0)

                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SHIP_CD")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_SHIPFROM_CD")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_PERSON")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_PERSON_KANA")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_TEL")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_FAX")), 0)

                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DIRCT_DELV_CD")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DIRCT_DELV_GLN")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DIRCT_DELV_NAME")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DIRCT_DELV_KANA")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_SHIP_DATE")), 2)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_DIRCT_DELV_DATE")), 2)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_CORRECT_DIRCT_DELV_DATE")), 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DELV_SHIP_NUMBER")), 0)
                    strF = strF & makeCSVColumn("", 0)
                    strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_DELV_SERVICE_CD")), 0)

                    sw1.WriteLine(removeC(strF))

                    '総出力データ行数セット
                    SendRecordCount += 1

                    blnSection00 = False
                End If

                ' Opens the B/C block for a new buyer/final-delivery group, matched in the packing
                ' table by packing index, buyer code and final delivery code; the GLNs are not
                ' part of this filter.
                If blnSection Then

                    '取引先に関するセクション（Bセクション）
                    drTemp2 = NonPackDs.Tables(0).Select("NP_PACKING_INDEX='" & strA & "' AND NP_BUYER_CD='" & _
                         objFds.DB2String(drTemp(i).Item("OL_BUYER_CD")) & _
                         "'  AND NP_FINL_DELV_CD='" & _
                         objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_CD")) & "' ")

                    ' Each matching packing row yields one C line, and the B line is written once,
                    ' before the first C line. With no match, neither B nor C is written, yet the
                    ' group still counts as opened.
                    For k As Integer = 0 To drTemp2.Length - 1

                        If k = 0 Then

                            'B/Cセクション
                            strF = makeCSVColumn("B", 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_BUYER_CD")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_BUYER_GLN")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_BUYER_NAME")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_BUYER_KANA")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_CD")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_GLN")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_NAME")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp(i).Item("OL_FINL_DELV_KANA")), 0)
                            strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(0).Item("NP_KAGOTENA_NO")), 0)

                            sw1.WriteLine(removeC(strF))

                            '総出力データ行数セット
                            SendRecordCount += 1

                        End If

                        'Ｃセクション
                        strF = makeCSVColumn("C", 0)
                        ' The C line carries package-level columns from the k-th packing row, so
                        ' one group can span several packages.
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_SUPER_PACK_NO")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_PACKAGE_NO")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_DISP_SPACE_CD")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_DISP_SPACE_NAME")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_DISP_SPACE_KANA")), 0)
                        strF = strF & makeCSVColumn(objFds.DB2String(drTemp2(k).Item("NP_CAMPAIGN_START_DATE")), 2)

                        sw1.WriteLine(removeC(strF))

                        '総出力データ行数セット
                        SendRecordCount += 1

                    Next

                    blnSection = False
                    ' From here on, every group change flushes the buffered details of the group
                    ' that ends.
                    blnSection06 = True

                End If

            Next

            'Detailデータ出力
            For j As Integer = 0 To bufListDetail.Count - 1
                ' Final flush of the last group's D lines, then its F lines, because no further
                ' key change triggers the in-loop flush.
                sw1.WriteLine(bufListDetail(j))

                '総出力データ行数セット
                SendRecordCount += 1

            Next
            bufListDetail = New ArrayList

            For j As Integer = 0 To ArrJ.Count - 1
                sw1.WriteLine(ArrJ(j))

                '総出力データ行数セット
                SendRecordCount += 1

            Next
            ArrJ = New ArrayList

            ' Reached only after every row has been processed; SendRecordCount then equals the
            ' number of A, B, C, D and F lines written.
            OutputDS2CSV_NonPackShipment = True

        Catch ex As Exception
            ' Shows the stack trace and then rethrows, so the caller receives the exception rather
            ' than a False result.
            MsgBox(ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Throw
        Finally
            ' Runs on success, on the early False return and on exceptions, so the file handle is
            ' released in each case.
            If sw1 IsNot Nothing Then sw1.Close()
        End Try

    End Function

End Class
