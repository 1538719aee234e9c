' Builds a print DataSet for a slip form from order-line data. The report definition file given to
' the constructor supplies a mapping from source columns to schema columns, and the XSD file
' supplies the output table. Source rows are sorted and then walked in order. A new output row
' starts each time the grouping key changes or nine lines have filled the current row, and its
' header columns are filled from that source row through the mapping. Each source row then fills
' one numbered set of item columns, 1 to 9, and finished rows join the table only when the next
' one starts or the loop ends.
Option Strict Off
Option Explicit On

Public Class clsFENTATOR_TA2makeXsd
    Private Pxml As clsPrintXml
    ''' <summary>
    ''' Path of the report definition XML; it is read again on every setXsd call.
    ''' </summary>
    Dim strRptDefFile As String

    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    ''' <summary>
    ''' Returns False if the definition cannot be read, if its mapping rows cannot be obtained, or
    ''' on any exception. PrintDataSet is replaced only after the definition has loaded, so an early
    ''' False leaves the caller's DataSet as it was.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean

        Try
            setXsd = False
            Dim datarowtruck() As DataRow = Nothing     'トラック積みデータソート用
            Dim datarowsyuka As DataRow = Nothing       '出荷一覧データ
            Dim DxmlAry() As DataRow = Nothing          '帳票定義(xml)を読み込むDataRow配列
            Dim setFnc As New IT2CommonLib.ClsFuncDataSet '汎用関数(データ操作)
            Dim strCheck As String = String.Empty       'データが変わったことを判断するためのチェック変数
            Dim strBeforeCheck As String = String.Empty '1行前のデータのキー項目
            Dim intCnt11 As Integer = 0                    '件数カウント
            Dim intCnt2 As Integer = 0                   '件数カウント

            'XML読み込みクラスの初期化
            Pxml = New clsPrintXml

            '取得したxmlをオブジェクトに展開する
            If Not (Pxml.initReadXml(strRptDefFile)) Then
                Return False
            End If

            'DataSetインスタンス生成時に元となるテーブル定義を作成する。
            PrintDataSet = New DataSet

            '出力用Dataset定義XMLの読み込み
            PrintDataSet.ReadXmlSchema(strXsdFile)

            'ソート
            datarowtruck = paraDs.Tables(0).Select("", "OL_PAYER_CD,OL_FINL_DELV_CD,OL_SELLER_CD,OL_TRADE_NUMBER,OD_LINE_NO")

            'Xml定義ファイルの出力行ごとの定義情報を取得する
            If Not (Pxml.getDataMapDataRowAry(DxmlAry)) Then
                Return False
            End If

            ' Sorting puts lines of the same payer, delivery destination, seller and trade number
            ' next to each other, ordered by line number.
            For Each dr As DataRow In datarowtruck
                ' The key joins nine fields with ":". Some of them are not sort columns, so a
                ' change in any of these between neighbouring lines also starts a new output row.
                strCheck = setFnc.DB2String(dr.Item("OL_PAYER_CD")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_FINL_DELV_CD")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_MAJOR_CATEG")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_TRADETYPE_CD")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_SELLER_CD")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_TRADE_NUMBER")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_ORDER_DATE")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_FINL_DELV_DATE")) & ":" & _
                           setFnc.DB2String(dr.Item("OL_DELV_SERVICE_CD"))

                ' intCnt2 counts the lines already placed in the current output row. For example,
                ' on the tenth consecutive line with the same key intCnt2 is 9, so a new row
                ' starts and that line goes into slot 1.
                If strBeforeCheck <> strCheck Or intCnt2 >= 9 Then
                    ' intCnt11 is zero only before the first source row, when datarowsyuka is
                    ' still Nothing and there is nothing to add.
                    If intCnt11 > 0 Then
                        'データを必ずセットしてから次のデータを格納する
                        PrintDataSet.Tables(0).Rows.Add(datarowsyuka)
                    End If

                    strBeforeCheck = strCheck

                    datarowsyuka = PrintDataSet.Tables(0).NewRow()
                    intCnt2 = 0

                    ' Header columns are set only from the first source line of each output row.
                    ' Later lines placed in the same row do not overwrite them.
                    For i As Integer = 0 To DxmlAry.Length - 1
                        ' A DBNull source value is written as an empty string rather than left
                        ' null.
                        If IsDBNull(dr.Item(Pxml.getDBColumnName(DxmlAry(i)))) Then
                            ' DB値なしの場合のデフォルト動作
                            setFnc.setObj2DrNoNull(datarowsyuka, Pxml.getXSDColumnName(DxmlAry(i)), "")
                        Else
                            If IsDBNull(Pxml.getCodeListName(DxmlAry(i))) Then
                                ' コードリスト未使用の場合のデフォルト動作
                                setFnc.setObj2DrNoNull(datarowsyuka, Pxml.getXSDColumnName(DxmlAry(i)), dr.Item(Pxml.getDBColumnName(DxmlAry(i))))
                            Else
                                ' カスタマイズによる変換動作
                                If Pxml.getCodeListName(DxmlAry(i)) = String.Empty Then
                                    setFnc.setObj2DrNoNull(datarowsyuka, Pxml.getXSDColumnName(DxmlAry(i)), dr.Item(Pxml.getDBColumnName(DxmlAry(i))))
                                Else
                                End If
                            End If
                        End If
                    Next
                End If

                intCnt11 = intCnt11 + 1
                intCnt2 = intCnt2 + 1

                ' The slot number comes from intCnt2, so the third line of a row fills SHO_NM_A_3,
                ' KIKAKU_A_3 and the other columns ending in 3.
                setFnc.setObj2DrNoNull(datarowsyuka, "SHO_NM_A_" & intCnt2.ToString, dr.Item("OD_ITEM_KANA"))                         '商品名カナ
                setFnc.setObj2DrNoNull(datarowsyuka, "KIKAKU_A_" & intCnt2.ToString, dr.Item("OD_ITEM_SPEC_KANA"))                       '規格カナ
                setFnc.setObj2DrNoNull(datarowsyuka, "COLOR_" & intCnt2.ToString, dr.Item("OD_COLOR_KANA"))                         '色名カナ
                setFnc.setObj2DrNoNull(datarowsyuka, "SIZE_" & intCnt2.ToString, dr.Item("OD_SIZE_KANA"))                            'サイズカナ
                setFnc.setObj2DrNoNull(datarowsyuka, "GTIN_" & intCnt2.ToString, dr.Item("OD_GTIN"))                                 'GTIN

                setFnc.setObj2DrNoNull(datarowsyuka, "SHO_CD_A_" & intCnt2.ToString, dr.Item("OD_ORDER_ITEM_CD"))                    '商品コード
                setFnc.setObj2DrNoNull(datarowsyuka, "IRISU_" & intCnt2.ToString, dr.Item("OD_ORDER_UNIT"))                           '入数
                setFnc.setObj2DrNoNull(datarowsyuka, "CASE_" & intCnt2.ToString, dr.Item("OD_ORDER_UNIT_QUANT"))                      '発注単位数
                setFnc.setObj2DrNoNull(datarowsyuka, "SU_" & intCnt2.ToString, dr.Item("OD_ORDER_QUANT"))                            '発注数
                setFnc.setObj2DrNoNull(datarowsyuka, "TEI_SU_" & intCnt2.ToString, dr.Item("OD_SHIP_QUANT"))                         '訂正数
                setFnc.setObj2DrNoNull(datarowsyuka, "GEN_TAN_" & intCnt2.ToString, dr.Item("OD_ORIGNL_PRICE"))                      '原単価
                setFnc.setObj2DrNoNull(datarowsyuka, "GEN_TAN_TEI_" & intCnt2.ToString, dr.Item("OD_SHIP_ORIGNL_PRICE"))             '訂正単価
                setFnc.setObj2DrNoNull(datarowsyuka, "GEN_GAK_" & intCnt2.ToString, dr.Item("OD_AMOUNT_ORIGNL_PRICE"))               '原価額
                setFnc.setObj2DrNoNull(datarowsyuka, "BAI_TAN_" & intCnt2.ToString, dr.Item("OD_SELL_PRICE"))                        '売単価
                setFnc.setObj2DrNoNull(datarowsyuka, "BAI_GAK_" & intCnt2.ToString, dr.Item("OD_AMOUNT_SELL_PRICE"))                 '売上額

            Next

            ' The last row is still pending after the loop and is added here. On empty input no
            ' row is ever created, so nothing is added and the function still returns True.
            If Not datarowsyuka Is Nothing Then
                PrintDataSet.Tables(0).Rows.Add(datarowsyuka)
                PrintDataSet.AcceptChanges()
            End If

            Return True
        Catch ex As Exception
            ' The error text and stack trace are shown to the user in a message box before False
            ' is returned.
            MsgBox("サンプル商店様専用TA2型伝票出力エラー:" & ex.Message & Chr(13) & Chr(10) & ex.StackTrace)
            Return False
        End Try

    End Function
End Class
