' Builds and prints a payment list that matches invoice-list rows against payment-list rows, and
' leaves other reports to the base print form. When the third report option is chosen, outPint
' first calls LocalmakePrintDataSet. That method loads both tables into the shared InvDs and PayDs
' fields, filtered by the closing date and delivery-location range picked in the combo boxes. It
' then calls LocalmakeXsdDs, which pairs rows on seven key columns and writes one status-tagged
' print row for each invoice line and for each unpaired payment line. setWhereComboBox fills those
' combo boxes from the same two tables, and makeXsdDs, with getUserInfo and getStoreList, feeds
' two report-specific dataset builders.
Option Strict Off
Option Explicit On

Imports SelsaRex

Public Class FrmV7PrintOutPayment

    ''' <summary>
    ''' Passes the shared info object and this screen's display key to the base form before the
    ''' designer builds the controls.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo, "DISP_RptV7PrintOutPayment")

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

    Dim i As Integer = 0
    ''' <summary>
    ''' Helper whose setObj2DrNoNull writes every field copied into a print row below.
    ''' </summary>
    Public FuncDs As New IT2CommonLib.ClsFuncDataSet
    Dim dcWK As DataColumn
    ''' <summary>
    ''' InvDs and PayDs are created and filled by LocalmakePrintDataSet and then read by outPint and
    ''' LocalmakeXsdDs, so they hold data only after a successful load. PrintDataSet is rebuilt from
    ''' the report schema on each LocalmakeXsdDs call.
    ''' </summary>
    Dim InvDs, PayDs, PrintDataSet As DataSet, CodeListFile As String
    ''' <summary>
    ''' Working rows shared by both passes of LocalmakeXsdDs: InputRow is reassigned for each print
    ''' row, and the key arrays hold the sorted selections from the invoice and payment tables.
    ''' </summary>
    Dim InputRow As DataRow, InvDrKeyAry(), PayDrKeyAry(), PayDrAry() As DataRow

    ''' <summary>
    ''' Runs the base load and display setup first, then, for certain chain modes, shows a bold
    ''' notice about how the payment list prints.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
        InitDisplay()

        ' Only the listed modes change the label; for any other mode lblMsg keeps the state
        ' InitDisplay or the designer gave it.
        Select Case Info.CHAIN_MODE
            Case 14003, 18001, 20001
                ' Warns that the tax rate prints as "0.0" when it has not been set.
                Me.lblMsg.Text = "※支払明細リストは[税率]が設定されていない場合、""0.0""と印字されます"
                Me.lblMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold)
                Me.lblMsg.Visible = True
            Case 30001
                ' Warns that the store name is not printed for store codes not registered in the
                ' delivery-destination master.
                Me.lblMsg.Text = "※納品先マスタに登録のない店舗コードの「店舗」（店舗名称）は印字されません"
                Me.lblMsg.Font = New System.Drawing.Font("ＭＳ ゴシック", 10.0!, System.Drawing.FontStyle.Bold)
                Me.lblMsg.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Second step of the local print path, and it needs InvDs and PayDs loaded by
    ''' LocalmakePrintDataSet first. It adds three working columns to the loaded tables, walks the
    ''' invoice rows in key order and looks up the matching payment row for each. It then walks the
    ''' payment rows that no invoice row claimed and hands the result to printProc. Because it adds
    ''' columns, a second run on the same InvDs and PayDs would hit the existing column names, so
    ''' each run needs a fresh load. Any exception shows a message and returns False.
    ''' </summary>
    Public Overloads Function LocalmakeXsdDs(ByRef printProc As clsPrintOutProc) As Boolean
        Try
            '2013/10/24 メーカー端末一括 start --------------------------------------------------------------------------
            '--EDIBasicFlagのコードリストのXML格納先
            CodeListFile = System.IO.Path.Combine(Me.Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
            Dim codeListEbm As IT2CommonLib.clsCodeListXml

            If CodeListFile <> String.Empty Then
                codeListEbm = New IT2CommonLib.clsCodeListXml(CodeListFile)
                codeListEbm.initCodeList()
            End If
            '2013/10/24 メーカー端末一括 end ----------------------------------------------------------------------------

            PrintDataSet = New DataSet

            ' Print rows take their columns from the report's schema file named by printProc, so
            ' the IP_ names written below refer to that schema.
            PrintDataSet.ReadXmlSchema(printProc.strXsdFile)

            ' Working columns: IL_STATUS holds the invoice row's match status, PL_STATUS holds the
            ' payment row's status, and PL_PAYONLY_FLAG marks payment rows already paired with an
            ' invoice row.
            dcWK = New DataColumn("IL_STATUS")
            InvDs.Tables(0).Columns.Add(dcWK)
            dcWK = New DataColumn("PL_STATUS")
            PayDs.Tables(0).Columns.Add(dcWK)
            dcWK = New DataColumn("PL_PAYONLY_FLAG")
            PayDs.Tables(0).Columns.Add(dcWK)

            ' The empty filter selects every invoice row; the sort order fixes the order in which
            ' invoice lines appear on the printout.
            InvDrKeyAry = InvDs.Tables(0).Select("", "IL_PAYER_CD,IL_BUYER_CD,IL_CLAIM_CD,IL_END_DATE,IL_SHIPLOC_CD,IL_TRANS_OWNERSHIP_DATE,IL_TRADE_NUMBER")

            Dim objR As DataRow
            Dim strComparePay As String
            For Each objR In InvDrKeyAry
                ' Looks up payment rows that share all seven key values with this invoice row.
                ' PL_END_DATE is compared unquoted, as a number, and the other keys as text. Only
                ' the first match is used below.
                PayDrKeyAry = PayDs.Tables(0).Select("PL_PAYER_CD = '" & objR("IL_PAYER_CD") & "' and PL_BUYER_CD = '" & objR("IL_BUYER_CD") & "'and PL_CLAIM_CD = '" & objR("IL_CLAIM_CD") & "' and PL_END_DATE = " & objR("IL_END_DATE") & " and PL_SHIPLOC_CD = '" & objR("IL_SHIPLOC_CD") & "' and PL_TRANS_OWNERSHIP_DATE = '" & objR("IL_TRANS_OWNERSHIP_DATE") & "' and PL_TRADE_NUMBER = '" & objR("IL_TRADE_NUMBER") & "'", "PL_PAYER_CD,PL_BUYER_CD,PL_CLAIM_CD,PL_END_DATE,PL_SHIPLOC_CD,PL_TRANS_OWNERSHIP_DATE,PL_TRADE_NUMBER")
                InputRow = PrintDataSet.Tables(0).NewRow

                ' Matched branch: the invoice row gets status "0" or "1", and the print row
                ' carries both the invoice and the payment amounts and tax.
                If PayDrKeyAry IsNot "" AndAlso PayDrKeyAry.Length > 0 Then
                    ' Sign and price are joined as text on both sides, so sign "-" and price
                    ' "1500" give "-1500". The comparison is textual: "-1500" against "-1500"
                    ' gives status "0", and any difference, including formatting such as leading
                    ' zeros, gives "1".
                    Dim strCompareInv As String = objR("IL_CLAIM_SIGN") & objR("IL_CLAIM_PRICE")
                    strComparePay = PayDrKeyAry(0)("PL_PAYMENT_SIGN") & PayDrKeyAry(0)("PL_PAYMENT_PRICE")
                    If strCompareInv = strComparePay Then
                        objR("IL_STATUS") = "0"
                    Else
                        objR("IL_STATUS") = "1"
                    End If

                    ' Marks the paired payment row so that the second pass does not print it again
                    ' as a payment-only line.
                    PayDrKeyAry(0)("PL_PAYONLY_FLAG") = "1"

                    FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", objR("IL_CHAIN_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", objR("IL_PAYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", objR("IL_BUYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", objR("IL_BUYER_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", objR("IL_CLAIM_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", objR("IL_CLAIM_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", objR("IL_END_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", objR("IL_SHIPLOC_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", objR("IL_SHIPLOC_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", objR("IL_STATUS"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", objR("IL_TRANS_OWNERSHIP_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", objR("IL_TRADE_NUMBER"))
                    '2013/02/22 対象外商品区分 add start--------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", objR("IL_MAJOR_CATEG"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", objR("IL_SUB_MAJOR_CATEG"))
                    '2013/02/22 対象外商品区分 add end ----------

                    '2013/10/24 メーカー端末一括 start --特定テキスト変換処理------------------------------------------------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKeyAry(0)("PL_COLLATION_RESULT"))
                    If Not IsDBNull(PayDrKeyAry(0)("PL_COLLATION_RESULT")) Then
                        If (Not IsNothing(codeListEbm)) Then
                            ' With the code list loaded, the code goes through getFindCodeToNoCode
                            ' with the fixed arguments 11 and ":"; otherwise the raw value is
                            ' printed.
                            FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", codeListEbm.getFindCodeToNoCode("COLLATION_RESULT_CODE", CStr(PayDrKeyAry(0)("PL_COLLATION_RESULT")), 11, ":"))
                        Else
                            FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKeyAry(0)("PL_COLLATION_RESULT"))
                        End If
                    End If

                    ' In the matched branch, pay contents come from the invoice row and are
                    ' converted through the code list in the same way.
                    If Not IsDBNull(objR("IL_PAY_CONTENTS")) Then
                        If (Not IsNothing(codeListEbm)) Then
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", codeListEbm.getFindCodeToNoCode("PAY_CONTENTS_CODE", CStr(objR("IL_PAY_CONTENTS")), 11, ":"))
                        Else
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", objR("IL_PAY_CONTENTS"))
                        End If
                    End If

                    ' The payment-contents detail fields come only from the first matching payment
                    ' row.
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_INDIVIDUAL", PayDrKeyAry(0)("PL_PAY_CONTENTS_INDIVIDUAL"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_NAME", PayDrKeyAry(0)("PL_PAY_CONTENTS_NAME"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_KANA", PayDrKeyAry(0)("PL_PAY_CONTENTS_KANA"))

                    '2013/02/06 消費税対応  add start --------------------------------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PL_TOTAL_TAX", PayDrKeyAry(0)("PL_TOTAL_TAX"))
                    ' Amounts print as the same sign-plus-price text that was compared above.
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAYMENT_PRICE", PayDrKeyAry(0)("PL_PAYMENT_SIGN") & PayDrKeyAry(0)("PL_PAYMENT_PRICE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_IL_TOTAL_TAX", objR("IL_TOTAL_TAX"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_PRICE", objR("IL_CLAIM_SIGN") & objR("IL_CLAIM_PRICE"))
                    '2013/02/06 消費税対応  add end ----------------------------------
                Else
                    ' Unmatched invoice row: status "2", and only invoice-side fields are filled,
                    ' so payment amount, payment tax, collation result and payment-contents detail
                    ' are not set on this print row.
                    objR("IL_STATUS") = "2"

                    FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", objR("IL_CHAIN_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", objR("IL_PAYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", objR("IL_BUYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", objR("IL_BUYER_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", objR("IL_CLAIM_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", objR("IL_CLAIM_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", objR("IL_END_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", objR("IL_SHIPLOC_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", objR("IL_SHIPLOC_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", objR("IL_STATUS"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", objR("IL_TRANS_OWNERSHIP_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", objR("IL_TRADE_NUMBER"))
                    '2013/02/22 対象外商品区分 add start--------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", objR("IL_MAJOR_CATEG"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", objR("IL_SUB_MAJOR_CATEG"))
                    '2013/02/22 対象外商品区分 add end ----------

                    '2013/10/24 メーカー端末一括 start ----------------------------------------------------------------
                    If Not IsDBNull(objR("IL_PAY_CONTENTS")) Then
                        If (Not IsNothing(codeListEbm)) Then
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", codeListEbm.getFindCodeToNoCode("PAY_CONTENTS_CODE", CStr(objR("IL_PAY_CONTENTS")), 11, ":"))
                        Else
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", objR("IL_PAY_CONTENTS"))
                        End If
                    End If
                    '2013/10/24 メーカー端末一括 end -----------------------------------------------------------------

                    '2013/02/06 消費税対応  add start --------------------------------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_IL_TOTAL_TAX", objR("IL_TOTAL_TAX"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_PRICE", objR("IL_CLAIM_SIGN") & objR("IL_CLAIM_PRICE"))
                    '2013/02/06 消費税対応  add end ----------------------------------
                End If

                ' Each invoice row adds exactly one print row, whether it was matched or not.
                PrintDataSet.Tables(0).Rows.Add(InputRow)
            Next

            ' Commits the flag and status edits made in the first pass before the payment table is
            ' selected again.
            PayDs.AcceptChanges()

            ' The second pass covers every payment row, in the same key order as the invoice pass.
            PayDrAry = PayDs.Tables(0).Select("", "PL_PAYER_CD,PL_BUYER_CD,PL_CLAIM_CD,PL_END_DATE,PL_SHIPLOC_CD,PL_TRANS_OWNERSHIP_DATE,PL_TRADE_NUMBER")

            Dim objR2 As DataRow
            For Each objR2 In PayDrAry
                ' A payment row not flagged "1" by the first pass has no invoice partner and gets
                ' status "3"; only rows with status "3" become print rows.
                If objR2("PL_PAYONLY_FLAG") IsNot "1" Then
                    objR2("PL_STATUS") = "3"
                End If
                If objR2("PL_STATUS") Is "3" Then

                    ' Payment-only print row: every field comes from the payment side, so the
                    ' claim amount and invoice tax are not set.
                    InputRow = PrintDataSet.Tables(0).NewRow

                    FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", objR2("PL_CHAIN_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", objR2("PL_PAYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", objR2("PL_BUYER_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", objR2("PL_BUYER_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", objR2("PL_CLAIM_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", objR2("PL_CLAIM_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", objR2("PL_END_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", objR2("PL_SHIPLOC_CD"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", objR2("PL_SHIPLOC_KANA"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", objR2("PL_STATUS"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", objR2("PL_TRANS_OWNERSHIP_DATE"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", objR2("PL_TRADE_NUMBER"))
                    '2013/02/22 対象外商品区分 add start--------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", objR2("PL_MAJOR_CATEG"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", objR2("PL_SUB_MAJOR_CATEG"))
                    '2013/02/22 対象外商品区分 add end ----------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", objR2("PL_COLLATION_RESULT"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_INDIVIDUAL", objR2("PL_PAY_CONTENTS_INDIVIDUAL"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_NAME", objR2("PL_PAY_CONTENTS_NAME"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_KANA", objR2("PL_PAY_CONTENTS_KANA"))

                    '2013/02/06 消費税対応  add start --------------------------------
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PL_TOTAL_TAX", objR2("PL_TOTAL_TAX"))
                    FuncDs.setObj2DrNoNull(InputRow, "IP_PAYMENT_PRICE", objR2("PL_PAYMENT_SIGN") & objR2("PL_PAYMENT_PRICE"))
                    '2013/02/06 消費税対応  add end ----------------------------------

                    '2013/10/24 メーカー端末一括 start --特定テキスト変換処理------------------------------------------------
                    If Not IsDBNull(objR2("PL_COLLATION_RESULT")) Then
                        If (Not IsNothing(codeListEbm)) Then
                            FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", codeListEbm.getFindCodeToNoCode("COLLATION_RESULT_CODE", CStr(objR2("PL_COLLATION_RESULT")), 11, ":"))
                        Else
                            FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", objR2("PL_COLLATION_RESULT"))
                        End If
                    End If

                    If Not IsDBNull(objR2("PL_PAY_CONTENTS")) Then
                        If (Not IsNothing(codeListEbm)) Then
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", codeListEbm.getFindCodeToNoCode("PAY_CONTENTS_CODE", CStr(objR2("PL_PAY_CONTENTS")), 11, ":"))
                        Else
                            FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", objR2("PL_PAY_CONTENTS"))
                        End If
                    End If
                    '2013/10/24 メーカー端末一括 end -----------------------------------------------------------------

                    PrintDataSet.Tables(0).Rows.Add(InputRow)
                End If
            Next

            ' The built dataset reaches printProc only after both passes finish; if an exception
            ' occurs, nothing is handed over.
            printProc.setXsdDsFromXsdDs(PrintDataSet)
            Return True

        Catch ex As Exception
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' First step of the local print path. It creates fresh InvDs and PayDs and fills them through
    ''' printProc with the "Inv" and "Pay" queries, filtered by the chosen closing date and an
    ''' optional delivery-location range. It shows a message and returns False when a query reports
    ''' failure or any step throws.
    ''' </summary>
    Public Overloads Function LocalmakePrintDataSet(ByRef printProc As clsPrintOutProc) As Boolean

        Try
            InvDs = New DataSet
            PayDs = New DataSet
            'EXHash作成
            Dim htInvWhere As New IT2CommonLib.IT2EXHashTable
            Dim htPayWhere As New IT2CommonLib.IT2EXHashTable

            '作業対象
            Dim strInvEndDateKey As Object = scr.getSingleBindDBColumnName("IL_END")
            If Me.cboWhere1.Text <> "" Then
                ' An empty closing-date combo adds no condition, so all dates are loaded; a
                ' non-numeric entry makes CInt throw, and the Catch reports it.
                htInvWhere.Add(strInvEndDateKey, CInt(Me.cboWhere1.Text))
            End If
            Dim strPayEndDateKey As Object = scr.getSingleBindDBColumnName("PL_END")
            If Me.cboWhere1.Text <> "" Then
                htPayWhere.Add(strPayEndDateKey, CInt(Me.cboWhere1.Text))
            End If

            '納品先コード自
            Dim i1 As Integer
            Dim i2 As Integer
            Dim strInvShipCd1Key As Object
            Dim strPayShipCd1Key As Object
            strInvShipCd1Key = scr.getSingleBindDBColumnName("IL_SHIP")
            If Me.cboWhere3.Text <> "" Then
                ' Combo items are built as code ":" kana, so the code is the text before the first
                ' colon; "00123:ABC" gives "00123". Text without a colon makes InStr return 0, so
                ' Mid receives length -1 and throws into the Catch.
                i1 = InStr(Me.cboWhere3.Text, ":")
                Dim strShipCd1 As String = Mid(Me.cboWhere3.Text, 1, i1 - 1)
                ' The from-code becomes a ">=" condition and the to-code below a "<=" condition on
                ' the same key. Picking both gives an inclusive range, and picking one gives an
                ' open-ended range.
                htInvWhere.Add(strInvShipCd1Key, strShipCd1, False, ">=")
            End If
            '納品先コード至
            If Me.cboWhere4.Text <> "" Then
                i2 = InStr(Me.cboWhere4.Text, ":")
                Dim strShipCd1 As String = Mid(Me.cboWhere4.Text, 1, i2 - 1)
                htInvWhere.Add(strInvShipCd1Key, strShipCd1, False, "<=")
            End If
            '----
            strPayShipCd1Key = scr.getSingleBindDBColumnName("PL_SHIP")
            ' The same location range is applied to the payment table so that both sides cover the
            ' same locations.
            If Me.cboWhere3.Text <> "" Then
                i1 = InStr(Me.cboWhere3.Text, ":")
                Dim strShipCd1 As String = Mid(Me.cboWhere3.Text, 1, i1 - 1)
                htPayWhere.Add(strPayShipCd1Key, strShipCd1, False, ">=")
            End If
            '納品先コード至
            If Me.cboWhere4.Text <> "" Then
                i2 = InStr(Me.cboWhere4.Text, ":")
                Dim strShipCd1 As String = Mid(Me.cboWhere4.Text, 1, i2 - 1)
                htPayWhere.Add(strPayShipCd1Key, strShipCd1, False, "<=")
            End If

            '該当のデータがなかった時
            If Not printProc.getDBdata("Inv", InvDs, True, True, htInvWhere) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                Return False
            End If
            If Not printProc.getDBdata("Pay", PayDs, True, True, htPayWhere) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only the third report option uses the local invoice-against-payment path; every other choice
    ''' goes to the base implementation. intType 0 shows a preview and 1 opens the output-control
    ''' dialog before printing. Other values build the data but print nothing.
    ''' </summary>
    Public Overrides Sub outPint(ByVal intType As Integer)
        Try

            'REPORT_ID=RPT_INVOICEで特殊処理は要らない codeを愚直に追加
            If rdoRpt3.Checked = True Then
                Dim printProc As New clsPrintOutProc(Info)

                '印刷オブジェクト初期化
                If Not printProc.initPrint(SelectReportID.ToUpper) Then
                    MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG)
                    Exit Sub
                End If

                '印刷データ作成
                If Not LocalmakePrintDataSet(printProc) Then Exit Sub

                '該当データが存在しない場合、処理を中断する。
                If InvDs.Tables(0).Rows.Count = 0 AndAlso PayDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If


                'XSDデータセット作成
                If Not LocalmakeXsdDs(printProc) Then Exit Sub
                Select Case intType

                    Case 0
                        'プレビュー表示
                        printProc.startPrintOut(False, True)
                    Case 1
                        '出力制御画面表示してプリンタへ出力
                        printProc.startPrintOut(True, True)

                End Select

            Else
                MyBase.outPint(intType)
            End If
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, DISPLAY_NAME)
        End Try
    End Sub

    ''' <summary>
    ''' Two report IDs get their own dataset builders, and every other ID goes to the base class.
    ''' The second ID also receives the user's name, postal code, address and telephone, plus a
    ''' store code-to-name table. Errors thrown by either helper end in the message and a False
    ''' return.
    ''' </summary>
    Public Overrides Function makeXsdDs(ByRef printProc As SelsaRex.clsPrintOutProc) As Boolean
        Try
            If SelectReportID.ToUpper() = "TALNEZA_PAYMENT_LIST" Then
                Dim makeXSD As New SelsaRex.clsTALNEZA_PaymentList_makeXSD(printProc.strRptDefFile)
                Dim outXsdDs As DataSet

                ' The builder receives ParentDs and the schema file, and the dataset it leaves in
                ' outXsdDs is handed to printProc.
                makeXSD.setXsd(ParentDs, printProc.strXsdFile, outXsdDs)
                printProc.setXsdDsFromXsdDs(outXsdDs)

            ElseIf SelectReportID.ToUpper() = "OBVINO_PAYMENT_LIST" Then

                Dim makeXSD As New SelsaRex.clsTALDEBEX_PaymentList_makeXSD(printProc.strRptDefFile)
                Dim outXsdDs As DataSet
                Dim userAddress As String
                Dim userTEL As String
                Dim userZipCode As String
                Dim StoreList As New IT2CommonLib.IT2EXHashTable

                'データセット項目の設定
                getUserInfo(userZipCode, userAddress, userTEL)
                getStoreList(StoreList)
                makeXSD.UserName = Me.Info.USER_NAME
                makeXSD.UserAddress = userAddress
                makeXSD.UserPostalCode = userZipCode
                makeXSD.UserTelephoneNo = userTEL
                makeXSD.StoreList = StoreList

                'データセット設定
                makeXSD.setXsd(ParentDs, printProc.strXsdFile, outXsdDs)
                printProc.setXsdDsFromXsdDs(outXsdDs)

            Else
                MyBase.makeXsdDs(printProc)
            End If

            Return True

        Catch ex As Exception
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' After the base setup, re-sorts combo boxes 5 and 6, and also 7 and 8 in chain mode 22001.
    ''' For the "default" radio option it then rebuilds the closing-date and delivery-location lists
    ''' from the invoice and payment tables.
    ''' </summary>
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)
        MyBase.setWhereComboBox(strRadioName)
        cboWhere5.MySorted(1)
        cboWhere6.MySorted(1)
        '2010/02/10 資源Noを1コードにする対応 add start------------------------------------------

        If Me.Info.CHAIN_MODE = 22001 Then
            '支払先コードで降順選択
            cboWhere5.MySorted(0)
            cboWhere6.MySorted(0)
            '回収率の一定額未満に降順選択
            cboWhere7.MySorted(1)
            cboWhere8.MySorted(1)

        End If
        '2010/02/10 資源Noを1コードにする対応 add end --------------------------------------------


        '締日
        If strRadioName = "default" Then
            ' Combo handlers are detached while the lists are cleared and refilled, so the item
            ' changes do not trigger them; they are reattached at the end.
            Dim SQLStr As String
            Dim DtSet As DataSet
            '全選択可
            Dim ary As New ArrayList

            'コンボボックスのイベントを削除
            setcboWhereEvent(False)
            'コンボボックスのアイテムをクリア
            Me.cboWhere1.Items.Clear()
            Me.cboWhere2.Items.Clear()
            Me.cboWhere3.Items.Clear()
            Me.cboWhere4.Items.Clear()
            Me.cboWhere5.Items.Clear()
            Me.cboWhere6.Items.Clear()
            '印字対象商品区分
            Me.txtWhere1.Text = ""
            Me.txtWhere2.Text = ""
            Me.txtWhere3.Text = ""
            Me.txtWhere4.Text = ""
            '----
            Me.txtWhere5.Text = ""
            Me.txtWhere6.Text = ""
            'Main


            SQLStr = ""
            ' Closing dates from both tables, deduplicated by UNION and listed newest first.
            ' Invoice rows count only when IL_TRANS_DATE is set, while payment rows always count.
            SQLStr = SQLStr & " SELECT DISTINCT IL_END_DATE" & vbCrLf
            SQLStr = SQLStr & " FROM INVOICE_LIST" & vbCrLf
            SQLStr = SQLStr & " WHERE IL_TRANS_DATE is not Null" & vbCrLf
            SQLStr = SQLStr & " UNION" & vbCrLf
            SQLStr = SQLStr & " SELECT DISTINCT PL_END_DATE" & vbCrLf
            SQLStr = SQLStr & " FROM PAYMENT_LIST" & vbCrLf
            SQLStr = SQLStr & " ORDER BY IL_END_DATE DESC "

            'エンジンを取得
            Dim objENG As IT2DBEngine.clsBaseEngine
            Try
                ' If getting the engine throws, objENG stays Nothing and the query call below
                ' throws into its own Catch. DtSet then stays Nothing, so the list holds only the
                ' blank item.
                objENG = Me.Info.DBECTL.getEngine("INVOICEPAYMENT")
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
            End Try
            ' The engine is started only when it is not already running.
            If Not IsNothing(objENG) AndAlso Not objENG.engineStatus Then
                objENG.engineStart(True)
            End If

            'エンジンからデータセット取得
            Try
                objENG.getDataDataSet(DtSet, "InvPay", SQLStr)
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
            End Try

            '取得した値をコンボボックスのアイテムに追加
            Me.cboWhere1.Items.Add("")
            ' The blank first item, added just before, stands for no filter, which
            ' LocalmakePrintDataSet reads as an empty combo.
            If Not IsNothing(DtSet) Then
                For i As Integer = 0 To DtSet.Tables("InvPay").Rows.Count - 1
                    Me.cboWhere1.Items.Add(DtSet.Tables("InvPay").Rows(i).Item("IL_END_DATE"))
                Next
            End If

            '納品先コード


            SQLStr = ""
            ' Distinct location code and kana pairs from both tables. The UNION result carries the
            ' first SELECT's column names, so payment rows are read back under IL_SHIPLOC_CD and
            ' IL_SHIPLOC_KANA.
            SQLStr = SQLStr & " SELECT DISTINCT IL_SHIPLOC_CD,IL_SHIPLOC_KANA" & vbCrLf
            SQLStr = SQLStr & " FROM INVOICE_LIST" & vbCrLf
            SQLStr = SQLStr & " WHERE IL_TRANS_DATE is not Null" & vbCrLf
            SQLStr = SQLStr & " UNION" & vbCrLf
            SQLStr = SQLStr & " SELECT DISTINCT PL_SHIPLOC_CD,PL_SHIPLOC_KANA" & vbCrLf
            SQLStr = SQLStr & " FROM PAYMENT_LIST" & vbCrLf
            'エンジンを取得
            Try
                objENG = Me.Info.DBECTL.getEngine("INVOICEPAYMENT")
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
            End Try
            If Not IsNothing(objENG) AndAlso Not objENG.engineStatus Then
                objENG.engineStart(True)
            End If
            Dim DtSet2 As DataSet

            'エンジンからデータセット取得
            Try
                objENG.getDataDataSet(DtSet2, "InvPay_S", SQLStr)
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
            End Try

            '取得した値をコンボボックスのアイテムに追加
            Me.cboWhere3.Items.Add("")
            If Not IsNothing(DtSet2) Then
                For i As Integer = 0 To DtSet2.Tables("InvPay_S").Rows.Count - 1
                    ' Each item is code ":" kana, the format LocalmakePrintDataSet splits at the
                    ' first colon.
                    Me.cboWhere3.Items.Add(DtSet2.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_CD") & ":" & DtSet2.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_KANA"))
                Next
            End If
            ' The to-list gets the same items as the from-list, so any location can start or end
            ' the range.
            Me.cboWhere4.Items.Add("")
            If Not IsNothing(DtSet2) Then
                For i As Integer = 0 To DtSet2.Tables("InvPay_S").Rows.Count - 1
                    Me.cboWhere4.Items.Add(DtSet2.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_CD") & ":" & DtSet2.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_KANA"))
                Next
            End If

            'コンボボックスのイベントを設定
            setcboWhereEvent(True)
        End If

    End Sub


    ''' <summary>
    ''' Adds nothing to the base condition building and returns the base result unchanged.
    ''' </summary>
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean

        If Not MyBase.makeSQLWhere(WHash) Then
            Return False
        Else
            Return True
        End If
    End Function

    '・取引先情報取得処理
    Private Sub getUserInfo(ByRef strZipCode As String, ByRef strAddress As String, ByRef strTel As String)

        ' Reads the user's postal code, address and telephone from the first row of a configured
        ' query; the engine name, SQL ID, table and column names all come from scr.getExtraValue
        ' settings. Any exception is rethrown with a prefixed message.
        Try

            '会社情報取得
            Dim userInfoDs As New DataSet
            Dim paramHt As New IT2CommonLib.IT2EXHashTable
            Dim dataHt As New IT2CommonLib.IT2EXHashTable

            '初期化
            strZipCode = String.Empty
            ' The outputs are cleared first, so every early exit below leaves empty strings rather
            ' than the caller's old values.
            strAddress = String.Empty
            strTel = String.Empty

            'エンジン取得時に必要なデータを取得
            Dim engineName As String = Me.scr.getExtraValue("ENGINE_NAME")
            Dim getUserInfoSqlID As String = Me.scr.getExtraValue("GET_USER_INFO_SQL_ID")
            Dim userInfoTable As String = Me.scr.getExtraValue("USER_INFO_TABLE")

            Dim userInfoEngine As IT2DBEngine.clsBaseEngine
            userInfoEngine = Me.Info.DBECTL.getEngine(engineName)
            If Not userInfoEngine.engineStatus Then
                userInfoEngine.engineStart(True)
            End If

            '条件セット
            Me.scr.setDBWhereHashChainCode(userInfoTable, paramHt)
            ' Filters by both chain code and user code, whereas getStoreList filters by chain code
            ' only.
            Me.scr.setDBWhereHashUserCode(userInfoTable, paramHt)

            If Not userInfoEngine.getDataDataSet(userInfoDs, getUserInfoSqlID, paramHt, dataHt) Then
                Exit Sub
            End If

            If userInfoDs.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            '取得データを返す
            strZipCode = getString(userInfoDs.Tables(0).Rows(0).Item(Me.scr.getExtraValue("ZIPCODE")))
            ' Each output is read through getString, so null columns become empty text.
            strAddress = getString(userInfoDs.Tables(0).Rows(0).Item(Me.scr.getExtraValue("ADDRESS")))
            strTel = getString(userInfoDs.Tables(0).Rows(0).Item(Me.scr.getExtraValue("TEL")))

        Catch ex As Exception
            Throw New Exception("取引先情報取得処理にて例外エラー発生" + vbCrLf + ex.Message)
        End Try

    End Sub

    '・店舗情報取得処理
    Private Sub getStoreList(ByRef htStoreList As IT2CommonLib.IT2EXHashTable)

        ' Builds a store code-to-name table from a configured receiver query filtered by chain
        ' code. The caller's table is replaced with a new one first, so a failed or empty query
        ' leaves it empty. Any exception is rethrown with a prefixed message.
        Try
            Dim receiverInfoDs As New DataSet
            Dim paramHt As New IT2CommonLib.IT2EXHashTable
            Dim dataHt As New IT2CommonLib.IT2EXHashTable
            htStoreList = New IT2CommonLib.IT2EXHashTable

            'エンジン取得時に必要なデータを取得
            Dim engineName As String = Me.scr.getExtraValue("ENGINE_NAME")
            Dim getReceiverInfoSqlID As String = Me.scr.getExtraValue("GET_RECEIVER_INFO_SQL_ID")
            Dim receiverInfoTable As String = Me.scr.getExtraValue("RECEIVER_INFO_TABLE")

            Dim receiverInfoEngine As IT2DBEngine.clsBaseEngine = Me.Info.DBECTL.getEngine(engineName)
            If Not receiverInfoEngine.engineStatus Then
                receiverInfoEngine.engineStart(True)
            End If

            '条件セット
            Me.scr.setDBWhereHashChainCode(receiverInfoTable, paramHt)

            If Not receiverInfoEngine.getDataDataSet(receiverInfoDs, getReceiverInfoSqlID, paramHt, dataHt) Then
                Exit Sub
            End If

            If receiverInfoDs.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If

            '取得データを返す
            For Each dr As DataRow In receiverInfoDs.Tables(0).Rows

                ' Codes and names both pass through getString, so a null code is stored under the
                ' empty string.
                htStoreList.Add(getString(dr.Item(Me.scr.getExtraValue("RECEIVER_CODE"))), getString(dr.Item(Me.scr.getExtraValue("RECEIVER_NAME"))))

            Next

        Catch ex As Exception
            Throw New Exception("店舗情報取得処理にて例外エラー発生" + vbCrLf + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Converts a column value to text. DBNull and a failed conversion both give the empty string,
    ''' and a Nothing input comes back as Nothing.
    ''' </summary>
    Private Function getString(ByVal val As Object) As String
        Try
            If val Is System.DBNull.Value Then
                Return String.Empty
            End If

            Return CType(val, String)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

End Class
