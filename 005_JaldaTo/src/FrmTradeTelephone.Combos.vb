' Keeps the header tax totals, the seller header combo boxes and the detail product rows of the
' trade entry screen in step with each other and with LocalDs.Tables(0). Picking a seller in
' cboListColA splits its "code:name" text and refills cboListColC and cboListColD from
' scr.setComboBoxItem, filtered by seller code and kana. After that, C and D each refilter the
' other, detaching the opposite handler while they refill so the two do not re-enter each other.
' The E, K, M and O combos move the name after the colon into a paired text box. Choosing or
' clearing a product in a detail combo writes or deletes that row, renumbers txtNo, pads the table
' to the page size, then redraws the page, recalculates totals and sets blnDataChange.
Option Strict Off
Option Explicit On

Imports IT2CommonLib.clsCommonFunc
Imports IT2CommonLib.ClsFuncMathematics

Partial Public Class FrmTradeTelephone
    Inherits IT2ScreenCtl.frmBaseDetails

#Region "計算"
    '''--------------------------------------
    ''' <summary>
    ''' ヘッダー計
    ''' </summary>
    '''--------------------------------------
    Private Sub TaxSumCalculation()
        ' Info.CHAIN_DECIMAL_TAXSUM_CALC picks the method: 0, 1 and 2 compute tax once from the
        ' header totals, 3 sums the per-row tax columns, and any other value leaves TAX_TOTAL and
        ' SHIP_TAX_TOTAL as they were.
        Try
            Dim decItemTaxTotal As Double = 0
            Dim decShipItemTaxTotal As Double = 0
            Dim intRound As Integer = Info.CHAIN_DECIMAL_TAXSUM_CALC

            Select Case intRound
                Case 0, 1, 2
                    ' Item tax comes from the header's AMOUNT_ORIGNL_PRICE_TOTAL, and ship tax
                    ' from the header column bound to txtTotal2, each passed through getTaxCal
                    ' with the same second argument 1.
                    ListDr(scr.getExtraValue("TAX_TOTAL")) = getTaxCal(ListDr(scr.getExtraValue("AMOUNT_ORIGNL_PRICE_TOTAL")), 1)
                    ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")) = getTaxCal(ListDr(scr.getSingleBindDBColumnName("txtTotal2")), 1)
                Case 3
                    ' Rows whose tax column is DBNull are skipped rather than failing the
                    ' addition, so detail tax values of 100, DBNull and 50 give a TAX_TOTAL of
                    ' 150.
                    For i As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                        If (LocalDs.Tables(0).Rows(i).Item(scr.getExtraValue("D_ITEM_TAX")) IsNot DBNull.Value) Then
                            decItemTaxTotal += LocalDs.Tables(0).Rows(i).Item(scr.getExtraValue("D_ITEM_TAX"))
                        End If
                        If (LocalDs.Tables(0).Rows(i).Item(scr.getExtraValue("D_SHIP_ITEM_TAX")) IsNot DBNull.Value) Then
                            decShipItemTaxTotal += LocalDs.Tables(0).Rows(i).Item(scr.getExtraValue("D_SHIP_ITEM_TAX"))
                        End If
                    Next
                    ' The sums are Doubles written straight into the header row, so mode 3 applies
                    ' no further rounding here.
                    ListDr(scr.getExtraValue("TAX_TOTAL")) = decItemTaxTotal
                    ListDr(scr.getExtraValue("SHIP_TAX_TOTAL")) = decShipItemTaxTotal
            End Select

        Catch ex As Exception
            Throw (ex)
        End Try
    End Sub
#End Region

#Region "COMBOBOX設定(ヘッダ)"
    '''--------------------------------------
    ''' <summary>
    ''' ヘッダCOMBOフィルター
    ''' </summary>
    '''--------------------------------------
    Private Sub makeCboSeller()

        ' Both dependent combos are filled with the same seller code and kana filter, so before
        ' any branch or ship code is chosen they list every entry for the current seller.
        Try
            cboListColC.Items.Clear()
            cboListColD.Items.Clear()
            Dim itemHash As New IT2CommonLib.IT2EXHashTable
            itemHash.Add(scr.getExtraValue("M_SELLER_CD"), cboListColA.getSplitStringBf())
            itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
            scr.setComboBoxItem(cboListColC, itemHash)
            itemHash.Clear()
            itemHash.Add(scr.getExtraValue("M_SELLER_CD"), cboListColA.getSplitStringBf())
            itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
            scr.setComboBoxItem(cboListColD, itemHash)
            itemHash.Clear()

            ' FindStringExact returns -1 when no item matches, so the replacement only runs when a
            ' single-space item exists; it turns that item into an empty string so the blank
            ' choice shows as empty.
            If cboListColC.FindStringExact(" ") <> -1 Then
                cboListColC.Items(cboListColC.FindStringExact(" ")) = String.Empty
            End If
            If cboListColD.FindStringExact(" ") <> -1 Then
                cboListColD.Items(cboListColD.FindStringExact(" ")) = String.Empty
            End If

        Catch ex As Exception
            ' Errors are reported in a message box and not rethrown, so a failed fill leaves the
            ' combos cleared but lets the screen keep running.
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause and is attached only by AddHandler, in the cboListColA
    ''' and cboListColD handlers.
    ''' </summary>
    Private Sub cboListColC_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            '2コンボ目以降のイベントハンドルは外す
            If cboListColC.Items.Count = 1 Then Return

            ' Detaching D's handler first stops the refill and auto-select of D from running
            ' cboListColD_SelectedIndexChanged, which would in turn clear and refill C.
            RemoveHandler cboListColD.SelectedIndexChanged, AddressOf cboListColD_SelectedIndexChanged
            cboListColD.Items.Clear()
            Dim itemHash As New IT2CommonLib.IT2EXHashTable
            itemHash.Add(scr.getExtraValue("M_SELLER_CD"), cboListColA.getSplitStringBf())
            itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
            ' The branch chosen in C is added as a third filter key, so D lists only the ship
            ' codes that belong to that branch of the seller.
            itemHash.Add(scr.getExtraValue("M_SELLER_BRANCH"), cboListColC.Text.Trim())
            scr.setComboBoxItem(cboListColD, itemHash)
            itemHash.Clear()

            If cboListColD.FindStringExact(" ") <> -1 Then
                cboListColD.Items(cboListColD.FindStringExact(" ")) = String.Empty
            End If

            '2コンボ目からのアイテムが1個しかない場合初期値
            If cboListColD.Items.Count = 1 Then
                ' When the filter leaves exactly one candidate it is selected at once; D's handler
                ' is detached at this point, so this selection does not refilter C.
                cboListColD.SelectedIndex = 0
            End If

            ' Reattaching only after the auto-select restores normal cascading for the user's next
            ' change to D.
            AddHandler cboListColD.SelectedIndexChanged, AddressOf cboListColD_SelectedIndexChanged
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the C handler with the roles swapped: a chosen ship code filters the branch
    ''' list in C through the M_SHIP_CODE key.
    ''' </summary>
    Private Sub cboListColD_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            '2コンボ目以降のイベントハンドルは外す
            If cboListColD.Items.Count = 1 Then Return

            RemoveHandler cboListColC.SelectedIndexChanged, AddressOf cboListColC_SelectedIndexChanged
            cboListColC.Items.Clear()
            Dim itemHash As New IT2CommonLib.IT2EXHashTable
            itemHash.Add(scr.getExtraValue("M_SELLER_CD"), cboListColA.getSplitStringBf())
            itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
            itemHash.Add(scr.getExtraValue("M_SHIP_CODE"), cboListColD.Text.Trim())
            scr.setComboBoxItem(cboListColC, itemHash)
            itemHash.Clear()

            If cboListColC.FindStringExact(" ") <> -1 Then
                cboListColC.Items(cboListColC.FindStringExact(" ")) = String.Empty
            End If
            '2コンボ目からのアイテムが1個しかない場合初期値
            If cboListColC.Items.Count = 1 Then
                cboListColC.SelectedIndex = 0
            End If
            AddHandler cboListColC.SelectedIndexChanged, AddressOf cboListColC_SelectedIndexChanged
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Both dependent handlers are detached for the whole body because clearing and refilling C and
    ''' D would otherwise fire them mid-update.
    ''' </summary>
    Private Sub cboListColA_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListColA.SelectedIndexChanged

        Try
            RemoveHandler cboListColC.SelectedIndexChanged, AddressOf cboListColC_SelectedIndexChanged
            RemoveHandler cboListColD.SelectedIndexChanged, AddressOf cboListColD_SelectedIndexChanged

            ' A colon means the text came from the DB-filled list; typed text without a colon
            ' skips the split and refill, and only the handler reattachment below runs.
            If Me.cboListColA.Text.ToString.IndexOf(":") <> -1 Then
                'DBセットデータの場合
                '文字を個別に設定する
                '------>>>>>>コードとテキスト分解------
                cboListColA.Text = cboListColA.getSplitStringBf()
                txtListColB.Text = cboListColA.getSplitStringAf()
                '------END<<<<<<----------------------
                cboListColC.Text = String.Empty
                ' Blanking C and D before refilling them keeps an earlier seller's branch or ship
                ' code from staying visible with a new seller.
                cboListColD.Text = String.Empty

                cboListColC.Items.Clear()
                cboListColD.Items.Clear()

                Dim itemHash As New IT2CommonLib.IT2EXHashTable
                ' Unlike makeCboSeller, the seller code here is passed through
                ' CodeListValue_String before it becomes the filter value.
                itemHash.Add(scr.getExtraValue("M_SELLER_CD"), CodeListValue_String(cboListColA.Text.Trim()))
                itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
                scr.setComboBoxItem(cboListColC, itemHash)
                itemHash.Clear()
                itemHash.Add(scr.getExtraValue("M_SELLER_CD"), CodeListValue_String(cboListColA.Text.Trim()))
                itemHash.Add(scr.getExtraValue("M_SELLER_KANA"), txtListColB.Text.Trim())
                scr.setComboBoxItem(cboListColD, itemHash)

                If cboListColC.FindStringExact(" ") <> -1 Then
                    cboListColC.Items(cboListColC.FindStringExact(" ")) = String.Empty
                End If
                If cboListColD.FindStringExact(" ") <> -1 Then
                    cboListColD.Items(cboListColD.FindStringExact(" ")) = String.Empty
                End If

                ' Auto-selecting a sole entry happens while both handlers are detached, so C and D
                ' are set independently and neither refilters the other.
                If cboListColC.Items.Count = 1 Then
                    cboListColC.SelectedIndex = 0
                End If
                If cboListColD.Items.Count = 1 Then
                    cboListColD.SelectedIndex = 0
                End If
            End If
            ' Reattachment runs whether or not the colon branch was taken, so the handlers are in
            ' place after every normal exit.
            AddHandler cboListColC.SelectedIndexChanged, AddressOf cboListColC_SelectedIndexChanged
            AddHandler cboListColD.SelectedIndexChanged, AddressOf cboListColD_SelectedIndexChanged
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub


    Private Sub cboListColE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListColE.SelectedIndexChanged
        Try
            ' For example, the text "01:Tokyo" gives intInd 2 and strKey "Tokyo", so the combo
            ' keeps "01" and txtListColF receives "Tokyo".
            Dim intInd As Integer = cboListColE.Text.ToString.IndexOf(":")
            If intInd <> -1 Then 'DBセットデータの場合
                '文字を個別に設定する
                Dim strKey As String = cboListColE.Text.Substring(intInd + 1)
                ' Replace removes every occurrence of ":" plus the key, not only the trailing one.
                cboListColE.Text = cboListColE.Text.Replace(":" & strKey, "")
                txtListColF.Text = strKey
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub cboListColK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListColK.SelectedIndexChanged
        Try
            Dim intInd As Integer = cboListColK.Text.ToString.IndexOf(":")
            If intInd <> -1 Then 'DBセットデータの場合
                '文字を個別に設定する
                Dim strKey As String = cboListColK.Text.Substring(intInd + 1)
                cboListColK.Text = cboListColK.Text.Replace(":" & strKey, "")
                txtListColL.Text = strKey
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub cboListColM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListColM.SelectedIndexChanged
        Try
            ' Index 0 is treated as the no-choice entry, so selecting it clears the paired
            ' txtListColN rather than splitting the text.
            If cboListColM.SelectedIndex = 0 Then
                txtListColN.Text = String.Empty
            Else
                Dim intInd As Integer = cboListColM.Text.ToString.IndexOf(":")
                If intInd <> -1 Then 'DBセットデータの場合
                    '文字を個別に設定する
                    Dim strKey As String = cboListColM.Text.Substring(intInd + 1)
                    cboListColM.Text = cboListColM.Text.Replace(":" & strKey, "")
                    txtListColN.Text = strKey
                End If
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    Private Sub cboListColO_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboListColO.SelectedIndexChanged
        Try
            Dim intInd As Integer = cboListColO.Text.ToString.IndexOf(":")
            If intInd <> -1 Then 'DBセットデータの場合
                '文字を個別に設定する
                Dim strKey As String = cboListColO.Text.Substring(intInd + 1)
                cboListColO.Text = cboListColO.Text.Replace(":" & strKey, "")
                txtListColP.Text = strKey
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(ヘッダCOMBO紐付け項目表示失敗)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "COMBOBOX設定(明細)"
    ''' <summary>
    ''' sender is late-bound (Option Strict Off), so this handler works for any detail combo it is
    ''' attached to; emptying the text moves the selection back to the first item.
    ''' </summary>
    Private Sub cboDetailA_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If sender.text.trim = String.Empty Then
                sender.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' The whole update runs between setHandleOff and setHandleOn/setDetailHandleOn, so the row
    ''' writes, paging and redraw below do not trigger the screen's other change handlers.
    ''' </summary>
    Private Sub cboDetailA_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim cu As New IT2CommonLib.ClsFuncMathematics

            setHandleOff()

            Dim cntStr As Integer = 0
            ' The detail slot number is the control name minus its Tag; for example, the name
            ' cboDetailA3 with the Tag cboDetailA gives 3, which focuses txtDetailB3.
            If IsNumeric(sender.Name.Replace(sender.tag, "")) Then
                cntStr = sender.Name.Replace(sender.tag, "")
            Else
                MsgBox("データの取得に失敗しました", MsgBoxStyle.Exclamation, Me.Text)
                Exit Sub
            End If

            Select Case cntStr
                Case 1
                    txtDetailB1.Focus()
                Case 2
                    txtDetailB2.Focus()
                Case 3
                    txtDetailB3.Focus()
                Case 4
                    txtDetailB4.Focus()
                Case 5
                    txtDetailB5.Focus()
                Case 6
                    txtDetailB6.Focus()
            End Select

            ' The slot number is offset by DetailRowNo to get the table index; with DetailRowNo 9
            ' and slot 3, the row used is 11.
            Dim intRowNo As Integer = DetailRowNo + cntStr - 1

            If Not sender.text.trim = String.Empty Then
                ' On failure the handlers are switched back on before exiting, because the normal
                ' re-enable at the end of the method is skipped.
                If setItem2DetailRow(sender, intRowNo, cntStr) = False Then
                    MsgBox("商品マスタデータセット失敗", MsgBoxStyle.Exclamation, Me.Text)
                    setHandleOn()
                    setDetailHandleOn()
                    Exit Sub
                End If
            Else
                '商品削除
                delLocalDetailsDs(intRowNo)

                '$$$2011.03.16 No.122 行をDELETEした際の行ナンバー一括更新
                For i As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                    ' Deleting a row shifts the later ones, so every row that checkTxtNo accepts
                    ' is renumbered from its index: index 0 becomes "01" and index 9 becomes "10".
                    If checkTxtNo(LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo"))) Then
                        If i + 1 < 10 Then
                            LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = "0" & i + 1
                        Else
                            LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = CStr(i + 1)
                        End If
                    End If
                Next i
            End If

            ' Blank rows are only added once the number of rows holding a product code has reached
            ' the table's row count; getCountItem returning -1 on error fails this test, so
            ' nothing is added.
            If getCountItem() >= LocalDs.Tables(0).Rows.Count Then
                ' With 9 rows per page, the last index is (txtPageMax + 1) * 9 - 1; for txtPageMax
                ' = 2 that is 26, so the table grows to 27 rows unless intDetailMaxCount is lower.
                For i As Integer = LocalDs.Tables(0).Rows.Count To ((txtPageMax.ValueText + 1) * 9 - 1)
                    ' intDetailMaxCount caps growth below the page boundary; with a cap of 20 the
                    ' loop stops before adding the row at index 20.
                    If intDetailMaxCount <= i Then
                        Exit For
                    End If
                    addLocalDetailsDs()
                    ' Each newly added row gets the same zero-padded number as the renumbering
                    ' above.
                    If checkTxtNo(LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo"))) Then
                        If i + 1 < 10 Then
                            LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = "0" & i + 1
                        Else
                            LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("txtNo")) = CStr(i + 1)
                        End If
                    End If
                Next
                ' setPaging runs only when rows were possibly added, so it can take the new row
                ' count into account.
                setPaging()
            End If

            If LocalDs.Tables(0).Rows.Count > 0 Then
                ' The visible page is redrawn from DetailRowNo so the grid shows the row just
                ' written or deleted.
                setDetailShow(DetailRowNo)
            End If

            ' Totals are recalculated after every product change or deletion, before the record
            ' buttons are re-enabled.
            TotalCalculation()

            ToolBar2.Enabled = True
            setRecButtonVisible(True)
            setRecButtonEnabled(True)

            blnDataChange = True
            setHandleOn()
            setDetailHandleOn()

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose product column is neither DBNull nor empty, so blank padding rows are not
    ''' counted.
    ''' </summary>
    Private Function getCountItem() As Integer
        Try
            Dim cntItem As Integer = 0
            For i As Integer = 0 To LocalDs.Tables(0).Rows.Count - 1
                If LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("cboDetailA")) IsNot DBNull.Value _
                    AndAlso Not LocalDs.Tables(0).Rows(i).Item(scr.getGroupBindDBColumnName("cboDetailA")) = String.Empty Then
                    cntItem += 1
                End If

            Next
            Return cntItem
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            ' -1 marks failure to the caller rather than a count.
            Return -1
        End Try
    End Function

    Private Function setItem2DetailRow(ByVal sender As Object, ByVal RowNo As Integer, ByVal DetailNo As Integer) As Boolean
        Try
            ' The code list is rebuilt from the XML file under Info.DIR_CHAIN_XML on every call
            ' before the product lookup.
            getCodeList = New IT2CommonLib.clsCodeListXml(System.IO.Path.Combine(Info.DIR_CHAIN_XML, strXmlFile))
            getCodeList.initCodeList()

            Dim dr As DataRow
            ' The product row for the code list value of the combo text is looked up and then
            ' copied column by column.
            getItemData(CodeListValue_String(sender.TEXT), dr)
            Dim dcm As DataColumn
            Dim dcn As String
            ' Each product column is copied only if gnXml maps its name to a non-empty detail
            ' column, so unmapped master columns are ignored.
            For i As Integer = 0 To dr.Table.Columns.Count - 1
                dcm = dr.Table.Columns(i)
                dcn = dcm.ColumnName
                If Not dcn = String.Empty Then
                    Dim dc As String = gnXml.getValue(dcn, False)
                    If Not dc = String.Empty Then
                        LocalDs.Tables(0).Rows(RowNo).Item(dc) = dr(dcn)
                    End If
                End If
            Next

            ' Entry fields are reset after the copy, with empty text, "00" for cboDetailS and zero
            ' for the numeric fields, so values from a previously selected product do not carry
            ' over.
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailE")) = String.Empty
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailF")) = String.Empty
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("cboDetailS")) = "00"
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailJ")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailK")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailL")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailO")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailP")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailQ")) = 0
            LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtDetailR")) = 0

            '$$$2011.03.16 行NOセット
            If checkTxtNo(LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtNo"))) Then
                ' RowNo is zero-based, so RowNo 4 is numbered "05" and RowNo 10 is numbered "11".
                If RowNo + 1 < 10 Then
                    LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtNo")) = "0" & RowNo + 1
                Else
                    LocalDs.Tables(0).Rows(RowNo).Item(scr.getGroupBindDBColumnName("txtNo")) = CStr(RowNo + 1)
                End If
            End If

            blnDataChange = True
            Me.setRecButtonEnabled(True)
            Me.setRecButtonVisible(True)
            ' AcceptChanges marks every row in the whole DataSet as Unchanged, so pending edits
            ' are tracked afterwards by blnDataChange and not by row state.
            LocalDs.Tables(0).Rows(RowNo).Table.DataSet.AcceptChanges()

            Return True
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            Return False
        End Try
    End Function
#End Region

End Class
