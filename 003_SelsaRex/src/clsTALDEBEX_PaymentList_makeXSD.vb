' Builds the print DataSet for a payment statement report from a query result table. setXsd first
' reads the report definition through clsPrintXml and loads the XSD schema. It then scans rows
' whose collation result is '00', grouped by payer, claim and period, and folds their amounts into
' one header row per group, kept in a hash table under the group key. Next it turns each '04' row
' into a detail row that starts from its group's header values and adds mapped columns, creator
' details and a store name. Finally it re-sorts those rows into the output set, so the creator
' properties and StoreList must be set before setXsd is called.
Option Explicit On 
Imports System
Imports System.Data.SqlTypes
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2ShareInfo
Imports VBBarCode4.BarCode
Imports IT2CommonLib.IT2EXHashTable
Public Class clsTALDEBEX_PaymentList_makeXSD
    ''' <summary>
    ''' Created anew on every setXsd call; supplies the mapping rows that pair a source DB column
    ''' name with an XSD column name.
    ''' </summary>
    Private Pxml As clsPrintXml
    ''' <summary>
    ''' Report definition path given to the constructor; it is opened only when setXsd calls
    ''' initReadXml.
    ''' </summary>
    Private strRptDefFile As String

    Private USER_NAME As String '作成者名
    Private USER_ADDRESS As String '作成者住所
    Private USER_TEL_NO As String '作成者TEL番号
    Private USER_POSTAL_CODE As String '作成者郵便番号
    ''' <summary>
    ''' Ship-location code to store name lookup read by getStoreName; it starts empty, so until a
    ''' caller supplies one every store name comes out empty.
    ''' </summary>
    Private STORE_LIST As New IT2CommonLib.IT2EXHashTable()

    '****************************************************************************************
    'クラス名　　｜clsTALDEBEX_PaymentList_makeXSD
    '機能　　　　｜コンストラクタ
    '引数　　　　｜ref:strRptDefFile 出力項目定義書名
    '****************************************************************************************
    Public Sub New(ByRef paraRptDefFile As String)

        ' Only stored here; a bad path surfaces later as setXsd returning False.
        strRptDefFile = paraRptDefFile

    End Sub

    Public Property UserName() As String
        Get
            Return USER_NAME
        End Get
        Set(ByVal value As String)
            USER_NAME = value
        End Set
    End Property
    Public Property UserAddress() As String
        Get
            Return USER_ADDRESS
        End Get
        Set(ByVal value As String)
            USER_ADDRESS = value
        End Set
    End Property
    Public Property UserPostalCode() As String
        Get
            Return USER_POSTAL_CODE
        End Get
        Set(ByVal value As String)
            USER_POSTAL_CODE = value
        End Set
    End Property
    Public Property UserTelephoneNo() As String
        Get
            Return USER_TEL_NO
        End Get
        Set(ByVal value As String)
            USER_TEL_NO = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the table reference, and setXsd reads whatever table is held at call
    ''' time.
    ''' </summary>
    Public Property StoreList() As IT2CommonLib.IT2EXHashTable
        Get
            Return STORE_LIST
        End Get
        Set(ByVal value As IT2CommonLib.IT2EXHashTable)
            STORE_LIST = value
        End Set
    End Property

    '****************************************************************************************
    'クラス名　　｜clsTALDEBEX_PaymentList_makeXSD
    '機能　　　　｜印刷対象のデータを作成する
    '引数　　　　｜paraDs:印刷対象データセット
    '　　　　　　｜strXsdFile:印刷用xsdファイルパス
    '｜ref:PrintDataSet:印刷用データセット
    '戻り値　　　｜True:処理成功、False:処理失敗
    '****************************************************************************************
    Public Function setXsd(ByVal paraDs As DataSet, _
                                        ByVal strXsdFile As String, _
                                        ByRef PrintDataSet As DataSet) As Boolean
        Try

            '-----------------------------------------------------------------------
            'ローカル変数宣言
            '-----------------------------------------------------------------------
            Dim drWork() As DataRow = Nothing
            Dim dr As DataRow = Nothing
            Dim DrAry() As DataRow = Nothing

            Dim cfd As New IT2CommonLib.ClsFuncDataSet

            Dim strNowGroupKey As String = String.Empty
            Dim strOldGroupKey As String = String.Empty

            Dim intPageRecCount As Integer = 0
            Dim intPageCount As Integer = 0

            Dim dsHeader As New DataSet
            Dim strHeaderGroupKey As String = String.Empty
            Dim strOldHeaderGroupKey As String = String.Empty
            Dim htHeader As New IT2CommonLib.IT2EXHashTable
            Dim drHeaderInfo As DataRow = Nothing

            Pxml = New clsPrintXml

            ' On failure PrintDataSet has not been assigned yet, so the caller's reference is left
            ' as it was.
            If Pxml.initReadXml(strRptDefFile) = False Then
                Return False
            End If

            '用紙１枚にあたりのXSD相当にするため、構造体の事前読み込み
            PrintDataSet = New DataSet
            PrintDataSet.ReadXmlSchema(strXsdFile)
            ' The clone has the schema but no rows, so working rows share the output's column
            ' order and the later ItemArray copies line up position by position.
            dsHeader = PrintDataSet.Clone

            ' Each element of DrAry is one mapping row, later resolved through getDBColumnName and
            ' getXSDColumnName.
            If Pxml.getDataMapDataRowAry(DrAry) = False Then
                Return False
            End If

            '-----------------------------------------------------------------------
            '明細の編集
            '------------------------------------------------------------------------

            intPageRecCount = 0
            intPageCount = 0

            '結果が「00」の一連の行の明細を出力する編集を行う

            drWork = paraDs.Tables(0).Select("PL_COLLATION_RESULT = '00'", _
                                              "PL_PAYER_CD,PL_CLAIM_CD,PL_START_DATE,PL_END_DATE")

            ' The sort order matches the parts of the group key, so all rows of one group arrive
            ' together; the break test below depends on that.
            For Each row As DataRow In drWork
                ' Key is payer code, claim code, start date and end date joined as text, with
                ' DBNull parts becoming empty strings.
                strNowGroupKey = String.Concat(GetStringItem(row("PL_PAYER_CD")),
                                               GetStringItem(row("PL_CLAIM_CD")),
                                               GetStringItem(row("PL_START_DATE") & GetStringItem(row("PL_END_DATE"))))
                ' A key change closes the previous header and opens a new one; intPageRecCount > 0
                ' skips the save on the first row, when dr is still Nothing.
                If strNowGroupKey.Equals(strOldGroupKey) = False Then

                    If intPageRecCount > 0 Then

                        If htHeader.ContainsKey(strOldGroupKey) = False Then
                            ' If a key was stored already, the first header kept for it stays.
                            htHeader.Add(strOldGroupKey, dr)
                        End If

                    End If

                    dr = Nothing
                    ' Header rows are detached and never added to dsHeader; they live only in
                    ' htHeader.
                    dr = dsHeader.Tables(0).NewRow
                    cfd.setObj2DrNoNull(dr, "PK001_TWL_HOUJIN_KBN", GetStringItem(row("PL_PAYER_CD")))
                    cfd.setObj2DrNoNull(dr, "PK001_TWL_TRI_CD", GetStringItem(row("PL_CLAIM_CD")))
                    cfd.setObj2DrNoNull(dr, "PK001_TWL_PAY_BEGI_DATE", GetStringItem(row("PL_START_DATE")))
                    cfd.setObj2DrNoNull(dr, "PK001_TWL_PAY_END_DATE", GetStringItem(row("PL_END_DATE")))
                End If

                ' Each row contributes its signed amount to a column picked by its contents code.
                Select Case GetStringItem(row("PL_PAY_CONTENTS"))
                    Case "3001"
                        ' For "3001" the amount counts only when the individual code is "0000".
                        If GetStringItem(row("PL_PAY_CONTENTS_INDIVIDUAL")) = "0000" Then
                            cfd.setObj2DrNoNull(dr, "PK001_TWL_PAY_SUM", getPaymentPrice(row))
                        End If
                    Case "3002"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_SOUSAI_SUM", getPaymentPrice(row))
                    Case "3003"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TRANSFER_AMT", getPaymentPrice(row))
                End Select

                ' This choice is independent of the one above, so a row with contents "3002" and
                ' individual "2010" writes the same amount to both PK001_TWL_SOUSAI_SUM and
                ' PK001_TWL_EXTRA_SOUSAI_AMT.
                Select Case GetStringItem(row("PL_PAY_CONTENTS_INDIVIDUAL"))
                    Case "1010"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_PRE_PAY_ZAN", getPaymentPrice(row))
                    Case "1020"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_PRE_PAY_AMT", getPaymentPrice(row))
                    Case "1030"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_CUR_SIIRE_AMT", getPaymentPrice(row))
                    Case "1040"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TMP_PAY_TAX", getPaymentPrice(row))
                    Case "1050"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_CUR_PAY_ZAN", getPaymentPrice(row))
                    Case "1060"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_NEX_OVER_AMT", getPaymentPrice(row))
                    Case "1070"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_STOP_AMT", getPaymentPrice(row))
                    Case "1080"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_CUR_PAY_YOTEI_AMT", getPaymentPrice(row))
                    Case "1090"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_CUR_PAY_FIX_AMT", getPaymentPrice(row))
                    Case "2010"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_EXTRA_SOUSAI_AMT", getPaymentPrice(row))
                    Case "2020"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_CENTER_USEAGE", getPaymentPrice(row))
                    Case "2030"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TA_AMT", getPaymentPrice(row))
                    Case "2040"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TAG_AMT", getPaymentPrice(row))
                    Case "2050"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_MAIL_AMT", getPaymentPrice(row))
                    Case "2060"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TMP_REC_TAX", getPaymentPrice(row))
                    Case "2070"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_NITTSU_ADV", getPaymentPrice(row))
                    Case "2080"
                        cfd.setObj2DrNoNull(dr, "PK001_TWL_TRANSFER_FEE", getPaymentPrice(row))
                End Select


                ' Only ever compared with zero, to tell whether a header row has been started.
                intPageRecCount = intPageRecCount + 1

                strOldGroupKey = strNowGroupKey
            Next

            '最後の少端数のヘッダーデータセット
            If intPageRecCount > 0 Then
                ' The last group has no following key change, so its header is stored here.
                If htHeader.ContainsKey(strOldGroupKey) = False Then
                    htHeader.Add(strOldGroupKey, dr)
                End If
            End If

            '結果が「04」の一連の行のみ該当のスタッフ(商品)を出力する編集を行う
            drWork = paraDs.Tables(0).Select("PL_COLLATION_RESULT = '04'", _
                                              "PL_PAYER_CD,PL_CLAIM_CD,PL_START_DATE,PL_END_DATE")

            ' Every '04' row becomes one output row.
            For Each row As DataRow In drWork
                strNowGroupKey = String.Concat(GetStringItem(GetStringItem(row("PL_PAYER_CD"))),
                                               GetStringItem(row("PL_CLAIM_CD")),
                                               GetStringItem(row("PL_START_DATE") & GetStringItem(row("PL_END_DATE"))))

                ' When no '00' group shares the key, the header columns keep the new row's default
                ' values.
                dr = dsHeader.Tables(0).NewRow

                If htHeader.ContainsKey(strNowGroupKey) = True Then
                    drHeaderInfo = htHeader.Item(strNowGroupKey)
                    ' Copies every header value at once; this works because both rows come from
                    ' the same cloned table.
                    dr.ItemArray = drHeaderInfo.ItemArray
                End If

                ' Copies each mapped source column into its XSD column, writing DBNull explicitly
                ' when the source is null.
                For j As Integer = 0 To DrAry.Length - 1
                    If IsDBNull(row(Pxml.getDBColumnName(DrAry(j)))) Then
                        cfd.setObj2DrNoNull(dr, Pxml.getXSDColumnName(DrAry(j)), DBNull.Value)
                    Else
                        cfd.setObj2DrNoNull(dr, Pxml.getXSDColumnName(DrAry(j)), row(Pxml.getDBColumnName(DrAry(j))))
                    End If

                Next
                ' Creator details come from the properties and are identical on every detail row.
                cfd.setObj2DrNoNull(dr, "PK001_TWL_TRI_NM", USER_NAME)
                cfd.setObj2DrNoNull(dr, "PK001_TWD1_POST", USER_POSTAL_CODE)
                cfd.setObj2DrNoNull(dr, "PK001_TWD1_ADDRESS", USER_ADDRESS)
                cfd.setObj2DrNoNull(dr, "PK001_TWD1_TEL", USER_TEL_NO)
                ' Unknown ship-location codes give an empty store name.
                cfd.setObj2DrNoNull(dr, "PK001_TWD1_TENPO_NAME", getStoreName(GetStringItem(row("PL_SHIPLOC_CD"))))
                ' The detail row's own signed amount, computed the same way as the header amounts.
                cfd.setObj2DrNoNull(dr, "PK001_TWD1_SIIRE_AMT", getPaymentPrice(row))

                ' Runs after all assignments, so only columns still null are set to zero.
                valueDataZeroSet(dr)

                ' Only detail rows are added, so a '00' group with no matching '04' rows produces
                ' no output.
                dsHeader.Tables(0).Rows.Add(dr)
            Next


            '日付・部門（課税）・部門（非課税）・得意先コード順で印刷用データセットにセットしなおす

            drWork = dsHeader.Tables(0).Select("", "PK001_TWL_HOUJIN_KBN,PK001_TWL_PAY_BEGI_DATE,PK001_TWL_PAY_END_DATE,PK001_TWL_TRI_CD,PK001_TWD1_DEN_DATE,PK001_TWD1_DELI_DATE,PK001_TWD1_BUMON_CD,PK001_TWD1_TENPO_CD,PK001_TWD1_DEN_NO")

            ' Rows are copied in the sort order set just above, which is what the printed order
            ' follows.
            For Each row As DataRow In drWork
                dr = PrintDataSet.Tables(0).NewRow
                dr.ItemArray = row.ItemArray
                PrintDataSet.Tables(0).Rows.Add(dr)
            Next

            ' Marks all copied rows as unchanged.
            PrintDataSet.AcceptChanges()

            '----------------------------------------------------------------
            'end of function
            '----------------------------------------------------------------
            Return True
        Catch ex As Exception

            ' Any exception shows the message and stack trace and returns False; PrintDataSet may
            ' already hold a partly built result.
            MsgBox("山川商店（ＢＭＳ）様専用仕入先明細帳出力エラー:" & ex.Message & vbCrLf & ex.StackTrace)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' 対象金額取得処理
    ''' </summary>
    ''' <param name="dr"></param>
    ''' <returns>金額</returns>
    ''' <remarks></remarks>
    Private Function getPaymentPrice(ByVal dr As DataRow) _
                                                        As Decimal
        ' Amount is PL_PAYMENT_PRICE, negated when PL_PAYMENT_SIGN is "-"; for example sign "-"
        ' with price "1500" gives -1500, and a null or unparseable price gives 0.
        Try

            If GetStringItem(dr("PL_PAYMENT_SIGN")) = "-" Then
                Return 0 - GetDecimalItem(dr("PL_PAYMENT_PRICE"), 0)
            End If

            Return GetDecimalItem(dr("PL_PAYMENT_PRICE"), 0)


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Gives zero to null numeric columns in a detail row, so they do not stay empty.
    ''' </summary>
    Private Sub valueDataZeroSet(ByRef dr As DataRow)
        Try

            Dim cfd As New IT2CommonLib.ClsFuncDataSet

            For f As Integer = 0 To dr.Table.Columns.Count - 1

                ' Matching is by substring of the upper-cased type name: "SYSTEM.INT32" contains
                ' "INT32" at index 7, which is greater than 0, so it matches; Decimal, Int64 and
                ' String columns are not touched.
                If dr.Table.Columns(f).DataType.FullName.ToUpper.IndexOf("INT32") > 0 OrElse dr.Table.Columns(f).DataType.FullName.ToUpper.IndexOf("DOUBLE") > 0 Then

                    If dr.Item(dr.Table.Columns(f).ColumnName) Is DBNull.Value Then

                        cfd.setObj2DrNoNull(dr, dr.Table.Columns(f).ColumnName, 0)

                    End If

                End If

            Next


        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Private Function getStoreName(ByVal StoreCode As String) _
                                                        As String
        Try

            ' A code not in the table returns an empty string rather than raising an error.
            If STORE_LIST.ContainsKey(StoreCode) = False Then
                Return String.Empty
            End If

            Return GetStringItem(STORE_LIST.Item(StoreCode))

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Turns any cell value into text, using an empty string for DBNull.
    ''' </summary>
    Private Function GetStringItem(ByVal obj As Object) As String

        Try
            ' A Nothing argument makes ToString throw, and the Catch then returns an empty string
            ' as well.
            If IsDBNull(obj) Then
                Return String.Empty
            End If
            Return obj.ToString
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Parses a cell as Decimal; DBNull gives 0, and text that fails parsing returns OverFlowDec,
    ''' which defaults to 0.
    ''' </summary>
    Private Function GetDecimalItem(ByVal obj As Object, Optional OverFlowDec As Decimal = 0) As Decimal
        Try
            Dim ret As Decimal = 0

            If IsDBNull(obj) Then
                Return 0
            End If
            ' Parsing uses Decimal.TryParse on the text form with the current culture, so "12a"
            ' fails and falls through to OverFlowDec.
            If Decimal.TryParse(CStr(obj), ret) Then
                Return ret
            End If
            Return OverFlowDec
        Catch ex As Exception
            Return 0
        End Try
    End Function


End Class
