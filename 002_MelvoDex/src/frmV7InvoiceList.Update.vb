' Saves the invoice list screen's edits to the database inside one transaction on the
' "INVOICEPAYMENT" engine. LP_UpdateProc first applies UPDATE statements for rows of g_EdiDataSet
' whose UPDFLG is "1". It then walks g_EdiGaiDataSet, and for each row it deletes, updates or
' inserts according to that row's DELFLG, UPDFLG and NEWFLG values. Any failure rolls back the
' whole batch. Three lookup helpers scan cached master row arrays for payer, delivery location and
' seller GLN and kana values to store with each history row. SetTotalGroup rebuilds the collection
' of visible total text boxes.
Imports GrapeCity.Win.MultiRow
Imports IT2DbCtl
Imports IT2ScreenCtl
Imports IT2CommonLib.clsCommon
Imports IT2DBEngine
Imports IT2CommonLib

Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class frmV7InvoiceList

    Inherits Form

    ''' <summary>
    ''' 更新処理
    ''' </summary>
    ''' <returns>True:成功 False:失敗</returns>
    ''' <remarks></remarks>
    Private Function LP_UpdateProc() As Boolean

        ' The outer Try turns every exception, including one rethrown by the inner transaction
        ' block, into a critical message box and a False result, so callers only ever see success
        ' or failure.
        Try

            Dim tmpEngine As clsBaseEngine
            Dim editSql As New clsSQLEdit
            ' hTableUpdate serves as the column-to-value set for both UPDATE SET lists and INSERT
            ' column lists, and hTableWhere holds the WHERE conditions. hTableExcept is never
            ' filled, so makeSQLUpdate always receives an empty exclusion set.
            Dim hTableUpdate As New IT2CommonLib.IT2EXHashTable 'UPDATE時なら更新される項目+更新用キーも
            Dim hTableExcept As New IT2CommonLib.IT2EXHashTable
            Dim hTableWhere As New IT2CommonLib.IT2EXHashTable

            Dim strUPDFLG As String = String.Empty
            Dim strDELFLG As String = String.Empty
            Dim strNEWFLG As String = String.Empty
            Dim strCur As String = String.Empty

            Dim drIns As DataRow = Nothing
            Dim drCur As DataRow = Nothing

            Dim dsTMP As New DataSet

            Dim cyvirenLoop As Integer = 0
            Dim strDt As String = String.Empty

            'クラス内共通変数設定
            Dim dtTimeNow As String = Format(DateTime.Now, "yyyy/MM/dd HH:mm:ss")
            ' Both timestamps are taken once before any row is processed, so every record written
            ' by one call gets the same update and claim-add time. The second form is a
            ' 15-character yyMMddHHmmssfff string.
            Dim dtSeqTime As String = Format(DateTime.Now, "yyMMddHHmmssfff")

            Dim strPayerInfo As String = String.Empty
            Dim strSellerInfo As String = String.Empty

            '各処理用変数
            Dim cyvirenTmpObj As Object

            ' Each getExtraValue call returns a column name configured for the screen. That string
            ' is used both as the DataTable column to read from each row and as the hash table key
            ' that becomes the SQL column name, so the two must match.
            Dim status As String = scr.getExtraValue("STATUS")
            Dim transOwnershipDate As String = scr.getExtraValue("TRANS_OWNERSHIP_DATE")
            Dim tradeNumber As String = scr.getExtraValue("TRADE_NUMBER")
            Dim invoicesElCD As String = scr.getExtraValue("INVOICESEL_CD")
            Dim sellerName As String = scr.getExtraValue("SELLER_NAME")
            Dim payerCD As String = scr.getExtraValue("PAYER_CD")
            Dim payerName As String = scr.getExtraValue("PAYER_NAME")
            Dim shiplocCD As String = scr.getExtraValue("SHIPLOC_CD")
            Dim shiplocName As String = scr.getExtraValue("SHIPLOC_NAME")
            Dim majorCateg As String = scr.getExtraValue("MAJOR_CATEG")
            Dim subMajorCateg As String = scr.getExtraValue("SUB_MAJOR_CATEG")
            Dim claimSign As String = scr.getExtraValue("CLAIM_SIGN")
            Dim claimPrice As String = scr.getExtraValue("CLAIM_PRICE")
            Dim totalTax As String = scr.getExtraValue("TOTAL_TAX")
            Dim TaxTypeCD As String = scr.getExtraValue("TAXTYPE_CD")
            Dim taxRate As String = scr.getExtraValue("TAX_RATE")
            Dim payContents As String = scr.getExtraValue("PAY_CONTENTS")
            Dim claimType As String = scr.getExtraValue("CLAIM_TYPE")
            Dim unpaidCattype As String = scr.getExtraValue("UNPAID_CA_TYPE")
            Dim issueCD As String = scr.getExtraValue("ISSUE_CD")
            Dim index As String = scr.getExtraValue("INDEX")
            Dim srcIndex As String = scr.getExtraValue("SRC_INDEX")
            Dim srcData As String = scr.getExtraValue("SRC_DATA")
            Dim payerGLN As String = scr.getExtraValue("PAYER_GLN")
            Dim payerKana As String = scr.getExtraValue("PAYER_KANA")
            Dim buyerCD As String = scr.getExtraValue("BUYER_CD")
            Dim buyerGLN As String = scr.getExtraValue("BUYER_GLN")
            Dim buyerName As String = scr.getExtraValue("BUYER_NAME")
            Dim buyerKana As String = scr.getExtraValue("BUYER_KANA")
            Dim claimCD As String = scr.getExtraValue("CLAIM_CD")
            Dim claimGLN As String = scr.getExtraValue("CLAIM_GLN")
            Dim claimName As String = scr.getExtraValue("CLAIM_NAME")
            Dim claimKana As String = scr.getExtraValue("CLAIM_KANA")
            Dim claimNo As String = scr.getExtraValue("CLAIM_NO")
            Dim sequential As String = scr.getExtraValue("SEQUENTIAL")
            Dim shiplocGLN As String = scr.getExtraValue("SHIPLOC_GLN")
            Dim shiplocKana As String = scr.getExtraValue("SHIPLOC_KANA")
            Dim sellerGLN As String = scr.getExtraValue("SELLER_GLN")
            Dim sellerKana As String = scr.getExtraValue("SELLER_KANA")
            Dim srcTotalTax As String = scr.getExtraValue("SRC_TOTAL_TAX")
            Dim srcClaimSign As String = scr.getExtraValue("SRC_CLAIM_SIGN")
            Dim srcClaimPrice As String = scr.getExtraValue("SRC_CLAIM_PRICE")

            Dim claimAddDate As String = scr.getExtraValue("CLAIM_ADD_DATE")
            Dim sendDate As String = scr.getExtraValue("SEND_DATE")
            Dim upDate As String = scr.getExtraValue("UP_DATE")
            Dim addDate As String = scr.getExtraValue("ADD_DATE")

            ' The engine is started only when it exists and is not already running. engineStart is
            ' passed True.
            tmpEngine = Info.DBECTL.getEngine("INVOICEPAYMENT")

            If Not tmpEngine Is Nothing Then
                If tmpEngine.engineStatus = False Then
                    tmpEngine.engineStart(True)
                End If
            End If

            ' Everything from engineTransStart to engineTransCommit runs in one transaction. A
            ' failed statement rolls back and returns False, while an exception rolls back here
            ' and is rethrown to the outer handler.
            Try
                tmpEngine.engineTransStart()

                'データセットのデータ数分処理を行う
                If g_EdiDataSet.Tables(0).Rows.Count > 0 Then

                    ' First pass: rows of the main dataset are only ever updated here, never
                    ' inserted or deleted, and only when their UPDFLG column reads exactly "1".
                    With g_EdiDataSet.Tables(0)

                        '受領データ更新・挿入処理
                        For i As Integer = 0 To .Rows.Count - 1

                            'UPDFLGが1の場合、処理を行う
                            If ("1".Equals(.Rows(i)("UPDFLG").ToString())) Then

                                'アップデート文作成
                                scr.setDBWhereHashChainCode("INVOICE_SOURCE", hTableWhere)
                                scr.setDBWhereHashUserCode("INVOICE_SOURCE", hTableWhere)
                                ' The chain code and user code conditions, plus this row's value
                                ' in the configured INDEX column, make up the WHERE clause. This
                                ' keeps the update to the record with that key under the current
                                ' chain and user.
                                hTableWhere.Add(index, .Rows(i).Item(index))

                                'CLAIM_SIGN対応
                                If IsNumeric(.Rows(i).Item(claimPrice)) Then
                                    If Int(.Rows(i).Item(claimPrice)) < 0 Then
                                        hTableUpdate.Add(claimSign, "-")
                                        ' A price whose integer value is zero is written as a
                                        ' literal 0 instead of being multiplied by -1.
                                        If GetIntegerItem(.Rows(i).Item(claimPrice)) <> 0 Then
                                            hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)) * -1)
                                        Else
                                            hTableUpdate.Add(claimPrice, 0)
                                        End If
                                        '消費税が0以外の時に0以外の金額を保持させる

                                        '2015/06/16 CLAIM_SIGN対応

                                        If GetIntegerItem(.Rows(i).Item(totalTax)) <> 0 Then
                                            ' Tax is added only when it is non-zero, so a zero tax
                                            ' leaves the stored tax column untouched. When it is
                                            ' added, it is negated to match the "-" sign.
                                            hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax) * -1)
                                        End If
                                    Else
                                        hTableUpdate.Add(claimSign, "+")
                                        If GetIntegerItem(.Rows(i).Item(claimPrice)) <> 0 Then
                                            hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)))
                                        Else
                                            hTableUpdate.Add(claimPrice, 0)
                                        End If
                                        '消費税が0以外の時に0以外の金額を保持させる
                                        If GetIntegerItem(.Rows(i).Item(totalTax)) <> 0 Then
                                            hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax))
                                        End If
                                    End If
                                End If
                                ' The remaining tax, payment and category columns are copied from
                                ' the row as they stand, with no conversion.
                                hTableUpdate.Add(TaxTypeCD, .Rows(i).Item(TaxTypeCD))
                                hTableUpdate.Add(taxRate, .Rows(i).Item(taxRate))
                                hTableUpdate.Add(payContents, .Rows(i).Item(payContents))
                                hTableUpdate.Add(claimType, .Rows(i).Item(claimType))
                                hTableUpdate.Add(unpaidCattype, .Rows(i).Item(unpaidCattype))
                                hTableUpdate.Add(issueCD, .Rows(i).Item(issueCD))
                                hTableUpdate.Add(majorCateg, .Rows(i).Item(majorCateg))

                                ' An INVOICEFLG of 1 stamps the claim-add date with this call's
                                ' timestamp. Any other value clears the column to NULL.
                                If .Rows(i).Item("INVOICEFLG") = 1 Then
                                    hTableUpdate.Add(claimAddDate, dtTimeNow)
                                Else
                                    hTableUpdate.Add(claimAddDate, System.DBNull.Value)
                                End If
                                hTableUpdate.Add(upDate, dtTimeNow)

                                ' drCur is prepared by the engine under the "UPDATE_INVOICE" key
                                ' and is then handed to makeSQLUpdate together with the three hash
                                ' tables to produce the statement text.
                                tmpEngine.makeDataRowUpdate(drCur, "UPDATE_INVOICE")


                                strCur = editSql.makeSQLUpdate(drCur, hTableUpdate, hTableWhere, hTableExcept, "")
                                ' A result greater than zero from executeSQL is treated as
                                ' failure. The engine's ERR_MSG is shown, the transaction is
                                ' rolled back, and processing stops, so rows updated earlier in
                                ' this call are undone.
                                If tmpEngine.executeSQL(strCur) > 0 Then
                                    MsgBox(tmpEngine.ERR_MSG, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                    tmpEngine.engineTransRollBack()
                                    Return False
                                End If

                                'テーブルマネージャ初期化
                                hTableWhere.Clear()
                                ' Both tables are emptied after each row so that the next row's
                                ' Add calls start from an empty set rather than mixing keys from
                                ' the previous row.
                                hTableUpdate.Clear()
                            End If
                        Next

                    End With

                End If

                '受領データ履歴更新・挿入処理
                If g_EdiGaiDataSet.Tables(0).Rows.Count > 0 Then

                    ' Second pass over the history dataset. Each row's DELFLG, UPDFLG and NEWFLG
                    ' strings pick one action: delete for "1"/NEWFLG "0", update for UPDFLG
                    ' "1"/NEWFLG "0", insert for DELFLG "0"/NEWFLG "1". Any other combination is
                    ' skipped.
                    With g_EdiGaiDataSet.Tables(0)

                        'データ数分処理を行う
                        For i As Integer = 0 To .Rows.Count - 1

                            ' The flags are compared as strings with Equals, so a value such as "
                            ' 1" or a DBNull, which becomes an empty string, never matches.
                            strUPDFLG = .Rows(i)("UPDFLG").ToString()
                            strDELFLG = .Rows(i)("DELFLG").ToString()
                            strNEWFLG = .Rows(i)("NEWFLG").ToString()

                            ' The delete test comes first, so a row with DELFLG "1", UPDFLG "1"
                            ' and NEWFLG "0" is deleted and never updated. A row with both DELFLG
                            ' and NEWFLG set to "1" matches none of the branches.
                            If ("1".Equals(strDELFLG) AndAlso "0".Equals(strNEWFLG)) Then                               '0-1の場合
                                '削除対象の履歴を削除する

                                'アップデート文作成
                                scr.setDBWhereHashChainCode("INVOICE_SOURCE", hTableWhere)
                                scr.setDBWhereHashUserCode("INVOICE_SOURCE", hTableWhere)
                                hTableWhere.Add(index, .Rows(i).Item(index))

                                'ディティールな処理だけここで実行
                                strCur = editSql.makeSelectDs2DeleteSQL(g_EdiGaiDataSet, hTableWhere, "")
                                ' The DELETE statement is built from the history dataset together
                                ' with the chain, user and INDEX conditions, and is executed
                                ' inside the same transaction as the updates above.
                                If tmpEngine.executeSQL(strCur) > 0 Then
                                    MsgBox(tmpEngine.ERR_MSG, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                    tmpEngine.engineTransRollBack()
                                    Return False
                                End If

                                'テーブルマネージャ初期化
                                hTableWhere.Clear()
                                ' hTableUpdate is not used by the delete branch, but it is cleared
                                ' here as well, so every branch leaves both tables empty for the
                                ' next row.
                                hTableUpdate.Clear()
                            ElseIf ("1".Equals(strUPDFLG) AndAlso "0".Equals(strNEWFLG)) Then '1-0の場合
                                '更新対象の履歴を更新する

                                'アップデート文作成
                                scr.setDBWhereHashChainCode("INVOICE_SOURCE", hTableWhere)
                                scr.setDBWhereHashUserCode("INVOICE_SOURCE", hTableWhere)

                                hTableWhere.Add(index, .Rows(i).Item(index))
                                ' Unlike the first pass, the history update also rewrites the
                                ' trade, seller, payer, delivery location and category columns
                                ' from the row.
                                hTableUpdate.Add(transOwnershipDate, .Rows(i).Item(transOwnershipDate))
                                hTableUpdate.Add(tradeNumber, .Rows(i).Item(tradeNumber))
                                hTableUpdate.Add(invoicesElCD, .Rows(i).Item(invoicesElCD))
                                hTableUpdate.Add(sellerName, .Rows(i).Item(sellerName))
                                hTableUpdate.Add(payerCD, .Rows(i).Item(payerCD))
                                hTableUpdate.Add(payerName, .Rows(i).Item(payerName))
                                hTableUpdate.Add(shiplocCD, .Rows(i).Item(shiplocCD))
                                hTableUpdate.Add(shiplocName, .Rows(i).Item(shiplocName))
                                'CLAIM_SIGN対応 
                                hTableUpdate.Add(majorCateg, .Rows(i).Item(majorCateg))
                                hTableUpdate.Add(subMajorCateg, .Rows(i).Item(subMajorCateg))
                                If IsNumeric(.Rows(i).Item(claimPrice)) Then
                                    If Int(.Rows(i).Item(claimPrice)) < 0 Then
                                        hTableUpdate.Add(claimSign, "-")
                                        If GetIntegerItem(.Rows(i).Item(claimPrice)) <> 0 Then
                                            hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)) * -1)
                                        Else
                                            hTableUpdate.Add(claimPrice, 0)
                                        End If
                                        '消費税が0以外の時に0以外の金額を保持させる

                                        '2015/06/16 CLAIM_SIGN対応
                                        If GetIntegerItem(.Rows(i).Item(totalTax)) <> 0 Then
                                            hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax) * -1)
                                        End If
                                    Else
                                        hTableUpdate.Add(claimSign, "+")
                                        If GetIntegerItem(.Rows(i).Item(claimPrice)) <> 0 Then
                                            hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)))
                                        Else
                                            hTableUpdate.Add(claimPrice, 0)
                                        End If
                                        '消費税が0以外の時に0以外の金額を保持させる
                                        If GetIntegerItem(.Rows(i).Item(totalTax)) <> 0 Then
                                            hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax))
                                        End If
                                    End If
                                End If
                                hTableUpdate.Add(TaxTypeCD, .Rows(i).Item(TaxTypeCD))
                                hTableUpdate.Add(taxRate, .Rows(i).Item(taxRate))
                                hTableUpdate.Add(payContents, .Rows(i).Item(payContents))
                                hTableUpdate.Add(claimType, .Rows(i).Item(claimType))
                                hTableUpdate.Add(unpaidCattype, .Rows(i).Item(unpaidCattype))
                                hTableUpdate.Add(issueCD, .Rows(i).Item(issueCD))

                                ' The source data column is always set to "9" on both update and
                                ' insert of a history row.
                                hTableUpdate.Add(srcData, "9")

                                '2015/05/18 BMSの修正需要_請求先GLN・カナ・納品先GLN・カナ・販売会社GLN・カナ 対応

                                '請求先GLN
                                strPayerInfo = GetPayerInfo(.Rows(i).Item(payerCD), scr.getExtraValue("PM_GLN"))
                                ' A payer with no match, or with a NULL GLN in the payer master,
                                ' is written as the number 0 in the GLN column.
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    hTableUpdate.Add(payerGLN, 0)
                                Else
                                    hTableUpdate.Add(payerGLN, strPayerInfo)
                                End If

                                '請求先カナ
                                strSellerInfo = GetPayerInfo(.Rows(i).Item(payerCD), scr.getExtraValue("PM_KANA"))
                                ' A missing payer kana is written as an empty string instead of 0,
                                ' unlike the GLN columns.
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(payerKana, String.Empty)
                                Else
                                    hTableUpdate.Add(payerKana, strSellerInfo)
                                End If

                                '納品場所GLN
                                strPayerInfo = GetShipLocInfo(.Rows(i).Item(shiplocCD), scr.getExtraValue("RM_GLN"))
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    hTableUpdate.Add(shiplocGLN, 0)
                                Else
                                    hTableUpdate.Add(shiplocGLN, strPayerInfo)
                                End If

                                '納品場所カナ
                                strSellerInfo = GetShipLocInfo(.Rows(i).Item(shiplocCD).ToString, scr.getExtraValue("RM_KANA"))
                                ' Here the delivery location code is passed through ToString. A
                                ' DBNull code therefore reaches GetShipLocInfo as an empty string
                                ' and is compared against the master codes, rather than being
                                ' short-circuited by its DBNull check.
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(shiplocKana, String.Empty)
                                Else
                                    hTableUpdate.Add(shiplocKana, strSellerInfo)
                                End If

                                '販売会社GLN
                                strPayerInfo = GetSellerInfo(.Rows(i).Item(invoicesElCD).ToString, scr.getExtraValue("SM_GLN"))
                                ' GetSellerInfo always receives a string, so its own DBNull check
                                ' never fires. This test on the raw row value separates the two
                                ' cases: a NULL seller code stores an empty GLN, while an
                                ' unmatched code stores 0.
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    If .Rows(i).Item(invoicesElCD) Is DBNull.Value Then
                                        hTableUpdate.Add(sellerGLN, String.Empty)
                                    Else
                                        hTableUpdate.Add(sellerGLN, 0)
                                    End If
                                Else
                                    hTableUpdate.Add(sellerGLN, strPayerInfo)
                                End If

                                '販売会社カナ
                                strSellerInfo = GetSellerInfo(.Rows(i).Item(invoicesElCD).ToString, scr.getExtraValue("SM_KANA"))
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(sellerKana, String.Empty)
                                Else
                                    hTableUpdate.Add(sellerKana, strSellerInfo)
                                End If


                                If .Rows(i).Item("INVOICEFLG") = 1 Then
                                    hTableUpdate.Add(claimAddDate, dtTimeNow)
                                Else
                                    hTableUpdate.Add(claimAddDate, System.DBNull.Value)
                                End If
                                hTableUpdate.Add(upDate, dtTimeNow)

                                ' The same "UPDATE_INVOICE" row template as the first pass is
                                ' used, so both passes write through the same update definition.
                                tmpEngine.makeDataRowUpdate(drCur, "UPDATE_INVOICE")

                                strCur = editSql.makeSQLUpdate(drCur, hTableUpdate, hTableWhere, hTableExcept, "")
                                If tmpEngine.executeSQL(strCur) > 0 Then
                                    MsgBox(tmpEngine.ERR_MSG, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                    tmpEngine.engineTransRollBack()
                                    Return False
                                End If

                                'テーブルマネージャ初期化
                                hTableWhere.Clear()
                                hTableUpdate.Clear()

                            ElseIf ("0".Equals(strDELFLG) AndAlso "1".Equals(strNEWFLG)) Then   '0-0且つ1-0の場合は  新規レコード（初回取込レコード）
                                '新規対象の履歴をインサートする

                                'インサート文作成
                                scr.setDBWhereHashChainCode("INVOICE_SOURCE", hTableUpdate)
                                ' The chain code and user code helpers fill hTableUpdate here
                                ' instead of a WHERE table, which makes those values columns of
                                ' the inserted record.
                                scr.setDBWhereHashUserCode("INVOICE_SOURCE", hTableUpdate)

                                ' New history records always start with status 0.
                                hTableUpdate.Add(status, 0)
                                hTableUpdate.Add(transOwnershipDate, .Rows(i).Item(transOwnershipDate))
                                hTableUpdate.Add(tradeNumber, .Rows(i).Item(tradeNumber))
                                hTableUpdate.Add(invoicesElCD, .Rows(i).Item(invoicesElCD))
                                hTableUpdate.Add(sellerName, .Rows(i).Item(sellerName))
                                hTableUpdate.Add(payerCD, .Rows(i).Item(payerCD))
                                hTableUpdate.Add(payerName, .Rows(i).Item(payerName))
                                hTableUpdate.Add(shiplocCD, .Rows(i).Item(shiplocCD))
                                hTableUpdate.Add(shiplocName, .Rows(i).Item(shiplocName))

                                hTableUpdate.Add(majorCateg, .Rows(i).Item(majorCateg))
                                hTableUpdate.Add(subMajorCateg, .Rows(i).Item(subMajorCateg))
                                'CLAIM_SIGN対応 
                                If IsNumeric(.Rows(i).Item(claimPrice)) Then
                                    ' Unlike the update branches, the insert has no zero checks.
                                    ' Tax is always written, negated when the price is negative,
                                    ' so a price of -800 with tax -64 inserts sign "-", price 800
                                    ' and tax 64.
                                    If Int(.Rows(i).Item(claimPrice)) < 0 Then
                                        hTableUpdate.Add(claimSign, "-")
                                        hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)) * -1)
                                        hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax) * -1)
                                    Else
                                        hTableUpdate.Add(claimSign, "+")
                                        hTableUpdate.Add(claimPrice, Int(.Rows(i).Item(claimPrice)))
                                        hTableUpdate.Add(totalTax, .Rows(i).Item(totalTax))
                                    End If
                                End If
                                hTableUpdate.Add(TaxTypeCD, .Rows(i).Item(TaxTypeCD))
                                hTableUpdate.Add(taxRate, .Rows(i).Item(taxRate))
                                hTableUpdate.Add(payContents, .Rows(i).Item(payContents))
                                hTableUpdate.Add(claimType, .Rows(i).Item(claimType))
                                hTableUpdate.Add(unpaidCattype, .Rows(i).Item(unpaidCattype))
                                hTableUpdate.Add(issueCD, .Rows(i).Item(issueCD))
                                'ここから EDI入力を許可しない事となった為、必須や初期値機能はなし

                                cyvirenLoop += 1

                                cyvirenTmpObj = dtSeqTime & String.Format("{0:D5}", cyvirenLoop)

                                'invoiceSourceSeqNo
                                hTableUpdate.Add(index, .Rows(i).Item(index))
                                'SEQTime
                                hTableUpdate.Add(srcIndex, System.DBNull.Value)

                                'sender_type
                                hTableUpdate.Add(srcData, "9")
                                '2015/05/18 BMSの修正需要_請求先GLN・カナ・納品先GLN・カナ・販売会社GLN・カナ 対応

                                '請求先GLN
                                strPayerInfo = GetPayerInfo(.Rows(i).Item(payerCD), scr.getExtraValue("PM_GLN"))
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    hTableUpdate.Add(payerGLN, 0)
                                Else
                                    hTableUpdate.Add(payerGLN, strPayerInfo)
                                End If

                                '請求先カナ
                                strSellerInfo = GetPayerInfo(.Rows(i).Item(payerCD), scr.getExtraValue("PM_KANA"))
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(payerKana, String.Empty)
                                Else
                                    hTableUpdate.Add(payerKana, strSellerInfo)
                                End If

                                '納品場所GLN
                                strPayerInfo = GetShipLocInfo(.Rows(i).Item(shiplocCD), scr.getExtraValue("RM_GLN"))
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    hTableUpdate.Add(shiplocGLN, 0)
                                Else
                                    hTableUpdate.Add(shiplocGLN, strPayerInfo)
                                End If

                                '納品場所カナ
                                strSellerInfo = GetShipLocInfo(.Rows(i).Item(shiplocCD).ToString, scr.getExtraValue("RM_KANA"))
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(shiplocKana, String.Empty)
                                Else
                                    hTableUpdate.Add(shiplocKana, strSellerInfo)
                                End If

                                '販売会社GLN
                                strPayerInfo = GetSellerInfo(.Rows(i).Item(invoicesElCD).ToString, scr.getExtraValue("SM_GLN"))
                                If String.IsNullOrEmpty(strPayerInfo) Then
                                    If .Rows(i).Item(invoicesElCD) Is DBNull.Value Then
                                        hTableUpdate.Add(sellerGLN, String.Empty)
                                    Else
                                        hTableUpdate.Add(sellerGLN, 0)
                                    End If
                                Else
                                    hTableUpdate.Add(sellerGLN, strPayerInfo)
                                End If

                                '販売会社カナ
                                strSellerInfo = GetSellerInfo(.Rows(i).Item(invoicesElCD).ToString, scr.getExtraValue("SM_KANA"))
                                If String.IsNullOrEmpty(strSellerInfo) Then
                                    hTableUpdate.Add(sellerKana, String.Empty)
                                Else
                                    hTableUpdate.Add(sellerKana, strSellerInfo)
                                End If

                                '共通項目を設定

                                'buyer_CODE
                                hTableUpdate.Add(buyerCD, Info.CHAIN_CODE)
                                'buyer_GLN
                                hTableUpdate.Add(buyerGLN, "0")
                                'buyer_NAME
                                hTableUpdate.Add(buyerName, Info.CHAIN_NAME)
                                'buyer_KANA
                                hTableUpdate.Add(buyerKana, Info.CHAIN_NAME_KANA)

                                'CLAIM_CD
                                hTableUpdate.Add(claimCD, Info.USER_CODE)
                                'CLAIM_gln
                                hTableUpdate.Add(claimGLN, "0")
                                'CLAIM_NAME
                                hTableUpdate.Add(claimName, Info.USER_NAME)
                                'CLAIM_KANA
                                hTableUpdate.Add(claimKana, Info.USER_NAME_KANA)
                                'CLAIM_NO
                                hTableUpdate.Add(claimNo, "")
                                'sequential 
                                hTableUpdate.Add(sequential, System.DBNull.Value)

                                ' The source tax, sign and price columns start empty on a new
                                ' record. NULL is used for the numeric ones and an empty string
                                ' for the sign.
                                hTableUpdate.Add(srcTotalTax, System.DBNull.Value)
                                hTableUpdate.Add(srcClaimSign, "")
                                hTableUpdate.Add(srcClaimPrice, System.DBNull.Value)

                                ' The claim-add date follows the same INVOICEFLG rule as the
                                ' update branches.
                                If .Rows(i).Item("INVOICEFLG") = 1 Then
                                    hTableUpdate.Add(claimAddDate, dtTimeNow)
                                Else
                                    hTableUpdate.Add(claimAddDate, System.DBNull.Value)
                                End If
                                'send_date
                                hTableUpdate.Add(sendDate, System.DBNull.Value)
                                ' Update and add dates both get this call's single timestamp, so a
                                ' freshly inserted record shows identical creation and update
                                ' times.
                                hTableUpdate.Add(upDate, dtTimeNow)
                                hTableUpdate.Add(addDate, dtTimeNow)

                                'インサート文作成
                                tmpEngine.makeDataRowInsert(drIns, "INSERT_INVOICE")
                                ' The INSERT statement is built from the "INSERT_INVOICE" row
                                ' template and hTableUpdate alone, with no WHERE or exclusion
                                ' tables.
                                strCur = editSql.makeSQLInsert(drIns, hTableUpdate)

                                ' The same failure rule applies to inserts: a result greater than
                                ' zero shows the engine message, rolls back the whole batch and
                                ' returns False.
                                If tmpEngine.executeSQL(strCur) > 0 Then
                                    MsgBox(tmpEngine.ERR_MSG, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, Me.Text)
                                    tmpEngine.engineTransRollBack()
                                    Return False
                                End If

                                'テーブルマネージャ初期化
                                hTableUpdate.Clear()
                            End If
                        Next

                    End With

                End If

                '終了時処理
                tmpEngine.engineTransCommit()

                ' Commit is reached only after both passes finish without a failing statement, so
                ' either all changes of the call are kept or none are.
                Return True

            Catch ex As Exception
                ' An exception thrown anywhere after the transaction starts rolls back first and
                ' is then rethrown, so the outer handler reports it and returns False.
                tmpEngine.engineTransRollBack()
                Throw ex
            End Try

        Catch ex As Exception

            ' The message combines the exception text with its stack trace and shows them in one
            ' critical dialog titled with the form caption.
            MsgBox(ex.Message.ToString + ex.StackTrace.ToString, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, Me.Text)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' 納品場所マスタ情報取得
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetShipLocInfo(ByVal objCode As Object, ByVal strGetColumnName As String) As String
        ' Linear scan of the cached delivery location master rows: the first row whose code
        ' column, named by the RM_CD extra value, equals objCode supplies the requested column as
        ' a string. No match, a NULL code or a NULL value all give an empty string.
        Try
            Dim strRet As String = String.Empty

            ' A DBNull code skips the scan entirely and returns the empty string. An empty-string
            ' code is still compared against every row.
            If Not IsDBNull(objCode) Then
                For intCount As Integer = 0 To g_ShipLocDrAry.Length - 1
                    ' The comparison uses = between Object values, so it is resolved at run time
                    ' and can match a numeric master code against a string code. A scan that finds
                    ' no match leaves strRet empty.
                    If g_ShipLocDrAry(intCount)(scr.getExtraValue("RM_CD")) = objCode Then
                        '該当レコードを取得

                        'DBNullの場合は空文字を返す
                        If IsDBNull(g_ShipLocDrAry(intCount)(strGetColumnName)) Then
                            ' Exit For here leaves strRet empty. This is how a NULL master value
                            ' becomes the empty string that the callers replace with 0 or an empty
                            ' string.
                            Exit For
                        End If

                        strRet = g_ShipLocDrAry(intCount)(strGetColumnName).ToString

                        Exit For
                    End If
                Next
            End If


            ' Only the first matching master row is ever used, because both match paths leave the
            ' loop.
            Return strRet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 販売会社マスタ情報取得
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetSellerInfo(ByVal objCode As Object, ByVal strGetColumnName As String) As String
        ' Same first-match scan as GetShipLocInfo, over the seller master array, with the code
        ' column named by the SM_CD extra value. No match, a NULL code or a NULL value give an
        ' empty string.
        Try
            Dim strRet As String = String.Empty

            If Not IsDBNull(objCode) Then
                For intCount As Integer = 0 To g_SellerDrAry.Length - 1
                    ' Callers pass the seller code through ToString, so objCode is never DBNull
                    ' here. A NULL seller code is compared as an empty string against each master
                    ' code.
                    If g_SellerDrAry(intCount)(scr.getExtraValue("SM_CD")) = objCode Then
                        '該当レコードを取得

                        'DBNullの場合は空文字を返す
                        If IsDBNull(g_SellerDrAry(intCount)(strGetColumnName)) Then
                            Exit For
                        End If

                        strRet = g_SellerDrAry(intCount)(strGetColumnName).ToString

                        Exit For
                    End If
                Next
            End If


            ' Returns the requested column of the first matching seller row, or the empty string.
            Return strRet

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 請求先マスタ情報取得
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function GetPayerInfo(ByVal objCode As Object, ByVal strGetColumnName As String) As String
        ' Same first-match scan over the payer master array, with the code column named by the
        ' PM_CD extra value. Both GLN and kana lookups for a row call this once each, so each call
        ' repeats the full scan.
        Try
            Dim strRet As String = String.Empty

            If Not IsDBNull(objCode) Then
                For intCount As Integer = 0 To g_PayerDrAry.Length - 1
                    ' The payer code is passed as the raw row value, so a DBNull payer code is
                    ' stopped by the check above and never compared.
                    If g_PayerDrAry(intCount)(scr.getExtraValue("PM_CD")) = objCode Then
                        '該当レコードを取得

                        'DBNullの場合は空文字を返す
                        If IsDBNull(g_PayerDrAry(intCount)(strGetColumnName)) Then
                            Exit For
                        End If

                        strRet = g_PayerDrAry(intCount)(strGetColumnName).ToString

                        Exit For
                    End If
                Next
            End If


            ' Returns the requested column of the first matching payer row, or the empty string
            ' when there is no match or the value is NULL.
            Return strRet

        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Private Sub SetTotalGroup()
        Try
            ' The collection is replaced on every call, so a text box hidden since the last call
            ' is dropped rather than kept.
            g_TotalObjCollection = New Collection

            ' Only visible text boxes are added, in the order txtColA then txtColB. A screen with
            ' both hidden ends up with an empty collection.
            If txtColA.Visible Then g_TotalObjCollection.Add(txtColA)
            If txtColB.Visible Then g_TotalObjCollection.Add(txtColB)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
