' Builds the print dataset for a proof list of order lines, grouped by shipment and combined with
' packing records. setXsd loads the print table layout from an XSD and walks the input rows in a
' fixed sort order. For each group of rows that share six shipment fields, it first writes out the
' previous group's deferred stock-out lines, then looks up the new group's packing records and
' adds one row per package. Each order line then gives a detail row, a deferred stock-out row, or
' both, depending on its quantities. setColValue copies single values and can translate code
' columns through a code list, and getOrderInfoExcludeList supplies the header columns that
' package rows skip.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient

Imports IT2DBEngine.clsDBEngineCtl
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2DBEngine
Imports IT2CommonLib
Public Class clsNonPackingSendProofXSD
    ''' <summary>
    ''' Engine controller supplied through DBECTL; setXsd takes the ORDERSHIP engine from it, so it
    ''' must be assigned before setXsd, otherwise the call ends in the error handler and returns
    ''' False.
    ''' </summary>
    Private DBCtrl As clsDBEngineCtl
    Private Pxml As clsPrintXml

    ''' <summary>
    ''' Report definition path; its data map lists the columns that package rows do not copy from
    ''' the order row.
    ''' </summary>
    Private strRptDefFile As String
    Private chainMode As Integer
    ''' <summary>
    ''' Optional code list file; when it is empty no code list is loaded and code columns are copied
    ''' untranslated.
    ''' </summary>
    Public CodeListFile As String

    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    Public Property DBECTL() As clsDBEngineCtl
        Get
            Return DBCtrl
        End Get
        Set(ByVal Value As clsDBEngineCtl)
            DBCtrl = Value
        End Set
    End Property
    '伝票分類（0:出荷 1:梱包 2:紐付 3:無）
    Public Property CHAIN_MODE() As Integer
        Get
            Return chainMode
        End Get
        Set(ByVal Value As Integer)
            chainMode = Value
        End Set
    End Property
    'データ引渡し XSD
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As System.Data.DataSet) As Boolean
        Try
            Dim objClsFuncDataSet As New ClsFuncDataSet
            Dim ca() As DataRow = Nothing
            Dim OldTradeNumber As String = String.Empty
            Dim NewTradeNumber As String = String.Empty
            Dim OL_INDEX As String = String.Empty
            Dim dsPacking As New DataSet
            Dim strWhere As String = String.Empty
            Dim drPrint As DataRow = Nothing
            ' Same columns as the input table and no rows; it holds the current group's stock-out
            ' lines until the next group starts.
            Dim dsDummy As New DataSet
            Dim arrExcludeList As New ArrayList
            ' First packing row of the current group, or Nothing; it supplies ship date, kana
            ' contact and phone to that group's detail and stock-out rows.
            Dim drPacking As DataRow = Nothing
            ' Stays Nothing unless CodeListFile is set; setColValue then copies code columns
            ' unchanged.
            Dim clsCodeListXml As clsCodeListXml

            '印刷用データセットに入力用データセット構造を取込む
            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            dsDummy = New DataSet
            ' Clone copies the structure only, so input rows can later be added through their
            ' ItemArray.
            dsDummy = paraDs.Clone

            getOrderInfoExcludeList(arrExcludeList)

            If CodeListFile <> String.Empty Then
                clsCodeListXml = New clsCodeListXml(CodeListFile)
                clsCodeListXml.initCodeList()
            End If
            Dim objEngine As IT2DBEngine.clsBaseEngine = DBCtrl.getEngine("ORDERSHIP")
            If Not objEngine.engineStatus() Then objEngine.engineStart(True)

            Dim pDt As DataTable = PrintDataSet.Tables(0)


            ' The six shipment fields lead the sort, so the rows of a group are contiguous and a
            ' change of key marks a new group; within a group, rows follow the trade number and
            ' line number.
            ca = paraDs.Tables(0).Select("", "OL_SHIPTRANS_DATE, OL_DIRCT_DELV_CD, OL_SELLER_BRANCH, OL_DISP_SPACE_CD, OL_DELV_SERVICE_CD, OL_FINL_DELV_CD, OL_CLAIM_CD, OL_SELLER_CD, OL_TRADE_NUMBER, OD_LINE_NO")

            For Each dr As DataRow In ca
                ' Group key made from the same six fields that lead the sort; their order differs,
                ' but only equality with the previous key is tested.
                NewTradeNumber = String.Empty

                '取引番号の取得
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_SHIPTRANS_DATE"))
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_DIRCT_DELV_CD"))
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_FINL_DELV_CD"))
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_SELLER_BRANCH"))
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_DELV_SERVICE_CD"))
                NewTradeNumber += objClsFuncDataSet.DB2String(dr("OL_DISP_SPACE_CD"))

                ' On the first row dsDummy is still empty, so only the packing lookup runs.
                If NewTradeNumber <> OldTradeNumber Then
                    If dsDummy.Tables(0).Rows.Count > 0 Then
                        ' The finished group's stock-out lines are written before drPacking is
                        ' replaced below, so they carry that group's packing contact values.
                        For Each dblChkRow As DataRow In dsDummy.Tables(0).Rows

                            drPrint = pDt.NewRow()

                            For i As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                                If pDt.Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                                    setColValue(drPrint, dblChkRow, paraDs.Tables(0).Columns(i).ColumnName, clsCodeListXml)
                                End If
                            Next

                            ' Stock-out rows show no shipped quantity, no extra text and an empty
                            ' package number.
                            objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_SHIP_QUANT", System.DBNull.Value)
                            objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_SHIP_UNIT_QUANT", System.DBNull.Value)
                            objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_EXTRA_TEXT1", System.DBNull.Value)
                            objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PACKAGE_NUMBER", "")
                            ' drPacking is Nothing when the group found no packing rows, so
                            ' the contact fields stay unset then.
                            If Not drPacking Is Nothing Then
                                objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_SHIP_DATE", drPacking("PI_SHIP_DATE"))
                                objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PERSON_KANA", drPacking("PI_PERSON_KANA"))
                                objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_TEL", drPacking("PI_TEL"))
                            End If

                            pDt.Rows.Add(drPrint)
                        Next
                        dsDummy.Tables(0).Rows.Clear()
                    End If

                    ' Only the first row of the group is used for the packing lookup.
                    OL_INDEX = objClsFuncDataSet.DB2String(dr("OL_EXTRA_TEXT1"))
                    strWhere = "SELECT * FROM PACKING_INFO INNER JOIN PACKING_DETAIL_RELATION ON PACKING_INFO.PI_PACKING_MGR_NO = PACKING_DETAIL_RELATION.PR_PI_PACKING_MGR_NO "
                    ' Single quotes in the value are doubled before it is placed in the SQL text.
                    strWhere = strWhere & "WHERE PACKING_DETAIL_RELATION.PR_OL_INDEX = '" & Replace(OL_INDEX, "'", "''") & "' "
                    strWhere += "ORDER BY PI_PACKAGE_NUMBER"
                    dsPacking = New DataSet
                    ' Reset before the query, so a group with no packing rows leaves drPacking as
                    ' Nothing and does not keep the previous group's row.
                    drPacking = Nothing

                    ' A failed query ends the whole build with False; rows already added stay in
                    ' PrintDataSet.
                    If Not objEngine.getDataDataSet(dsPacking, "PACKING_INFO", strWhere) Then
                        Return False
                    Else
                        If dsPacking.Tables(0).Rows.Count > 0 Then
                            drPacking = dsPacking.Tables(0).Rows(0)
                            For Each dblChkRow As DataRow In dsPacking.Tables(0).Rows
                                drPrint = pDt.NewRow()

                                For i As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                                    ' Only header values are copied: columns whose name contains
                                    ' OD_ and columns in the exclude list are skipped, then
                                    ' packing columns that exist in the print table are written
                                    ' over them.
                                    If paraDs.Tables(0).Columns(i).ColumnName.IndexOf("OD_") >= 0 Then
                                        Continue For
                                    End If
                                    If Not arrExcludeList.Contains(paraDs.Tables(0).Columns(i).ColumnName) Then
                                        If pDt.Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                                            setColValue(drPrint, dr, paraDs.Tables(0).Columns(i).ColumnName, clsCodeListXml)
                                        End If
                                    End If
                                Next

                                For i As Integer = 0 To dsPacking.Tables(0).Columns.Count - 1
                                    If pDt.Columns.Contains(dsPacking.Tables(0).Columns(i).ColumnName) Then
                                        setColValue(drPrint, dblChkRow, dsPacking.Tables(0).Columns(i).ColumnName, clsCodeListXml)
                                    End If
                                Next

                                pDt.Rows.Add(drPrint)
                            Next
                        End If
                    End If
                End If

                ' Null or unparsable quantities count as 0. Example: order 10 with stock-out 10
                ' goes only to dsDummy; order 10 with stock-out 3 prints a detail row and is also
                ' deferred; order 10 with stock-out 0 prints only the detail row.
                If GetDecimalItem(dr.Item("OD_STOCKOUT_QUANT"), 0) = GetDecimalItem(dr.Item("OD_ORDER_QUANT"), 0) Then
                    '在庫0ケース
                    dsDummy.Tables(0).Rows.Add(dr.ItemArray)
                Else
                    drPrint = pDt.NewRow()
                    For i As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                        If pDt.Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                            setColValue(drPrint, dr, paraDs.Tables(0).Columns(i).ColumnName, clsCodeListXml)
                        End If
                    Next
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PACKAGE_NUMBER", "DUMMY")
                    ' A partial stock-out also gets a deferred row that keeps the full input
                    ' values.
                    If GetDecimalItem(dr.Item("OD_STOCKOUT_QUANT"), 0) <> 0 Then
                        dsDummy.Tables(0).Rows.Add(dr.ItemArray)
                    End If
                    ' The detail row drops the stock-out code, quantity and OD_EXTRA_TEXT2; these
                    ' appear only on the deferred row, when there is one.
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_STOCKOUT_QUANT", System.DBNull.Value)
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_STOCKOUT_CD", System.DBNull.Value)
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_EXTRA_TEXT2", System.DBNull.Value)
                    If Not drPacking Is Nothing Then
                        objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_SHIP_DATE", drPacking("PI_SHIP_DATE"))
                        objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PERSON_KANA", drPacking("PI_PERSON_KANA"))
                        objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_TEL", drPacking("PI_TEL"))
                    End If

                    pDt.Rows.Add(drPrint)
                End If


                OldTradeNumber = NewTradeNumber

            Next

            ' Writes the last group's stock-out lines, which no later change of key would flush;
            ' they use the last group's drPacking.
            For Each drDummy As DataRow In dsDummy.Tables(0).Rows
                drPrint = pDt.NewRow()
                For i As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                    If pDt.Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                        setColValue(drPrint, drDummy, paraDs.Tables(0).Columns(i).ColumnName, clsCodeListXml)
                    End If
                Next

                objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_SHIP_QUANT", System.DBNull.Value)
                objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_SHIP_UNIT_QUANT", System.DBNull.Value)
                objClsFuncDataSet.setObj2DrNoNull(drPrint, "OD_EXTRA_TEXT1", System.DBNull.Value)
                objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PACKAGE_NUMBER", "")
                If Not drPacking Is Nothing Then
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_SHIP_DATE", drPacking("PI_SHIP_DATE"))
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_PERSON_KANA", drPacking("PI_PERSON_KANA"))
                    objClsFuncDataSet.setObj2DrNoNull(drPrint, "PI_TEL", drPacking("PI_TEL"))
                End If
                pDt.Rows.Add(drPrint)
            Next

            pDt = Nothing
            objEngine = Nothing

            setXsd = True

        Catch ex As Exception
            MsgBox("出荷梱包紐付無送信プルーフリスト出力エラー:" + ex.Message + vbNewLine + ex.StackTrace)
            setXsd = False
        End Try

    End Function

    ''' <summary>
    ''' Adds each distinct DB_COLUMN_NAME of the report definition's data map to excludeList. If the
    ''' definition cannot be read, the list stays empty, so package rows copy every non-OD_ column.
    ''' Other errors are rethrown with the method name attached.
    ''' </summary>
    Private Sub getOrderInfoExcludeList(ByRef excludeList As ArrayList)
        Dim dataMapDrs() As DataRow = Nothing
        Dim excludeColumn As String = String.Empty
        Try
            Pxml = New clsPrintXml
            If Not Pxml.initReadXml(strRptDefFile) Then
                Exit Sub
            End If
            Pxml.getDataMapDataRowAry(dataMapDrs)

            For Each row As DataRow In dataMapDrs
                excludeColumn = row.Item("DB_COLUMN_NAME").ToString()
                If (Not excludeList.Contains(excludeColumn)) Then
                    excludeList.Add(excludeColumn)
                End If
            Next
        Catch ex As Exception
            Throw New Exception("値取得処理にて予期せぬエラーが発生しました[getOrderInfoExcludeList]" + vbNewLine + ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A null source value is skipped and leaves the target unset. The four code columns, matched
    ''' case-insensitively, go through the code list with their category name when one is loaded;
    ''' all other values are copied unchanged. Errors are rethrown with the method name attached.
    ''' </summary>
    Private Sub setColValue(ByVal inputRow As DataRow, ByVal sourceRow As DataRow, ByVal colName As String, ByVal CodeList As clsCodeListXml)
        Try
            Dim cloneClsFuncDataSet As New ClsFuncDataSet
            If Not IsDBNull(sourceRow(colName)) Then
                Select Case colName.ToUpper()
                    Case "OL_DELV_SERVICE_CD"
                        If Not IsNothing(CodeList) Then
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("DELV_SERVICE_CODE", sourceRow(colName), 11, ":"))
                        Else
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                        End If
                    Case "OL_TRANSPORT_CD"
                        If Not IsNothing(CodeList) Then
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("TRANSPORT_CD", sourceRow(colName), 11, ":"))
                        Else
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                        End If
                    Case "OL_GOODS_CATEG_CD"
                        If Not IsNothing(CodeList) Then
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("GOODS_CATEGORY", sourceRow(colName), 11, ":"))
                        Else
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                        End If
                    Case "OD_STOCKOUT_CD"
                        If Not IsNothing(CodeList) Then
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("STOCKOUT_CODE", sourceRow(colName), 11, ":"))
                        Else
                            cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                        End If
                    Case Else
                        cloneClsFuncDataSet.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                End Select
            End If
        Catch ex As Exception
            Throw New Exception("値設定処理にて予期せぬエラーが発生しました[setColValue]" + vbNewLine + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Null gives 0, a parsable value gives its number, anything else gives OverFlowDec (0 by
    ''' default), and an exception gives 0. Example: "12.5" gives 12.5, "abc" gives 0.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim dec As Decimal = 0
            If IsDBNull(obj) Then
                Return 0
            Else
                If Decimal.TryParse(obj, dec) Then
                    Return dec
                End If
            End If
            Return OverFlowDec
        Catch ex As Exception
            Return 0
        End Try
    End Function

End Class
