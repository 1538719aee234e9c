' Turns order rows into a delivery detail print dataset with one print row per input row, and
' repeats the whole set once per requested copy. setXsd reads the report definition and the XSD,
' then copies the matching columns of each sorted row into a working clone. It imports those rows
' into the print table with NO_OF_COPY numbered from 1 up to copies. A decimal parser, a barcode
' control setup routine and a check digit calculation with alternating weights 1 and 3 complete
' the class.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO
Imports AdvanceSoftware.VBBarCode4



Imports IT2DBEngine.clsDBEngineCtl
Imports IT2CommonLib.ClsFuncDataSet
Imports IT2ShareInfo.Shr
Imports IT2ShareInfo
Imports IT2DBEngine
Imports IT2CommonLib

Public Class clsNorritroDeliveryListXsd
    Private Pxml As clsPrintXml
    Private strRptDefFile As String
    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub
    'データ引渡し XSD
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As System.Data.DataSet, ByVal copies As Integer) As Boolean
        Try
            Dim ca() As DataRow = Nothing
            Dim drPrint As DataRow = Nothing
            Dim drData() As DataRow = Nothing
            Dim objClsFuncDataSet As New ClsFuncDataSet
            Dim sMstream As New System.IO.MemoryStream
            Dim psig As System.Drawing.Image
            Dim imgDt As Byte()
            Dim cloneDs As New DataSet


            Dim dsStr As String = String.Empty
            Dim strSytemSetting As String = String.Empty
            Dim copys As Integer = 0



            Pxml = New clsPrintXml
            If Not Pxml.initReadXml(strRptDefFile) Then
                Exit Function
            End If

            'Def.XMLより項目情報を取得
            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)
            ' Rows are built in this clone first, so the finished set can be imported once per
            ' copy.
            cloneDs = PrintDataSet.Clone

            'マスタデータ取得
            If Not Pxml.getDataMapDataRowAry(drData) Then
                Exit Function
            End If


            'ソート順取得
            ca = paraDs.Tables(0).Select("", "OL_BUYER_CD, OL_SELLER_CD, OL_DIRCT_DELV_CD, OL_FINL_DELV_CD, OL_CORRECT_DIRCT_DELV_DATE, OL_FINL_DELV_DATE, OL_ORDER_DATE, OL_MAJOR_CATEG, OL_TRADETYPE_CD, OL_GOODS_CATEG_CD, OL_ORDER_CATEG_CD, OL_EOS_CD, OL_DELV_SERVICE_CD, OL_TAXTYPE_CD, OL_TRADE_NUMBER, OD_LINE_NO")

            ' copies is used only when there are rows; with none, nothing is imported.
            If ca.Length > 0 Then
                copys = copies
            End If

            For Each dr As DataRow In ca
                Dim strTrade As String = objClsFuncDataSet.DB2String(dr("OL_TRADE_NUMBER"))

                '伝票単位ループ処理
                drPrint = cloneDs.Tables(0).NewRow

                '項目設定は行う
                For j As Integer = 0 To paraDs.Tables(0).Columns.Count - 1
                    dsStr = paraDs.Tables(0).Columns.Item(j).ColumnName
                    If cloneDs.Tables(0).Columns.Contains(dsStr) Then
                        '一部型が異なるため、nullをチェックしている
                        If dsStr <> "OL_ORDER_CATEG_CD" AndAlso dsStr <> "OL_DELV_SERVICE_CD" AndAlso dsStr <> "OL_TAXTYPE_CD" Then
                            objClsFuncDataSet.setObj2DrNoNull(drPrint, dsStr, dr.Item(dsStr))
                        Else
                            If IsDBNull(dr.Item(dsStr)) Then
                                objClsFuncDataSet.setObj2DrNoNull(drPrint, dsStr, "0")
                            Else
                                objClsFuncDataSet.setObj2DrNoNull(drPrint, dsStr, dr.Item(dsStr))
                            End If
                        End If
                    End If
                Next

                ' Every row starts as copy 1.
                objClsFuncDataSet.setObj2DrNoNull(drPrint, "NO_OF_COPY", 1)

                cloneDs.Tables(0).Rows.Add(drPrint)
                cloneDs.AcceptChanges()


            Next

            'データセットへデータを登録
            Dim drMaster As DataRow
            Dim pDt As DataTable = PrintDataSet.Tables(0)
            For Each drMaster In cloneDs.Tables(0).Rows
                pDt.ImportRow(drMaster)
            Next

            '出力部数分ループを行う
            If copys > 1 Then
                For i As Integer = 2 To copys
                    For Each drMaster In cloneDs.Tables(0).Rows
                        objClsFuncDataSet.setObj2DrNoNull(drMaster, "NO_OF_COPY", i)
                        pDt.ImportRow(drMaster)
                    Next
                Next
            End If

            pDt = Nothing
            setXsd = True

        Catch ex As Exception
            MsgBox("ミドリ商店様専用納品明細書出力エラー:" + ex.Message + vbNewLine + ex.StackTrace)
            setXsd = False
        End Try

    End Function


    ''' <summary>
    ''' Null gives 0, a parsable value gives its number, anything else gives OverFlowDec, and an
    ''' exception gives 0.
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
    ''' <summary>
    ''' Layout properties are set while RePaint is off, and itemCode is assigned after RePaint is
    ''' turned back on, so the value is drawn with the final settings. Errors are shown in a message
    ''' box and not passed to the caller.
    ''' </summary>
    Private Sub CreateBarCodeFile(ByRef barCtrl As AdvanceSoftware.VBBarCode4.BarCodeControl, ByVal itemCode As String)
        Try
            With barCtrl
                .RePaint = False
                .Type = 0
                .Unit = 0

                .DpiX = 100
                .DpiY = 100
                .Zoom = 0
                .Element = 1
                .BarHeight = 50
                .BarWidth = 300

                .CharSize = 6
                .Rotate = 0

                .ShowMessage = False
                .ShowBearer = False
                .FlatHeight = True
                .CheckCharMode = False
                .BlackRatio = 100
                .BarRatio = 2
                .CharGap = 0
                .Quiet = 0

                .RePaint = True
                .Value = itemCode
            End With

        Catch ex As Exception
            MsgBox("納品明細書 バーコード取得エラー:" + ex.Message + vbNewLine + ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Adds the digits at odd 1-based positions with weight 1 and at even positions with weight 3,
    ''' then returns the last digit of 10 minus the last digit of that sum. Example: for "123456",
    ''' odd 1+3+5=9 and even (2+4+6)*3=36 give 45, so 10-5=5. A sum ending in 0 gives 10, whose last
    ''' digit is 0. A non-digit character makes CLng fail, and the exception is rethrown.
    ''' </summary>
    Public Function CheckDidit_Calculation(ByVal prmnum As String) As Long

        Dim intNum4 As Long
        Dim intTotalOdd As Long
        Dim intTotalEven As Long
        Dim intNum1 As Long
        Dim intNum2 As Long
        Dim intNum3 As Long
        Dim rec As Long

        Try
            'get the total number of characters
            intNum4 = Len(prmnum)
            'Loop through the all characters for a number
            For rec = 1 To Len(prmnum)
                If rec Mod 2 = 0 Then
                    intTotalEven = intTotalEven + CLng(Mid(prmnum, rec, 1))
                Else
                    intTotalOdd = intTotalOdd + CLng(Mid(prmnum, rec, 1))
                End If
            Next

            intNum1 = intTotalEven * 3
            intNum2 = intNum1 + intTotalOdd


            intNum3 = 10 - Right(CStr(intNum2), 1)
            intNum3 = Right(CStr(intNum3), 1)

            CheckDidit_Calculation = CLng(intNum3)
        Catch ex As Exception

            Throw ex

        End Try


    End Function

End Class
