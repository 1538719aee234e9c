''' <summary>
''' TALNEZA様 受領明細書：受領データ１行を１レコードとし、計上日・最終納品先ごとに改ページ（PAGE_NO）、
''' その中で行番号（LINE_NO）を振る
''' </summary>
Public Class clsTALNEZA_ReceiptList_makeXSD
    ''' <summary>
    ''' Loaded in setXsd from strRptDefFile; each of its map rows names an input column to read and
    ''' a print column to write.
    ''' </summary>
    Private Pxml As clsPrintXml
    Private strRptDefFile As String

    Public Sub New(ByRef paraRptDefFile As String)
        strRptDefFile = paraRptDefFile
    End Sub

    '****************************************************************************************
    '機能　　　　｜印刷対象のデータを作成する
    '引数　　　　｜paraDs:受領データ、strXsdFile:印刷用xsdファイルパス、ref:PrintDataSet:印刷用データセット
    '戻り値　　　｜True:処理成功、False:処理失敗
    '****************************************************************************************
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim map() As DataRow = Nothing
            Dim cfd As New IT2CommonLib.ClsFuncDataSet
            Dim dr As DataRow
            Dim strKey As String
            Dim strOldKey As String = Nothing
            Dim intPage As Integer = 0
            Dim intLine As Integer = 0

            Pxml = New clsPrintXml
            ' An unreadable definition or data map ends the call with False and no message.
            If Pxml.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            If Pxml.getDataMapDataRowAry(map) = False Then
                Return False
            End If

            '計上日・最終納品先・伝票番号・行の順
            For Each row As DataRow In paraDs.Tables(0).Select("", "AL_TRANS_OWNERSHIP_DATE,AL_FINL_DELV_CD,AL_TRADE_NUMBER,AD_ADD_LINE_NO")
                ' The page key joins the two values with ":"; keys D1:A, D1:A, D1:B, D2:A give
                ' PAGE_NO 1, 1, 2, 3 and LINE_NO 1, 2, 1, 1.
                strKey = cfd.DB2String(row("AL_TRANS_OWNERSHIP_DATE")) & ":" & cfd.DB2String(row("AL_FINL_DELV_CD"))
                '計上日・最終納品先が変わったら改ページ
                If strKey <> strOldKey Then
                    intPage += 1
                    intLine = 0
                    strOldKey = strKey
                End If
                intLine += 1

                dr = PrintDataSet.Tables(0).NewRow
                For j As Integer = 0 To map.Length - 1
                    ' Every mapped column is written, and DBNull is handed on as DBNull.Value
                    ' instead of being skipped; a mapped name missing from the input throws and
                    ' ends in the Catch below.
                    If IsDBNull(row(Pxml.getDBColumnName(map(j)))) Then
                        cfd.setObj2DrNoNull(dr, Pxml.getXSDColumnName(map(j)), DBNull.Value)
                    Else
                        cfd.setObj2DrNoNull(dr, Pxml.getXSDColumnName(map(j)), row(Pxml.getDBColumnName(map(j))))
                    End If
                Next
                cfd.setObj2DrNoNull(dr, "PAGE_NO", intPage)
                cfd.setObj2DrNoNull(dr, "LINE_NO", intLine)
                PrintDataSet.Tables(0).Rows.Add(dr)
            Next

            PrintDataSet.AcceptChanges()
            Return True

        Catch ex As Exception
            ' The message box and the False result cover every failure after the definition has
            ' been read.
            MsgBox("受領明細書出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False
        End Try
    End Function

End Class
