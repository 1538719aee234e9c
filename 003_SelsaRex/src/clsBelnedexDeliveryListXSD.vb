''' <summary>
''' Belnedex様 納品明細書：出荷データ１行を１レコードとし、同名の列をそのまま移送する。
''' 最終納品先ごとに改ページ（PAGE_NO）、その中で連番（SEQUENTIAL_NO）を振る
''' </summary>
Public Class clsBelnedexDeliveryListXSD

    '****************************************************************************************
    '機能　　　　｜印刷対象のデータを作成する
    '引数　　　　｜paraDs:出荷データ（抽出順のまま）、strXsdFile:印刷用xsdファイルパス、ref:PrintDataSet:印刷用データセット
    '戻り値　　　｜True:処理成功、False:処理失敗
    '****************************************************************************************
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim cfd As New IT2CommonLib.ClsFuncDataSet
            Dim dr As DataRow
            Dim strKey As String
            Dim strOldKey As String = Nothing
            Dim intPage As Integer = 0
            Dim intSeq As Integer = 0

            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' Rows are taken in the order given, so a new page starts wherever two neighbouring
            ' rows differ in OL_FINL_DELV_CD: keys A, A, B, A give PAGE_NO 1, 1, 2, 3 and
            ' SEQUENTIAL_NO 1, 2, 1, 1.
            For Each row As DataRow In paraDs.Tables(0).Rows
                strKey = cfd.DB2String(row("OL_FINL_DELV_CD"))
                '最終納品先が変わったら改ページ
                If strKey <> strOldKey Then
                    intPage += 1
                    intSeq = 0
                    strOldKey = strKey
                End If
                intSeq += 1

                dr = PrintDataSet.Tables(0).NewRow
                '印刷用データセットにある項目のみ移送
                For Each col As DataColumn In paraDs.Tables(0).Columns
                    ' Only columns that the print schema also has, and that hold a value, are
                    ' copied; every other print column keeps what NewRow gave it.
                    If PrintDataSet.Tables(0).Columns.Contains(col.ColumnName) AndAlso Not IsDBNull(row(col)) Then
                        cfd.setObj2DrNoNull(dr, col.ColumnName, row(col))
                    End If
                Next
                ' PAGE_NO and SEQUENTIAL_NO are written after the copy, so they replace any input
                ' column of the same name.
                cfd.setObj2DrNoNull(dr, "PAGE_NO", intPage)
                cfd.setObj2DrNoNull(dr, "SEQUENTIAL_NO", intSeq)
                PrintDataSet.Tables(0).Rows.Add(dr)
            Next

            ' AcceptChanges leaves every returned row in the Unchanged state.
            PrintDataSet.AcceptChanges()
            Return True

        Catch ex As Exception
            ' Any exception, such as an unreadable schema file, is shown in a message box and
            ' reported as False; PrintDataSet may then already hold some rows.
            MsgBox("納品明細書出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False
        End Try
    End Function

End Class
