' Fills the invoice grid GcMRInvoiceList, the GcMRKeizyoList grid and the corporation list from
' in-memory DataSets, and writes edits made in the invoice grid back into those DataSets.
' g_ViewMode picks the source: 0 means g_EdiDataSet and 1 means g_EdiGaiDataSet. The two mode
' buttons set it, rebuild the grid template and then call SetInvoiceDataListShow. That method
' saves its filter in strTargetDataWhere, which the check-all buttons reuse; single-row handlers
' instead find their data row by matching the display row's Column26 to the INDEX column. Check
' edits set UPDFLG, row deletes remove rows or set DELFLG, and both set g_IsEditFlg, which
' OnClosing tests before letting the form close.
Imports GrapeCity.Win.MultiRow
Imports GrapeCity.Win

Partial Public Class frmV7InvoiceList
    Inherits System.Windows.Forms.Form

#Region "変数定義"


    '全選択及び部分選択するには下記の句が必要

#End Region


#Region "請求書一覧表示"

    ''' <summary>
    ''' 請求一覧リストに確定値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetInvoiceDataListShow(Optional ByVal blnMsgFlg As Boolean = True)

        ' The reload is skipped only when both source tables are empty, whatever g_ViewMode is,
        ' and the grid and display table are then left as they were.
        Try
            If g_EdiDataSet.Tables(0).Rows.Count > 0 OrElse g_EdiGaiDataSet.Tables(0).Rows.Count > 0 Then
                Dim SQLWhere As String = String.Empty
                Dim SQLOrder As String = String.Empty
                Dim clsESQLE As New IT2DBEngine.clsSQLEdit

                Dim htSQLWhere As IT2CommonLib.IT2EXHashTable

                '一覧表示条件作成
                htSQLWhere = Me.scr.getComboSQLWhere(Me.GrpWhereAdd.Name)

                '請求データより、請求書一覧を表示するため、請求書一覧作成条件を作成
                SetInvoiceHash(htSQLWhere)

                '計上日
                Call Me.scr.setDBWhereHashWithComboBoxFromTo(cmbKeijyoFrom, cmbKeijyoTo, htSQLWhere)
                '取引先CD
                Call Me.scr.setDBWhereHashWithComboBoxFromTo(cmbToriCDFrom, cmbToriCDTo, htSQLWhere)

                ' The " WHERE " keyword is stripped so the text can serve as a DataTable.Select
                ' filter expression; both branches of the extra condition require DELFLG = 0, so
                ' rows marked deleted by the grid's row button drop out of the list.
                SQLWhere = clsESQLE.makeSQLWhere(htSQLWhere, _
                                                 "(" & scr.getExtraValue("TRANS_OWNERSHIP_DATE") & " IS NULL AND NEWFLG = 1 AND DELFLG = 0) OR  DELFLG = 0 ").Replace(" WHERE ", "")

                ' Saved so the check-all and uncheck-all buttons select the rows of this same load
                ' without rebuilding the conditions.
                Me.strTargetDataWhere = SQLWhere

                ' Sorts by TRANS_OWNERSHIP_DATE newest first, then ascending by the other four
                ' columns; every column name is read from scr's extra values rather than written
                ' as a literal.
                SQLOrder = scr.getExtraValue("TRANS_OWNERSHIP_DATE") & " DESC," & _
                           scr.getExtraValue("TRADE_NUMBER") & "," & _
                           scr.getExtraValue("PAYER_CD") & "," & _
                           scr.getExtraValue("SHIPLOC_CD") & "," & _
                           scr.getExtraValue("INVOICESEL_CD")

                ' While the invoice group is disabled nothing is rebound and no message is shown,
                ' even when matching rows exist.
                If Me.grpInvoiceList.Enabled = True Then
                    ' Mode 0 selects from g_EdiDataSet and any other value from g_EdiGaiDataSet;
                    ' the same mode is also passed to the bind call as text.
                    If g_ViewMode = 0 Then
                        scr.setGirdDataBind("mrTmpl_EDIList", g_DspDsInvoiceList.Tables(0), g_EdiDataSet.Tables(0).Select(SQLWhere, SQLOrder), g_ViewMode.ToString)
                    Else
                        scr.setGirdDataBind("mrTmpl_EDIList", g_DspDsInvoiceList.Tables(0), g_EdiGaiDataSet.Tables(0).Select(SQLWhere, SQLOrder), g_ViewMode.ToString)
                    End If

                    ' Columns 9, 10, 11 and 20 keep only values that contain a colon; anything
                    ' else, including a bare code, becomes an empty string, so "1:abc" stays while
                    ' "1" is cleared.
                    For index As Integer = 0 To g_DspDsInvoiceList.Tables(0).Rows.Count - 1
                        If g_DspDsInvoiceList.Tables(0).Rows(index)("Column9").ToString.IndexOf(":") < 0 Then
                            g_DspDsInvoiceList.Tables(0).Rows(index)("Column9") = String.Empty
                        End If
                        If g_DspDsInvoiceList.Tables(0).Rows(index)("Column10").ToString.IndexOf(":") < 0 Then
                            g_DspDsInvoiceList.Tables(0).Rows(index)("Column10") = String.Empty
                        End If
                        If g_DspDsInvoiceList.Tables(0).Rows(index)("Column11").ToString.IndexOf(":") < 0 Then
                            g_DspDsInvoiceList.Tables(0).Rows(index)("Column11") = String.Empty
                        End If
                        If g_DspDsInvoiceList.Tables(0).Rows(index)("Column20").ToString.IndexOf(":") < 0 Then
                            g_DspDsInvoiceList.Tables(0).Rows(index)("Column20") = String.Empty
                        End If
                    Next

                    ' Assigned only after the colon clean-up, so the grid shows the cleaned
                    ' values.
                    Me.GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)

                    ' The mode buttons and the row-delete handler pass False, so switching mode or
                    ' deleting into an empty list stays silent.
                    If g_DspDsInvoiceList.Tables(0).Rows.Count = 0 And blnMsgFlg = True Then
                        MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                    End If

                    CheckSet()

                    ' Btn_Cell12 is shown only in mode 1, which matches the row-delete handler: it
                    ' always works on g_EdiGaiDataSet.
                    For icnt As Integer = 0 To Me.GcMRInvoiceList.RowCount - 1
                        If g_ViewMode = 0 Then
                            Me.GcMRInvoiceList(icnt, "Btn_Cell12").Visible = False
                        Else
                            Me.GcMRInvoiceList(icnt, "Btn_Cell12").Visible = True
                        End If
                    Next icnt

                End If
            End If
        Catch ex As Exception
            ' A failure is reported with its message and stack trace, and the form stays open.
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
    ''' <summary>
    ''' 計上明細リストに指定された法人の売上計上データを表示
    ''' </summary>
    ''' <param name="strHoujinCd"></param>
    ''' <remarks></remarks>
    Private Sub SetKeijoListShow(ByVal strHoujinCd As String)

        ' Shows the g_DsKeizyoList rows whose PAYER_CD equals strHoujinCd, ordered by payer and
        ' then ship location, in the GcMRKeizyoList grid.
        Try

            '明細検索条件
            Dim strDWhere As String = String.Empty
            Dim strDoder As String = String.Empty


            '請求者コード・物件コードで試算対象売上を抽出
            strDWhere = scr.getExtraValue("PAYER_CD") & "='" & strHoujinCd & "'"
            strDoder = scr.getExtraValue("PAYER_CD") & "," & _
                        scr.getExtraValue("SHIPLOC_CD")

            scr.setGirdDataBind("mrTmpl_KeijyoList", g_DspDsKeizyoList.Tables(0), g_DsKeizyoList.Tables(0).Select(strDWhere, strDoder), "")


            'sell MultiRow読取専用
            With Me.GcMRKeizyoList

                ' At load time each row's Btn_Cell4 is enabled exactly when toolbtnNew is
                ' disabled; a later change to toolbtnNew is not reflected until the next load.
                For icnt As Integer = 0 To .RowCount - 1
                    If toolbtnNew.Enabled = False Then
                        .Item(icnt, "Btn_Cell4").Enabled = True
                    Else
                        .Item(icnt, "Btn_Cell4").Enabled = False
                    End If
                Next

            End With

            ' No flag suppresses this message, so it appears every time the payer has no rows.
            If Me.GcMRKeizyoList.RowCount = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 法人リストに飛ばし情報を含んだ請求数分の法人を表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHojinListShow()

        ' When the source table is empty, the display rows are cleared directly because there is
        ' nothing to bind; otherwise the empty filter selects every row, sorted by PAYER_CD.
        Try

            '法人コードで重複削除しないのは、
            '表示の際は、飛ばしを含んでいるため、その場合は本来の請求行と同数表示する必要あり
            If g_DsHojinList.Tables(0).Rows.Count = 0 Then
                g_DspDsHojinList.Tables(0).Rows.Clear()
            Else
                scr.setGirdDataBind("mrTmpl_HojinList", g_DspDsHojinList.Tables(0), g_DsHojinList.Tables(0).Select(String.Empty, scr.getExtraValue("PAYER_CD")), "")
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & _
                   ex.Message & vbCrLf & _
                   ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub
#Region "終了処理"

    ''' <summary>
    ''' 終了イベント
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            ' Answering No cancels the close and returns before the combo handlers are detached
            ' and before the close is written to history.
            If g_IsEditFlg Then
                If MsgBox("編集中です。編集内容を破棄して終了してもよろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) = vbNo Then
                    e.Cancel = True
                    Return
                End If
            End If
            ' Reached only when the close goes ahead, either with no edits or after the user
            ' confirms.
            SetWhereAddComboHandle(False)
            Info.setProcHistory(Me.Text, "画面終了", 0)
        Catch ex As Exception
            ' A failure here shows a message but does not cancel the close.
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' EDI新規請求
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEDI_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnEDI.Click
        Try
            ' A validation failure leaves the mode, the button colors and the grid unchanged.
            If IsCheckInputError() = True Then Exit Sub

            ' g_ViewMode must be set before setMultiRow and SetInvoiceDataListShow, because both
            ' read it to pick the template variant and the source table.
            g_ViewMode = 0
            Me.btnEDI.BackColor = System.Drawing.Color.Blue
            Me.btnEDI.ForeColor = Color.White
            Me.btnEDIGA.BackColor = System.Drawing.Color.LightGray
            Me.btnEDIGA.ForeColor = Color.Black

            ' Row adding is offered only in mode 1, the mode whose data this form deletes through
            ' the row button.
            btnRowAdd.Visible = False
            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)

            ' False suppresses the no-data message that would otherwise follow every switch.
            SetInvoiceDataListShow(False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(請求データ一覧切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' Unlike a failed list load, a failure while switching closes the form.
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors btnEDI_Click for mode 1, with g_EdiGaiDataSet as the source and btnRowAdd shown.
    ''' </summary>
    Private Sub btnEDIGA_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) Handles btnEDIGA.Click
        Try
            If IsCheckInputError() = True Then Exit Sub

            g_ViewMode = 1
            Me.btnEDIGA.BackColor = System.Drawing.Color.Blue
            Me.btnEDIGA.ForeColor = Color.White
            Me.btnEDI.BackColor = System.Drawing.Color.LightGray
            Me.btnEDI.ForeColor = Color.Black

            btnRowAdd.Visible = True

            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)

            SetInvoiceDataListShow(False)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(請求データ一覧切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Reacts only to a click on a ButtonCell in a data row whose Btn_Cell12 is enabled; clicks on
    ''' headers, other cells or disabled buttons do nothing.
    ''' </summary>
    Private Sub GcMultiRow1_CellContentClick(ByVal sender As System.Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.CellContentClick
        Try

            If e.Scope = CellScope.Row AndAlso TypeOf (Me.GcMRInvoiceList(e.RowIndex, e.CellIndex)) Is GrapeCity.Win.MultiRow.ButtonCell _
                                     AndAlso Me.GcMRInvoiceList(e.RowIndex, "Btn_Cell12").Enabled = True Then


                ' The value-changed and RowEnter handlers are detached during the rebuild so
                ' rebinding cannot fire the tax recalculation or row-enter logic; each remove here
                ' is matched by one add below, otherwise the handlers would later run twice or not
                ' at all.
                SetCellLeaveHandle(False) 'Handlers Off

                '20140908 追加 ST
                RemoveHandler GcMRInvoiceList.RowEnter, AddressOf GcMRInvoiceList_RowEnter
                '20140908 追加 ED

                Dim selectGaiRows As DataRow() = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex)("Column26") & "'")
                ' The display row's Column26 holds the data row's INDEX value; if no row matches,
                ' only the reload and the flag updates below happen.
                If selectGaiRows.Length > 0 Then
                    '新規行の削除はデータ行を削除、それ以外はDelFLGを立てる
                    If g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(selectGaiRows(0)))("NEWFLG").ToString = "1" Then
                        ' A row added on screen (NEWFLG = 1) is deleted and committed, which
                        ' removes it from the table entirely; an existing row is kept with DELFLG
                        ' = 1, and the filter in SetInvoiceDataListShow then hides it.
                        g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(selectGaiRows(0))).Delete()
                        g_EdiGaiDataSet.Tables(0).AcceptChanges()
                    Else
                        g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(selectGaiRows(0)))("DELFLG") = 1
                    End If

                End If

                ' Reloads with the message suppressed, so deleting the last row stays silent.
                SetInvoiceDataListShow(False) 'データの再表示
                SetCellLeaveHandle(True) 'Handlers On
                AddHandler GcMRInvoiceList.RowEnter, AddressOf GcMRInvoiceList_RowEnter

                '＊＊＊20140602 追加 ST
                '消費税過渡　列にアイコン　バリデーション解除
                Me.GcMRInvoiceList.ValidateErrorCells.Clear()
                ' Marks the form as edited so that closing it asks for confirmation.
                g_IsEditFlg = True
                '＊＊＊20140602 追加 ED


            End If

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
        End Try

    End Sub

#End Region


#Region "チェックボタン関連"
    ''' <summary>
    ''' 対象データを取得し全てチェックONにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnTotalChek_ButtonClick() Handles btnTotalChek.Click

        Try

            ' Nothing is changed when input validation fails.
            If IsCheckInputError() = True Then
                Exit Sub
            End If

            Dim strColDB As String = String.Empty
            Dim targetRows As DataRow() = Nothing

            ' Column 1, attribute 1 of the template gives the data column behind check box
            ' Chk_Cell1 in the current mode.
            strColDB = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 1, 1, g_ViewMode.ToString)

            ' Uses the filter from the last list load, so the selected rows are the ones that load
            ' shown.
            If g_ViewMode = 0 Then
                targetRows = g_EdiDataSet.Tables(0).Select(strTargetDataWhere)
            Else
                targetRows = g_EdiGaiDataSet.Tables(0).Select(strTargetDataWhere)
            End If

            ' Grid row i is paired with the i-th row returned by Select. Setting
            ' EditingCellFormattedValue as well as the value updates a cell that is currently
            ' being edited.
            For intIpos As Integer = 0 To GcMRInvoiceList.RowCount - 1
                GcMRInvoiceList.SetValue(intIpos, "Chk_Cell1", 1)
                CType(GcMRInvoiceList(intIpos, "Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = 1

                targetRows(intIpos)(strColDB) = 1
                targetRows(intIpos)("UPDFLG") = 1
            Next

            ' AcceptChanges commits the edits, so the rows no longer count as Modified; UPDFLG = 1
            ' is what records that they changed.
            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failure disposes the whole form rather than only reporting it.
            Me.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' 対象データを取得し全てチェックOFFにする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnTotalUnChek_ButtonClick() Handles btnTotalUnChek.Click
        Try

            If IsCheckInputError() = True Then
                Exit Sub
            End If

            Dim strColDB As String = String.Empty
            Dim targetRows As DataRow() = Nothing

            strColDB = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 1, 1, g_ViewMode.ToString)

            If g_ViewMode = 0 Then
                targetRows = g_EdiDataSet.Tables(0).Select(strTargetDataWhere)
            Else
                targetRows = g_EdiGaiDataSet.Tables(0).Select(strTargetDataWhere)
            End If

            ' Same as check-all but writes 0; UPDFLG is still set to 1, because clearing a check
            ' is also a change.
            For intIpos As Integer = 0 To GcMRInvoiceList.RowCount - 1
                GcMRInvoiceList.SetValue(intIpos, "Chk_Cell1", 0)
                CType(GcMRInvoiceList(intIpos, "Chk_Cell1"), CheckBoxCell).EditingCellFormattedValue = 0

                targetRows(intIpos)(strColDB) = 0
                targetRows(intIpos)("UPDFLG") = 1
            Next

            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' チェック更新
    ''' </summary>
    ''' <param name="intRowIdx"></param>
    ''' <param name="strCellNM"></param>
    ''' <remarks></remarks>
    Private Sub updateChkStatus(ByVal intRowIdx As Integer, ByVal strCellNM As String)
        ' Writes the state of one check-box cell back to the data row behind it; rowNo defaults to
        ' 0 until a matching INDEX row is found.
        Dim selectRows As DataRow()
        Dim clmNo As Integer = 0
        Dim clmDB As String = String.Empty
        Dim rowNo As Integer = 0
        '-----------------------------
        If g_ViewMode = 0 Then
            ' Column26 of the display row is matched to the INDEX column of whichever table the
            ' current mode uses.
            selectRows = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(intRowIdx)("Column26") & "'")
            If selectRows.Length > 0 Then
                rowNo = g_EdiDataSet.Tables(0).Rows.IndexOf(selectRows(0))
            End If
        Else
            selectRows = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(intRowIdx)("Column26") & "'")
            If selectRows.Length > 0 Then
                rowNo = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(selectRows(0))
            End If
        End If
        '-----------------------------
        clmNo = GetIntegerItem(Replace(strCellNM, "Chk_Cell", ""))
        ' The column number comes from the cell name, so "Chk_Cell1" gives 1, which is then mapped
        ' through attribute 1 to the data column name.
        clmDB = scr.getDBColInfoFromColNo("mrTmpl_EDIList", clmNo, 1, g_ViewMode.ToString)
        GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", clmNo, 2, g_ViewMode.ToString))
        '-----------------------------
        Dim strChkVal As String = ""
        ' EditedFormattedValue includes a value the user has not committed yet, so this reads the
        ' state just clicked.
        If Not IsDBNull(GcMRInvoiceList.Item(intRowIdx, strCellNM).EditedFormattedValue) Then
            strChkVal = GcMRInvoiceList.Item(intRowIdx, strCellNM).EditedFormattedValue
        End If
        '-----------------------------
        If Not strChkVal Is Nothing Then
            If g_ViewMode = 0 Then
                ' CBool turns "True" into 1 and "False" into 0. The check value is committed by
                ' AcceptChanges before UPDFLG is set, so the row ends up Modified only by the
                ' UPDFLG change.
                g_EdiDataSet.Tables(0).Rows(rowNo).Item(clmDB) = IIf(CBool(strChkVal), 1, 0)
                g_EdiDataSet.Tables(0).Rows(rowNo).AcceptChanges()
                g_EdiDataSet.Tables(0).Rows(rowNo).Item("UPDFLG") = 1
            Else
                g_EdiGaiDataSet.Tables(0).Rows(rowNo).Item(clmDB) = IIf(CBool(strChkVal), 1, 0)
                g_EdiGaiDataSet.Tables(0).Rows(rowNo).AcceptChanges()
                g_EdiGaiDataSet.Tables(0).Rows(rowNo).Item("UPDFLG") = 1
            End If
            ' Makes OnClosing ask before discarding the change.
            g_IsEditFlg = True
        End If
        '-----------------------------
    End Sub
#End Region

#Region "消費税 自動計算処理"

    ''' <summary>
    ''' イベントハンドリングControl
    ''' </summary>
    ''' <param name="blnOnFlg"></param>
    ''' <remarks></remarks>
    Private Sub SetCellLeaveHandle(ByVal blnOnFlg As Boolean)

        Try

            ' Calls must come in pairs: AddHandler twice registers the handler twice, so it would
            ' run twice on each change.
            If blnOnFlg = True Then
                AddHandler GcMRInvoiceList.CellEditedFormattedValueChanged, AddressOf MultiRow_CellEditedFormattedValueChanged
            Else
                RemoveHandler GcMRInvoiceList.CellEditedFormattedValueChanged, AddressOf MultiRow_CellEditedFormattedValueChanged
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)

        End Try

    End Sub

    ''' <summary>
    ''' 消費税額　自動計算
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub MultiRow_CellEditedFormattedValueChanged(ByVal sender As Object, ByVal e As GrapeCity.Win.MultiRow.CellEventArgs)

        ' Recalculates the tax for the edited row from the amount in Txt_Cell8, the code in
        ' Cbo_Cell9 and the value in Txt_Cell19, shows it in Txt_Cell18 and stores it in the
        ' matching data row.
        Try

            Dim decIroTax As Decimal

            'キャストの前にダブルチェック
            If Not IsNumeric(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Txt_Cell8")) Then
                '非数値ならば、請求金額は0
                decIroTax = 0
            Else
                ' A non-numeric amount is treated as 0 instead of stopping the calculation.
                decIroTax = CDec(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Txt_Cell8"))
            End If

            ' What ends the handler is a cell named Txt_Cell9 being present in the row's template,
            ' not that cell's value.
            For Each Item As GrapeCity.Win.MultiRow.Cell In Me.GcMRInvoiceList.Rows(e.RowIndex).Cells

                '税抜計算の場合は何もしない。
                If (Item.Name = "Txt_Cell9") Then
                    Exit Sub
                End If

            Next

            Dim intTax As String

            If String.IsNullOrEmpty(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Cbo_Cell9")) = True Then
                intTax = String.Empty
            Else
                ' Only the text before the first colon is used, so "2:abc" gives "2"; an empty
                ' combo gives an empty string.
                intTax = Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Cbo_Cell9").ToString().Split(":"c)(0)
            End If

            Dim decGyo As Decimal

            ' An empty Txt_Cell19 counts as 0; non-numeric text shows a warning and cancels the
            ' edit, and the tax is left unchanged.
            If String.IsNullOrEmpty(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Txt_Cell19")) Then
                decGyo = 0
            Else
                If Not IsNumeric(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Txt_Cell19")) Then
                    MsgBox("許可されていない文字列が入力されました" & vbCrLf & "この項目は数値のみ入力できます", MsgBoxStyle.Exclamation, Me.Text)
                    Me.GcMRInvoiceList.CancelEdit()
                    Exit Sub
                Else
                    decGyo = CDec(Me.GcMRInvoiceList.GetEditedFormattedValue(e.RowIndex, "Txt_Cell19"))
                End If

                If decGyo > 0 Then
                    ' Rounds to one decimal place, half away from zero: 12.35 gives
                    ' floor(124.0)/10 = 12.4, 12.34 gives floor(123.9)/10 = 12.3, and -12.35 gives
                    ' ceiling(-124.0)/10 = -12.4.
                    decGyo = (CDec(Math.Floor(decGyo * 10 + 0.5) / 10))
                Else
                    decGyo = (CDec(Math.Ceiling(decGyo * 10 - 0.5) / 10))
                End If

            End If

            Dim decTaxRate As Decimal = CDec(Info.CHAIN_TAX_RATE)

            ' The rate, the rounding mode and Info.MAX_ITEM_TAX all come from Info and are passed
            ' unchanged to GetClaimAmountOfTax.
            Dim intTaxCalc As Integer = Info.CHAIN_DECIMAL_TAX_CALC_IP

            '消費税を計算
            Dim decTaxVal = New IT2CommonLib.ClsFuncCalculation().GetClaimAmountOfTax(decIroTax, intTax, decGyo, decTaxRate, intTaxCalc, Info.MAX_ITEM_TAX)

            '計算結果を表示
            Me.GcMRInvoiceList.SetValue(e.RowIndex, "Txt_Cell18", decTaxVal)

            '20140924追加
            Dim selectRows As DataRow()

            ' Writes the tax into the TOTAL_TAX column of the matching data row so the stored data
            ' agrees with the grid; if no INDEX row matches, only the grid cell changes.
            If g_ViewMode = 0 Then
                selectRows = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex)("Column26") & "'")
                If selectRows.Length > 0 Then
                    g_EdiDataSet.Tables(0).Rows(g_EdiDataSet.Tables(0).Rows.IndexOf(selectRows(0)))(scr.getExtraValue("TOTAL_TAX")) = decTaxVal
                End If
            Else
                selectRows = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex)("Column26") & "'")
                If selectRows.Length > 0 Then
                    g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(selectRows(0)))(scr.getExtraValue("TOTAL_TAX")) = decTaxVal
                End If

            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            ' A failure in the calculation disposes the form.
            Me.Dispose()
        End Try
    End Sub


#End Region

End Class
