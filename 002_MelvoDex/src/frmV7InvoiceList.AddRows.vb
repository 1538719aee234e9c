' Handles three actions on the invoice list form. The invoice-add button folds the rows of
' g_EdiDataSet and g_EdiGaiDataSet into two summary tables: g_DsHojinList per payer code, and
' g_DsKeizyoList per payer and ship-location pair. The row-add button appends a blank row to
' g_EdiGaiDataSet and redraws the list, first clearing the search combos through WhereComboChanged
' and WhereComboClear if the user agrees. Function keys are mapped to the toolbar actions. Each
' source row carries CHKFLG (current checkbox state) and INVOICEFLG (already counted), and these
' flags are what keep repeated clicks from counting a row twice.
Imports IT2Communication.IT2CommClient
Imports IT2DBEngine.clsDBengine
Imports IT2Logger.IT2Logger
Imports IT2CommonLib.clsCommon
Imports IT2InOutCtl.XLS_FORMAT
Imports IT2InOutCtl.IT2EXInputOutput
Imports System.Net.Sockets
Imports System.Drawing

Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで必要です。 "

#End Region

    ''' <summary>
    ''' Reconciles the summaries with the checkboxes. A row is touched only when CHKFLG and
    ''' INVOICEFLG differ: "1"/"0" adds it and "0"/"1" takes it back out, so a second click with no
    ''' checkbox changes alters nothing. Example: a checked, uncounted row with CLAIM_PRICE 1200,
    ''' whose payer row holds SUB_COUNT 2 and PRICE_TOTAL 5000, leaves that payer row at 3 and 6200,
    ''' and the data row gets INVOICEFLG 1.
    ''' </summary>
    Private Sub ClickBtnInvoiceAdd() Handles btnInvoiceAdd.Click

        Try
            ' 必須入力チェック
            If IsCheckInputError() Then
                Return
            End If

            Dim strHojin As String = String.Empty
            Dim strKeizyou As String = String.Empty
            Dim decPrice As Decimal = 0
            Dim IsHojinNew As Boolean = False
            Dim IsKeizyouNew As Boolean = False
            Dim chkflg As String = String.Empty
            Dim InvoiceFlg As String = String.Empty
            Dim i, ii As Integer

            With g_EdiDataSet.Tables(0)
                For idx As Integer = 0 To .Rows.Count - 1
                    ' Keys are built as "code:name". Later matching uses Split(":")(0), so only
                    ' the text before the first colon is compared, while the full string is stored
                    ' as the display name.
                    strHojin = .Rows(idx).Item(scr.getExtraValue("PAYER_CD")).ToString() + ":" + .Rows(idx).Item(scr.getExtraValue("PAYER_NAME")).ToString()
                    strKeizyou = .Rows(idx).Item(scr.getExtraValue("SHIPLOC_CD")).ToString() + ":" + .Rows(idx).Item(scr.getExtraValue("SHIPLOC_NAME")).ToString()
                    decPrice = GetDecimalItem(.Rows(idx).Item(scr.getExtraValue("CLAIM_PRICE")).ToString())

                    ' そのデータ行が法人行にまだ反映されていないか？
                    IsHojinNew = False

                    ' そのデータ行が計上場所行にまだ反映されていないか？
                    IsKeizyouNew = False

                    chkflg = String.Empty
                    InvoiceFlg = String.Empty
                    ' The flags are compared as the strings "1" and "0". Any other value, or a
                    ' pair that already agrees, skips the row entirely.
                    chkflg = CStr(.Rows(idx).Item("CHKFLG"))
                    InvoiceFlg = CStr(.Rows(idx).Item("INVOICEFLG"))

                    If ("1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg)) OrElse ("0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg)) Then
                        ' 法人エリアの反映
                        For i = g_DsHojinList.Tables(0).Rows.Count - 1 To 0 Step -1
                            If g_DsHojinList.Tables(0).Rows(i).Item(scr.getExtraValue("PAYER_CD")).ToString().Equals(strHojin.Split(":")(0)) Then

                                If "1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg) Then

                                    g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") += 1
                                    g_DsHojinList.Tables(0).Rows(i).Item("PRICE_TOTAL") += GetDecimalItem(decPrice)
                                    ' Only the payer pass writes INVOICEFLG back. The location
                                    ' pass below still tests the local InvoiceFlg read before this
                                    ' write, so both passes act on the same before-state.
                                    .Rows(idx).Item("INVOICEFLG") = 1

                                ElseIf "0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg) Then

                                    g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") -= 1
                                    g_DsHojinList.Tables(0).Rows(i).Item("PRICE_TOTAL") -= decPrice

                                    ' A payer whose count falls to zero is removed, so
                                    ' g_DsHojinList holds only payers with at least one counted
                                    ' row.
                                    If g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") = 0 Then
                                        g_DsHojinList.Tables(0).Rows.RemoveAt(i)
                                    End If
                                    .Rows(idx).Item("INVOICEFLG") = 0

                                End If

                                ' ヒットした場合は次の行をチェックする
                                IsHojinNew = True
                                Exit For
                            End If
                        Next i

                        ' A new payer row is created only when adding. Taking out a row whose
                        ' payer is not listed creates nothing.
                        If IsHojinNew = False And "1".Equals(chkflg) Then
                            ' ヒットしなかった場合は、新規行にする
                            With g_DsHojinList.Tables(0)
                                ' Rows.Add() with no values appends an empty row, which is then
                                ' filled through the index Count - 1.
                                .Rows.Add()

                                .Rows(.Rows.Count - 1).Item(scr.getExtraValue("PAYER_CD")) = strHojin.Split(":")(0)
                                .Rows(.Rows.Count - 1).Item("PAYER_CDNM") = strHojin
                                .Rows(.Rows.Count - 1).Item("SUB_COUNT") = 1
                                .Rows(.Rows.Count - 1).Item("PRICE_TOTAL") = decPrice

                            End With
                            .Rows(idx).Item("INVOICEFLG") = 1
                        End If

                        ' 計上場所エリアの反映
                        For ii = g_DsKeizyoList.Tables(0).Rows.Count - 1 To 0 Step -1
                            If g_DsKeizyoList.Tables(0).Rows(ii).Item(scr.getExtraValue("PAYER_CD")).ToString().Equals(strHojin.Split(":")(0)) AndAlso _
                                g_DsKeizyoList.Tables(0).Rows(ii).Item(scr.getExtraValue("SHIPLOC_CD")).ToString().Equals(strKeizyou.Split(":")(0)) Then

                                If "1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg) Then

                                    g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") += 1
                                    g_DsKeizyoList.Tables(0).Rows(ii).Item("PRICE_TOTAL") += GetDecimalItem(decPrice)

                                ElseIf "0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg) Then

                                    g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") -= 1
                                    g_DsKeizyoList.Tables(0).Rows(ii).Item("PRICE_TOTAL") -= decPrice

                                    If g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") = 0 Then
                                        g_DsKeizyoList.Tables(0).Rows.RemoveAt(ii)
                                    End If

                                End If

                                ' ヒットした場合は次の行をチェックする
                                IsKeizyouNew = True
                                Exit For
                            End If
                        Next ii

                        ' A new location row is created without touching INVOICEFLG, because the
                        ' payer pass above has already set it for this data row.
                        If IsKeizyouNew = False And "1".Equals(chkflg) Then
                            ' ヒットしなかった場合は、新規行にする
                            With g_DsKeizyoList.Tables(0)
                                .Rows.Add()

                                .Rows(.Rows.Count - 1).Item(scr.getExtraValue("PAYER_CD")) = strHojin.Split(":")(0)
                                .Rows(.Rows.Count - 1).Item(scr.getExtraValue("SHIPLOC_CD")) = strKeizyou.Split(":")(0)
                                .Rows(.Rows.Count - 1).Item("SHIPLOC_CDNM") = strKeizyou
                                .Rows(.Rows.Count - 1).Item("SUB_COUNT") = 1
                                .Rows(.Rows.Count - 1).Item("PRICE_TOTAL") = decPrice

                            End With
                        End If
                    End If
                Next idx
            End With

            ' The second source is processed with the same add/subtract logic. This is where
            ' ClickBtnRowAdd puts its rows.
            With g_EdiGaiDataSet.Tables(0)

                For idx As Integer = 0 To .Rows.Count - 1

                    strHojin = .Rows(idx).Item(scr.getExtraValue("PAYER_CD")).ToString() + ":" + .Rows(idx).Item(scr.getExtraValue("PAYER_NAME")).ToString()
                    strKeizyou = .Rows(idx).Item(scr.getExtraValue("SHIPLOC_CD")).ToString() + ":" + .Rows(idx).Item(scr.getExtraValue("SHIPLOC_NAME")).ToString()

                    decPrice = GetDecimalItem(.Rows(idx).Item(scr.getExtraValue("CLAIM_PRICE")).ToString())

                    ' そのデータ行が法人行にまだ反映されていないか？
                    IsHojinNew = False

                    ' そのデータ行が計上場所行にまだ反映されていないか？
                    IsKeizyouNew = False

                    chkflg = String.Empty
                    InvoiceFlg = String.Empty

                    chkflg = CStr(.Rows(idx).Item("CHKFLG"))
                    InvoiceFlg = CStr(.Rows(idx).Item("INVOICEFLG"))

                    If ("1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg)) OrElse ("0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg)) Then
                        ' Rows whose DELFLG is anything but "0" are left out of both summaries,
                        ' and their flags are not changed.
                        If "0".Equals(.Rows(idx).Item("DELFLG").ToString()) Then
                            ' 法人エリアの反映
                            For i = g_DsHojinList.Tables(0).Rows.Count - 1 To 0 Step -1
                                If g_DsHojinList.Tables(0).Rows(i).Item(scr.getExtraValue("PAYER_CD")).ToString().Equals(strHojin.Split(":")(0)) Then

                                    If "1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg) Then

                                        g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") += 1
                                        g_DsHojinList.Tables(0).Rows(i).Item("PRICE_TOTAL") += GetDecimalItem(decPrice)
                                        .Rows(idx).Item("INVOICEFLG") = 1

                                    ElseIf "0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg) Then

                                        g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") -= 1
                                        g_DsHojinList.Tables(0).Rows(i).Item("PRICE_TOTAL") -= decPrice

                                        If g_DsHojinList.Tables(0).Rows(i).Item("SUB_COUNT") = 0 Then
                                            g_DsHojinList.Tables(0).Rows.RemoveAt(i)
                                        End If
                                        .Rows(idx).Item("INVOICEFLG") = 0
                                    End If

                                    ' ヒットした場合は次の行をチェックする
                                    IsHojinNew = True
                                    Exit For
                                End If
                            Next i

                            If IsHojinNew = False And "1".Equals(chkflg) Then
                                ' ヒットしなかった場合は、新規行にする
                                With g_DsHojinList.Tables(0)
                                    .Rows.Add()

                                    .Rows(.Rows.Count - 1).Item(scr.getExtraValue("PAYER_CD")) = strHojin.Split(":")(0)
                                    .Rows(.Rows.Count - 1).Item("PAYER_CDNM") = strHojin
                                    .Rows(.Rows.Count - 1).Item("SUB_COUNT") = 1
                                    .Rows(.Rows.Count - 1).Item("PRICE_TOTAL") = decPrice

                                End With
                                .Rows(idx).Item("INVOICEFLG") = 1
                            End If

                            ' 計上場所エリアの反映
                            For ii = g_DsKeizyoList.Tables(0).Rows.Count - 1 To 0 Step -1
                                If g_DsKeizyoList.Tables(0).Rows(ii).Item(scr.getExtraValue("PAYER_CD")).ToString().Equals(strHojin.Split(":")(0)) AndAlso _
                                    g_DsKeizyoList.Tables(0).Rows(ii).Item(scr.getExtraValue("SHIPLOC_CD")).ToString().Equals(strKeizyou.Split(":")(0)) Then

                                    If "1".Equals(chkflg) AndAlso "0".Equals(InvoiceFlg) Then

                                        g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") += 1
                                        g_DsKeizyoList.Tables(0).Rows(ii).Item("PRICE_TOTAL") += GetDecimalItem(decPrice)

                                    ElseIf "0".Equals(chkflg) AndAlso "1".Equals(InvoiceFlg) Then

                                        g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") -= 1
                                        g_DsKeizyoList.Tables(0).Rows(ii).Item("PRICE_TOTAL") -= decPrice

                                        If g_DsKeizyoList.Tables(0).Rows(ii).Item("SUB_COUNT") = 0 Then
                                            g_DsKeizyoList.Tables(0).Rows.RemoveAt(ii)
                                        End If

                                    End If

                                    ' ヒットした場合は次の行をチェックする
                                    IsKeizyouNew = True
                                    Exit For
                                End If
                            Next ii

                            If IsKeizyouNew = False And "1".Equals(chkflg) Then
                                ' ヒットしなかった場合は、新規行にする
                                With g_DsKeizyoList.Tables(0)
                                    .Rows.Add()

                                    .Rows(.Rows.Count - 1).Item(scr.getExtraValue("PAYER_CD")) = strHojin.Split(":")(0)
                                    .Rows(.Rows.Count - 1).Item(scr.getExtraValue("SHIPLOC_CD")) = strKeizyou.Split(":")(0)
                                    .Rows(.Rows.Count - 1).Item("SHIPLOC_CDNM") = strKeizyou
                                    .Rows(.Rows.Count - 1).Item("SUB_COUNT") = 1
                                    .Rows(.Rows.Count - 1).Item("PRICE_TOTAL") = decPrice

                                End With
                            End If
                        End If
                    End If
                Next idx
            End With

            ' The payer label and the displayed location list are cleared, since the detail shown
            ' for a previously selected payer may no longer match the updated summaries.
            lblHojinCDNM.Text = ""
            g_DspDsKeizyoList.Tables(0).Rows.Clear()

            Dim decColA As Decimal = 0
            Dim decColB As Decimal = 0

            ' The totals are summed over the payer summary by column position 2 and 3 rather than
            ' by name, so they depend on the column order of that table. Example: two payer rows
            ' holding 3/6200 and 1/800 at those positions give 4 and 7000.
            With g_DsHojinList.Tables(0)
                For idx As Integer = 0 To .Rows.Count - 1

                    decColA += GetDecimalItem(.Rows(idx).Item(2))
                    decColB += GetDecimalItem(.Rows(idx).Item(3))
                Next idx
            End With

            ' The Decimal totals are converted to text implicitly when assigned.
            txtColA.Text = decColA
            txtColB.Text = decColB

            SetHojinListShow()

            MsgBox("請求対象データを更新しました", MsgBoxStyle.Information, Me.Text)

            ' The invoice list is redrawn only after the summaries and totals are final.
            SetInvoiceDataListShow(False)

            ' Row styling is reapplied after the redraw according to each row's Chk_Cell1 value: 0
            ' gets SetOffMultirowProperty and anything else gets SetMultirowProperty.
            For i = 0 To GcMRInvoiceList.RowCount - 1
                If GcMRInvoiceList.GetEditedFormattedValue(i, "Chk_Cell1") = 0 Then
                    SetOffMultirowProperty(i)
                Else
                    SetMultirowProperty(i)
                End If
            Next

        Catch ex As Exception
            ' The error is reported with its stack trace. Changes already made to the summary
            ' tables and flags before the failure stay as they are.
            MsgBox("画面の作成に失敗しました" + vbNewLine + ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends one blank row to g_EdiGaiDataSet and places the cursor on it. Cell-leave handling is
    ''' switched off while the row and grid are changed, and it is switched back on along every
    ''' normal exit path.
    ''' </summary>
    Private Sub ClickBtnRowAdd() Handles btnRowAdd.Click

        Try
            ' 必須入力チェック
            If IsCheckInputError() Then
                Return
            End If
            SetCellLeaveHandle(False)

            ' WhereComboChanged returns True when no search condition is set. If a condition is
            ' set, the user must agree to clear it before the row is added. Answering No restores
            ' cell-leave handling and leaves the data untouched.
            If Not WhereComboChanged() Then
                If MsgBox("現在設定されている検索条件をクリアし、行追加します。" + vbNewLine + _
                    "よろしいですか？", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "検索条件クリアの確認") = MsgBoxResult.No Then
                    SetCellLeaveHandle(True)
                    Return
                End If
                WhereComboClear()
            End If

            ' The new row gets CHKFLG 0 and INVOICEFLG 0, so ClickBtnInvoiceAdd ignores it until
            ' it is checked. DELFLG 0 keeps it eligible for that method's second loop.
            g_EdiGaiDataSet.Tables(0).Rows.Add()

            With g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.Count - 1)
                .Item("DELFLG") = 0
                .Item("UPDFLG") = 0
                .Item("NEWFLG") = 1
                .Item("CHKFLG") = 0
                .Item("INVOICEFLG") = 0
                ' INDEX is a 15-digit timestamp down to milliseconds followed by the fixed suffix
                ' "00001", giving 20 characters.
                .Item(scr.getExtraValue("INDEX")) = Now.ToString("yyMMddHHmmssfff") + String.Format("{0:D5}", 1)
            End With

            SetInvoiceDataListShow(False)

            ' The new row is taken to be the last row of g_DspDsInvoiceList after the redraw, and
            ' that row's button cell is labelled.
            GcMRInvoiceList.SetValue(g_DspDsInvoiceList.Tables(0).Rows.Count - 1, "Btn_Cell12", "削除")
            Try
                ' If the new row cannot be made the current cell, it is removed from both the
                ' source and the display tables so the two stay in step.
                GcMRInvoiceList.CurrentCellPosition = New GrapeCity.Win.MultiRow.CellPosition(g_DspDsInvoiceList.Tables(0).Rows.Count - 1, 0)

            Catch ex As Exception
                'カレントセル指定エラー　データ行を打ち消す
                g_EdiGaiDataSet.Tables(0).Rows.RemoveAt(g_EdiGaiDataSet.Tables(0).Rows.Count - 1)
                g_DspDsInvoiceList.Tables(0).Rows.RemoveAt(g_DspDsInvoiceList.Tables(0).Rows.Count - 1)
            End Try
            SetCellLeaveHandle(True)
            ' Marks the form as holding edits.
            g_IsEditFlg = True

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" + vbNewLine + ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 検索コンボが使用されているかどうか
    ''' </summary>
    Private Function WhereComboChanged() As Boolean
        ' Returns False as soon as any condition is found: a type or content combo whose code part
        ' is not "0", or any entry in compareHash. That hash starts from scr.getComboSQLWhere for
        ' GrpWhereAdd and then receives the two from/to range pairs. True means no filter is set.
        Try
            '他の検索条件が設定されている場合
            If Not cmbInvoiceKbn.Text.Split(":")(0) = "0" Then
                Return False
            End If

            If Not cmbInvoiceNaiyo.Text.Split(":")(0) = "0" Then
                Return False
            End If
            '==========================================
            '2010/06/10 Start
            '該当条件をHashtableに取得
            Dim compareHash As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(Me.GrpWhereAdd.Name)

            '法人コード From To
            With scr
                ' The range helper adds its conditions into compareHash, so after both calls a
                ' non-empty hash means at least one condition is present.
                .setDBWhereHashWithComboBoxFromTo(cmbKeijyoFrom, cmbKeijyoTo, compareHash)
            End With

            '取扱コード From To
            With scr
                .setDBWhereHashWithComboBoxFromTo(cmbToriCDFrom, cmbToriCDTo, compareHash)
            End With


            '==========================================
            If compareHash.Count > 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' Throw ex rethrows to ClickBtnRowAdd, whose catch shows the message. It also restarts
            ' the stack trace at this point.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' 該当Comboをクリア
    ''' </summary>
    Private Sub WhereComboClear()
        Try
            ' Change handlers on the search combos are switched off while they are reset. The
            ' Finally block switches them back on even if a reset throws.
            SetWhereAddComboHandle(False)
            ' Both list combos return to their first item, and every text-entered combo and range
            ' bound is emptied.
            cmbInvoiceKbn.SelectedIndex = 0
            cmbInvoiceNaiyo.SelectedIndex = 0
            cmbHojin.Text = String.Empty
            cmbKeijyoBusyo.Text = String.Empty
            cmbKeijyoFrom.Text = String.Empty
            cmbKeijyoTo.Text = String.Empty
            cmbToriCDFrom.Text = String.Empty
            cmbToriCDTo.Text = String.Empty
        Catch ex As Exception
            Throw ex
        Finally
            SetWhereAddComboHandle(True)
        End Try
    End Sub

    ''' <summary>
    ''' キーイベント
    ''' </summary>
    ''' <param name="msg">Windowsメッセージを表す、参照によって渡される、
    ''' ユーザー定義のMessageオブジェクト</param>
    ''' <param name="keyData">処理するキーを表す Keys 値のひとつ</param>
    ''' <returns>キーが処理された場合は true。それ以外の場合は false</returns>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Try
            ' KeyPreview is off while a key is handled here and is turned back on in Finally on
            ' every exit.
            KeyPreview = False
            Select Case keyData
                Case Keys.Enter
                    '-----------------------------------------
                    '2010/06/10 運賃請求承認検索画面追加
                    If cmbToriCDFrom.Focused = True OrElse cmbToriCDTo.Focused = True Then
                        Me.GrpWhereAdd.Focus()
                    End If
                    '-----------------------------------------
                    Return MyBase.ProcessCmdKey(msg, keyData)
                Case Keys.F2
                    ' Each function key acts only when its toolbar button is enabled. Otherwise it
                    ' falls out of the Select block to the default processing below. F2 and F4
                    ' both call LP_ControlEvent_NEW, with 0 and 1.
                    If toolbtnNew.Enabled = True Then
                        LP_ControlEvent_NEW(0)
                        Return True
                    End If
                Case Keys.F4
                    If toolbtnSave.Enabled = True Then
                        LP_ControlEvent_NEW(1)
                        Return True
                    End If
                Case Keys.F6
                    ' F6 and F12 act regardless of any toolbar button state.
                    LP_ControlEvent_List(0)
                    Return True
                Case Keys.F9
                    If toolbtnHome.Enabled = True Then
                        LP_InitForm()
                        Return True
                    End If
                Case Keys.F10
                    If toolbtnNohinMst.Enabled = True Then
                        LP_ControlEvent_Master(0)
                        Return True
                    End If
                Case Keys.F11
                    If toolbtnSiharaiMst.Enabled = True Then
                        LP_ControlEvent_Master(1)
                        Return True
                    End If
                Case Keys.F12
                    Me.Close()
                    Return True
                Case Else
                    Return MyBase.ProcessCmdKey(msg, keyData)
            End Select
            ' Reached when F2, F4, F9, F10 or F11 are pressed while their button is disabled.
            Return MyBase.ProcessCmdKey(msg, keyData)
        Catch ex As Exception
            ' After an error the function reaches its end without a Return, so it yields False and
            ' the key is reported as not handled.
            MsgBox("画面処理に失敗しました" + vbNewLine + ex.Message + vbNewLine + ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        Finally
            KeyPreview = True
        End Try
    End Function

End Class
