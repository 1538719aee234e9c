' Runs a payment/invoice reconciliation report on a print form: the user picks an end date and a
' range of ship-location codes, and the matching invoice and payment rows are fetched. Each
' invoice row is matched to payment rows on a seven-column key and classified by status, and the
' result is written into a dataset shaped by the report XSD. outPint drives the steps in order:
' initPrint, LocalmakePrintDataSet (fills InvDs and PayDs), an empty check, LocalmakeXsdDs (builds
' PrintDataSet), then startPrintOut. setWhereComboBox fills the filter combos that
' LocalmakePrintDataSet later reads.
Imports SelsaRex
Imports IT2CommonLib
Public Class frmPrintOutPayment
#Region "クラス変数"
    Dim i As Integer = 0
    '共通関数Class宣言
    Dim FuncDs As New IT2CommonLib.ClsFuncDataSet
    ''' <summary>
    ''' InvDs and PayDs are created and filled by LocalmakePrintDataSet and then read by outPint and
    ''' LocalmakeXsdDs, so those two methods depend on it having run first; PrintDataSet is rebuilt
    ''' from the XSD on each LocalmakeXsdDs call.
    ''' </summary>
    Dim InvDs, PayDs, PrintDataSet As DataSet, CodeListFile As String, dcWK As DataColumn
    ''' <summary>
    ''' InputRow is the print row being built; the three arrays hold sorted invoice rows, the
    ''' payment rows matching the current invoice key, and all payment rows for the second pass.
    ''' </summary>
    Dim InputRow As DataRow, InvDrKeyAry(), PayDrKeyAry(), PayDrAry() As DataRow
#End Region

#Region "コンストラクタ"

    ''' <summary>
    ''' Passes the shared info and the screen ID "DISP_RptPrintOutPayment" to the base form before
    ''' the designer controls are created.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        MyBase.New(paraInfo, "DISP_RptPrintOutPayment")

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        InitializeComponent()


    End Sub

#End Region

    ''' <summary>
    ''' Runs InitDisplay when the form loads.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        'Display初期処理

        InitDisplay()   '初期データセット等
    End Sub

#Region "ローカル関数"

    ''' <summary>
    ''' 帳票出力時のD/Sの作成
    ''' </summary>
    Public Overloads Function LocalmakeXsdDs(ByRef printProc As clsPrintOutProc) As Boolean

        ' Any exception in the steps below shows a message and returns False, and outPint then
        ' stops before printing.
        Try
            With Me
                Dim CodeListXml As clsCodeListXml
                ' The code list supplies display text for collation-result and pay-contents codes;
                ' when CodeListXml stays Nothing, the raw codes are copied instead.
                CodeListFile = System.IO.Path.Combine(Info.DIR_CHAIN_XML, "CODE_EDIBasicMessage.xml")
                If CodeListFile <> String.Empty Then
                    CodeListXml = New clsCodeListXml(CodeListFile)
                    CodeListXml.initCodeList()
                End If
                PrintDataSet = New DataSet
                ' Only Tables(0) of this schema is used; every output row, matched or not, is
                ' added to it.
                PrintDataSet.ReadXmlSchema(printProc.strXsdFile)

                'データテーブルにカラムを追加する
                dcWK = New DataColumn("IL_STATUS")
                ' Columns.Add raises an exception if the column already exists, so this works only
                ' because LocalmakePrintDataSet creates fresh InvDs and PayDs before every call.
                InvDs.Tables(0).Columns.Add(dcWK)
                dcWK = New DataColumn("PL_STATUS")
                PayDs.Tables(0).Columns.Add(dcWK)
                dcWK = New DataColumn("PL_PAYONLY_FLAG")
                PayDs.Tables(0).Columns.Add(dcWK)

                'キー順にソートした配列を取得（請求）
                InvDrKeyAry = InvDs.Tables(0).Select("", "IL_PAYER_CD,IL_BUYER_CD,IL_CLAIM_CD,IL_END_DATE,IL_SHIPLOC_CD,IL_TRANS_OWNERSHIP_DATE,IL_TRADE_NUMBER")

                ' Claim and payment amounts are compared as sign text joined to price text, not as
                ' numbers; see the example at the comparison below.
                Dim covclaimprice As String

                Dim covtempprice As String

                ' First pass: each invoice row, in key order, gives exactly one print row, whether
                ' or not a payment row matches it.
                For Each InvDrKey As DataRow In InvDrKeyAry
                    ' Finds payment rows whose seven key columns equal this invoice row's;
                    ' IL_END_DATE is inserted without quotes, so it is compared as a number, while
                    ' the other six keys are quoted strings.
                    PayDrKeyAry = PayDs.Tables(0).Select("PL_PAYER_CD = '" & InvDrKey("IL_PAYER_CD") & "' and PL_BUYER_CD = '" & InvDrKey("IL_BUYER_CD") & "'" _
                    & "and PL_CLAIM_CD = '" & InvDrKey("IL_CLAIM_CD") & "' and PL_END_DATE = " & InvDrKey("IL_END_DATE") & " and PL_SHIPLOC_CD = '" & InvDrKey("IL_SHIPLOC_CD") & "'" _
                    & " and PL_TRANS_OWNERSHIP_DATE = '" & InvDrKey("IL_TRANS_OWNERSHIP_DATE") & "' and PL_TRADE_NUMBER = '" & InvDrKey("IL_TRADE_NUMBER") & "'", "PL_PAYER_CD,PL_BUYER_CD,PL_CLAIM_CD,PL_END_DATE,PL_SHIPLOC_CD,PL_TRANS_OWNERSHIP_DATE,PL_TRADE_NUMBER")

                    '空の行データを作成
                    InputRow = PrintDataSet.Tables(0).NewRow

                    '対応する明細が存在する場合（ステータス：一致、一致異常）
                    If PayDrKeyAry IsNot "" AndAlso PayDrKeyAry.Length <> 0 Then
                        ' Example: claim sign "-" with price "1000" gives "-1000"; a payment of
                        ' "-" and "1000" matches and gets status "0", while "" and "1000" gives
                        ' "1000", which differs and gets status "1"; "1000" and "01000" also
                        ' differ because this is a string comparison.
                        covclaimprice = InvDrKey("IL_CLAIM_SIGN") & InvDrKey("IL_CLAIM_PRICE")
                        covtempprice = PayDrKeyAry(0)("PL_PAYMENT_SIGN") & PayDrKeyAry(0)("PL_PAYMENT_PRICE")
                        If covclaimprice = covtempprice Then
                            ' The status is written back to the invoice row first so that
                            ' IP_STATUS below copies it from there.
                            InvDrKey("IL_STATUS") = "0"
                        Else
                            InvDrKey("IL_STATUS") = "1"
                        End If
                        '支払のみフラグを'1'に
                        PayDrKeyAry(0)("PL_PAYONLY_FLAG") = "1"
                        'ヘッダー内容をセット
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", InvDrKey("IL_CHAIN_CD"))
                        ' The header columns come from the invoice side; the payment side
                        ' contributes only the detail columns set further down.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", InvDrKey("IL_PAYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", InvDrKey("IL_BUYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", InvDrKey("IL_BUYER_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", InvDrKey("IL_CLAIM_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", InvDrKey("IL_CLAIM_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", InvDrKey("IL_END_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", InvDrKey("IL_SHIPLOC_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", InvDrKey("IL_SHIPLOC_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", InvDrKey("IL_STATUS"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", InvDrKey("IL_TRANS_OWNERSHIP_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", InvDrKey("IL_TRADE_NUMBER"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", InvDrKey("IL_MAJOR_CATEG"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", InvDrKey("IL_SUB_MAJOR_CATEG"))
                        '明細2行目情報をセット
                        FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKeyAry(0)("PL_COLLATION_RESULT"))
                        ' IP_COLLATION_RESULT was just set from the raw value; when that value is
                        ' not DBNull it is replaced with the code-list lookup under
                        ' COLLATION_RESULT_CODE.
                        If Not IsDBNull(PayDrKeyAry(0)("PL_COLLATION_RESULT")) Then
                            If Not IsNothing(CodeListXml) Then
                                FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", CodeListXml.getFindCodeToNoCode("COLLATION_RESULT_CODE", PayDrKeyAry(0)("PL_COLLATION_RESULT"), 11, ":"))
                            Else
                                FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKeyAry(0)("PL_COLLATION_RESULT"))
                            End If
                        End If
                        ' Pay contents come from the invoice row here, but from the payment row in
                        ' the payment-only pass further down.
                        If Not IsDBNull(InvDrKey("IL_PAY_CONTENTS")) Then
                            If Not IsNothing(CodeListXml) Then
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", CodeListXml.getFindCodeToNoCode("PAY_CONTENTS_CODE", InvDrKey("IL_PAY_CONTENTS"), 11, ":"))
                            Else
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", InvDrKey("IL_PAY_CONTENTS"))
                            End If
                        End If
                        ' Only the first matched payment row (index 0) supplies payment details
                        ' and receives PL_PAYONLY_FLAG; any other rows with the same key stay
                        ' unflagged and are left for the second pass.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_INDIVIDUAL", PayDrKeyAry(0)("PL_PAY_CONTENTS_INDIVIDUAL"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_NAME", PayDrKeyAry(0)("PL_PAY_CONTENTS_NAME"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_KANA", PayDrKeyAry(0)("PL_PAY_CONTENTS_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PL_TOTAL_TAX", PayDrKeyAry(0)("PL_TOTAL_TAX"))
                        ' Prices are printed as sign text joined to price text, the same form used
                        ' in the comparison above.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAYMENT_PRICE", PayDrKeyAry(0)("PL_PAYMENT_SIGN") & PayDrKeyAry(0)("PL_PAYMENT_PRICE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_IL_TOTAL_TAX", InvDrKey("IL_TOTAL_TAX"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_PRICE", InvDrKey("IL_CLAIM_SIGN") & InvDrKey("IL_CLAIM_PRICE"))

                    Else
                        '支払なしの時、ステータスに支払なしを設定
                        InvDrKey("IL_STATUS") = "2"
                        'ヘッダー内容をセット
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", InvDrKey("IL_CHAIN_CD"))
                        ' No payment row matched, so status "2" is written and the row carries
                        ' only invoice header, pay contents, tax and claim price; the payment
                        ' columns stay unset.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", InvDrKey("IL_PAYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", InvDrKey("IL_BUYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", InvDrKey("IL_BUYER_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", InvDrKey("IL_CLAIM_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", InvDrKey("IL_CLAIM_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", InvDrKey("IL_END_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", InvDrKey("IL_SHIPLOC_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", InvDrKey("IL_SHIPLOC_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", InvDrKey("IL_STATUS"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", InvDrKey("IL_TRANS_OWNERSHIP_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", InvDrKey("IL_TRADE_NUMBER"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", InvDrKey("IL_MAJOR_CATEG"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", InvDrKey("IL_SUB_MAJOR_CATEG"))

                        ' Same code-list lookup for pay contents as in the matched branch.
                        If Not IsDBNull(InvDrKey("IL_PAY_CONTENTS")) Then
                            If Not IsNothing(CodeListXml) Then
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", CodeListXml.getFindCodeToNoCode("PAY_CONTENTS_CODE", InvDrKey("IL_PAY_CONTENTS"), 11, ":"))
                            Else
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", InvDrKey("IL_PAY_CONTENTS"))
                            End If
                        End If

                        FuncDs.setObj2DrNoNull(InputRow, "IP_IL_TOTAL_TAX", InvDrKey("IL_TOTAL_TAX"))
                        ' The claim price keeps its sign prefix, so it matches the format of
                        ' matched rows.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_PRICE", InvDrKey("IL_CLAIM_SIGN") & InvDrKey("IL_CLAIM_PRICE"))
                    End If

                    ' The row is added in invoice key order, so the first pass prints
                    ' invoice-driven rows before any payment-only rows.
                    PrintDataSet.Tables(0).Rows.Add(InputRow)
                Next

                '前回の更新で支払テーブルにステータスが設定されたものが存在する可能性があるのでクリアする
                PayDs.AcceptChanges()

                ' Second pass: every payment row, sorted on the same seven keys, is checked for
                ' the flag set in the first pass.
                PayDrAry = PayDs.Tables(0).Select("", "PL_PAYER_CD,PL_BUYER_CD,PL_CLAIM_CD,PL_END_DATE,PL_SHIPLOC_CD,PL_TRANS_OWNERSHIP_DATE,PL_TRADE_NUMBER")

                '対応する明細が存在しない場合(支払のみ、ステータスが支払のみから明細なしに変わる）
                For Each PayDrKey As DataRow In PayDrAry

                    '支払のみフラグが'1'でない場合、明細なしに変更
                    If PayDrKey("PL_PAYONLY_FLAG") IsNot "1" Then
                        ' Unflagged payment rows had no invoice row with the same key and are
                        ' marked status "3".
                        PayDrKey("PL_STATUS") = "3"
                    End If

                    ' Status "3" rows become print rows built only from the payment side,
                    ' including header, payment details and pay contents.
                    If PayDrKey("PL_STATUS") Is "3" Then

                        '空の行データを作成
                        InputRow = PrintDataSet.Tables(0).NewRow
                        'ヘッダー内容をセット
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CHAIN_CD", PayDrKey("PL_CHAIN_CD"))
                        ' The header columns use the PL_ counterparts of the IL_ columns used in
                        ' the first pass, so both kinds of row fill the same print columns.
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAYER_CD", PayDrKey("PL_PAYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_CD", PayDrKey("PL_BUYER_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_BUYER_KANA", PayDrKey("PL_BUYER_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_CD", PayDrKey("PL_CLAIM_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_CLAIM_KANA", PayDrKey("PL_CLAIM_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_END_DATE", PayDrKey("PL_END_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_CD", PayDrKey("PL_SHIPLOC_CD"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SHIPLOC_KANA", PayDrKey("PL_SHIPLOC_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_STATUS", PayDrKey("PL_STATUS"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRANS_OWNERSHIP_DATE", PayDrKey("PL_TRANS_OWNERSHIP_DATE"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_TRADE_NUMBER", PayDrKey("PL_TRADE_NUMBER"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_MAJOR_CATEG", PayDrKey("PL_MAJOR_CATEG"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_SUB_MAJOR_CATEG", PayDrKey("PL_SUB_MAJOR_CATEG"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKey("PL_COLLATION_RESULT"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_INDIVIDUAL", PayDrKey("PL_PAY_CONTENTS_INDIVIDUAL"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_NAME", PayDrKey("PL_PAY_CONTENTS_NAME"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS_KANA", PayDrKey("PL_PAY_CONTENTS_KANA"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PL_TOTAL_TAX", PayDrKey("PL_TOTAL_TAX"))
                        FuncDs.setObj2DrNoNull(InputRow, "IP_PAYMENT_PRICE", PayDrKey("PL_PAYMENT_SIGN") & PayDrKey("PL_PAYMENT_PRICE"))

                        ' As in the first pass, the raw collation result set above is replaced
                        ' with its code-list text when the value is not DBNull.
                        If Not IsDBNull(PayDrKey("PL_COLLATION_RESULT")) Then
                            If Not IsNothing(CodeListXml) Then
                                FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", CodeListXml.getFindCodeToNoCode("COLLATION_RESULT_CODE", PayDrKey("PL_COLLATION_RESULT"), 11, ":"))
                            Else
                                FuncDs.setObj2DrNoNull(InputRow, "IP_COLLATION_RESULT", PayDrKey("PL_COLLATION_RESULT"))
                            End If

                        End If

                        ' Pay contents here come from the payment row's own PL_PAY_CONTENTS.
                        If Not IsDBNull(PayDrKey("PL_PAY_CONTENTS")) Then
                            If Not IsNothing(CodeListXml) Then
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", CodeListXml.getFindCodeToNoCode("PAY_CONTENTS_CODE", PayDrKey("PL_PAY_CONTENTS"), 11, ":"))
                            Else
                                FuncDs.setObj2DrNoNull(InputRow, "IP_PAY_CONTENTS", PayDrKey("PL_PAY_CONTENTS"))
                            End If

                        End If

                        ' Payment-only rows are appended after all invoice-driven rows.
                        PrintDataSet.Tables(0).Rows.Add(InputRow)

                    End If

                Next

                ' The finished dataset is handed to printProc, and startPrintOut in outPint uses
                ' it.
                printProc.setXsdDsFromXsdDs(PrintDataSet)

                Return True

            End With
        Catch ex As Exception
            ' The message includes the exception text and stack trace, and the form title is used
            ' as the caption.
            MsgBox("帳票出力に失敗しました:データセット作成失敗" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace,
                   MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation,
                   Me.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fetches invoice rows into InvDs and payment rows into PayDs, each filtered by its own
    ''' condition table built from the same combo selections, and returns False after showing a
    ''' message on any failure.
    ''' </summary>
    Public Overloads Function LocalmakePrintDataSet(ByRef printProc As clsPrintOutProc) As Boolean
        Try
            '請求データと支払データ、それぞれに検索をかけて一致したものを出力
            InvDs = New DataSet
            ' New datasets on every call give LocalmakeXsdDs tables without the status columns it
            ' adds.
            PayDs = New DataSet

            ' hs1 collects invoice conditions and hs2 collects payment conditions; getDBdata
            ' receives each with "Inv" or "Pay" below.
            Dim hs1 As New IT2EXHashTable
            Dim hs2 As New IT2EXHashTable

            '取得元のテーブルから印刷するデータの絞込み
            Dim EndInv, EndPay, ShipInv1, ShipPay1 As Object
            Dim current, current2, split, split2 As Integer
            Dim val1, val2, val3, val4 As String

            ' The end-date column names for each table are resolved from the screen binding keys
            ' "IL_END" and "PL_END".
            EndInv = Me.scr.getSingleBindDBColumnName("IL_END")
            If cboWhere1.Text <> "" Then
                ' The selected end date is converted to Integer; non-numeric text raises an
                ' exception, which the Catch below reports. A blank combo adds no condition.
                hs1.Add(EndInv, CType(cboWhere1.Text, Integer))
            End If
            EndPay = Me.scr.getSingleBindDBColumnName("PL_END")
            If cboWhere1.Text <> "" Then
                hs2.Add(EndPay, CType(cboWhere1.Text, Integer))
            End If

            ' cboWhere3 gives the lower bound and cboWhere4 the upper bound of the ship-location
            ' code, added with ">=" and "<=" so that either bound can be left blank.
            ShipInv1 = Me.scr.getSingleBindDBColumnName("IL_SHIP")
            If cboWhere3.Text <> "" Then
                ' Items are built as "code:kana" in setWhereComboBox, so the code is the text
                ' before the first colon; for example "0123:ABC" gives "0123".
                current = InStr(cboWhere3.Text, ":")
                val1 = Mid(cboWhere3.Text, 1, current - 1)
                hs1.Add(ShipInv1, CType(val1, String), False, ">=")
            End If
            If cboWhere4.Text <> "" Then
                current2 = InStr(cboWhere4.Text, ":")
                val2 = Mid(cboWhere4.Text, 1, current2 - 1)
                hs1.Add(ShipInv1, CType(val2, String), False, "<=")
            End If
            ShipPay1 = Me.scr.getSingleBindDBColumnName("PL_SHIP")
            If cboWhere3.Text <> "" Then
                ' The same bounds are parsed again for the payment conditions, so both tables are
                ' filtered to the same code range.
                split = InStr(cboWhere3.Text, ":")
                val3 = Mid(cboWhere3.Text, 1, split - 1)
                hs2.Add(ShipPay1, CType(val3, String), False, ">=")
            End If
            If cboWhere4.Text <> "" Then
                split2 = InStr(cboWhere4.Text, ":")
                val4 = Mid(cboWhere4.Text, 1, split2 - 1)
                hs2.Add(ShipPay1, CType(val4, String), False, "<=")
            End If


            '請求データセット
            If Not printProc.getDBdata("Inv", InvDs, True, True, hs1) Then
                ' printProc.ERR_MSG explains the failed fetch; returning False makes outPint stop
                ' before the empty check.
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                                       MsgBoxStyle.OkOnly)
                Return False
            End If
            '支払データセット
            If Not printProc.getDBdata("Pay", PayDs, True, True, hs2) Then
                MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                                      MsgBoxStyle.OkOnly)
                Return False
            End If

            ' Both datasets are filled; they may still hold no rows, which outPint checks.
            Return True
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                    DISPLAY_NAME)
            Return False
        End Try

    End Function


#End Region

#Region "オーバーライドした関数"
    ''' <summary>
    ''' Only the third report radio button uses this form's reconciliation path; every other choice
    ''' goes to the base class output.
    ''' </summary>
    Public Overrides Sub outPint(ByVal intType As Integer)

        Try
            If Me.rdoRpt3.Checked Then
                ' A new print processor is created for each run and is initialised with the
                ' selected report ID in upper case.
                Dim printProc As New clsPrintOutProc(Me.Info)
                '出力処理タイプの初期設定
                If Not printProc.initPrint(Me.SelectReportID.ToUpper) Then
                    MsgBox("印刷処理に失敗しました" & vbCrLf & printProc.ERR_MSG, _
                        MsgBoxStyle.OkOnly)
                    Exit Sub
                End If

                '印刷データ準備
                If Not Me.LocalmakePrintDataSet(printProc) Then
                    ' LocalmakePrintDataSet has already shown its own message, so this branch
                    ' exits without another one.
                    Exit Sub
                End If
                ' The report is skipped only when both sources are empty; if either has rows, the
                ' report is built.
                If InvDs.Tables(0).Rows.Count = 0 AndAlso _
                   PayDs.Tables(0).Rows.Count = 0 Then
                    MsgBox("該当データは存在しません", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If

                'D/S作成
                If Not LocalmakeXsdDs(printProc) Then
                    ' LocalmakeXsdDs reports its own failure; no output is started.
                    Exit Sub
                End If
                '帳票出力呼び出し
                Select Case intType
                    ' intType 0 and 1 differ only in the first argument to startPrintOut; any
                    ' other value builds the dataset but starts no output.
                    Case 0
                        printProc.startPrintOut(False, True)
                    Case 1
                        printProc.startPrintOut(True, True)
                End Select
            Else
                MyBase.outPint(intType)
            End If
        Catch ex As Exception
            MsgBox("印刷処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, _
                    MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, _
                    DISPLAY_NAME)

        End Try
    End Sub

    ''' <summary>
    ''' The base class sets up the combos first; for the "default" layout, the date and
    ''' ship-location lists are then rebuilt from the database.
    ''' </summary>
    Public Overrides Sub setWhereComboBox(ByVal strRadioName As String)


        MyBase.setWhereComboBox(strRadioName)

        ' Applied for every radio name, not only "default", after the base setup.
        cboWhere1.MySorted(1) '終了日付
        cboWhere2.MySorted(1) '終了日付
        cboWhere5.MySorted(1) '取引所有権移転日
        cboWhere6.MySorted(1) '取引所有権移転日

        If strRadioName = "default" Then

            'ARRAYLIST作成
            Dim ArrayA As New ArrayList

            ' Combo events are switched off while the lists are cleared and refilled; each exit
            ' path below, including the error exits, calls setcboWhereEvent(True) to restore them.
            Call setcboWhereEvent(False)

            '初期化
            Me.cboWhere1.Items.Clear()
            Me.cboWhere2.Items.Clear()
            Me.cboWhere3.Items.Clear()
            Me.cboWhere4.Items.Clear()
            Me.cboWhere5.Items.Clear()
            Me.cboWhere6.Items.Clear()

            Me.txtWhere1.Text = ""
            Me.txtWhere2.Text = ""
            Me.txtWhere3.Text = ""
            Me.txtWhere4.Text = ""
            Me.txtWhere5.Text = ""
            Me.txtWhere6.Text = ""

            ' UNION merges and de-duplicates the end dates of both tables; invoice dates count
            ' only when IL_TRANS_DATE is set. The result column takes the first SELECT's name,
            ' IL_END_DATE, which is why payment dates are also read under that name below.
            Dim sqlInv As String = ""
            sqlInv &= " SELECT DISTINCT IL_END_DATE" & vbCrLf
            sqlInv &= " FROM INVOICE_LIST" & vbCrLf
            sqlInv &= " WHERE IL_TRANS_DATE is not Null" & vbCrLf
            sqlInv &= " UNION" & vbCrLf
            sqlInv &= " SELECT DISTINCT PL_END_DATE" & vbCrLf
            sqlInv &= " FROM PAYMENT_LIST" & vbCrLf
            sqlInv &= " ORDER BY IL_END_DATE DESC "


            'エンジンの取得
            Dim engine As IT2DBEngine.clsBaseEngine
            Dim DataSet As DataSet
            Try
                ' A failure to get the engine shows the message and leaves the combos empty.
                engine = Me.Info.DBECTL.getEngine("INVOICEPAYMENT")
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
                Call setcboWhereEvent(True)
                Exit Sub
            End Try
            'エンジン接続確認
            If Not IsNothing(engine) Then
                ' The engine is started only when it reports no connection.
                If engine.engineStatus = False Then
                    'エンジンの接続
                    engine.engineStart(True)
                End If
            End If

            'データセット
            Try
                ' The query runs inside Try, so any failure here, including one from an engine
                ' that was never obtained, shows the message and exits with events restored.
                engine.getDataDataSet(DataSet, "InvPay", sqlInv)
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
                Call setcboWhereEvent(True)
                Exit Sub
            End Try

            ' A leading blank item lets the user leave the date unset, and LocalmakePrintDataSet
            ' then adds no date condition.
            Me.cboWhere1.Items.Add("")
            For i As Integer = 0 To DataSet.Tables("InvPay").Rows.Count - 1
                ' Dates appear newest first because of ORDER BY ... DESC.
                Me.cboWhere1.Items.Add(DataSet.Tables("InvPay").Rows(i).Item("IL_END_DATE"))
            Next i

            '返品区分、得意先は出力レイアウトに使ってないため除外
            Dim sqlInv_S As String = ""
            ' UNION de-duplicates on both code and kana, so a code whose kana differs between the
            ' two tables appears twice.
            sqlInv_S &= " SELECT DISTINCT IL_SHIPLOC_CD,IL_SHIPLOC_KANA" & vbCrLf
            sqlInv_S &= " FROM INVOICE_LIST" & vbCrLf
            sqlInv_S &= " WHERE IL_TRANS_DATE is not Null" & vbCrLf
            sqlInv_S &= " UNION" & vbCrLf
            sqlInv_S &= " SELECT DISTINCT PL_SHIPLOC_CD,PL_SHIPLOC_KANA" & vbCrLf
            sqlInv_S &= " FROM PAYMENT_LIST" & vbCrLf

            'エンジンの取得
            Dim DataSet_S As DataSet
            Try
                ' The engine is fetched and checked again with the same error handling as the date
                ' query.
                engine = Me.Info.DBECTL.getEngine("INVOICEPAYMENT")
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
                Call setcboWhereEvent(True)
                Exit Sub
            End Try
            'エンジン接続確認
            If Not IsNothing(engine) Then
                If engine.engineStatus = False Then
                    'エンジンの接続
                    engine.engineStart(True)
                End If
            End If

            'データセット
            Try
                ' This query has no ORDER BY, so the list keeps the order the database returns.
                engine.getDataDataSet(DataSet_S, "InvPay_S", sqlInv_S)
            Catch ex As Exception
                MsgBox(ex.Message.ToString)
                Call setcboWhereEvent(True)
                Exit Sub
            End Try

            ' The "code:kana" format is what LocalmakePrintDataSet splits at the colon to get the
            ' code.
            Me.cboWhere3.Items.Add("")
            For i As Integer = 0 To DataSet_S.Tables("InvPay_S").Rows.Count - 1
                Me.cboWhere3.Items.Add(DataSet_S.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_CD") & ":" & DataSet_S.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_KANA"))
            Next i

            ' cboWhere4 receives the same list as cboWhere3, so the upper bound can be picked from
            ' the same codes.
            Me.cboWhere4.Items.Add("")
            For i As Integer = 0 To DataSet_S.Tables("InvPay_S").Rows.Count - 1
                Me.cboWhere4.Items.Add(DataSet_S.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_CD") & ":" & DataSet_S.Tables("InvPay_S").Rows(i).Item("IL_SHIPLOC_KANA"))
            Next i

            ' Events are switched back on only after both ship-location lists are complete.
            Call setcboWhereEvent(True)

        End If

    End Sub

    ''' <summary>
    ''' Adds no conditions of its own and returns the base class result.
    ''' </summary>
    Public Overrides Function makeSQLWhere(ByRef WHash As IT2CommonLib.IT2EXHashTable) As Boolean
        If Not MyBase.makeSQLWhere(WHash) Then
            Return False
        End If

        Return True
    End Function


#End Region

End Class
