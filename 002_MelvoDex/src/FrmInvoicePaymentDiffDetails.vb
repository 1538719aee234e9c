' Shows, for one payer, shipping location and date range, how invoice detail rows line up against
' payment detail rows, one status per row. GetDetailData loads both sets and appends each payment
' row to the invoice table as an unbilled-payment row. getGroupDBDataRowArray filters and sorts
' that merged table into the shared detailDataRowAry. StatusDataConvert then writes a status into
' each selected row, and SetDetailShow pages the rows into the detail group. The search combos
' re-run the filter over the same merged table, and a TextChanged handler on the fifteen status
' boxes colours mismatches.
Imports IT2ScreenCtl

Public Class FrmInvoicePaymentDiffDetails
    Inherits FrmBaseDetailsIP

    ''' <summary>
    ''' InvoiceDetailDataSet ends up holding both the invoice rows and the rows copied from
    ''' PaymentDetailDataSet, so every later filter and display works on its first table only.
    ''' </summary>
    Private DetailDataSet, InvoiceDetailDataSet, PaymentDetailDataSet As DataSet

    ''' <summary>
    ''' Status labels written into the status column and offered in the status combo; the filter in
    ''' SearchComboChanged matches on these exact strings.
    ''' </summary>
    Const CSTATUS_ITEMS1 As String = "差異有り"
    Const CSTATUS_ITEMS2 As String = "差異有り(比較データ無含む)"
    Const CSTATUS_ITEMS3 As String = "一致"
    Const CSTATUS_ITEMS4 As String = "支払未着"
    Const CSTATUS_ITEMS5 As String = "未請求支払"
    ''' <summary>
    ''' Extra columns added to the invoice table at load time; DATA_STATUS is set only on rows
    ''' copied from payments, so it tells those rows apart from real invoice rows.
    ''' </summary>
    Const CDIFF_STATUS As String = "DIFF_STATUS"
    Const CDATA_STATUS As String = "DATA_STATUS"

#Region " 初期処理 "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="info">共通クラス</param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The keys passed to the base constructor are read back later as keyPayerCd, keyShiplocCd,
    ''' keyStart and keyEnd when SetDisplayShow fills the search boxes.
    ''' </summary>
    Public Sub New(ByRef info As IT2ShareInfo.clsShareInfo, ByVal strPayerCd As String, strShiploc As String, strStart As String, strEnd As String)
        Call MyBase.New(info, strPayerCd, strShiploc, strStart, strEnd)

        '共通関数
        InitializeComponent()

        DISPLAY_ID = "DISP_FrmInvoicePaymentDiffDetails"
        DISPLAY_NAME = "FrmInvoicePaymentDiffDetails"
    End Sub

#End Region

#Region " フォームロード "

    ''' <summary>
    ''' The status-box handlers are attached before MakeInitDisplay, so any status text bound while
    ''' the first screen is built is already coloured; the search controls are enabled before the
    ''' base Load runs.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        setStatusTextChangedHandle(True)

        Call MakeInitDisplay()

        '検索項目を使用可にする
        SetSearchControlsEnabled(True)

        MyBase.OnLoad(e)

    End Sub

#End Region

#Region " 画面表示 "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 画面表示
    ''' </summary>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Overrides Sub SetDisplayShow()
        ' The order matters: GetDetailData must fill detailDataRowAry before SetDetailShow binds
        ' it. The combos are built last, from the rows that were loaded. Any failure closes the
        ' form.
        Try

            ' When the cutoff type is "0" only the end date is shown, but txtStart is still filled
            ' and still used in the queries.
            If info.CLAIM_CUTOFFTYPE = "0" Then
                lblStart.Visible = False
                txtStart.Visible = False
            End If

            txtPayerCd.Text = Me.keyPayerCd
            txtShipLoc.Text = Me.keyShiplocCd
            txtStart.Text = keyStart
            txtEnd.Text = Me.keyEnd

            'グループ付き明細データ取得
            Call GetDetailData()

            '明細データ表示
            Call SetDetailShow(0)

            '合計データ設定
            Call SetTotalGroup()

            '合計データ表示
            Call SetTotalShow()

            'コンボ作成
            Call SetComboMakeDataRowAry()

            '明細データを使用可にする
            grpDetail.Enabled = True

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(LIST表示失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
            Me.Close()
        End Try

    End Sub


#End Region

#Region " 検索コンボ設定 "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 検索コンボ設定
    ''' </summary>
    ''' <param name="setMode">設定するモード</param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Overrides Sub SetSearchComboHandle(ByVal setMode As Boolean)
        ' AddHandler does not check for an existing subscription, so calling this with True twice
        ' makes one combo change run SearchComboChanged twice; calls should alternate True and
        ' False.
        Try
            If setMode Then

                AddHandler Me.cmbTradeNum.SelectedIndexChanged, AddressOf SearchComboChanged
                AddHandler Me.cmbOwnerShipDate.SelectedIndexChanged, AddressOf SearchComboChanged
                AddHandler Me.cmbStatus.SelectedIndexChanged, AddressOf SearchComboChanged
            Else
                RemoveHandler Me.cmbTradeNum.SelectedIndexChanged, AddressOf SearchComboChanged
                RemoveHandler Me.cmbOwnerShipDate.SelectedIndexChanged, AddressOf SearchComboChanged
                RemoveHandler Me.cmbStatus.SelectedIndexChanged, AddressOf SearchComboChanged
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region " テキストボックス色替処理 "

    Private Sub setStatusTextChangedHandle(ByVal setMode As Boolean)

        Try
            If setMode Then
                AddHandler Me.txtColL1.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL2.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL3.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL4.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL5.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL6.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL7.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL8.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL9.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL10.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL11.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL12.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL13.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL14.TextChanged, AddressOf txtColL_TextChanged
                AddHandler Me.txtColL15.TextChanged, AddressOf txtColL_TextChanged
            Else
                RemoveHandler Me.txtColL1.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL2.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL3.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL4.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL5.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL6.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL7.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL8.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL9.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL10.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL11.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL12.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL13.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL14.TextChanged, AddressOf txtColL_TextChanged
                RemoveHandler Me.txtColL15.TextChanged, AddressOf txtColL_TextChanged
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

#End Region

#Region " コンボボックスセット "

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' コンボボックスセット(グループデータ用  WHERE 句構築用)
    ''' </summary>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Overrides Sub SetComboWhereGroup()
        ' Registers the date and trade-number combos with the screen controller under their
        ' control names so their selections can later be turned into WHERE conditions. A failure
        ' here disposes the whole form.
        Try
            '取得日、取引番号
            scr.setComboSQLWhereGroup(Me.cmbOwnerShipDate.Name, Me.cmbOwnerShipDate)
            scr.setComboSQLWhereGroup(Me.cmbTradeNum.Name, Me.cmbTradeNum)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
            Me.Dispose()
        End Try
    End Sub
#End Region

#Region " 検索コンボボックス作成 "


    ''' <summary>
    ''' Must run after detailDataRowAry is filled, because the date and trade-number lists come from
    ''' the rows currently selected. txtColB and txtColC name the detail boxes whose bound DB
    ''' columns supply those values.
    ''' </summary>
    Public Overrides Sub MakeSearchCombo()
        Dim ownerShipDateCol As String
        Dim tradeNumCol As String

        Try

            'グループデータから、取得日、取引番号を取得
            ownerShipDateCol = scr.getGroupBindDBColumnName("txtColB")
            tradeNumCol = scr.getGroupBindDBColumnName("txtColC")

            ' The blank first entry stands for no filter. Items.Contains uses object equality, so
            ' each distinct date or trade number appears once however many rows share it. For
            ' example, rows with trade numbers 5, 5 and 7 give the list blank, 5, 7.
            Me.cmbOwnerShipDate.Items.Add(String.Empty)
            Me.cmbTradeNum.Items.Add(String.Empty)

            For Each dr As DataRow In detailDataRowAry

                If Me.cmbOwnerShipDate.Items.Contains(dr(ownerShipDateCol)) = False Then
                    Me.cmbOwnerShipDate.Items.Add(dr(ownerShipDateCol))
                End If
                If Me.cmbTradeNum.Items.Contains(dr(tradeNumCol)) = False Then
                    Me.cmbTradeNum.Items.Add(dr(tradeNumCol))
                End If
            Next

            ' The status list is fixed, not taken from the data; CSTATUS_ITEMS2 exists only here
            ' and in the filter, and is never written into a row.
            Me.cmbStatus.Items.Add(String.Empty)
            Me.cmbStatus.Items.Add(CSTATUS_ITEMS1)
            Me.cmbStatus.Items.Add(CSTATUS_ITEMS2)
            Me.cmbStatus.Items.Add(CSTATUS_ITEMS3)
            Me.cmbStatus.Items.Add(CSTATUS_ITEMS4)
            Me.cmbStatus.Items.Add(CSTATUS_ITEMS5)

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region " 検索コンボボックス変更処理 "


    Public Overrides Sub SearchComboChanged(ByVal sender As Object, ByVal e As EventArgs)

        ' Focus moves to the search group first, which takes focus off the combo that raised the
        ' event.
        Me.grpSearch.Focus()

        Try
            'グループデータからDBの列名検索（グループデータ列名のBind使用）
            Dim WHash As New IT2CommonLib.IT2EXHashTable
            'グループデータから、状況列取得
            Dim statusCol As String = scr.getGroupBindDBColumnName("txtColL")
            Dim sWhere As String

            ' The combined choice is rewritten by hand. The value begins with a closing quote and
            ' ends with an opening quote, so it only forms a valid filter once it is placed inside
            ' a quoted <> comparison. The result selects rows whose status is 差異有り, 支払未着 or 未請求支払.
            If Me.cmbStatus.SelectedItem = CSTATUS_ITEMS2 Then
                '差異有り(比較データ無含む)→差異有り、支払未着、未請求支払データ
                sWhere = "' AND (" & statusCol & "='" & CSTATUS_ITEMS1 & "'" & " OR " & _
                                statusCol & "='" & CSTATUS_ITEMS4 & "'" & " OR " & _
                                statusCol & "='" & CSTATUS_ITEMS5 & "'" & ")" & _
                         " AND " & statusCol & "<> '"
                ' The status filter works only because the earlier full load already wrote a
                ' status into every row of the table; StatusDataConvert runs after the Select, so
                ' a row's status must exist before this filter can see it.
                Call scr.setDBWhereHash(statusCol, 0, sWhere, WHash, " <> ")
            Else
                '状況コンボ
                Call scr.setDBWhereHashWithComboBox(Me.cmbStatus, WHash, String.Empty)
            End If

            '取引番号コンボ
            Call scr.setDBWhereHashWithComboBox(Me.cmbTradeNum, WHash, String.Empty)
            '取得日コンボ
            Call scr.setDBWhereHashWithComboBox(Me.cmbOwnerShipDate, WHash, String.Empty)

            ' All three conditions go into one hash, so the combos combine with AND, and each
            ' change re-selects from the full merged table rather than from the previous result.
            getGroupDBDataRowArray(WHash)

            ' Paging is switched off while the list is rebound from row 0 and rebuilt afterwards
            ' from the new row count, so the page display always starts again at the first page.
            setPagingOff()

            '明細データ表示
            Call SetDetailShow(0)

            setPaging()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub
#End Region

    Public Overrides Sub GetDetailData()
        Dim WHash, SubWhash As IT2CommonLib.IT2EXHashTable
        Dim dr, DrAddNew As DataRow
        Dim InvoiceColumns, PaymentColumns As DataColumnCollection

        Try
            'グループデータを取得（取得対象モード情報が取得できている場合以外はエラーとする
            'メンバ変数：WHashに設定されているプロパティ名からDBの列名検索（グループデータ列名のBind使用
            WHash = New IT2CommonLib.IT2EXHashTable

            SubWhash = New IT2CommonLib.IT2EXHashTable

            ' The invoice query is filtered from the search boxes bound to the detail group; the
            ' same hash is reused at the end to filter the merged table.
            Call scr.setDBWhereHashWithTextBox(txtPayerCd, WHash, "")
            Call scr.setDBWhereHashWithTextBox(txtShipLoc, WHash, "")
            Call scr.setDBWhereHashWithTextBoxFromTo(txtStart, txtEnd, WHash)

            scr.setGroupDBData(grpDetail.Name, WHash)
            scr.getGroupDBDataSet(InvoiceDetailDataSet, grpDetail.Name)
            ' The two status columns are added after the query, so they start as DBNull on every
            ' invoice row.
            InvoiceDetailDataSet.Tables(0).Columns.Add(CDIFF_STATUS, Type.GetType("System.String"))
            InvoiceDetailDataSet.Tables(0).Columns.Add(CDATA_STATUS, Type.GetType("System.String"))

            ' Payment rows are filtered separately, using DB column names read from the screen's
            ' extra values. Each condition is built from the same text boxes, so both sets cover
            ' the same payer, location and period.
            scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_PAYER_CD"), 0, txtPayerCd.Text, SubWhash, "")
            scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_SHIPLOC_CD"), 0, txtShipLoc.Text, SubWhash, "")
            If Not IsNothing(txtStart.Text) Then
                scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_START_DATE"), 2, txtStart.Text, SubWhash, ">=")
            End If
            scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_END_DATE"), 2, txtEnd.Text, SubWhash, "<=")
            scr.setGroupDBData("PaymentDetailes", SubWhash)
            scr.getGroupDBDataSet(PaymentDetailDataSet, "PaymentDetailes")

            Dim chainStr As String = scr.getExtraValue("NAME_IL_CHAIN_CD")

            InvoiceColumns = InvoiceDetailDataSet.Tables(0).Columns
            PaymentColumns = PaymentDetailDataSet.Tables(0).Columns

            ' Each payment row becomes a new invoice-table row by name mapping: an invoice column
            ' such as IL_X takes the value of payment column PL_X when one exists. Invoice columns
            ' with no payment counterpart stay DBNull.
            For Each dr In PaymentDetailDataSet.Tables(0).Rows
                DrAddNew = InvoiceDetailDataSet.Tables(0).NewRow()
                For Each dc As DataColumn In InvoiceColumns
                    If PaymentColumns.Contains(dc.ColumnName.Replace("IL_", "PL_")) Then
                        DrAddNew.Item(dc.ColumnName) = dr.Item(dc.ColumnName.Replace("IL_", "PL_"))
                    End If
                Next
                DrAddNew.Item(CDATA_STATUS) = CSTATUS_ITEMS5
                ' Inserting every row at index 0 puts the copied payment rows ahead of the invoice
                ' rows, in reverse order of arrival; the order shown on screen comes from the sort
                ' in getGroupDBDataRowArray instead.
                InvoiceDetailDataSet.Tables(0).Rows.InsertAt(DrAddNew, 0)
            Next


            ' The invoice filter is applied to the merged table, so a copied payment row is
            ' selected only if its mapped IL_ columns satisfy the same conditions.
            getGroupDBDataRowArray(WHash)

        Catch ex As Exception
            ' Rethrown with a prefix so SetDisplayShow shows the message and closes the form.
            Throw New Exception("明細データ取得失敗" & vbNewLine & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SQL-style WHERE from the hash and strips the keyword, because DataTable.Select
    ''' takes only the filter expression. Rows are sorted by the INVOICE_SORT extra value, and
    ''' statuses are recomputed for the new selection.
    ''' </summary>
    Private Sub getGroupDBDataRowArray(ByVal WHash As IT2CommonLib.IT2EXHashTable)
        Try
            'where 句の作成
            Dim tmpWHere As String = (New IT2DBEngine.clsSQLEdit).makeSQLWhere(WHash, "")
            If tmpWHere.IndexOf("WHERE") >= 0 Then
                tmpWHere = tmpWHere.Replace("WHERE ", "")
            End If

            'グループデータ(ROW)の取得
            detailDataRowAry = InvoiceDetailDataSet.Tables(0).Select(tmpWHere, scr.getExtraValue("INVOICE_SORT"))

            StatusDataConvert()

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(データ取得失敗)" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Statuses are written straight into the selected DataRows, so they persist in
    ''' InvoiceDetailDataSet and are seen by later filters. Copied payment rows get 未請求支払. A row
    ''' with no payment chain code gets 支払未着. Any other row compares its invoice and payment counts.
    ''' </summary>
    Private Sub StatusDataConvert()
        Dim invoicecnt, paymentcnt As Object
        Dim InvoiceCntCol, PaymentCntCol, DiffStatusCol, ChainCol, PaymentChainCol As String
        Try
            '請求件数、支払件数ののカラム取得
            InvoiceCntCol = scr.getGroupBindDBColumnName("txtColF")
            PaymentCntCol = scr.getGroupBindDBColumnName("txtColG")
            DiffStatusCol = scr.getGroupBindDBColumnName("txtColL")
            ChainCol = scr.getExtraValue("NAME_PL_CHAIN_CD")
            scr.getExtraValue("NAME_IL_CHAIN_CD")
            PaymentChainCol = scr.getExtraValue("NAME_PL_CHAIN_CD")
            ' For zero selected rows the loop does nothing and no status changes.
            For I As Integer = 0 To detailDataRowAry.Length - 1
                If Not IsDBNull(detailDataRowAry(I).Item(CDATA_STATUS)) Then
                    '未請求の支払いの場合
                    If detailDataRowAry(I).Item(CDATA_STATUS) = CSTATUS_ITEMS5 Then
                        detailDataRowAry(I)(DiffStatusCol) = CSTATUS_ITEMS5
                    End If
                ElseIf IsDBNull(detailDataRowAry(I).Item(PaymentChainCol)) Then
                    '支払データ無し
                    detailDataRowAry(I)(DiffStatusCol) = CSTATUS_ITEMS4
                Else
                    '請求件数、支払件数取得
                    invoicecnt = detailDataRowAry(I).Item(InvoiceCntCol)
                    paymentcnt = detailDataRowAry(I).Item(PaymentCntCol)
                    '請求件数、支払件数にNull値チェック（取得できなかった場合できると0を入れる）
                    If IsDBNull(invoicecnt) Then
                        invoicecnt = 0
                    End If
                    If IsDBNull(paymentcnt) Then
                        paymentcnt = 0
                    End If
                    '請求件数、支払件数が一致するか
                    If invoicecnt = paymentcnt Then
                        '一致
                        detailDataRowAry(I)(DiffStatusCol) = CSTATUS_ITEMS3
                    Else
                        '差異有り
                        detailDataRowAry(I)(DiffStatusCol) = CSTATUS_ITEMS1
                    End If
                End If
            Next
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(状況データ変換失敗)" & vbNewLine & ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' 明細データ表示
    ''' </summary>
    ''' <param name="dataRowNo">データ表示開始行</param>
    ''' <remarks></remarks>
    ''' ----------------------------------------------------------------------------
    Public Overrides Sub SetDetailShow(ByVal dataRowNo As Integer)
        Try
            'データ表示
            scr.setGroupObjectDataBind(grpDetail.Name, detailDataRowAry, dataRowNo)

            'データ行番号保持
            Me.detailRowNo = dataRowNo

            ' Each page has 15 row slots, so the number of filled slots is the total row count
            ' minus the rows on earlier pages. For example, 40 rows on page 3 give 40 - 30 = 10,
            ' so the last 5 slots are hidden.
            scr.setGroupObjectVisibleFlase(grpDetail.Name, CInt(detailDataRowAry.Length - ((txtPageNow.ValueText - 1) * 15)))

            '該当なしの場合メッセージ表示
            If detailDataRowAry.Length <= 0 Then
                MsgBox("該当するデータがありません。", MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(データ表示失敗)" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#Region " テキストボックスの色変え処理 "


    ''' <summary>
    ''' Shared by all fifteen status boxes through late binding on sender. Only 差異有り is highlighted;
    ''' the other statuses reset to the normal control colour. Each box is made read-only on every
    ''' text change.
    ''' </summary>
    Private Sub txtColL_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        '状況によって色をかえる(差異有り⇒薄い紫)
        Try
            If sender.text = CSTATUS_ITEMS1 Then
                sender.BackColor = Color.FromArgb(255, 128, 255)
            Else
                sender.BackColor = SystemColors.Control
            End If
            '読取り専用にする
            sender.ReadOnly = True


        Catch ex As Exception
            MsgBox("画面の作成に失敗しました(テキストボックスカラー変更失敗)" & vbNewLine & _
                   ex.Message & vbNewLine & ex.StackTrace, _
                MsgBoxStyle.Exclamation, Me.Text)
        End Try

    End Sub

#End Region

    Public Overrides Sub SetTotalShow()

    End Sub

End Class
