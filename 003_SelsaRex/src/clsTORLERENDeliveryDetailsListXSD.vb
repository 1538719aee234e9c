' Builds the print dataset for a delivery-details slip from the first table of an input dataset,
' using a report definition file and an XSD schema. setXsd sorts the input rows so rows sharing a
' group key sit together. It copies each row's mapped columns into a work table and attaches a
' Code 39 barcode image. When the key changes, it stamps every buffered row with the group's
' shipped-quantity total and row count, then moves the rows into the output. The helper methods
' handle value mapping, decimal parsing, barcode setup and the check digit.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Public Class clsTORLERENDeliveryDetailsListXSD
    ' 帳票定義ファイル
    Private Pxml As clsPrintXml
    ' 帳票定義ファイル成り代わり変数
    Dim strRptDefFile As String
    ''' <summary>
    ''' Optional code-list file, set before calling setXsd. A Nothing or empty value compares equal
    ''' to String.Empty in VB, so either one skips the delivery-service code translation.
    ''' </summary>
    Public CodeListFile As String

    ''' <summary>
    ''' Only stores the report definition path; setXsd reads that file on each call.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    ''' <summary>
    ''' Returns False if the definition or mapping cannot be read, or if any exception occurs.
    ''' PrintDataSet is created early, so after a failure it may hold a partial result. With no
    ''' input rows, the loop is skipped and the output table stays empty.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        Try

            Dim dr() As DataRow = Nothing
            Dim newDr As DataRow = Nothing
            Dim InputXsdDR() As DataRow = Nothing
            Dim fClsdata As New IT2CommonLib.ClsFuncDataSet
            Dim bcImage As Image
            Dim barcodeByte() As Byte
            Dim ms As New MemoryStream()
            Dim sumShipNum As Decimal = 0
            Dim prevGroupKey As String = String.Empty
            Dim groupKey As String = String.Empty
            Dim PrintWorkDS As New DataSet
            Dim groupRecNum As Integer = 0

            Pxml = New clsPrintXml
            If Pxml.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            ' 帳票定義ファイルより帳票出力用DataSet作成
            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)
            ' Clone copies only the schema, so the work table starts empty and holds just the
            ' current group's rows until they are flushed.
            PrintWorkDS = PrintDataSet.Clone

            ' 帳票定義ファイルよりマッピング情報を取得する
            If Pxml.getDataMapDataRowAry(InputXsdDR) = False Then
                Return False
            End If

            Dim CodeList As IT2CommonLib.clsCodeListXml = Nothing
            If CodeListFile <> String.Empty Then
                CodeList = New IT2CommonLib.clsCodeListXml(CodeListFile)
                CodeList.initCodeList()
            End If

            ' Grouping depends on this sort: its leading fields follow the group key order, so
            ' rows with the same key sit next to each other. A key split across the sort would
            ' give two separate groups. The key holds only the first 4 characters of the final code.
            Dim srcTable As DataTable = paraDs.Tables(0).Copy
            ' ISNULL turns a null code into an empty string so SUBSTRING never sees DBNull. Codes
            ' shorter than four characters yield whatever characters they have.
            srcTable.Columns.Add("FINL_DELV_CD_4", GetType(String), "SUBSTRING(ISNULL(OL_FINL_DELV_CD, ''), 1, 4)")
            dr = srcTable.Select("", "OL_FINL_DELV_DATE, OL_DELV_SERVICE_CD, OL_BUYER_CD, OL_SELLER_CD, OL_DIRCT_DELV_CD, FINL_DELV_CD_4, OL_DELV_SHIP_NUMBER, OL_FINL_DELV_CD, OD_ITEM_NAME, OL_SUB_MAJOR_CATEG, OD_DETAIL_CATEG, OL_TRADE_NUMBER, OD_LINE_NO")

            ' 取得行数分ループ
            For Each r As DataRow In dr
                Dim newBarcode As String = String.Empty
                Dim directDeliveryCode As String
                Dim finalDeliveryCode As String
                directDeliveryCode = Left(fClsdata.DB2String(r("OL_DIRCT_DELV_CD")), 4)
                finalDeliveryCode = Left(fClsdata.DB2String(r("OL_FINL_DELV_CD")), 4)
                ' Begin バーコード設定
                Dim barCtrl As New AdvanceSoftware.VBBarCode4.BarCodeControl
                ' Thirteen slots: seven key fields separated by six colons. The final delivery
                ' code contributes only its first four characters, matching the sort column.
                Dim linkString As String() = New String(12) {}
                linkString(0) = fClsdata.DB2String(r("OL_FINL_DELV_DATE"))
                linkString(1) = ":"
                linkString(2) = fClsdata.DB2String(r("OL_DELV_SERVICE_CD"))
                linkString(3) = ":"
                linkString(4) = fClsdata.DB2String(r("OL_BUYER_CD"))
                linkString(5) = ":"
                linkString(6) = fClsdata.DB2String(r("OL_SELLER_CD"))
                linkString(7) = ":"
                linkString(8) = fClsdata.DB2String(r("OL_DIRCT_DELV_CD"))
                linkString(9) = ":"
                linkString(10) = finalDeliveryCode
                linkString(11) = ":"
                linkString(12) = fClsdata.DB2String(r("OL_DELV_SHIP_NUMBER"))

                groupKey = String.Concat(linkString)

                ' グループキーが変わった場合、前グループの各行に合計と件数を設定して出力する
                If prevGroupKey.Equals(String.Empty) = False AndAlso prevGroupKey <> groupKey Then
                    For Each Rec As DataRow In PrintWorkDS.Tables(0).Rows
                        fClsdata.setObj2DrNoNull(Rec, "TOTAL_SHIP_SUM", sumShipNum)
                        fClsdata.setObj2DrNoNull(Rec, "GROUP_RECORD_CNT", groupRecNum)
                        PrintDataSet.Tables(0).ImportRow(Rec)
                    Next
                    PrintWorkDS.Tables(0).Clear()
                    sumShipNum = 0
                    groupRecNum = 0
                End If

                ' Null or unparsable quantities add 0, so they never break the running total.
                sumShipNum += GetDecimalItem(r("OD_SHIP_QUANT"))

                newDr = PrintWorkDS.Tables(0).NewRow

                ' INPUT XSDファイルをループ
                For i As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                    ' Only input columns that also exist in the output schema are copied. The two
                    ' delivery codes are stored truncated to four characters, the same values used
                    ' in the key.
                    If PrintWorkDS.Tables(0).Columns.Contains(paraDs.Tables(0).Columns(i).ColumnName) = True Then
                        If paraDs.Tables(0).Columns(i).ColumnName = "OL_DIRCT_DELV_CD" Then
                            ' 直送先指定コード
                            ' コードの前４桁を設定
                            fClsdata.setObj2DrNoNull(newDr, paraDs.Tables(0).Columns(i).ColumnName, directDeliveryCode)
                        ElseIf paraDs.Tables(0).Columns(i).ColumnName = "OL_FINL_DELV_CD" Then
                            ' 最終納品場所指定コード
                            ' コードの前４桁を設定
                            fClsdata.setObj2DrNoNull(newDr, paraDs.Tables(0).Columns(i).ColumnName, finalDeliveryCode)
                        Else
                            ' 値設定
                            setColValue(newDr, r, paraDs.Tables(0).Columns(i).ColumnName, CodeList)
                        End If
                    End If
                Next

                ' Begin--バーコード作成
                If directDeliveryCode = finalDeliveryCode Then
                    '納品区間番号00
                    newBarcode = "00" & fClsdata.DB2String(r("OL_DELV_SHIP_NUMBER"))
                Else
                    '納品区間番号45
                    newBarcode = "45" & fClsdata.DB2String(r("OL_DELV_SHIP_NUMBER"))
                End If

                ' チェックデジット取得
                Dim daidigit = CheckDidit_Calculation(newBarcode)
                newBarcode = newBarcode & daidigit

                ' バーコードファイル作成
                CreateBarCodeFile(barCtrl, newBarcode)
                ' バーコードイメージ取得
                bcImage = barCtrl.GetBarCodeImage(ImageFormat.Bmp)

                ' The stream is reused for every row. Truncating it first makes ToArray return
                ' only the current image, not leftover bytes from a longer earlier bitmap.
                ms.SetLength(0)
                bcImage.Save(ms, ImageFormat.Bmp)
                bcImage.Dispose()

                ' 出力結果をbyteバッファに取り込み
                barcodeByte = ms.ToArray()

                ' 作成したバーコードイメージを貼り付ける
                fClsdata.setObj2DrNoNull(newDr, "BARCODE_IMAGE", barcodeByte)

                PrintWorkDS.Tables(0).Rows.Add(newDr)
                ' Commits the added row before it is later imported into the output table, since
                ' ImportRow carries row state along with values.
                PrintWorkDS.AcceptChanges()
                groupRecNum += 1
                prevGroupKey = groupKey
            Next

            ' 最後のグループの合計出力
            If PrintWorkDS IsNot Nothing Then
                For Each Rec As DataRow In PrintWorkDS.Tables(0).Rows
                    fClsdata.setObj2DrNoNull(Rec, "TOTAL_SHIP_SUM", sumShipNum)
                    fClsdata.setObj2DrNoNull(Rec, "GROUP_RECORD_CNT", groupRecNum)
                    PrintDataSet.Tables(0).ImportRow(Rec)
                Next
            End If

            Return True
        Catch ex As Exception
            MsgBox("ダイエー様専用納品明細書出力エラー:" & ex.Message & vbCrLf _
                   & ex.StackTrace)
            Return False
        End Try
    End Function

    Private Sub setColValue(ByVal inputRow As DataRow, ByVal sourceRow As DataRow, ByVal colName As String, ByVal CodeList As IT2CommonLib.clsCodeListXml)
        Try
            Dim fClsData As New IT2CommonLib.ClsFuncDataSet

            ' データの移送時に一定の値の変換を場合のみ
            If IsDBNull(sourceRow(colName)) = True Then
                Exit Sub
            End If

            Select Case colName.ToUpper
                Case "OL_DELV_SERVICE_CD"

                    If IsNothing(CodeList) = False Then
                        ' With a code list loaded, the delivery-service code is replaced by the
                        ' list's lookup result; otherwise the raw value is copied.
                        fClsData.setObj2DrNoNull(inputRow, colName, CodeList.getFindCodeToNoCode("DELV_SERVICE_CODE", CStr(sourceRow(colName)), 1, "  "))
                    Else
                        fClsData.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
                    End If
                Case Else
                    fClsData.setObj2DrNoNull(inputRow, colName, sourceRow(colName))
            End Select

        Catch ex As Exception
            ' Wraps the error; setXsd catches it and returns False.
            Throw New System.Exception("値設定処理にて予期せぬエラーが発生しました[setColValue]" & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' DBNull gives 0. Text that does not parse as a decimal gives OverFlowDec, which defaults to
    ''' 0.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional ByVal OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim dec As Decimal = 0

            If IsDBNull(obj) Then
                Return 0
            End If

            If Decimal.TryParse(CStr(obj), dec) Then
                Return dec
            End If
            Return OverFlowDec

        Catch ex As Exception
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' バーコード設定
    ''' </summary>
    ''' <param name="barCtrl"></param>
    ''' <param name="itemCode"></param>
    ''' <remarks></remarks>
    Private Sub CreateBarCodeFile(ByRef barCtrl As AdvanceSoftware.VBBarCode4.BarCodeControl, itemCode As String)

        Try

            ' Repainting is switched off while the properties change and switched back on before
            ' the value is assigned.
            barCtrl.RePaint = False
            barCtrl.Type = AdvanceSoftware.VBBarCode4.BarCodeType.BARCODE_CODE39
            barCtrl.Unit = AdvanceSoftware.VBBarCode4.Unit.UNIT_1mm
            barCtrl.DpiX = 100
            barCtrl.DpiY = 100
            barCtrl.Zoom = 0
            barCtrl.Element = 1
            barCtrl.BarHeight = 50
            barCtrl.BarWidth = 300
            barCtrl.CharSize = 6
            barCtrl.Rotate = AdvanceSoftware.VBBarCode4.Rotate.Rotate_0
            barCtrl.ShowMessage = True
            barCtrl.ShowBearer = False
            barCtrl.FlatHeight = True
            barCtrl.CheckCharMode = False
            barCtrl.BlackRatio = 100
            barCtrl.BarRatio = 2
            barCtrl.CharGap = 0
            barCtrl.Quiet = 0

            barCtrl.RePaint = True

            barCtrl.Value = itemCode

        Catch ex As Exception
            ' A failure here only shows a message; setXsd still reads the control's image
            ' afterwards.
            MsgBox("納品明細書 バーコード取得エラー:" & ex.Message & vbCrLf _
                & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Weighted sum with digits at even positions times 3 and odd positions times 1. The check
    ''' digit is 10 minus the last digit of the sum, with 10 becoming 0. Example "0012345": odd
    ''' 0+1+3+5=9, even 0+2+4=6, 6×3+9=27, 10−7=3.
    ''' </summary>
    Function CheckDidit_Calculation(ByVal prmnum As String) As Long
        Dim leng As Long               '文字列のバイト数を収める
        Dim even As Long               '偶数番目の数字を合計する
        Dim notEven As Long             '奇数番目の数字を合計する
        Dim result1 As Long             '(even * 3) の結果を収める
        Dim result2 As Long             '(result1 + notEven) の結果を収める
        Dim result3 As Long             '10 - result2 の結果を収める
        Dim result4 As Long             '右1文字の数（CheckDigit)
        Try
            leng = Len(prmnum)

            For count As Long = 1 To Len(prmnum)

                If count Mod 2 = 0 Then

                    ' CLng throws on a non-digit character; the exception propagates to setXsd.
                    even = even + CLng(Mid(prmnum, count, 1))
                Else

                    notEven = notEven + CLng(Mid(prmnum, count, 1))
                End If
            Next

            result1 = even * 3
            result2 = result1 + notEven
            result3 = CLng(10 - CDbl(Right(result2, 1)))
            ' Taking the right-most character turns the 10 produced by a sum ending in 0 into 0.
            result4 = CLng(Right(result3, 1))

            Return result4

        Catch ex As Exception

            Throw (ex)

        End Try

    End Function
End Class
