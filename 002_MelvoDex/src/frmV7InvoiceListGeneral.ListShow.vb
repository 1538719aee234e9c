' Implements the invoice list grid of this form: filtering and showing rows, switching between two
' views, deleting rows and setting check boxes. Conditions from the GrpWhereAdd combos become a
' row-filter string, saved in strTargetDataWhere. That filter selects rows from g_EdiDataSet (view
' 0) or g_EdiGaiDataSet (any other view), and scr.setGirdDataBind copies them into
' g_DspDsInvoiceList, which GcMRInvoiceList displays. The bulk check buttons reuse the saved
' filter, and edits are written back to the source rows with UPDFLG = 1 and g_IsEditFlg set, which
' OnClosing checks. Event handlers are detached while the grid is rebuilt and attached again
' afterwards.
Imports System.Windows.Forms
Imports IT2CommonLib.IT2EXCtl
Imports IT2DBEngine
Imports IT2ScreenCtl
Imports IT2history
Imports IT2DBCtl
Imports DBACCESS
Imports IT2InOutCtl
Imports IT2Communication
Imports CyveVex.Common
Imports IT2ShareInfo
Imports IT2invoiceListGeneralView.InvoicePaymentCom.frmInvoicePaymentComment

''' <summary>
''' 請求一覧画面（未経由・援口対象）
''' </summary>
''' <remarks></remarks>
Partial Public Class frmV7InvoiceListGeneral
    Inherits System.Windows.Forms.Form

#Region "コンボキーペード入力完了時"
    ''' <summary>
    ''' コンボキーペード入力完了時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub WhereAddComboEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' KeyPreview and the combo handlers are turned off before anything else so that rebuilding
        ' the list cannot trigger this handler again. The Finally block restores them on every
        ' path, including the early exit and the error path.
        Try
            'イベントハンドラーを一時的にはずす
            Me.KeyPreview = False
            SetWhereAddComboHandle(False)

            ' Only the Enter key refreshes the list; any other key just passes through the detach
            ' and reattach cycle.
            If e.KeyCode = Keys.Enter Then

                '入力項目エラーチェック
                If IsCheckInputError() = True Then
                    ' Exit Sub inside Try still runs the Finally block, so KeyPreview and the
                    ' combo handlers are restored even when input checking fails.
                    Exit Sub
                End If

                '請求一覧の状態を非表示に
                SetCellLeaveHandle(False)
                ' Cell-leave handlers are off while rows are replaced, so leaving cells during
                ' rebinding does not run per-cell logic; they are attached again right after.
                Call SetInvoiceDataListShow()
                SetCellLeaveHandle(True)
            End If
        Catch ex As Exception
            MsgBox("画面の処理に失敗しました" & vbCrLf & ex.Message.ToString & vbCrLf & ex.StackTrace.ToString, MsgBoxStyle.Critical, Me.Text)
        Finally
            'イベントハンドラーを元に戻す
            Me.KeyPreview = True
            SetWhereAddComboHandle(True)
        End Try
    End Sub
#End Region

#Region "セレクト項目取得ボタンクリックイベント"
    Private Sub btnMakeTradeNoCombo_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnMakeTradeNoCombo.Click
        ' Asks for confirmation before building the trade number list because the item count can
        ' be large; answering No leaves the combos untouched.
        Try
            '【入力チェック】
            If MsgBox("取引番号リストを取得します" & vbCrLf & _
                      "取得件数によっては処理時間がかかるおそれがあります" & vbCrLf & _
                      "よろしいですか？", vbYesNo + vbQuestion, Me.Text) = vbNo Then
                Exit Sub
            End If

            '取引番号条件コンボボックス設定
            SetWhereAddComboHandle(False)
            ' Combo handlers are detached while the items are rebuilt, so that filling the lists
            ' and setting SelectedIndex below do not fire them.
            Dim clshash As New IT2CommonLib.IT2EXHashTable
            Call MakeComboTradeNum(clshash)
            ' Both ends of the trade number range are reset to the first entry that
            ' MakeComboTradeNum put into each combo.
            cmbToriCDFrom.SelectedIndex = 0
            cmbToriCDTo.SelectedIndex = 0
            SetWhereAddComboHandle(True)
            ' The flag is set only after the combos are filled without error; on an exception it
            ' keeps its previous value.
            TradeNoLIstFlag = True

        Catch ex As Exception
            ' There is no Finally block here, so the catch restores the combo handlers itself.
            SetWhereAddComboHandle(True)
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "請求一覧フィールドコントロールモードセット"
    ''' <summary>
    ''' コントロールモードセット
    ''' </summary>
    ''' <param name="i">対象行インデックス設定</param>
    ''' <remarks></remarks>
    Private Sub SetMultirowProperty(ByVal i As Integer)
        ' Locks one row: disables its Btn_Cell22 button, paints the row and its input cells
        ' LemonChiffon, and makes every Txt_Cell* and Cbo_Cell* cell read-only. Validators are
        ' removed from those cells so that locked cells cannot raise validation errors. Cells with
        ' other names, such as Chk_Cell1, are left as they are.
        Try
            Dim COLOR_DSP_DISABLE As Color
            '加算/控除不可
            COLOR_DSP_DISABLE = Color.LemonChiffon
            GcMRInvoiceList.Rows(i)("Btn_Cell22").Enabled = False
            GcMRInvoiceList.Rows(i).BackColor = COLOR_DSP_DISABLE

            For Each objCell As GrapeCity.Win.MultiRow.Cell In GcMRInvoiceList.Rows(i).Cells
                ' Like with * matches any suffix; for example "Txt_Cell5" and "Cbo_Cell12" match,
                ' while "Chk_Cell1" does not.
                If objCell.Name Like "Txt_Cell*" OrElse objCell.Name Like "Cbo_Cell*" Then
                    objCell.ReadOnly = True
                    'コントロールの背景色を設定
                    objCell.Style.BackColor = COLOR_DSP_DISABLE
                    '入力チェックをクリア
                    objCell.Validators.Clear()
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "請求一覧フィールドコントロールモード解除"
    ''' <summary>
    ''' コントロールモード解除
    ''' </summary>
    ''' <param name="i">対象行インデックス設定</param>
    ''' <remarks></remarks>
    Private Sub SetOffMultirowProperty(ByVal i As Integer)
        ' Unlocks one row partly: enables the button and sets the row back to white, then makes
        ' editable only the columns listed for the current g_ViewMode in htListNoReadOnlyColNo.
        ' The cell back colors and validators that SetMultirowProperty changed are not set again
        ' here.
        Try
            GcMRInvoiceList.Rows(i)("Btn_Cell22").Enabled = True
            GcMRInvoiceList.Rows(i).BackColor = Color.White
            Dim arrColNoList As New ArrayList
            arrColNoList = htListNoReadOnlyColNo.Item(g_ViewMode)
            ' An empty list for this view ends here, after the button and row color are restored,
            ' so no cell becomes editable.
            If arrColNoList.Count = 0 Then
                Exit Sub
            End If
            For Each objCell As GrapeCity.Win.MultiRow.Cell In GcMRInvoiceList.Rows(i).Cells
                ' Each cell is compared with every listed column number. With the list {"5","7"},
                ' Txt_Cell5, Cbo_Cell5, Txt_Cell7 and Cbo_Cell7 become editable. Exit For stops
                ' the inner scan once the cell has matched.
                For Each Value As String In arrColNoList
                    '加算/控除
                    If objCell.Name = "Txt_Cell" & Value Then
                        GcMRInvoiceList.Rows(i)("Txt_Cell" & Value).ReadOnly = False
                        Exit For
                    ElseIf objCell.Name = "Cbo_Cell" & Value Then
                        GcMRInvoiceList.Rows(i)("Cbo_Cell" & Value).ReadOnly = False
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "検索条件及び請求一覧の状態を変更"
    ''' <summary>
    ''' 検索条件及び請求一覧の状態を変更
    ''' </summary>
    ''' <param name="blnEnabledFlg">変更フラグ</param>
    ''' <remarks></remarks>
    Private Sub SetListEnabled(ByVal blnEnabledFlg As Boolean)
        ' Search conditions and the list are enabled or disabled together. SetInvoiceDataListShow
        ' only rebinds while grpInvoiceList is enabled, so disabling it also stops list refreshes.
        Try
            '検索条件の状態を変更
            GrpWhereAdd.Enabled = blnEnabledFlg
            '請求一覧
            grpInvoiceList.Enabled = blnEnabledFlg
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' ボタン状態設定
    ''' </summary>
    ''' <param name="blnEnabledFlg">変更フラグ</param>
    ''' <remarks></remarks>
    Private Sub SetButtonEnabled(ByVal blnEnabledFlg As Boolean)
        Try
            ' Save and Home are switched together by the same flag.
            toolbtnSave.Enabled = blnEnabledFlg
            toolbtnHome.Enabled = blnEnabledFlg
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

#Region "請求一覧表示"
    ''' <summary>
    ''' 請求一覧表示設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetInvoiceDataListShow(Optional ByVal blnMsgFlg As Boolean = True)
        ' Builds the filter and sort, stores the filter for the bulk check buttons, and rebinds
        ' the grid from the data set for the current view. Passing blnMsgFlg = False suppresses
        ' the "no data" message; the view switches and row deletion use this.
        Try
            '読込データを抽出する
            Dim strRowFilter As String = String.Empty
            Dim strRowSort As String = String.Empty
            Dim objSqlEdit As New clsSQLEdit

            'コントロールサイトの条件コンボボックス設定
            Dim strWhere As IT2CommonLib.IT2EXHashTable = scr.getComboSQLWhere(GrpWhereAdd.Name)

            Call SetInvoiceHash(strWhere)

            '計上No
            scr.setDBWhereHashWithComboBoxFromTo(cmbKeijyoFrom, cmbKeijyoTo, strWhere)

            '取引先コード
            scr.setDBWhereHashWithComboBoxFromTo(cmbToriCDFrom, cmbToriCDTo, strWhere)

            ' makeSQLWhere combines the hash conditions with an extra clause. Both branches of
            ' that clause require DELFLG = 0, so rows marked deleted by the delete button drop out
            ' of the list.
            strRowFilter = objSqlEdit.makeSQLWhere(strWhere, String.Concat("(", _
                                                                           scr.getExtraValue("TRANS_OWNERSHIP_DATE"), " IS NULL AND NEWFLG = 1 AND DELFLG = 0) OR ", _
                                                                           " DELFLG = 0 "))
            ' DataTable.Select takes a bare expression, so the " WHERE " keyword from makeSQLWhere
            ' is removed. The result is kept in strTargetDataWhere for btnTotalChek and
            ' btnTotalUnChek.
            strRowFilter = strRowFilter.Replace(" WHERE ", "")
            strTargetDataWhere = strRowFilter

            ' Sort order: transfer ownership date newest first, then trade number, payer code,
            ' ship location code and invoice selection code, all ascending.
            strRowSort = String.Concat(scr.getExtraValue("TRANS_OWNERSHIP_DATE"), " DESC,", _
                                       scr.getExtraValue("TRADE_NUMBER"), ",", _
                                       scr.getExtraValue("PAYER_CD"), ",", _
                                       scr.getExtraValue("SHIPLOC_CD"), ",", _
                                       scr.getExtraValue("INVOICESEL_CD"))
            If grpInvoiceList.Enabled = True Then
                ' View 0 reads from g_EdiDataSet and any other view from g_EdiGaiDataSet. Both are
                ' bound into the same display table with template mrTmpl_EDIList, using the view
                ' number as the template variant.
                Select Case g_ViewMode
                    Case 0
                        scr.setGirdDataBind("mrTmpl_EDIList", g_DspDsInvoiceList.Tables(0), g_EdiDataSet.Tables(0).Select(strRowFilter, strRowSort), g_ViewMode.ToString)
                    Case Else
                        scr.setGirdDataBind("mrTmpl_EDIList", g_DspDsInvoiceList.Tables(0), g_EdiGaiDataSet.Tables(0).Select(strRowFilter, strRowSort), g_ViewMode.ToString)
                End Select

                GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)
                'データ無しのアラート
                If g_DspDsInvoiceList.Tables(0).Rows.Count = 0 And blnMsgFlg = True Then
                    MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                End If
                ' Called after the data source is set, so it works on the newly bound rows.
                Call CheckSet()

                ' Btn_Cell22, the row delete button handled in GcMultiRow1_CellContentClick, is
                ' hidden in view 0 and shown in other views. The delete logic only works on
                ' g_EdiGaiDataSet.
                For i As Integer = 0 To GcMRInvoiceList.RowCount - 1
                    If g_ViewMode = 0 Then
                        GcMRInvoiceList(i, "Btn_Cell22").Visible = False
                    Else
                        GcMRInvoiceList(i, "Btn_Cell22").Visible = True
                    End If
                Next
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' 計上一覧表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetKeijoListShow(ByVal strHoujinCd As String)
        Try
            Dim strRowFilter As String = String.Empty
            Dim strRowSort As String = String.Empty

            ' Selects the accrual rows whose payer code equals strHoujinCd, with the code placed
            ' inside single quotes; rows are sorted by payer code, then ship location code.
            strRowFilter = String.Concat(scr.getExtraValue("PAYER_CD"), "=", "'", strHoujinCd, "'")
            strRowSort = String.Concat(scr.getExtraValue("PAYER_CD"), ",", _
                                       scr.getExtraValue("SHIPLOC_CD"))

            scr.setGirdDataBind("mrTmpl_KeijyoList", g_DspDsKeizyoList.Tables(0), g_DsKeizyoList.Tables(0).Select(strRowFilter, strRowSort), "")

            '計上一覧取込ボタンの設定
            With GcMRKeizyoList
                ' Each row's import button Btn_Cell4 is enabled exactly when toolbtnNew is
                ' disabled, and disabled otherwise.
                For i As Integer = 0 To .RowCount - 1
                    If toolbtnNew.Enabled = False Then
                        .Item(i, "Btn_Cell4").Enabled = True
                    Else
                        .Item(i, "Btn_Cell4").Enabled = False
                    End If
                Next
            End With


            ' Unlike the invoice list, this method has no flag to suppress the message, so it
            ' appears every time the result is empty.
            If GcMRKeizyoList.RowCount = 0 Then
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' 法人一覧表示設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetHojinListShow()

        Try
            Dim strRowSort As String = String.Empty
            ' When the source is empty the display table is cleared instead of rebound. Otherwise
            ' every source row is copied, sorted by payer code.
            If g_DsHojinList.Tables(0).Rows.Count = 0 Then
                g_DspDsHojinList.Tables(0).Rows.Clear()
            Else
                strRowSort = String.Concat(scr.getExtraValue("PAYER_CD"))
                scr.setGirdDataBind("mrTmpl_HojinList", g_DspDsHojinList.Tables(0), g_DsHojinList.Tables(0).Select(String.Empty, strRowSort), "")
            End If
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

#Region "画面終了時処理"
    ''' <summary>
    ''' 画面終了時処理
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' While g_IsEditFlg is set, the user must confirm discarding edits; answering No sets
        ' e.Cancel and skips the cleanup and history write. A failure during cleanup shows a
        ' message but does not cancel closing.
        Try

            '終了イベント追加--ST
            '編集中チェック
            If g_IsEditFlg = True AndAlso _
                MsgBox("編集中です。編集内容を破棄して終了してもよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Me.Text) = vbNo Then
                e.Cancel = True
                Exit Sub
            End If
            '終了イベント追加--ED

            '検索条件のコンボボックスを初期化
            Call setWhereSwitch()
            SetWhereAddComboHandle(False)
            '履歴書き込み終了
            Info.setProcHistory(Me.Text, "画面終了", 0)
        Catch ex As Exception
            MsgBox("画面終了履歴書き込みに失敗しました。", MsgBoxStyle.Critical, Me.Text)
        End Try
    End Sub
#End Region

#Region "EDI表示"
    ''' <summary>
    ''' Switches to view 0. Input is validated first, the EDI button is highlighted, and row adding
    ''' is hidden because it is offered only in view 1.
    ''' </summary>
    Private Sub btnEDI_Click(sender As System.Object, e As EventArgs) Handles btnEDI.Click
        Try

            '入力項目エラーチェック
            If IsCheckInputError() = True Then
                Exit Sub
            End If

            g_ViewMode = 0

            btnEDI.BackColor = System.Drawing.Color.Blue
            btnEDI.ForeColor = System.Drawing.Color.White

            btnEDIGA.BackColor = System.Drawing.Color.LightGray
            btnEDIGA.ForeColor = System.Drawing.Color.Black

            btnRowAdd.Visible = False

            If g_ViewMode = 0 Then
                g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
            Else
                g_MyInvoiceTemplate = DefInvoiceEDIGaiListTemplete
            End If

            ' The grid is detached before the old display data set is disposed. The replacement
            ' comes from dsDef.Clone, which has the structure but no rows, so the grid never
            ' points at a disposed table.
            GcMRInvoiceList.DataSource = Nothing
            g_DspDsInvoiceList.Dispose()
            g_DspDsInvoiceList = Nothing
            g_DspDsInvoiceList = dsDef.Clone()

            GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)

            ' Applies the template for the current view to the empty display table before any data
            ' is loaded.
            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)

            '検索フラグを確認
            If (chkManualWhere.Checked = False) Then
                Call SetInvoiceDataListShow(False)
            End If

        Catch ex As Exception
            ' A failure while switching views closes the form.
            MsgBox("画面の作成に失敗しました(請求データ一覧切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region

#Region "EDI援口"
    ''' <summary>
    ''' Switches to view 1, mirroring btnEDI_Click but with the highlight reversed and the row add
    ''' button shown.
    ''' </summary>
    Private Sub btnEDIGA_Click(sender As System.Object, e As EventArgs) Handles btnEDIGA.Click
        Try

            '入力項目エラーチェック
            If IsCheckInputError() = True Then
                Exit Sub
            End If

            g_ViewMode = 1

            btnEDIGA.BackColor = System.Drawing.Color.Blue
            btnEDIGA.ForeColor = System.Drawing.Color.White

            btnEDI.BackColor = System.Drawing.Color.LightGray
            btnEDI.ForeColor = System.Drawing.Color.Black
            btnRowAdd.Visible = True

            If g_ViewMode = 0 Then
                g_MyInvoiceTemplate = DefInvoiceEDIListTemplete
            Else
                g_MyInvoiceTemplate = DefInvoiceEDIGaiListTemplete
            End If

            GcMRInvoiceList.DataSource = Nothing
            g_DspDsInvoiceList.Dispose()
            g_DspDsInvoiceList = Nothing
            g_DspDsInvoiceList = dsDef.Clone()

            GcMRInvoiceList.DataSource = g_DspDsInvoiceList.Tables(0)

            scr.setMultiRow(GcMRInvoiceList, g_MyInvoiceTemplate, g_DspDsInvoiceList.Tables(0), "mrTmpl_EDIList", g_ViewMode.ToString)

            '検索フラグを確認
            If (chkManualWhere.Checked = False) Then
                Call SetInvoiceDataListShow(False)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(請求データ一覧切替)" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Close()
        End Try
    End Sub
#End Region
    ''' <summary>
    ''' Reacts only to button cells in data rows whose Btn_Cell22 is enabled, so rows locked by
    ''' SetMultirowProperty cannot be deleted. Cell-leave and RowEnter handlers are detached while
    ''' the source row changes and the grid is rebuilt.
    ''' </summary>
    Private Sub GcMultiRow1_CellContentClick(sender As Object, e As GrapeCity.Win.MultiRow.CellEventArgs) Handles GcMRInvoiceList.CellContentClick
        Try
            If e.Scope = GrapeCity.Win.MultiRow.CellScope.Row Then

                If TypeOf Me.GcMRInvoiceList(e.RowIndex, e.CellIndex) Is GrapeCity.Win.MultiRow.ButtonCell Then

                    If Me.GcMRInvoiceList(e.RowIndex, "Btn_Cell22").Enabled = True Then
                        '行削除
                        'マウスエンターイベントを一時的に外す
                        Call SetCellLeaveHandle(False)
                        RemoveHandler Me.GcMRInvoiceList.RowEnter, AddressOf Me.GcMRInvoiceList_RowEnter

                        Dim DrReadList() As DataRow
                        ' The clicked display row is matched to its source row by comparing the
                        ' INDEX column of g_EdiGaiDataSet with ColKey1. If nothing matches, no
                        ' data is changed but the list is still rebuilt.
                        DrReadList = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(e.RowIndex)("ColKey1") & "'")
                        If DrReadList.Length > 0 Then
                            ' Rows with NEWFLG = 1 are removed from the table, and AcceptChanges
                            ' makes the removal final. Other rows stay in the table with DELFLG =
                            ' 1, which the filter in SetInvoiceDataListShow excludes.
                            If g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(DrReadList(0)))("NEWFLG").ToString() = "1" Then
                                g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(DrReadList(0))).Delete()
                                g_EdiGaiDataSet.Tables(0).AcceptChanges()
                            Else
                                g_EdiGaiDataSet.Tables(0).Rows(g_EdiGaiDataSet.Tables(0).Rows.IndexOf(DrReadList(0)))("DELFLG") = 1
                            End If
                        End If
                        ' The list is rebuilt without the "no data" message, and RowEnter is
                        ' attached again only after the rebuild.
                        Call SetCellLeaveHandle(True)
                        Call SetInvoiceDataListShow(False)
                        AddHandler Me.GcMRInvoiceList.RowEnter, AddressOf Me.GcMRInvoiceList_RowEnter

                        ' Earlier validation errors are cleared because the rows they referred to
                        ' have been rebuilt. g_IsEditFlg makes OnClosing ask before discarding
                        ' changes.
                        Me.GcMRInvoiceList.ValidateErrorCells.Clear()
                        g_IsEditFlg = True
                    End If

                End If
            End If

        Catch ex As Exception
            MsgBox("画面処理に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
    End Sub

#Region "全てチェック"
    ''' <summary>
    ''' Checks every listed row. Grid row i is paired with the i-th row returned by the saved
    ''' strTargetDataWhere filter, and its data column is set to 1 together with UPDFLG = 1.
    ''' AcceptChanges then clears the row states, so UPDFLG remains the only change marker. On error
    ''' the form is disposed.
    ''' </summary>
    Private Sub btnTotalChek_ButtonClick() Handles btnTotalChek.Click
        Try

            '入力項目エラーチェック
            If IsCheckInputError() = True Then
                Exit Sub
            End If

            Dim strDataColName As String = String.Empty
            Dim drWhereTarget() As DataRow = Nothing

            'レポート出力のチェックボックスの格納項目
            strDataColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 1, 1, g_ViewMode.ToString)

            If g_ViewMode = 0 Then
                drWhereTarget = g_EdiDataSet.Tables(0).Select(strTargetDataWhere)
            Else
                drWhereTarget = g_EdiGaiDataSet.Tables(0).Select(strTargetDataWhere)
            End If

            '全てチェックONにする
            For i As Integer = 0 To GcMRInvoiceList.RowCount - 1
                GcMRInvoiceList.SetValue(i, "Chk_Cell1", 1)
                CType(GcMRInvoiceList.Item(i, "Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = 1
                drWhereTarget(i).Item(strDataColName) = 1
                drWhereTarget(i).Item("UPDFLG") = 1
            Next

            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try
    End Sub
#End Region

#Region "全てチェック外す"
    ''' <summary>
    ''' Same as btnTotalChek_ButtonClick but writes 0 to the check column; UPDFLG is still set to 1.
    ''' </summary>
    Private Sub btnTotalUnChek_ButtonClick() Handles btnTotalUnChek.Click
        Try

            '入力項目エラーチェック
            If IsCheckInputError() = True Then
                Exit Sub
            End If

            Dim strDataColName As String = String.Empty
            Dim drWhereTarget() As DataRow = Nothing

            'レポート出力のチェックボックスの格納項目
            strDataColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", 1, 1, g_ViewMode.ToString)

            If g_ViewMode = 0 Then
                drWhereTarget = g_EdiDataSet.Tables(0).Select(strTargetDataWhere)
            Else
                drWhereTarget = g_EdiGaiDataSet.Tables(0).Select(strTargetDataWhere)
            End If

            '全てチェック外す
            For i As Integer = 0 To GcMRInvoiceList.RowCount - 1
                GcMRInvoiceList.SetValue(i, "Chk_Cell1", 0)
                CType(GcMRInvoiceList.Item(i, "Chk_Cell1"), GrapeCity.Win.MultiRow.CheckBoxCell).EditingCellFormattedValue = 0
                drWhereTarget(i).Item(strDataColName) = 0
                drWhereTarget(i).Item("UPDFLG") = 1
            Next

            If g_ViewMode = 0 Then
                g_EdiDataSet.Tables(0).AcceptChanges()
            Else
                g_EdiGaiDataSet.Tables(0).AcceptChanges()
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Critical, Me.Text)
            Me.Dispose()
            Exit Sub
        End Try
    End Sub
#End Region

#Region "チェックステータス更新"
    ''' <summary>
    ''' チェックステータス更新
    ''' </summary>
    ''' <param name="intRowIdx"></param>
    ''' <param name="strCellNM"></param>
    ''' <remarks></remarks>
    Private Sub updateChkStatus(ByVal intRowIdx As Integer, ByVal strCellNM As String)
        ' Writes one check box change back to its source row. The display row's Column26 is
        ' matched against the INDEX column of the current view's data set; if no row matches,
        ' intXmlRow keeps its initial 0.
        Dim drxml() As DataRow
        Dim intColNo As Integer = 0
        Dim intXmlRow As Integer = 0
        Dim BalanceType As String = String.Empty
        Dim strDataColName As String = String.Empty

        If g_ViewMode = 0 Then
            drxml = g_EdiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(intRowIdx)("Column26") & "'")
            If drxml.Length > 0 Then
                intXmlRow = g_EdiDataSet.Tables(0).Rows.IndexOf(drxml(0))
            End If
        Else
            drxml = g_EdiGaiDataSet.Tables(0).Select(scr.getExtraValue("INDEX") & "='" & g_DspDsInvoiceList.Tables(0).Rows(intRowIdx)("Column26") & "'")
            If drxml.Length > 0 Then
                intXmlRow = g_EdiGaiDataSet.Tables(0).Rows.IndexOf(drxml(0))
            End If
        End If

        ' The column number comes from the cell name; for example "Chk_Cell3" becomes "3" and then
        ' 3.
        intColNo = GetIntegerItem(Replace(strCellNM, "Chk_Cell", ""))

        'デフォルト付加区分
        strDataColName = scr.getDBColInfoFromColNo("mrTmpl_EDIList", intColNo, 1, g_ViewMode.ToString)
        '保槽
        BalanceType = GetIntegerItem(scr.getDBColInfoFromColNo("mrTmpl_EDIList", intColNo, 2, g_ViewMode.ToString))

        Dim valChk As String = ""
        ' A DBNull value leaves valChk as an empty string; only a non-null value is cast to
        ' String.
        If IsDBNull(GcMRInvoiceList(intRowIdx, strCellNM).EditedFormattedValue) = False Then
            valChk = CType(GcMRInvoiceList(intRowIdx, strCellNM).EditedFormattedValue, String)
        End If

        ' The empty branch means nothing is written when the cast gives Nothing.
        If valChk Is Nothing Then
        Else

            If g_ViewMode = 0 Then
                ' The check value is stored as 1 or 0. AcceptChanges runs before UPDFLG is set, so
                ' UPDFLG = 1 leaves the row in the Modified state.
                g_EdiDataSet.Tables(0).Rows(intXmlRow)(strDataColName) = IIf(valChk, 1, 0)
                g_EdiDataSet.Tables(0).Rows(intXmlRow).AcceptChanges()

                g_EdiDataSet.Tables(0).Rows(intXmlRow)("UPDFLG") = 1
            Else
                g_EdiGaiDataSet.Tables(0).Rows(intXmlRow)(strDataColName) = IIf(valChk, 1, 0)
                g_EdiGaiDataSet.Tables(0).Rows(intXmlRow).AcceptChanges()
                g_EdiGaiDataSet.Tables(0).Rows(intXmlRow)("UPDFLG") = 1
            End If

            ' Marks the screen as edited so OnClosing asks for confirmation.
            g_IsEditFlg = True

        End If
    End Sub
#End Region

End Class
