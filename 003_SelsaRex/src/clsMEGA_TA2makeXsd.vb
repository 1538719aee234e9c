' Builds the print DataSet for a slip-style report by packing sorted detail rows into pages of up
' to nine line items each. The constructor stores the path of a print-definition file and an
' output mode. setXsd reads that definition through clsPrintXml and loads the XSD schema into a
' new DataSet. It then walks the source rows in a fixed sort order, starting a new page row
' whenever the grouping key changes or nine items are filled. Each finished page is written once,
' twice or three times depending on the mode.
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Data
Imports System.Windows.Forms

Public Class clsMEGA_TA2makeXsd

    '-----クラス内定数宣言----

    Private Pxml As clsPrintXml
    ''' <summary>
    ''' Path of the print-definition file, read again on every setXsd call.
    ''' </summary>
    Private strRptDefFile As String
    ''' <summary>
    ''' 1 writes two copies of each page with PAGE_NO 1 and 2, 2 writes three copies with PAGE_NO 1
    ''' to 3, and any other value writes the page row once without setting PAGE_NO.
    ''' </summary>
    Private output_mode As Integer
#Region "コンストラクタ"

    ''' <summary>
    ''' The definition path is only read and stored, so passing it ByRef has no effect on the
    ''' caller.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String, ByVal outputMode As Integer)
        strRptDefFile = paraRptDefFile
        output_mode = outputMode
    End Sub

#End Region

#Region "公開メソッド"
    '--------------------------------------------------------
    '機能： 印刷用ＸＳＤファイルの編集処理、印刷DataSet生成処理
    '   
    '引数:   paraDs :　印刷データセット
    '           strXsdFile: 印刷に必要なＸＳＤファイル名
    '            PrintDataSet: 印刷用DataSet
    '　返り :　True：正常終了、False:異常終了
    'メガスポーツ様専用 
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        ' Any exception inside this block is reported to the user and turns into a False return;
        ' PrintDataSet may already hold a partly filled DataSet by then.
        Try

            ' Each data-map row pairs a source column name with an XSD column name, and the pairs
            ' are read through Pxml.
            Dim drDataMap() As DataRow = Nothing
            Dim drTable As DataRow = Nothing
            Dim drDisp() As DataRow = Nothing
            Dim Func As New IT2CommonLib.ClsFuncDataSet
            Dim strSaveSum As String = String.Empty
            Dim strSum As String = String.Empty
            '明細数
            Dim o_cnt As Integer = 0
            '明細数(ページ内)
            Dim item_cnt As Integer = 0
            '１ページあたり印刷枚数
            Dim one_page_print_no As Integer = 2

            ' 印刷定義ファイル読込
            Pxml = New clsPrintXml
            ' The definition must load first because the data map fetched below comes from it.
            If Pxml.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            '印刷用DataSet作成
            PrintDataSet = New DataSet
            ' Table 0 of this schema is the only target; every page row is created with NewRow so
            ' it has the schema's columns.
            PrintDataSet.ReadXmlSchema(strXsdFile)

            'まとめルート情報取得
            drDisp = paraDs.Tables(0).Select("", "OL_FINL_DELV_CD,OL_SELLER_CD,OL_TRADE_NUMBER,OL_MAJOR_CATEG,OL_ORDER_CATEG_CD,OL_ORDER_DATE,OL_FINL_DELV_DATE,OD_LINE_NO")

            ' A failure to get the data map ends the call with False before any row is built.
            If Pxml.getDataMapDataRowAry(drDataMap) = False Then
                Return False
            End If


            ' The empty filter selects every row, and the sort puts all rows that share the seven
            ' key fields next to each other, ordered by OD_LINE_NO, so one pass can close each
            ' page as soon as the key changes.
            For Each drRow As DataRow In drDisp

                '納品先コード:購買コード(１行目)
                '発注伝票番号
                'まとめキー
                strSum = Func.DB2String(drRow("OL_FINL_DELV_CD")) & ":" & _
                         Func.DB2String(drRow("OL_MAJOR_CATEG")) & ":" & _
                         Func.DB2String(drRow("OL_ORDER_CATEG_CD")) & ":" & _
                         Func.DB2String(drRow("OL_SELLER_CD")) & ":" & _
                         Func.DB2String(drRow("OL_TRADE_NUMBER")) & ":" & _
                         Func.DB2String(drRow("OL_ORDER_DATE")) & ":" & _
                         Func.DB2String(drRow("OL_FINL_DELV_DATE"))

                ' Example with 12 rows sharing one key: rows 1 to 9 fill slots 1 to 9; on row 10
                ' item_cnt is 9, so page one is emitted and rows 10 to 12 fill slots 1 to 3 of a
                ' second page with the same header.
                If (strSaveSum <> strSum) Or (item_cnt >= 9) Then
                    '先頭でない場合
                    If (o_cnt > 0) Then
                        ' o_cnt is zero only on the first row, when no page exists yet, so drTable
                        ' is set whenever this emit runs.
                        If output_mode = 1 Then
                            'np100d用 2枚複写
                            one_page_print_no = 2
                            For i As Integer = 1 To one_page_print_no
                                Dim newDr As DataRow = PrintDataSet.Tables(0).NewRow
                                ' Copying ItemArray gives each copy its own values; only PAGE_NO
                                ' differs between the copies.
                                newDr.ItemArray = drTable.ItemArray
                                Func.setObj2DrNoNull(newDr, "PAGE_NO", i)
                                PrintDataSet.Tables(0).Rows.Add(newDr)
                            Next
                        ElseIf output_mode = 2 Then
                            'np100d用 3枚複写
                            one_page_print_no = 3

                            For i As Integer = 1 To one_page_print_no
                                Dim newDr As DataRow = PrintDataSet.Tables(0).NewRow
                                newDr.ItemArray = drTable.ItemArray
                                Func.setObj2DrNoNull(newDr, "PAGE_NO", i)
                                PrintDataSet.Tables(0).Rows.Add(newDr)
                            Next

                        Else
                            '記録紙の場合は1枚
                            PrintDataSet.Tables(0).Rows.Add(drTable)
                        End If
                    End If

                    ' Header columns come from the first row of each page only; later rows on the
                    ' page add items but never change the header.
                    strSaveSum = strSum
                    '行を新たに作成
                    drTable = PrintDataSet.Tables(0).NewRow
                    ' Reset so the first item on the new page writes to suffix 1.
                    item_cnt = 0
                    For i As Integer = 0 To drDataMap.Length - 1
                        ' A null source value becomes an empty string in the mapped XSD column.
                        If IsDBNull(drRow.Item(Pxml.getDBColumnName(drDataMap(i)))) Then
                            Func.setObj2DrNoNull(drTable, Pxml.getXSDColumnName(drDataMap(i)), "")
                        Else
                            'コード集が空の場合
                            '  コード変拡正方向の場合:コードそのまま出力
                            If IsDBNull(Pxml.getCodeListName(drDataMap(i))) Then
                                ' With no code list named, the source value is copied to the XSD
                                ' column unchanged.
                                Func.setObj2DrNoNull(drTable, Pxml.getXSDColumnName(drDataMap(i)), drRow.Item(Pxml.getDBColumnName(drDataMap(i))))
                            ElseIf Pxml.getCodeListName(drDataMap(i)) = String.Empty Then
                                Func.setObj2DrNoNull(drTable, Pxml.getXSDColumnName(drDataMap(i)), drRow.Item(Pxml.getDBColumnName(drDataMap(i))))
                                'コード集が入っている場合
                            Else
                            End If
                        End If
                    Next
                End If
                '***************************
                'ページ項目出力
                '***************************

                'ページカウントアップ
                o_cnt += 1
                ' item_cnt runs from 1 to 9 and picks the column suffix, so the third item on a
                ' page writes SHO_NM_A_3, GTIN_3 and so on; slots a page never reaches keep the
                ' values NewRow gave them.
                item_cnt += 1
                'SHO_NM_A_1 商品名(カナ) OD_ITEM_KANA
                Func.setObj2DrNoNull(drTable, "SHO_NM_A_" & item_cnt.ToString, drRow.Item("OD_ITEM_KANA"))
                'SHO_NM_B_1	品名 OD_SUPP_ITEM_CD
                Func.setObj2DrNoNull(drTable, "SHO_NM_B_" & item_cnt.ToString, drRow.Item("OD_SUPP_ITEM_CD"))
                'GTIN_1	GTIN OD_GTIN
                Func.setObj2DrNoNull(drTable, "GTIN_" & item_cnt.ToString, drRow.Item("OD_GTIN"))
                'SHO_CD_A_1	商品コード OD_ORDER_ITEM_CD
                Func.setObj2DrNoNull(drTable, "SHO_CD_A_" & item_cnt.ToString, drRow.Item("OD_ORDER_ITEM_CD"))
                'COLOR_1	カラー OD_COLOR_KANA
                Func.setObj2DrNoNull(drTable, "COLOR_" & item_cnt.ToString, drRow.Item("OD_COLOR_KANA"))
                'IRISU_1	ケース（内容量単位） OD_ORDER_UNIT
                Func.setObj2DrNoNull(drTable, "IRISU_" & item_cnt.ToString, drRow.Item("OD_ORDER_UNIT"))
                'SIZE_1	サイズ OD_SIZE_KANA
                Func.setObj2DrNoNull(drTable, "SIZE_" & item_cnt.ToString, drRow.Item("OD_SIZE_KANA"))
                'CASE_1	ケース（単位数量） OD_ORDER_UNIT_QUANT
                Func.setObj2DrNoNull(drTable, "CASE_" & item_cnt.ToString, drRow.Item("OD_ORDER_UNIT_QUANT"))

                'SU_1	数量 OD_ORDER_QUANT
                Func.setObj2DrNoNull(drTable, "SU_" & item_cnt.ToString, drRow.Item("OD_ORDER_QUANT"))

                'TEI_SU_1	訂正数 OD_SHIP_QUANT
                Func.setObj2DrNoNull(drTable, "TEI_SU_" & item_cnt.ToString, drRow.Item("OD_SHIP_QUANT"))

                'GEN_TAN_1	原単価 OD_ORIGNL_PRICE
                Func.setObj2DrNoNull(drTable, "GEN_TAN_" & item_cnt.ToString, drRow.Item("OD_ORIGNL_PRICE"))

                'GEN_GAK_1	原価額 OD_AMOUNT_ORIGNL_PRICE
                Func.setObj2DrNoNull(drTable, "GEN_GAK_" & item_cnt.ToString, drRow.Item("OD_AMOUNT_ORIGNL_PRICE"))

                'BAI_TAN_1	売単価 OD_SELL_PRICE
                Func.setObj2DrNoNull(drTable, "BAI_TAN_" & item_cnt.ToString, drRow.Item("OD_SELL_PRICE"))

                'BAI_GAK_1	売単価額 OD_AMOUNT_SELL_PRICE
                Func.setObj2DrNoNull(drTable, "BAI_GAK_" & item_cnt.ToString, drRow.Item("OD_AMOUNT_SELL_PRICE"))

            Next

            '終わったら出力
            If Not drTable Is Nothing Then
                '終わったら出力
                If output_mode = 1 Then
                    'np100d用 2枚複写
                    one_page_print_no = 2
                    ' The last page is never emitted inside the loop, so it is written here with
                    ' the same copy rules; with no source rows drTable stays Nothing and the table
                    ' stays empty.
                    For i As Integer = 1 To one_page_print_no
                        Dim newDr As DataRow = PrintDataSet.Tables(0).NewRow
                        newDr.ItemArray = drTable.ItemArray
                        Func.setObj2DrNoNull(newDr, "PAGE_NO", i)
                        PrintDataSet.Tables(0).Rows.Add(newDr)
                    Next
                ElseIf output_mode = 2 Then
                    'np100d用 3枚複写
                    one_page_print_no = 3

                    For i As Integer = 1 To one_page_print_no
                        Dim newDr As DataRow = PrintDataSet.Tables(0).NewRow
                        newDr.ItemArray = drTable.ItemArray
                        Func.setObj2DrNoNull(newDr, "PAGE_NO", i)
                        PrintDataSet.Tables(0).Rows.Add(newDr)
                    Next

                Else
                    PrintDataSet.Tables(0).Rows.Add(drTable)
                End If
                ' Added rows are marked unchanged; this only happens when at least one page was
                ' written.
                PrintDataSet.AcceptChanges()
            End If
            Return True
        Catch ex As Exception
            ' The stack trace is shown to the user, and the caller only sees the False return.
            MsgBox("メガスポーツ様専用TA2型伝票出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False

        End Try
    End Function


#End Region


End Class
