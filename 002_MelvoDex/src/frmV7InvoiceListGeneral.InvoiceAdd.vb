' Keeps a row's consumption tax in step with grid edits and rolls the rows the user has checked
' into per-payer and per-payer/ship-location totals. When recalculation is enabled,
' SetCellLeaveHandle attaches the cell-edit handler, which writes the edited value back to the
' source row and recomputes that row's tax. That row lives in g_EdiDataSet or g_EdiGaiDataSet,
' chosen by g_ViewMode and located through the display row's ColKey1. The add button then walks
' both source tables and uses each row's CHKFLG/INVOICEFLG pair to decide whether its claim price
' is added to or removed from g_DsHojinList and g_DsKeizyoList, before refreshing the screen.
Imports GrapeCity.Win.MultiRow
Imports IT2CommonLib.clsCommonFuncLib
Imports IT2CommonLib.ClsFuncCalculation
Imports IT2DBEngine.clsDBAccess
Imports IT2ScreenCtl.IT2EXECMultiRow

Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

#Region "変数"
    '共通クラス

    Private Sub SetCellLeaveHandle(ByVal blnOnFlg As Boolean)
        Try
            ' Nothing is wired unless CALC_USE is set. Each AddHandler call adds another
            ' subscription, so calls with True and False must be paired or the recalculation will
            ' run more than once per edit.
            If CALC_USE Then
                If blnOnFlg = True Then
                    AddHandler Me.GcMRInvoiceList.CellEditedFormattedValueChanged, AddressOf MultiRow_CellEditedFormattedValueChanged
                Else
                    RemoveHandler Me.GcMRInvoiceList.CellEditedFormattedValueChanged, AddressOf MultiRow_CellEditedFormattedValueChanged
                End If
            End If
        Catch ex As Exception
            ' Any failure while attaching or detaching is reported with its message and stack
            ' trace, and the form stays open.
            MsgBox("画面の作成に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace _
                   , MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Runs after a cell's edited value changes. It finds the DB column behind the cell, copies the
    ''' value into the matching source row, recomputes the row's tax from its amount, tax type and
    ''' rate, and writes the result to the grid and back to the row. Columns without an entry in
    ''' htListCalcInfo for the current view mode are ignored.
    ''' </summary>
    Private Sub MultiRow_CellEditedFormattedValueChanged(ByVal sender As System.Object, ByVal e As CellEventArgs)
        Try

            '***** 変数定義 *****
            Dim calcMoney As Decimal                 'データから取得した請求額（税込額）
            Dim calcTotalTax As Decimal              '再計算後データ取得した消費税額
            Dim taxRate As Decimal                   'データから取得した税率
            Dim taxType As String                    'データから取得した税区分

            '***** 変数宣言 *****
            Dim cell_no As Integer = 0          '列No.
            Dim col_db_name As String = String.Empty      'DB項目名
            Dim tax_cell_no As Integer = 0      '消費税額列No.
            Dim dr As DataRow = Nothing             '検索条件に合致した行データ

            '計算規定チェック
            '列Noを取得（先頭が「0」列のため、DB情報からではなく行列位置から取得する）
            If TypeOf Me.GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                ' The column number is taken from the cell name by stripping its type prefix, e.g.
                ' "Cbo_Cell7" gives 7 and "Txt_Cell12" gives 12. Cells of any other type keep 0.
                cell_no = GetIntegerItem(Replace(e.CellName, "Cbo_Cell", ""))
            ElseIf TypeOf Me.GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                cell_no = GetIntegerItem(Replace(e.CellName, "Txt_Cell", ""))
            End If
            '列No.からDB項目を取得
            col_db_name = scr.getDBColInfoFromColNo("mrTmpl_EDIList", cell_no, 1, g_ViewMode.ToString)

            '項目毎に計算式チェック
            If htListCalcInfo.ContainsKey(g_ViewMode) Then
                '***** ハッシュテーブル定義 *****
                Dim dtWork1 As IT2CommonLib.IT2EXHashTable = htListCalcInfo.Item(g_ViewMode)
                ' Only a column registered in the calculation info for this view mode triggers
                ' recalculation. From that entry only the total-tax column number is kept, for the
                ' grid write further down.
                If dtWork1.ContainsKey(col_db_name) Then
                    '****** 変数に値を設定 *****
                    '税込額の列No.を取得
                    GetIntegerItem(dtWork1.Item(COL_NAME_MONEY))
                    '消費税額の列No.を取得
                    tax_cell_no = GetIntegerItem(dtWork1.Item(COL_NAME_TOTAL_TAX))
                    '税区分の列No.を取得
                    GetIntegerItem(dtWork1.Item(COL_NAME_TAX_TYPE))
                    '税率の列No.を取得
                    GetIntegerItem(dtWork1.Item(COL_NAME_TAX_RATE))
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            If g_ViewMode = 0 Then
                ' View mode 0 searches the EDI table and any other mode searches the Gai table,
                ' matching the INDEX column against the display row's ColKey1. Only the first
                ' match is used. With no match, dr stays Nothing and the first write below throws
                ' into the Catch.
                Dim rows() As DataRow = Me.g_EdiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If rows.Length > 0 Then
                    dr = rows(0)
                    Dim index As Integer = Me.g_EdiDataSet.Tables(0).Rows.IndexOf(rows(0)) ' Check which value as been found in Rows
                End If
            Else
                Dim rows() As DataRow = Me.g_EdiGaiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If rows.Length > 0 Then
                    dr = rows(0)
                    Dim index As Integer = Me.g_EdiGaiDataSet.Tables(0).Rows.IndexOf(rows(0)) ' Check which value as been found in Rows
                End If
            End If

            If TypeOf Me.GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.ComboBoxCell Then
                Dim strWork1 As Object = Me.GcMRInvoiceList.CurrentCell.EditedFormattedValue
                If strWork1 IsNot Nothing Then
                    ' Combo text is stored by its code part only, e.g. "1:Taxable" stores "1".
                    Dim asTaxType() As String = Split(CStr(strWork1), ":")
                    dr(col_db_name) = asTaxType(0)
                    ' AcceptChanges sets the row back to Unchanged, so this edit is not reported
                    ' as a pending change to the row.
                    dr.AcceptChanges()
                Else
                    dr(col_db_name) = System.DBNull.Value
                    dr.AcceptChanges()
                End If
            ElseIf TypeOf Me.GcMRInvoiceList.CurrentCell Is GrapeCity.Win.MultiRow.TextBoxCell Then
                Dim strWork As String = ""
                ' Tax type text is stored as typed. A DBNull edit leaves it as an empty string.
                If col_db_name = COL_NAME_TAX_TYPE Then
                    If (Not IsDBNull(Me.GcMRInvoiceList.CurrentCell.EditedFormattedValue)) Then
                        strWork = CStr(Me.GcMRInvoiceList.CurrentCell.EditedFormattedValue)
                    End If
                Else
                    If (Not IsDBNull(Me.GcMRInvoiceList.CurrentCell.EditedFormattedValue)) Then
                        strWork = CStr(Me.GcMRInvoiceList.CurrentCell.EditedFormattedValue)
                    End If
                    ' A non-numeric entry ends the handler with the row untouched and no
                    ' recalculation. Numeric text is normalised through Decimal, e.g. "08.50"
                    ' becomes "8.50".
                    If Not (IsNumeric(strWork)) Then
                        Exit Sub
                    Else
                        strWork = Decimal.Parse(strWork).ToString
                    End If
                End If

                If col_db_name.Equals(COL_NAME_TAX_RATE) Then
                    Dim val As Decimal = Decimal.Parse(strWork)
                    ' Rounds the rate to one decimal place with halves going away from zero: 8.46
                    ' gives Floor(84.6 + 0.5) / 10 = 8.5, and -8.46 gives Ceiling(-84.6 - 0.5) /
                    ' 10 = -8.5.
                    If val > 0 Then
                        val = Math.Floor(CDbl(val * 10) + 0.5) / 10
                    Else
                        val = Math.Ceiling(CDbl(val * 10) - 0.5) / 10
                    End If
                    strWork = val.ToString

                End If

                If col_db_name = COL_NAME_TAX_TYPE Then
                    If strWork IsNot Nothing Then
                        dr(col_db_name) = strWork
                        dr.AcceptChanges()
                    Else
                        dr(col_db_name) = System.DBNull.Value
                        dr.AcceptChanges()
                    End If
                Else
                    If strWork IsNot Nothing Then
                        ' Non-tax-type columns are stored as decimals through GetDecimalItem, and
                        ' again marked unchanged.
                        dr(col_db_name) = GetDecimalItem(strWork)
                        dr.AcceptChanges()
                    Else
                        dr(col_db_name) = System.DBNull.Value
                        dr.AcceptChanges()
                    End If
                End If
            End If

            '明細行にデータが留まっている限り計算をくり返し（ただし、変化点がある場合）
            calcMoney = GetDecimalItem(dr.Item(COL_NAME_MONEY))
            ' The inputs are read back from the row after the write above, so the value just
            ' edited takes part in the calculation.
            taxType = GetStringItem(dr.Item(COL_NAME_TAX_TYPE))
            taxRate = GetDecimalItem(dr.Item(COL_NAME_TAX_RATE))

            '2014/03/13 Upd Start   ----------------------------------------------------------------------------------------- 
            '税率整形の為、先に計算宣言を行いました。
            If taxRate > 0 Then
                ' The stored rate is rounded the same way again, so a rate that never passed
                ' through this handler is also brought to one decimal place before the
                ' calculation.
                taxRate = Math.Floor(CDbl(taxRate * 10) + 0.5) / 10
            Else
                taxRate = Math.Ceiling(CDbl(taxRate * 10) - 0.5) / 10
            End If

            ' Chain-level tax rate and calculation mode come from Info and go with the row values
            ' into the shared calculation class.
            Dim chainTaxRate As Decimal = Info.CHAIN_TAX_RATE
            Dim chainCalcMode As Integer = Info.CHAIN_DECIMAL_TAX_CALC_IP

            Dim calcTax As New IT2CommonLib.ClsFuncCalculation

            ' GetClaimAmountOfTax takes the tax-inclusive claim amount, the row's tax type and
            ' rate, the chain settings and MAX_ITEM_TAX, and returns the tax amount shown and
            ' stored below.
            calcTotalTax = calcTax.GetClaimAmountOfTax(calcMoney, taxType, taxRate, chainTaxRate, chainCalcMode, Info.MAX_ITEM_TAX)

            '消費税額列がある場合は計算結果を設定する
            If tax_cell_no <> 0 Then
                ' The grid cell is written only when a total-tax column number was found, which
                ' makes a value of 0 mean no such column.
                Me.GcMRInvoiceList.SetValue(e.RowIndex, "Txt_Cell" & CStr(tax_cell_no), calcTotalTax)
            End If

            If g_ViewMode = 0 Then
                ' The source row is looked up again and the tax stored without AcceptChanges, so
                ' unlike the edited field this write leaves the row Modified. With no match,
                ' nothing is stored.
                Dim rows() As DataRow = Me.g_EdiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If rows.Length > 0 Then
                    dr = Me.g_EdiDataSet.Tables(0).Rows(Me.g_EdiDataSet.Tables(0).Rows.IndexOf(rows(0)))
                    dr(COL_NAME_TOTAL_TAX) = calcTotalTax
                End If
            Else
                Dim rows() As DataRow = Me.g_EdiGaiDataSet.Tables(0).Select(Me.scr.getExtraValue("INDEX") & "='" & Me.g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex).Item("ColKey1") & "'")
                If rows.Length > 0 Then
                    dr = Me.g_EdiGaiDataSet.Tables(0).Rows(Me.g_EdiGaiDataSet.Tables(0).Rows.IndexOf(rows(0)))
                    dr(COL_NAME_TOTAL_TAX) = calcTotalTax
                End If
            End If

            '2014/01/21 Upd End ------------------------------------------------------------------------------------------


        Catch ex As Exception
            ' Any exception shows the message and stack trace, and then the form itself is
            ' disposed.
            MsgBox("画面の作成に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace _
                   , MsgBoxStyle.Critical, Me.Text)
            MyBase.Dispose()
        End Try
    End Sub

#Region "請求データ追加"
    ''' <summary>
    ''' Each row's transition applies once: rows already counted and still checked, or never counted
    ''' and still unchecked, are skipped. Pressing the button again without changing checks
    ''' therefore leaves the totals as they are.
    ''' </summary>
    Private Sub ClickBtnInvoiceAdd() Handles btnInvoiceAdd.Click
        '---------------------------------------------------------------------------------
        ' 機能      ：請求データ追加ボタンクリック
        ' 返り値    ：
        ' 機能説明  ：チェック状態に応じて請求対象データを法人・計上リストに集計し、画面に反映する
        ' 備考      ：
        '---------------------------------------------------------------------------------
        Try

            '入力チェック
            If IsCheckInputError() Then
                ' When the input check fails, nothing is validated or aggregated.
                Exit Sub
            End If

            Dim PayerCD As String = String.Empty
            Dim ShipLocCD As String = String.Empty
            Dim CkChange As Decimal = 0
            Dim chkDup As Boolean = False
            Dim chkDup2 As Boolean = False
            Dim CHKFLG As String = String.Empty
            Dim INVOICEFLG As String = String.Empty


            Dim dt As DataTable = g_EdiDataSet.Tables(0)
            ' Only chain mode 14003 runs the extra tax check. Any other mode goes straight to
            ' aggregation.
            Select Case Info.CHAIN_MODE
                Case 14003
                    For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                        Dim strTransOwnershipDate As String = dt.Rows(i)(scr.getExtraValue("TRANS_OWNERSHIP_DATE")).ToString()
                        CHKFLG = dt.Rows(i)("CHKFLG")
                        ' The ownership value is compared with the cutoff as a string, so the
                        ' ordering only holds when both have the same fixed-width digit format.
                        ' Unchecked rows and earlier values are not checked.
                        If "1".Equals(CHKFLG) AndAlso strTransOwnershipDate >= "20191001" Then
                            Dim IS_TAXTYPE_CD As String = dt.Rows(i)("IS_TAXTYPE_CD").ToString()
                            Dim IS_TAX_RATE As String = dt.Rows(i)("IS_TAX_RATE").ToString()
                            Dim IS_TRADE_NUMBER As String = dt.Rows(i)("IS_TRADE_NUMBER").ToString()

                            If IS_TAXTYPE_CD.Equals(String.Empty) Then
                                If IS_TAX_RATE.Equals(String.Empty) Then
                                    ' The first checked row missing a tax type, a rate or both
                                    ' shows a message naming its trade number, and the click ends
                                    ' before any totals change.
                                    MsgBox("取引番号[" & IS_TRADE_NUMBER & "]の[税区分][税率]が未設定です。" & vbCrLf & "税区分・税率を設定してください。", MsgBoxStyle.Exclamation, "税区分／税率チェック")
                                    Exit Sub
                                Else
                                    MsgBox("取引番号[" & IS_TRADE_NUMBER & "]の[税区分]が未設定です。" & vbCrLf & "税区分を設定してください。", MsgBoxStyle.Exclamation, "税区分チェック")
                                    Exit Sub
                                End If
                            Else
                                If IS_TAX_RATE.Equals(String.Empty) Then
                                    MsgBox("取引番号[" & IS_TRADE_NUMBER & "]の[税率]が未設定です。" & vbCrLf & "税率を設定してください。", MsgBoxStyle.Exclamation, "税率チェック")
                                    Exit Sub
                                Else
                                    '取引番号の税区分と税率が設定されている場合は、何もしない

                                End If
                            End If
                        End If
                    Next i
                Case Else
                    '未処理
            End Select

            ' First pass: EDI rows. Each row's payer and ship location are turned into "code:name"
            ' strings, and only the code part before the first colon is used for matching.
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                PayerCD = String.Concat(
                                dt.Rows(i)(scr.getExtraValue("PAYER_CD")).ToString(), ":",
                                dt.Rows(i)(scr.getExtraValue("PAYER_NAME")).ToString())
                ShipLocCD = String.Concat(
                                dt.Rows(i)(scr.getExtraValue("SHIPLOC_CD")).ToString(), ":",
                                dt.Rows(i)(scr.getExtraValue("SHIPLOC_NAME")).ToString())
                CkChange = GetDecimalItem(dt.Rows(i)(scr.getExtraValue("CLAIM_PRICE")).ToString())
                chkDup = False
                chkDup2 = False

                CHKFLG = String.Empty
                INVOICEFLG = String.Empty

                'datatableの下から数える。（検索に合うものを見つけた場合、最後まで処理しないため）
                CHKFLG = dt.Rows(i)("CHKFLG")
                INVOICEFLG = dt.Rows(i)("INVOICEFLG")
                ' CHKFLG 1 with INVOICEFLG 0 means newly checked and to be added. CHKFLG 0 with
                ' INVOICEFLG 1 means unchecked after being counted and to be removed. Every other
                ' pair is left alone.
                If ("1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG)) _
                        OrElse ("0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG)) Then

                    '法人テーブル
                    For j As Integer = g_DsHojinList.Tables(0).Rows.Count - 1 To 0 Step -1
                        ' The loop runs bottom-up so that RemoveAt on a match cannot shift a row
                        ' still to be visited. It stops at the first row with the same payer code.
                        If g_DsHojinList.Tables(0).Rows(j)(scr.getExtraValue("PAYER_CD")).ToString.Equals(PayerCD.Split(":")(0)) Then
                            If "1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG) Then
                                g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") += 1
                                g_DsHojinList.Tables(0).Rows(j)("PRICE_TOTAL") += GetDecimalItem(CkChange)
                                ' INVOICEFLG on the source row records that its price now sits in
                                ' the payer total, so the next click does not add it again.
                                dt.Rows(i)("INVOICEFLG") = 1

                            ElseIf "0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG) Then
                                g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") -= 1
                                g_DsHojinList.Tables(0).Rows(j)("PRICE_TOTAL") -= CkChange
                                ' Example: a payer row at 2 items and 3000 loses an unchecked 1000
                                ' row and becomes 1 and 2000. Had it been at 1, it would reach 0
                                ' and be deleted.
                                If g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") = 0 Then
                                    g_DsHojinList.Tables(0).Rows.RemoveAt(j)
                                End If
                                dt.Rows(i)("INVOICEFLG") = 0
                            End If
                            chkDup = True
                            Exit For
                        End If
                    Next

                    ' A checked row whose payer has no total yet starts a new total with count 1
                    ' and its own price. An unchecked row with no matching payer changes nothing,
                    ' and its INVOICEFLG stays 1.
                    If chkDup = False And "1".Equals(CHKFLG) Then
                        With g_DsHojinList.Tables(0)
                            .Rows.Add()
                            .Rows(.Rows.Count - 1)(scr.getExtraValue("PAYER_CD")) = PayerCD.Split(":")(0)
                            .Rows(.Rows.Count - 1)("PAYER_CDNM") = PayerCD
                            .Rows(.Rows.Count - 1)("SUB_COUNT") = 1
                            .Rows(.Rows.Count - 1)("PRICE_TOTAL") = CkChange
                        End With
                        dt.Rows(i)("INVOICEFLG") = 1
                    End If

                    '経理テーブル
                    For j As Integer = g_DsKeizyoList.Tables(0).Rows.Count - 1 To 0 Step -1
                        ' Totals are keyed by payer and ship location together. This pass does not
                        ' write INVOICEFLG. It relies on the local copy read before the payer
                        ' pass, so it sees the same transition even though the row's flag has
                        ' already changed.
                        If g_DsKeizyoList.Tables(0).Rows(j)(scr.getExtraValue("PAYER_CD")).ToString.Equals(PayerCD.Split(":")(0)) AndAlso
                                g_DsKeizyoList.Tables(0).Rows(j)(scr.getExtraValue("SHIPLOC_CD")).ToString.Equals(ShipLocCD.Split(":")(0)) Then
                            If "1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG) Then
                                g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") += 1
                                g_DsKeizyoList.Tables(0).Rows(j)("PRICE_TOTAL") += GetDecimalItem(CkChange)

                            ElseIf "0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG) Then
                                g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") -= 1
                                g_DsKeizyoList.Tables(0).Rows(j)("PRICE_TOTAL") -= CkChange
                                If g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") = 0 Then
                                    g_DsKeizyoList.Tables(0).Rows.RemoveAt(j)
                                End If
                            End If
                            chkDup2 = True
                            Exit For
                        End If
                    Next

                    ' Creates the first payer/ship-location total for a checked row, mirroring the
                    ' payer case.
                    If chkDup2 = False And "1".Equals(CHKFLG) Then
                        With g_DsKeizyoList.Tables(0)
                            .Rows.Add()
                            .Rows(.Rows.Count - 1)(scr.getExtraValue("PAYER_CD")) = PayerCD.Split(":")(0)
                            .Rows(.Rows.Count - 1)(scr.getExtraValue("SHIPLOC_CD")) = ShipLocCD.Split(":")(0)
                            .Rows(.Rows.Count - 1)("SHIPLOC_CDNM") = ShipLocCD
                            .Rows(.Rows.Count - 1)("SUB_COUNT") = 1
                            .Rows(.Rows.Count - 1)("PRICE_TOTAL") = CkChange
                        End With
                    End If

                End If
            Next i


            ' Second pass over the Gai table, applying the same add/remove rules to the same two
            ' summary tables.
            dt = g_EdiGaiDataSet.Tables(0)
            For i As Integer = 0 To dt.Rows.Count - 1 Step 1
                PayerCD = String.Concat(
                                dt.Rows(i)(scr.getExtraValue("PAYER_CD")).ToString(), ":",
                                dt.Rows(i)(scr.getExtraValue("PAYER_NAME")).ToString())
                ShipLocCD = String.Concat(
                                dt.Rows(i)(scr.getExtraValue("SHIPLOC_CD")).ToString(), ":",
                                dt.Rows(i)(scr.getExtraValue("SHIPLOC_NAME")).ToString())
                CkChange = GetDecimalItem(dt.Rows(i)(scr.getExtraValue("CLAIM_PRICE")).ToString())
                chkDup = False
                chkDup2 = False

                CHKFLG = String.Empty
                INVOICEFLG = String.Empty

                'datatableの下から数える。（検索に合うものを見つけた場合、最後まで処理しないため）
                CHKFLG = dt.Rows(i)("CHKFLG")
                INVOICEFLG = dt.Rows(i)("INVOICEFLG")
                If ("1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG)) _
                        OrElse ("0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG)) Then
                    ' Rows whose DELFLG is not "0" are skipped entirely, so they change neither
                    ' the totals nor their own INVOICEFLG.
                    If "0".Equals(dt.Rows(i)("DELFLG").ToString()) Then

                        '法人テーブル
                        For j As Integer = g_DsHojinList.Tables(0).Rows.Count - 1 To 0 Step -1
                            If g_DsHojinList.Tables(0).Rows(j)(scr.getExtraValue("PAYER_CD")).ToString.Equals(PayerCD.Split(":")(0)) Then
                                If "1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG) Then
                                    g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") += 1
                                    g_DsHojinList.Tables(0).Rows(j)("PRICE_TOTAL") += GetDecimalItem(CkChange)
                                    dt.Rows(i)("INVOICEFLG") = 1

                                ElseIf "0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG) Then
                                    g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") -= 1
                                    g_DsHojinList.Tables(0).Rows(j)("PRICE_TOTAL") -= CkChange
                                    If g_DsHojinList.Tables(0).Rows(j)("SUB_COUNT") = 0 Then
                                        g_DsHojinList.Tables(0).Rows.RemoveAt(j)
                                    End If
                                    dt.Rows(i)("INVOICEFLG") = 0
                                End If
                                chkDup = True
                                Exit For
                            End If
                        Next

                        If chkDup = False And "1".Equals(CHKFLG) Then
                            With g_DsHojinList.Tables(0)
                                .Rows.Add()
                                .Rows(.Rows.Count - 1)(scr.getExtraValue("PAYER_CD")) = PayerCD.Split(":")(0)
                                .Rows(.Rows.Count - 1)("PAYER_CDNM") = PayerCD
                                .Rows(.Rows.Count - 1)("SUB_COUNT") = 1
                                .Rows(.Rows.Count - 1)("PRICE_TOTAL") = CkChange
                            End With
                            dt.Rows(i)("INVOICEFLG") = 1
                        End If

                        '経理テーブル
                        For j As Integer = g_DsKeizyoList.Tables(0).Rows.Count - 1 To 0 Step -1
                            If g_DsKeizyoList.Tables(0).Rows(j)(scr.getExtraValue("PAYER_CD")).ToString.Equals(PayerCD.Split(":")(0)) AndAlso
                                    g_DsKeizyoList.Tables(0).Rows(j)(scr.getExtraValue("SHIPLOC_CD")).ToString.Equals(ShipLocCD.Split(":")(0)) Then
                                If "1".Equals(CHKFLG) AndAlso "0".Equals(INVOICEFLG) Then
                                    g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") += 1
                                    g_DsKeizyoList.Tables(0).Rows(j)("PRICE_TOTAL") += GetDecimalItem(CkChange)

                                ElseIf "0".Equals(CHKFLG) AndAlso "1".Equals(INVOICEFLG) Then
                                    g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") -= 1
                                    g_DsKeizyoList.Tables(0).Rows(j)("PRICE_TOTAL") -= CkChange
                                    If g_DsKeizyoList.Tables(0).Rows(j)("SUB_COUNT") = 0 Then
                                        g_DsKeizyoList.Tables(0).Rows.RemoveAt(j)
                                    End If
                                End If
                                chkDup2 = True
                                Exit For
                            End If
                        Next

                        If chkDup2 = False And "1".Equals(CHKFLG) Then
                            With g_DsKeizyoList.Tables(0)
                                .Rows.Add()
                                .Rows(.Rows.Count - 1)(scr.getExtraValue("PAYER_CD")) = PayerCD.Split(":")(0)
                                .Rows(.Rows.Count - 1)(scr.getExtraValue("SHIPLOC_CD")) = ShipLocCD.Split(":")(0)
                                .Rows(.Rows.Count - 1)("SHIPLOC_CDNM") = ShipLocCD
                                .Rows(.Rows.Count - 1)("SUB_COUNT") = 1
                                .Rows(.Rows.Count - 1)("PRICE_TOTAL") = CkChange
                            End With
                        End If
                    End If
                End If
            Next i

            '法人経理データ検索画面に反映させる処理
            Me.lblHojinCDNM.Text = ""
            ' The detail list under the selected payer is emptied and the payer label cleared,
            ' since the totals behind them may have changed.
            Me.g_DspDsKeizyoList.Tables(0).Rows.Clear()

            Dim shukeiCount As Decimal = 0      '集計件数
            Dim shukeitotalCount As Decimal = 0 '集計件数合計

            '集計件数計算
            With g_DsHojinList.Tables(0)
                For i As Integer = 0 To .Rows.Count - 1
                    ' Totals are summed by column position (2 for count, 3 for amount) rather than
                    ' by name. For example, rows (2, 3000) and (1, 500) show 3 and 3500. Changing
                    ' the column order of the payer table changes what appears here.
                    shukeiCount += GetDecimalItem(.Rows(i)(2))
                    shukeitotalCount += GetDecimalItem(.Rows(i)(3))
                Next
            End With

            txtColA.Text = CStr(shukeiCount)        '集計データ　集計件数
            txtColB.Text = CStr(shukeitotalCount)   '集計データ　集計金額

            '上部データセット
            Me.SetHojinListShow()
            ' The payer list is redrawn before the confirmation message, and the invoice grid is
            ' rebuilt after it.
            MsgBox("請求対象データを更新しました", MsgBoxStyle.Information, Me.Text)

            '下部データセット
            Me.SetInvoiceDataListShow(False)
            ' Rows whose check cell is off are drawn with the grey "off" style and checked rows
            ' with the normal style, so the colours match the new flags.
            For index As Integer = 0 To Me.GcMRInvoiceList.RowCount - 1
                If Me.GcMRInvoiceList.GetEditedFormattedValue(index, "Chk_Cell1") = False Then
                    '背景色をグレーにする
                    Me.SetOffMultirowProperty(index)
                Else
                    Me.SetMultirowProperty(index)
                End If
            Next

        Catch ex As Exception
            ' Failures here only show the message. Unlike the edit handler, the form is not
            ' disposed, and any total changes already made stay in place.
            MsgBox("画面の作成に失敗しました" & Chr(13) & Chr(10) & ex.Message & Chr(13) & Chr(10) & ex.StackTrace _
                   , MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

#End Region



End Class
