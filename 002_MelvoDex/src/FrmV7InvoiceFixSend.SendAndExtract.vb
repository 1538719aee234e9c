' Sends one payer's invoice data and then records and prints it. Invoice source rows are read into
' the shared OutDs by one of two queries, chosen by the claim transaction type and method. Rows
' are tax-checked for some chain modes and written to a CSV in info.DIR_WK by a writer picked by
' chain mode and chain code. The file is then logged in history and passed to SendCommunication.
' Only after that do database updates and inserts run in one transaction, after which reports are
' printed from INVOICE_LIST. Extraction must come before output, and the file must be handed off
' before any database change.
Imports IT2CommonLib


Partial Public Class FrmV7InvoiceFixSend
    Inherits System.Windows.Forms.Form

    ' クラス内変数

#Region "送信処理"
    ''' <summary>
    ''' 送信処理
    ''' </summary>
    ''' <param name="blnResultDisp">結果表示有無</param>
    ''' <remarks></remarks>
    Private Sub SendProc(Optional ByVal blnResultDisp As Boolean = False)
        ' blnResultDisp is used only by being passed on to SendCommunication. Every Exit Sub
        ' inside this Try still runs the Finally block, so the end-of-send debug line is logged on
        ' every path.
        Try
            Dim strDetail As String = "INV"
            ' CType throws if HISTORY_OBJECT is not a clsRegistHistory, and that reaches the Catch
            ' before any data is read.
            Dim regist As IT2History.clsRegistHistory = CType(info.HISTORY_OBJECT, IT2History.clsRegistHistory)

            Dim TmpDs As DataSet = Nothing
            Dim prt As SelsaRex.clsPrintOutProc


            ''↓20190626
            strSendDate = Now
            'データ抽出
            If info.CLAIM_TRN_TYPE = 1 And info.CLAIM_TRN_METHOD = 1 Then '請求一括「送信時確定」の場合
                ' Type 1 with method 1 uses the query that also matches on strClaimDay. Both
                ' extraction functions replace OutDs and show their own exception message on
                ' failure, so a False here adds a generic message and stops before any file
                ' exists.
                If Not getOutData_Invoice_ALL() Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            Else '請求一括「抽出時確定」の場合
                If Not getOutData_Invoice() Then
                    MsgBox("送信ファイル作成処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                    Exit Sub
                End If
            End If

            ' With zero rows, history is written with count 0 and an empty path, and the send ends
            ' without a file, a transmission or any database change.
            If OutDs.Tables(0).Rows.Count = 0 Then
                MsgBox("送信対象データはありませんでした", MsgBoxStyle.Information, Me.Text)
                regist.registInOutHistoryNotDBE(0, 1, strDetail, 0, String.Empty, "正常：送信用データなし", 0)
                Exit Sub
            End If
            '↑20190626




            If info.CHAIN_MODE = 18001 Then
                ' For chain mode 18001, every row whose IS_SRC_DATA is "9" must have both a tax
                ' type code and a tax rate. The first row that fails decides the message: both
                ' empty, type only, or rate only. The whole send then stops before any file is
                ' written. For example, type "" with rate "10" shows the tax-type-only message for
                ' that trade number.
                For Each dr As DataRow In OutDs.Tables(0).Rows
                    Dim fncDS As New ClsFuncDataSet

                    Dim trade_no As String = ""
                    Dim TaxTypeCd As String = ""
                    Dim TaxRate As String = ""

                    Dim strISSourceData = fncDS.DB2String(dr("IS_SRC_DATA"))
                    If strISSourceData = "9" Then
                        trade_no = fncDS.DB2String(dr("IS_TRADE_NUMBER"))
                        TaxTypeCd = fncDS.DB2String(dr("IS_TAXTYPE_CD"))
                        TaxRate = fncDS.DB2String(dr("IS_TAX_RATE"))
                        If TaxTypeCd.Equals(String.Empty) Then
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税区分][税率]が未設定です。" + vbCrLf + "税区分・税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分・税率を設定してください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                            Else
                                MsgBox("取引番号[" + trade_no + "]の[税区分]が未設定です。" + vbCrLf + "税区分を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分を設定してください。", MsgBoxStyle.Exclamation, "税区分チェック")
                            End If
                            Exit Sub
                        Else
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税率]が未設定です。" + vbCrLf + "税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税率を設定してください。", MsgBoxStyle.Exclamation, "税率チェック")
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If

            ' Chain mode 14003 gets the same source-"9" tax check, reading all four fields before
            ' the test. It has no case of its own below, so it uses OutputDS2CSV_Invoice and
            ' InsertProc.
            If info.CHAIN_MODE = 14003 Then
                For Each dr As DataRow In OutDs.Tables(0).Rows
                    Dim fncDS As New ClsFuncDataSet

                    Dim trade_no As String = ""
                    Dim TaxTypeCd As String = ""
                    Dim TaxRate As String = ""
                    Dim ISSource As String = ""
                    Dim strISSourceData = fncDS.DB2String(dr("IS_SRC_DATA"))
                    ISSource = strISSourceData
                    trade_no = fncDS.DB2String(dr("IS_TRADE_NUMBER"))
                    TaxTypeCd = fncDS.DB2String(dr("IS_TAXTYPE_CD"))
                    TaxRate = fncDS.DB2String(dr("IS_TAX_RATE"))
                    If ISSource = "9" Then
                        If TaxTypeCd.Equals(String.Empty) Then
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税区分][税率]が未設定です。" + vbCrLf + "税区分・税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分・税率を設定してください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                            Else
                                MsgBox("取引番号[" + trade_no + "]の[税区分]が未設定です。" + vbCrLf + "税区分を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分を設定してください。", MsgBoxStyle.Exclamation, "税区分チェック")
                            End If
                            Exit Sub
                        Else
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税率]が未設定です。" + vbCrLf + "税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税率を設定してください。", MsgBoxStyle.Exclamation, "税率チェック")
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If

            ' Chain mode 20001 gets the same check. Rows whose source is anything but "9" pass
            ' unchecked in all three loops.
            If info.CHAIN_MODE = 20001 Then
                For Each dr As DataRow In OutDs.Tables(0).Rows
                    Dim fncDS As New ClsFuncDataSet

                    Dim trade_no As String = ""
                    Dim TaxTypeCd As String = ""
                    Dim TaxRate As String = ""
                    Dim ISSource As String = ""
                    Dim strISSourceData = fncDS.DB2String(dr("IS_SRC_DATA"))
                    ISSource = strISSourceData
                    trade_no = fncDS.DB2String(dr("IS_TRADE_NUMBER"))
                    TaxTypeCd = fncDS.DB2String(dr("IS_TAXTYPE_CD"))
                    TaxRate = fncDS.DB2String(dr("IS_TAX_RATE"))
                    If ISSource = "9" Then
                        If TaxTypeCd.Equals(String.Empty) Then
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税区分][税率]が未設定です。" + vbCrLf + "税区分・税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分・税率を設定してください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                            Else
                                MsgBox("取引番号[" + trade_no + "]の[税区分]が未設定です。" + vbCrLf + "税区分を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税区分を設定してください。", MsgBoxStyle.Exclamation, "税区分チェック")
                            End If
                            Exit Sub
                        Else
                            If TaxRate.Equals(String.Empty) Then
                                MsgBox("取引番号[" + trade_no + "]の[税率]が未設定です。" + vbCrLf + "税率を設定してください。" + vbCrLf + "※請求予定作成画面にて請求対象外とした上で税率を設定してください。", MsgBoxStyle.Exclamation, "税率チェック")
                                Exit Sub
                            End If
                        End If
                    End If
                Next
            End If

            'データ抽出後、CSV出力
            Select Case info.CHAIN_MODE


                ' Chain mode 17001 picks its file format by chain code. Codes other than the two
                ' listed fall back to the soltezo writer.
                Case 17001
                    ' Chain codes are compared as exact strings, so surrounding spaces or a
                    ' different length select the fallback writer.
                    If info.CHAIN_CODE = "7000000000002" Then

                        ' Every writer gets OutDs and the same path, info.DIR_WK & c_OutFileName.
                        ' That path is what is later logged and sent, so the writer choice changes
                        ' only the file's layout.
                        If Not OutputDS2CSV_Invoice_NorreMex(OutDs, info.DIR_WK & c_OutFileName) Then
                            MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If
                    ElseIf info.CHAIN_CODE = "7000000000003" Then

                        If Not OutputDS2CSV_Invoice_YB(OutDs, info.DIR_WK & c_OutFileName) Then
                            MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If

                    Else
                        If Not OutputDS2CSV_Invoice_soltezo(OutDs, info.DIR_WK & c_OutFileName) Then
                            MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                            Exit Sub
                        End If

                    End If


                ' Modes 18001, 20001 and 21001 each have a dedicated writer. Each returns False on
                ' failure, which stops the send before the history entry and transmission.
                Case 18001
                    If Not OutputDS2CSV_Invoice_for_Belnedex(OutDs, info.DIR_WK & c_OutFileName) Then
                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                Case 20001
                    If Not OutputDS2CSV_Invoice_for_Torleren(OutDs, info.DIR_WK & c_OutFileName) Then
                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                Case 21001
                    If Not OutputDS2CSV_Invoice_for_BeldaTor(OutDs, info.DIR_WK & c_OutFileName) Then
                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

                ' Every other chain mode, including 14003, uses the general writer.
                Case Else

                    If Not OutputDS2CSV_Invoice(OutDs, info.DIR_WK & c_OutFileName) Then
                        MsgBox("送信ファイル出力処理にてエラーが発生しました", MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If

            End Select

            'データ出力履歴作成(送信ファイル)
            regist.registInOutHistoryNotDBE(0, 1, strDetail, SendRecordCount, info.DIR_WK & c_OutFileName, "正常：送信ファイル出力", 0)

            '送信ファイルコピー
            If Not SendCommunication("INV", info.DIR_WK & c_OutFileName, blnResultDisp) Then Exit Sub

            ' The engine is fetched only after SendCommunication has succeeded, so a failed send
            ' leaves the database untouched.
            engine = info.DBECTL.getEngine(c_ENGINE_NAME)
            ' The engine is started only when it is not already running, so repeated sends reuse
            ' the running engine.
            If Not engine Is Nothing AndAlso Not engine.engineStatus() Then engine.engineStart(True)
            ' One transaction covers UpdateInvoiceData, setTransUpdate and the insert step, so a
            ' False from any of them rolls back all three.
            engine.engineTransStart()

            '一括で確定した時のデータ更新１回目 
            If info.CLAIM_TRN_TYPE = 1 AndAlso info.CLAIM_TRN_METHOD = 1 Then
                ' This extra update runs only in the same type-1, method-1 mode that used
                ' getOutData_Invoice_ALL, and it runs before setTransUpdate.
                If Not UpdateInvoiceData() Then
                    engine.engineTransRollBack()
                    Exit Sub
                End If

            End If

            '削除・更新
            If Not setTransUpdate() Then
                ' At this point the file has already been passed to SendCommunication, so a
                ' rollback here affects only the database.
                engine.engineTransRollBack()
                Exit Sub
            End If

            ' The insert step is chosen by the same chain mode and chain code pairs as the CSV
            ' writer, so each file layout is paired with its matching insert routine.
            Select Case info.CHAIN_MODE
                Case 17001
                    If info.CHAIN_CODE = "7000000000002" Then
                        If Not InsertProc_NorreMex() Then
                            engine.engineTransRollBack()
                            Exit Sub
                        End If
                    ElseIf info.CHAIN_CODE = "7000000000003" Then
                        If Not InsertProc_YB() Then
                            engine.engineTransRollBack()
                            Exit Sub
                        End If
                    Else
                        If Not InsertProc_soltezo() Then
                            engine.engineTransRollBack()
                            Exit Sub
                        End If
                    End If

                Case 18001
                    If Not InsertProc_Belnedex() Then
                        engine.engineTransRollBack()
                        Exit Sub
                    End If

                Case 20001
                    If Not InsertProc_Torleren() Then
                        engine.engineTransRollBack()
                        Exit Sub
                    End If

                Case 21001
                    If Not InsertProc_BeldaTor() Then
                        engine.engineTransRollBack()
                        Exit Sub
                    End If

                Case Else

                    If Not InsertProc() Then
                        engine.engineTransRollBack()
                        Exit Sub
                    End If
            End Select




            ' The commit is reached only when every step above returned True.
            engine.engineTransCommit()


            ' Bringing the form forward and pumping pending messages lets the completion dialog
            ' appear over this form after the long send.
            Me.Activate() : Application.DoEvents()

            MsgBox("送信が完了しました", MsgBoxStyle.Information, Me.Text)
            ' The print helper is created from the same info object, so it shares its settings.
            prt = New SelsaRex.clsPrintOutProc(info)

            TmpDs = Nothing

            Dim SelectSQL As String = ""
            ' INVOICE_LIST rows are matched on their transaction date equal to the form-level
            ' updateDate, with the value wrapped in # delimiters inside the SQL text.
            SelectSQL = "SELECT * " _
            & "FROM " & ex_INVOICE_LIST & " " _
            & "WHERE " & ex_IL_TRANS_DATE & " = #" & updateDate & "#"
            ' TmpDs is filled under the INVOICE_LIST table name. Table 0 is what the sign negation
            ' and every report below read.
            engine.getDataDataSet(TmpDs, ex_INVOICE_LIST, SelectSQL)
            ' 合計・明細リストでは符号 "-" の請求を負の金額・税額で載せる（INVOICE_LIST は符号と金額のまま）
            Call New IT2CommonLib.ClsFuncDataSet().negateMinusRows(TmpDs.Tables(0), ex_IL_CLAIM_SIGN, ex_IL_CLAIM_PRICE, ex_IL_TOTAL_TAX)

            '印刷処理
            If reportIDAry.Count > 0 Then
                ' Reports print in reportIDAry order. An init, data-set or print failure shows
                ' prt.ERR_MSG and skips the remaining reports, but the send and commit have
                ' already happened.
                For ii As Integer = 0 To reportIDAry.Count - 1
                    If prt.initPrint(reportIDAry.Item(ii)) Then

                        ' When no INVOICE_LIST row matched, that report is skipped without a
                        ' message and the loop moves on to the next ID.
                        If Not TmpDs.Tables(0).Rows.Count > 0 Then
                        Else
                            If Not prt.setXsdDsFromSimgleDs(TmpDs) Then
                                MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If

                            If Not prt.startPrintOut(False, False) Then
                                MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                                Exit Sub
                            End If
                        End If

                    Else
                        MsgBox("帳票出力に失敗しました" & vbCrLf & prt.ERR_MSG, MsgBoxStyle.Exclamation, Me.Text)
                        Exit Sub
                    End If
                Next
            End If

        Catch ex As Exception
            ' Exceptions are passed on to the caller after Finally has logged the end of the send.
            Throw ex
        Finally
            log.DEBUG("***** 送信処理(送信処理)を終了します *******")
        End Try

    End Sub
#End Region

#Region "データ抽出"
    ''' <summary>
    ''' 出力データ抽出処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getOutData_Invoice_ALL() As Boolean
        ' Selects the payer's INVOICE_SOURCE rows that either have a claim add date or have
        ' IS_EXTRA_TEXT1 equal to strClaimDay, limited to the current chain and user codes. Each
        ' value has its single quotes doubled before being placed in quotes, so a payer code O'X
        ' becomes 'O''X'.
        Try
            Dim SelectSQL As String = String.Empty


            OutDs = New DataSet
            Dim eg As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(c_ENGINE_NAME)
            ' The engine is started only when it is not running, so this can run before SendProc
            ' acquires the engine.
            If Not eg.engineStatus() Then eg.engineStart(True)

            SelectSQL = "SELECT * FROM " & ex_INVOICE_SOURCE _
                 & " WHERE ((" & ex_IS_CLAIM_ADD_DATE & " IS NOT NULL AND " & ex_IS_PAYER_CD & " = '" & Replace(strPayerCd, "'", "''") & "')" _
                 & " OR (" & ex_IS_EXTRA_TEXT1 & " = '" & Replace(strClaimDay, "'", "''") & "' AND " & ex_IS_PAYER_CD & " = '" & Replace(strPayerCd, "'", "''") & "'))" _
                 & " AND " & ex_IS_CHAIN_CD & " = '" & Replace(info.CHAIN_CODE, "'", "''") & "'" _
                 & " AND " & ex_IS_USER_CD & " = '" & Replace(info.USER_CODE, "'", "''") & "'"

            ' The result goes into OutDs, which SendProc reads through Tables(0).
            eg.getDataDataSet(OutDs, ex_INVOICE_SOURCE, SelectSQL)

            getOutData_Invoice_ALL = True

        Catch ex As Exception
            ' Any exception shows its message and stack trace and returns False, leaving OutDs as
            ' the new DataSet made above, which is empty if the query never filled it.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            getOutData_Invoice_ALL = False
        End Try

    End Function

    ''' <summary>
    '''  出力データ抽出処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getOutData_Invoice() As Boolean
        ' SQL text comes from scr's extra value for ex_SQL_ID_DATA_OUT. Conditions are collected
        ' in hs1: chain code, user code, the claim add date with DBNull.Value and "NOT", and the
        ' payer. Unlike getOutData_Invoice_ALL, there is no claim-day alternative.
        Try
            Dim SelectSQL As String = String.Empty

            OutDs = New DataSet

            SelectSQL = scr.getExtraValue(ex_SQL_ID_DATA_OUT)

            Dim eg As IT2DBEngine.clsBaseEngine = info.DBECTL.getEngine(c_ENGINE_NAME)
            If Not eg.engineStatus() Then eg.engineStart(True)

            Dim hs1 As New IT2EXHashTable
            Dim hs2 As New IT2EXHashTable

            scr.setDBWhereHashChainCode(c_TABLE_NAME, hs1)
            scr.setDBWhereHashUserCode(c_TABLE_NAME, hs1)

            hs1.Add(ex_IS_CLAIM_ADD_DATE, DBNull.Value, "NOT")
            hs1.Add(ex_IS_PAYER_CD, strPayerCd)

            ' Only chain mode 18001 narrows the rows further, by the claim number typed or
            ' selected in cboInvoiceNo.
            Select Case info.CHAIN_MODE
                Case 18001
                    hs1.Add(ex_IS_CLAIM_NO, cboInvoiceNo.Text)
            End Select

            ' hs2 is passed empty, so hs1 alone carries the filter values.
            eg.getDataDataSet(OutDs, SelectSQL, hs1, hs2)

            getOutData_Invoice = True

        Catch ex As Exception
            ' As in getOutData_Invoice_ALL, a failure shows the exception and returns False, and
            ' SendProc then stops before any output.
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            getOutData_Invoice = False
        End Try

    End Function
#End Region

End Class
