' Builds the print data set for three delivery-list layouts, chosen by the report ID given to the
' constructor. setXsd sorts the caller's rows and groups them by a colon-joined key. For each page
' it fills one print row with header fields, up to 60 final-delivery entries and, for two layouts,
' two barcode images. A page ends when the key changes or when 60 distinct final-delivery entries
' are on it. PAGE counts pages within a key, and a second pass filters the finished rows to write
' each key's page count into TOTAL_PAGE. DBECTL must be set before setXsd runs, because setXsd
' asks it for an engine.
Option Strict Off
Option Explicit On

Imports System.Drawing

Public Class clsTORLERENDeliveryListXSD

    ''' <summary>
    ''' Print definition reader, created anew in each setXsd call and read from strRptDefFile; it
    ''' supplies the column mapping rows.
    ''' </summary>
    Private Pxml As clsPrintXml
    Private strRptDefFile As String
    ''' <summary>
    ''' Selects the sort order, grouping key, barcode output and extra columns; it must equal one of
    ''' the three REPORTID constants for setXsd to produce rows.
    ''' </summary>
    Private strRptID As String
    Private DBCtrl As IT2DBEngine.clsDBEngineCtl

    ''' <summary>
    ''' REPORTID_1 and REPORTID_2 group by the first four characters of the direct and final
    ''' delivery codes; REPORTID_3 uses the full codes and adds the category name to the
    ''' final-delivery identity.
    ''' </summary>
    Const REPORTID_1 As String = "TORLEREN_DELV_LIST_NO_COLD"
    Const REPORTID_2 As String = "TORLEREN_BOX_DELV_LIST"
    Const REPORTID_3 As String = "TORLEREN_DELV_LIST_COLD"

    ''' <summary>
    ''' Only stores the definition file path and report ID; nothing is read until setXsd.
    ''' </summary>
    Public Sub New(ByRef paraRptDefFile As String, _
               ByRef paraRptID As String)

        strRptDefFile = paraRptDefFile
        strRptID = paraRptID

    End Sub

    Public Property DBECTL() As IT2DBEngine.clsDBEngineCtl
        Get
            Return DBCtrl
        End Get
        Set(ByVal Value As IT2DBEngine.clsDBEngineCtl)
            DBCtrl = Value
        End Set
    End Property

    ''' <summary>
    ''' A failed definition read or mapping lookup exits with the default False and shows no
    ''' message. Any exception shows a message box with the stack trace and returns False, and
    ''' PrintDataSet may then hold only some of the rows.
    ''' </summary>
    Public Function setXsd(ByVal paraDs As DataSet, ByVal strXsdFile As String, ByRef PrintDataSet As DataSet) As Boolean
        Try
            Dim rows As DataRow() = Nothing

            Dim row As DataRow = Nothing

            Dim rowsDetail As DataRow() = Nothing
            Dim fnc As New IT2CommonLib.ClsFuncDataSet
            Dim strKeep As String = String.Empty
            Dim strCurrentKey As String = String.Empty
            Dim lngOutCount As Integer = 0
            ' Distinct final-delivery entries on the current page; the next row starts a new page
            ' once this reaches 60.
            Dim intFinDelvCount As Integer = 0
            Dim imgBarCode As Image
            Dim bytBarCode() As Byte
            Dim bmp As New IO.MemoryStream
            Dim strOrderBy As String = String.Empty
            Dim hkeys As New DataSet
            Dim strNarrow As String = String.Empty
            Dim keyRow As DataRow = Nothing
            Dim strFinDelvCurrent As String = String.Empty
            Dim strFinDelvKept As String = String.Empty
            ' Page number within the current key; reset to 0 when the key changes.
            Dim IntPage As Integer = 0
            ' Maps each finished group key to its page count. Keys are recorded as their pages
            ' close, so a group's rows must arrive together for Hashtable.Add to receive each key
            ' once.
            Dim numberPerKey As New Hashtable
            Dim strFinDelvCode As String = String.Empty
            Dim strDIRCT_DELV_CD As String = String.Empty

            Pxml = New clsPrintXml

            If Pxml.initReadXml(strRptDefFile) = False Then
                Exit Function
            End If

            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)

            ' 帳票定義から必要な項目定義を取得
            If Pxml.getDataMapDataRowAry(rowsDetail) = False Then
                Exit Function
            End If

            Dim DBECtrl As IT2DBEngine.clsBaseEngine

            ' Requires DBECTL to have been assigned; the engine is started when it is not already
            ' running.
            DBECtrl = Me.DBCtrl.getEngine("ORDERSHIP")
            If DBECtrl.engineStatus = False Then
                DBECtrl.engineStart(True)
            End If


            Dim srcTable As DataTable = Nothing
            ' An ID that matches none of the cases leaves rows as Nothing, so the loop below
            ' throws and the Catch returns False.
            Select Case strRptID
                Case REPORTID_1
                    '納品番号管理単位+出荷日付順
                    srcTable = paraDs.Tables(0).Copy
                    ' The table is copied so that the computed column does not alter the caller's
                    ' table. SUBSTRING in a DataColumn expression is 1-based, so this takes the
                    ' first four characters, the same as the Left(...,4) used in the key.
                    srcTable.Columns.Add("DIRCT_DELV_CD_4", GetType(String), "SUBSTRING(ISNULL(OL_DIRCT_DELV_CD, ''), 1, 4)")
                    ' The sort lists every key field first, so rows sharing a key arrive together
                    ' and each key opens a single run of pages.
                    rows = srcTable.Select("", "OL_DELV_SHIP_NUMBER, OL_DIRCT_DELV_DATE, DIRCT_DELV_CD_4, OL_DELV_SERVICE_CD, OL_SELLER_CD, OL_FINL_DELV_CD")
                ' Sorted on the original table with the full direct delivery code, since this
                ' layout keys on the whole code.
                Case REPORTID_3
                    '納品先コード単位（通常）
                    rows = paraDs.Tables(0).Select("", "OL_DELV_CD, OL_DIRCT_DELV_CD, OL_FINL_DELV_DATE, OL_DELV_SERVICE_CD, OL_DELV_SHIP_NUMBER, OL_SELLER_CD, OL_CATEG_NAME1, OL_FINL_DELV_CD")
                Case REPORTID_2
                    '個口別納品管理単位、 出荷日付順
                    srcTable = paraDs.Tables(0).Copy
                    srcTable.Columns.Add("DIRCT_DELV_CD_4", GetType(String), "SUBSTRING(ISNULL(OL_DIRCT_DELV_CD, ''), 1, 4)")
                    rows = srcTable.Select("", "OL_DELV_SHIP_NUMBER, PI_SHIP_DATE, OL_DIRCT_DELV_DATE, DIRCT_DELV_CD_4, OL_DELV_SERVICE_CD, OL_SELLER_CD, OL_FINL_DELV_CD")
            End Select


            ' On the first row strKeep is empty and differs from any key, which always contains
            ' ':', so a print row is opened; nothing is added yet because lngOutCount is still 0.
            For Each srcRow As DataRow In rows

                ' 直接納品先をパラメータとする
                If Not fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_CD")) = String.Empty Then
                    Select Case strRptID
                        Case REPORTID_1  ' 先頭４桁でまとめる。
                            strDIRCT_DELV_CD = Left(fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_CD")), 4)
                        Case REPORTID_3 ' 納品先単位
                            strDIRCT_DELV_CD = fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_CD"))
                        Case REPORTID_2 ' 先頭４桁でまとめる。
                            strDIRCT_DELV_CD = Left(fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_CD")), 4)
                    End Select
                Else
                    strDIRCT_DELV_CD = String.Empty
                End If

                Select Case strRptID
                    Case REPORTID_1
                        ' Fields are joined with ':' in the order that the TOTAL_PAGE pass splits
                        ' them back. For example, an empty service code leaves an empty item
                        ' between two colons.
                        strCurrentKey = fnc.DB2String(srcRow.Item("OL_DELV_SHIP_NUMBER")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_DATE"), "yyyy/MM/dd") & ":" & _
                                        strDIRCT_DELV_CD & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DELV_SERVICE_CD")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_SELLER_CD"))

                    Case REPORTID_3
                        strCurrentKey = fnc.DB2String(srcRow.Item("OL_DELV_CD")) & ":" & _
                                        strDIRCT_DELV_CD & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_FINL_DELV_DATE"), "yyyy/MM/dd") & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DELV_SERVICE_CD")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DELV_SHIP_NUMBER")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_SELLER_CD"))


                    Case REPORTID_2
                        strCurrentKey = fnc.DB2String(srcRow.Item("OL_DELV_SHIP_NUMBER")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DIRCT_DELV_DATE"), "yyyy/MM/dd") & ":" & _
                                        strDIRCT_DELV_CD & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_DELV_SERVICE_CD")) & ":" & _
                                        fnc.DB2String(srcRow.Item("OL_SELLER_CD")) & ":" & _
                                        fnc.DB2String(srcRow.Item("PI_SHIP_DATE"), "yyyy/MM/dd")
                End Select

                ' Example: a key with 130 distinct final-delivery entries fills 60, 60 and 10
                ' slots, giving PAGE 1, 2 and 3, each with TOTAL_PAGE 3. The 60 test runs on the
                ' row after the 60th entry, so that row starts the next page even if it repeats
                ' the last entry.
                If strKeep <> strCurrentKey OrElse intFinDelvCount >= 60 Then
                    ' キーが変わるか最終納品先が60件に達したら改ページ
                    If lngOutCount > 0 Then
                        IntPage = IntPage + 1
                        fnc.setObj2DrNoNull(row, "PAGE", IntPage)
                        PrintDataSet.Tables(0).Rows.Add(row)
                        ' Only a key change records the page count and restarts numbering; a break
                        ' at 60 keeps counting within the same key.
                        If strKeep <> strCurrentKey Then
                            numberPerKey.Add(strKeep, IntPage)
                            IntPage = 0
                        End If
                    End If
                    ' Header fields come from the first source row of each page. strFinDelvKept is
                    ' cleared so that this row's final-delivery entry takes slot 1.
                    strKeep = strCurrentKey
                    row = PrintDataSet.Tables(0).NewRow
                    intFinDelvCount = 0
                    strFinDelvKept = String.Empty

                    For intLoop As Integer = 0 To rowsDetail.Length - 1
                        If IsDBNull(srcRow(Pxml.getDBColumnName(rowsDetail(intLoop)))) Then
                            ' Null source values are stored as empty strings, which the '' branch
                            ' of getSQLString matches when a key field is blank.
                            fnc.setObj2DrNoNull(row, Pxml.getXSDColumnName(rowsDetail(intLoop)), "")
                        Else
                            ' Writing the edited code keeps this column equal to the key item, so
                            ' the OL_DIRCT_DELV_CD filter in the TOTAL_PAGE pass finds these rows.
                            If Pxml.getXSDColumnName(rowsDetail(intLoop)) = "OL_DIRCT_DELV_CD" Then
                                ' XSD上の項目名がOL_DIRCT_DELV_CDのものは編集後の直接納品先コードに置き換え
                                fnc.setObj2DrNoNull(row, Pxml.getXSDColumnName(rowsDetail(intLoop)), strDIRCT_DELV_CD)
                            Else
                                ' 日付は時刻を付けず、キーと同じ yyyy/MM/dd で入れる（TOTAL_PAGE の絞り込みがキーの値と比べる）
                                fnc.setObj2DrNoNull(row, Pxml.getXSDColumnName(rowsDetail(intLoop)), fnc.DB2String(srcRow(Pxml.getDBColumnName(rowsDetail(intLoop))), "yyyy/MM/dd"))
                            End If

                        End If
                    Next

                    If strRptID = REPORTID_1 OrElse strRptID = REPORTID_3 Then
                        'バーコード印字
                        Dim strBarCode1 As String = String.Empty
                        Dim strBarCode2 As String = String.Empty
                        Dim Bar As New AdvanceSoftware.VBBarCode4.BarCodeControl

                        ' Each value gets the digit from CheckDidit_Calculation appended before it
                        ' becomes a barcode. The seller code goes to BARCODE_IMAGE_1 and the ship
                        ' number to BARCODE_IMAGE_2.
                        strBarCode2 = "490000" & fnc.DB2String(srcRow.Item("OL_SELLER_CD"))
                        strBarCode1 = "45" & fnc.DB2String(srcRow.Item("OL_DELV_SHIP_NUMBER"))
                        strBarCode2 = strBarCode2 & CheckDidit_Calculation(strBarCode2)
                        strBarCode1 = strBarCode1 & CheckDidit_Calculation(strBarCode1)


                        ' When the control rejects the value, CreateBarCodeFile has already shown
                        ' a message, and the image column stays unset for this page.
                        If CreateBarCodeFile(Bar, strBarCode2) Then
                            imgBarCode = Bar.GetBarCodeImage(Imaging.ImageFormat.Bmp)
                            ' The shared stream is emptied first; without this, ToArray would
                            ' return leftover bytes from a longer earlier image.
                            bmp.SetLength(0)
                            imgBarCode.Save(bmp, Imaging.ImageFormat.Bmp)
                            imgBarCode.Dispose()
                            bytBarCode = bmp.ToArray
                            fnc.setObj2DrNoNull(row, "BARCODE_IMAGE_1", bytBarCode)
                        End If

                        If CreateBarCodeFile(Bar, strBarCode1) Then
                            imgBarCode = Bar.GetBarCodeImage(Imaging.ImageFormat.Bmp)
                            bmp.SetLength(0)
                            imgBarCode.Save(bmp, Imaging.ImageFormat.Bmp)
                            imgBarCode.Dispose()
                            bytBarCode = bmp.ToArray
                            fnc.setObj2DrNoNull(row, "BARCODE_IMAGE_2", bytBarCode)
                        End If

                    End If


                    ' Person and contact fields are copied from the page's first source row, like
                    ' the other header fields.
                    If strRptID = REPORTID_2 Then
                        fnc.setObj2DrNoNull(row, "PI_SHIP_DATE", fnc.DB2String(srcRow("PI_SHIP_DATE"), "yyyy/MM/dd"))
                        fnc.setObj2DrNoNull(row, "PI_PERSON", srcRow("PI_PERSON"))
                        fnc.setObj2DrNoNull(row, "PI_PERSON_KANA", srcRow("PI_PERSON_KANA"))
                        fnc.setObj2DrNoNull(row, "PI_TEL", srcRow("PI_TEL"))
                        fnc.setObj2DrNoNull(row, "PI_FAX", srcRow("PI_FAX"))
                    End If

                End If
                ' Counts processed source rows; its only use is to skip the add when the first row
                ' opens a page.
                lngOutCount = lngOutCount + 1

                ' 最終納品先に対する処理
                Select Case strRptID
                    ' strFinDelvCurrent decides whether a new slot is used, while strFinDelvCode
                    ' is what is printed. In REPORTID_3, two rows with the same code but different
                    ' category names take two slots.
                    Case REPORTID_1 ' 最終納品先コードの先頭４桁でまとめる
                        strFinDelvCode = Left(fnc.DB2String(srcRow.Item("OL_FINL_DELV_CD")), 4)

                        strFinDelvCurrent = strFinDelvCode
                    Case REPORTID_3
                        strFinDelvCode = fnc.DB2String(srcRow.Item("OL_FINL_DELV_CD"))

                        strFinDelvCurrent = fnc.DB2String(srcRow.Item("OL_CATEG_NAME1")) & strFinDelvCode
                    Case REPORTID_2
                        strFinDelvCode = Left(fnc.DB2String(srcRow.Item("OL_FINL_DELV_CD")), 4)

                        strFinDelvCurrent = strFinDelvCode
                End Select
                ' Only consecutive repeats are merged: the sequence A, A, B, A uses three slots
                ' (A, B, A), because only the previous value is kept. Slots are numbered from 1
                ' and name the columns FINL_DELV_CODE_n, FINL_DELV_NAME_n and FINL_DELV_KANA_n.
                If strFinDelvKept <> strFinDelvCurrent Then
                    intFinDelvCount = intFinDelvCount + 1
                    fnc.setObj2DrNoNull(row, "FINL_DELV_CODE_" & intFinDelvCount.ToString, strFinDelvCode)
                    fnc.setObj2DrNoNull(row, "FINL_DELV_NAME_" & intFinDelvCount.ToString, srcRow("OL_FINL_DELV_NAME"))
                    fnc.setObj2DrNoNull(row, "FINL_DELV_KANA_" & intFinDelvCount.ToString, srcRow("OL_FINL_DELV_KANA"))
                    If strRptID = REPORTID_3 Then
                        fnc.setObj2DrNoNull(row, "CATEG_NAME1_" & intFinDelvCount.ToString, srcRow("OL_CATEG_NAME1"))
                    End If
                End If
                strFinDelvKept = strFinDelvCurrent


            Next

            ' The last page is still open after the loop and is added here with its key's count.
            ' With no source rows, row stays Nothing and nothing is added.
            If Not row Is Nothing Then
                '最後の行
                IntPage = IntPage + 1
                fnc.setObj2DrNoNull(row, "PAGE", IntPage)
                PrintDataSet.Tables(0).Rows.Add(row)
                numberPerKey.Add(strKeep, IntPage)
            End If

            If numberPerKey.Count > 0 Then
                For Each strKey As String In numberPerKey.Keys
                    ' Items come back in the order they were joined, so the keyitem indexes match
                    ' the field order built in the loop.
                    Dim keyitem() As String = strKey.Split(":"c)
                    Select Case strRptID
                        Case REPORTID_1
                            strNarrow = getSQLString("OL_DELV_SHIP_NUMBER", keyitem(0).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DIRCT_DELV_DATE", keyitem(1).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DIRCT_DELV_CD", keyitem(2).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DELV_SERVICE_CD", keyitem(3).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_SELLER_CD", keyitem(4).ToString)
                        Case REPORTID_3
                            strNarrow = getSQLString("OL_DELV_CD", keyitem(0).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DIRCT_DELV_CD", keyitem(1).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_FINL_DELV_DATE", keyitem(2).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DELV_SERVICE_CD", keyitem(3).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DELV_SHIP_NUMBER", keyitem(4).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_SELLER_CD", keyitem(5).ToString)

                        Case REPORTID_2
                            strNarrow = getSQLString("OL_DELV_SHIP_NUMBER", keyitem(0).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DIRCT_DELV_DATE", keyitem(1).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DIRCT_DELV_CD", keyitem(2).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_DELV_SERVICE_CD", keyitem(3).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("OL_SELLER_CD", keyitem(4).ToString) & " AND "
                            strNarrow = strNarrow & getSQLString("PI_SHIP_DATE", keyitem(5).ToString)
                    End Select

                    ' Every page row of the key matches, since its columns hold the same formatted
                    ' values the key was built from.
                    rows = PrintDataSet.Tables(0).Select(strNarrow)

                    For Each totalRow As DataRow In rows
                        fnc.setObj2DrNoNull(totalRow, "TOTAL_PAGE", GetIntegerItem(numberPerKey.Item(strKey)))

                    Next


                Next
            End If

            ' Marks the added rows as unchanged before the data set is handed to the caller.
            PrintDataSet.AcceptChanges()


            setXsd = True

        Catch ex As Exception
            MsgBox("ホシノ様専用センター納品書／個口納品書出力エラー:" & ex.Message & vbNewLine & ex.StackTrace)
            setXsd = False
        End Try

    End Function

    ''' <summary>
    ''' Builds one DataTable filter term. Single quotes are doubled, so O'N becomes OL_SELLER_CD =
    ''' 'O''N'. An empty key item yields a term whose '' comparison matches the blank strings stored
    ''' for null source values.
    ''' </summary>
    Private Function getSQLString(ByVal colName As String, ByVal keyString As String) As String
        Try
            If keyString = String.Empty Then
                Return "(" & colName & " = NULL OR " & colName & " = '')"
            Else
                Return colName & " = '" & keyString.Replace("'", "''") & "'"
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Converts the page count stored in numberPerKey; DBNull, an unparsable value or any exception
    ''' yields 0.
    ''' </summary>
    Private Function GetIntegerItem(ByVal obj As Object) As Integer
        Try
            Dim listPage As Integer = 0
            If IsDBNull(obj) Then
                Return 0
            Else
                If Integer.TryParse(obj, listPage) Then
                    Return listPage
                Else
                    Return 0
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Sets every control property before Value, with repainting turned off until the last
    ''' setting. An exception shows a message and returns False, so the caller stores no image
    ''' for that value.
    ''' </summary>
    Private Function CreateBarCodeFile(ByRef barCtrl As AdvanceSoftware.VBBarCode4.BarCodeControl, ByVal itemCode As String) As Boolean
        Try

            barCtrl.RePaint = False                     '再描画
            barCtrl.Type = 0                            'バーコードタイプ
            barCtrl.Unit = 0                            '座標の単位
            barCtrl.DpiX = 100                          '出力解像度（DPI）
            barCtrl.DpiY = 100
            barCtrl.Zoom = 0                            '拡大率
            barCtrl.Element = 1                         'エレメント幅
            barCtrl.BarHeight = 83                      'バー高さ
            barCtrl.BarWidth = 213                      'バー幅
            barCtrl.CharSize = 0                        '人間可読キャラクタ幅
            barCtrl.Rotate = 0                          '回転
            barCtrl.ShowMessage = False                 'メッセージ表示
            barCtrl.ShowBearer = False                  '太線表示
            barCtrl.FlatHeight = True                   'フラットバー
            barCtrl.CheckCharMode = False               'チェックキャラクタmode
            barCtrl.BlackRatio = 100                    'ブラックバーの調整
            barCtrl.BarRatio = 2                        'バー比率
            barCtrl.CharGap = 0                         '外部キャラクタ間隔(Single)
            barCtrl.Quiet = 0                           '左端スペース幅(Single)
            barCtrl.RePaint = True                      '再描画
            barCtrl.Value = itemCode                    'バーコード値を設定
            Return True
        Catch ex As Exception
            MsgBox("納品明細書 バーコード取得エラー:" & ex.Message & vbNewLine & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums the digits at odd and at even positions, counted from the left starting at 1. It
    ''' weights the even sum by 3 and returns the ten's complement of the total's last digit, cut to
    ''' one digit. Example: "12" gives odd sum 1, even sum 2, total 7, result 3. "123" gives
    ''' 2*3+4=10, then 10-0=10, result 0. A non-digit character makes CLng throw, and the exception
    ''' is rethrown to the caller.
    ''' </summary>
    Public Function CheckDidit_Calculation(ByVal prmnum As String) As Long
        Try

            Dim len_num As Long             '桁数
            Dim odd_sum As Long             '奇数桁の合計
            Dim even_sum As Long            '偶数桁の合計
            Dim idx1 As Long                'ループカウンタ
            Dim tmpnum As Long              '計算用
            Dim chknum As Long              'チェックディジット

            '桁数を算出
            len_num = Len(prmnum)

            '桁数分ループ
            For idx1 = 1 To Len(prmnum)

                If idx1 Mod 2 = 0 Then
                    '偶数
                    even_sum = even_sum + CLng(Mid(prmnum, idx1, 1))
                Else
                    '奇数
                    odd_sum = odd_sum + CLng(Mid(prmnum, idx1, 1))
                End If

            Next idx1

            '偶数桁合計 * 3 + 奇数桁合計 の下１桁の10の補数をチェックディジットとする
            tmpnum = even_sum * 3
            tmpnum = tmpnum + odd_sum
            ' A total ending in 0 gives 10 here, which the next line cuts to 0; an empty input
            ' gives total 0 and so result 0.
            chknum = 10 - CDbl(Right(CStr(tmpnum), 1))
            'バーコードは末尾１桁のみ利用
            chknum = CLng(Right(CStr(chknum), 1))
            CheckDidit_Calculation = chknum

        Catch ex As Exception
            Throw ex
        End Try
    End Function


End Class
