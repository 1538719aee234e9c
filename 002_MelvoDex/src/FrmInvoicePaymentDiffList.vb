' Builds a per-payer list that compares invoice and payment difference totals for a chosen cutoff
' period, and opens a detail dialog for one payer. The overrides supply the base form's load,
' search, list, combo, period-selection and detail steps. GetListData queries invoice totals and
' payment totals separately, then folds each payment row into the invoice row with the same payer
' code or appends it as a new row. Invoice columns carry the IL_ prefix and payment columns the
' PL_ prefix, and the merge finds matching columns by swapping one prefix for the other. A search
' proceeds only after MakeComboPayerCd has put at least one payer in the combo.
Imports IT2CommonLib.Common
Imports IT2CommonLib.ComFunction
Imports IT2InOutCtl
Imports IT2CommonLib.IT2Message
Imports IT2ShareInfo


''' <summary>
''' Holds the invoice and payment result sets and their counts between steps; invoiceListDataSet
''' ends up holding the merged rows shown in the list.
''' </summary>
Public Class FrmInvoicePaymentDiffList

#Region "メンバー変数宣言"

    '請求サマリー
    Private invoiceListDataSet As DataSet

    '支払サマリー
    Private paymentListDataSet As DataSet

    '請求データセット
    Private invoiceDataSet As DataSet
    '請求検索行配列
    Private invoiceDataRow() As DataRow

    '支払データセット
    Private paymentDataSet As DataSet
    '支払検索行配列
    Private paymentDataRow() As DataRow

    '請求件数
    Private invoiceDataCount As Integer
    '支払件数
    Private paymentDataCount As Integer

    ' 請求項目名接頭辞
    Private Const CIL As String = "IL_"
    ' 支払項目名接頭辞
    Private Const CPL As String = "PL_"

#End Region

#Region "コンストラクタ"
    ''' <summary>
    ''' コンストラクタ（グレープシティ対応）
    ''' </summary>
    ''' <remarks>
    ''' FrmInvoicePaymentDiffList
    ''' </remarks>
    Public Sub New()
        MyBase.New()

        ' The Me.InitializeComponent call is required for the Windows Form Designer.
        Me.InitializeComponent()

    End Sub
    ''' <summary>
    ''' コンストラクタ（グレープシティ対応）
    ''' </summary>
    ''' <remarks>
    ''' FrmInvoicePaymentDiffList
    ''' </remarks>
    Public Sub New(ByRef paraInfo As clsShareInfo)
        ' Only this constructor sets the screen ID and name; the parameterless one does not set
        ' them.
        MyBase.New(paraInfo)

        ' The Me.InitializeComponent call is required for the Windows Form Designer.
        Me.InitializeComponent()


        '   初期値設定

        '画面ID設定（設定してください）
        Me.DISPLAY_ID = "DISP_FrmInvoicePaymentDiffList"
        '画面名設定（設定してください）
        Me.DISPLAY_NAME = "FrmInvoicePaymentDiffList"

    End Sub
#End Region

#Region "オーバーライド"

#Region "フォームLoadイベント"
    ''' <summary>
    ''' フォームLoadイベント
    ''' </summary>
    ''' <param name="e">イベントオブジェクト</param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        Try
            ' Failures are shown in a message box with the stack trace instead of being rethrown,
            ' so the load does not end in an exception.
            MyBase.MakeInitDisplay()
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" & vbCrLf & ex.Message & vbCrLf & ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub
#End Region

#Region "検索ボタンクリックイベント"
    ''' <summary>
    ''' 検索ボタンクリックイベント
    ''' </summary>

    Public Overrides Sub SearchButtonClick()
        Try
            ' The payer combo is filled from both invoice and payment payer codes; if it is empty
            ' there is nothing to search, so the base search is skipped and an information message
            ' is shown.
            If cmbPayerCd.Items.Count > 0 Then
                MyBase.SearchButtonClick()

            Else
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
            End If

        Catch ex As Exception
            ' Only the message is carried into the new exception, so the original stack trace does
            ' not reach the caller.
            Throw New Exception(ex.Message)

        End Try

    End Sub

#End Region

#Region "詳細画面への遷移"
    ''' <summary>
    ''' 請求支払差額詳細画面への遷移を行う
    ''' </summary>
    ''' <param name="strPayerCd">
    ''' 請求法人コード
    ''' </param>
    ''' <param name="strShiplocCd" type="String">
    ''' <para>
    ''' 請求船舶コード
    ''' </para>
    ''' </param>
    ''' <param name="strStart">
    ''' <para>
    ''' 集計開始日付
    ''' </para>
    ''' </param>
    ''' <param name="strEnd">
    ''' <para>
    ''' 集計終了日付
    ''' </para>
    ''' </param>
    ''' <remarks>
    ''' 請求支払差額詳細画面への遷移を行う。
    ''' </remarks>
    Public Overrides Sub gotoDetailsForm(ByVal strPayerCd As String _
                                       , ByVal strShiplocCd As String _
                                       , ByVal strStart As String _
                                       , ByVal strEnd As String)

        Try
            ' ShowDialog blocks until the detail dialog closes; only then is this form re-enabled,
            ' the dialog disposed and isDetailes set to record that a detail view was visited.
            Dim frmDetails As New FrmInvoicePaymentDiffDetails(info, strPayerCd, strShiplocCd, strStart, strEnd)
            frmDetails.ShowDialog() : Me.Enabled = True
            frmDetails.Dispose()
            isDetailes = True
        Catch ex As Exception
            Throw New Exception("詳細ボタン動作" & vbCrLf & ex.Message)

        End Try

    End Sub
#End Region

#Region "一覧内容の作成"
    ''' <summary>
    ''' 一覧内容の作成を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub GetListData()
        Try

            '情報作成
            Dim ht As New IT2CommonLib.IT2EXHashTable
            ' ht filters the invoice summary through the combos; htSub is built by hand for the
            ' payment summary because its conditions use the column names held in the WHERE_PL_*
            ' extra values.
            Dim htSub As New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBox(cmbPayerCd, ht)
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, ht)

            invoiceDataCount = scr.setGroupDBData(grpClaimList.Name, ht)
            '総件数を取得
            scr.getGroupDBDataSet(invoiceListDataSet, grpClaimList.Name)

            '条件作成
            scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_PAYER_CD"), SearchKey.Char, _
                                   Convert.ToString(cmbPayerCd.SelectedItem), htSub)
            ' Date bounds are added only when a period is selected, both inclusive (start >=, end
            ' <=); the payer condition is always added, and with no payer selected
            ' Convert.ToString yields an empty string for it.
            If Not (IsNothing(cmbStart.SelectedItem)) Then
                scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_START_DATE"), SearchKey.Date, _
                                   Convert.ToString(cmbStart.SelectedItem), htSub, ">=")
            End If
            If Not (IsNothing(cmbEnd.SelectedItem)) Then
                scr.setDBWhereHash(scr.getExtraValue("WHERE_PL_END_DATE"), SearchKey.Date, _
                                   Convert.ToString(cmbEnd.SelectedItem), htSub, "<=")
            End If

            ' The payment rows land in paymentListDataSet and their count in paymentDataCount;
            ' invoiceListDataSet, filled above, is modified in place by the merge below.
            Me.paymentDataCount = Me.scr.setGroupDBData("PaymentList", htSub)
            scr.getGroupDBDataSet(paymentListDataSet, "PaymentList")
            '■支払データを請求データに加算
            Dim PayerCdName As String = _
                scr.getGroupBindDBColumnName("txtColB")
            ' txtColB, txtColD and txtColF are the payer code, expected difference and actual
            ' difference columns; their invoice names are looked up so the payment names can be
            ' derived by swapping IL_ for PL_.
            Dim ExpectDiffName As String = _
                scr.getGroupBindDBColumnName("txtColD")
            Dim OCcurDiffName As String = _
                scr.getGroupBindDBColumnName("txtColF")
            Dim AddFlg As Boolean
            ' Each payment row is matched against invoice rows by payer code, and Exit For stops
            ' at the first match, so if a payer appears twice in the invoice list only the first
            ' row receives the payment amounts.
            For Each paRow As DataRow In paymentListDataSet.Tables(0).Rows
                For Each ilRow As DataRow In invoiceListDataSet.Tables(0).Rows
                    '■主キーが同じデータに加算
                    If paRow.Item(PayerCdName.Replace(CIL, CPL)) = ilRow.Item(PayerCdName) Then
                        '合計がnull時０を設定
                        If IsDBNull(ilRow.Item(ExpectDiffName)) Then
                            ' A null invoice total is set to 0 first so the addition works on a
                            ' number; for example a null expected difference plus a payment of 500
                            ' becomes 500.
                            ilRow.Item(ExpectDiffName) = 0
                        End If
                        ' A null payment amount is skipped and leaves the invoice total unchanged.
                        If Not (IsDBNull(paRow.Item(ExpectDiffName.Replace(CIL, CPL)))) Then
                            ilRow.Item(ExpectDiffName) = ilRow.Item(ExpectDiffName) + paRow.Item(ExpectDiffName.Replace(CIL, CPL))
                        End If
                        '合計がnull時０を設定
                        If IsDBNull(ilRow.Item(OCcurDiffName)) Then
                            ilRow.Item(OCcurDiffName) = 0
                        End If
                        ' The actual difference is read from the payment row under the invoice
                        ' column name as it stands, without the IL_ to PL_ swap used for the
                        ' expected difference.
                        If Not (IsDBNull(paRow.Item(OCcurDiffName))) Then
                            ilRow.Item(OCcurDiffName) = ilRow.Item(OCcurDiffName) + paRow.Item(OCcurDiffName)
                        End If
                        'データが存在した場合はフラグを立てる
                        AddFlg = True
                        Exit For
                    End If

                Next
                'データがなかった場合行追加
                If Not (AddFlg) Then
                    ' No invoice row had this payer, so a new row is built from the payment row:
                    ' each invoice column whose PL_ counterpart exists in the payment table is
                    ' copied, columns whose names already contain PL_ by the same name and the
                    ' rest through the IL_ to PL_ swap. The transaction count (txtColE) is then
                    ' zeroed because this payer has no invoices.
                    Dim nrow = invoiceListDataSet.Tables(0).NewRow
                    For Each col As DataColumn In invoiceListDataSet.Tables(0).Columns
                        If (paymentListDataSet.Tables(0).Columns.Contains(col.ColumnName.Replace(CIL, CPL))) Then
                            If (col.ColumnName.IndexOf(CPL) >= 0) Then
                                nrow(col.ColumnName) = paRow(col.ColumnName)
                            Else
                                nrow(col.ColumnName) = paRow(col.ColumnName.Replace(CIL, CPL))
                            End If
                        End If
                    Next
                    '取引数をリセット
                    nrow(scr.getGroupBindDBColumnName("txtColE")) = 0
                    ' Appended at the end; the final order comes from the sort by payer code
                    ' below, not from insertion order.
                    invoiceListDataSet.Tables(0).Rows.InsertAt(nrow, invoiceListDataSet.Tables(0).Rows.Count)
                End If
                ' Cleared after every payment row so a match for one payer does not stop the next
                ' payer from being appended.
                AddFlg = False
            Next

            ' Every row, matched or not, gets a null actual difference replaced by 0; the expected
            ' difference gets no such pass, so a row never matched can keep a null there.
            For Each ilRow As DataRow In invoiceListDataSet.Tables(0).Rows
                '■実績差額にnullが存在する場合０に初期化する
                If ilRow.Item(scr.getGroupBindDBColumnName("txtColF")) Is DBNull.Value Then
                    ilRow.Item(scr.getGroupBindDBColumnName("txtColF")) = 0
                End If
            Next
            '取得データの設定(dataSet → dataRowAry)
            invoiceListDataSet.Tables(0).Columns.Add("DISP", System.Type.GetType("System.String"))


            ' Select with an empty filter returns every row, sorted by the payer code column, into
            ' the base list array; each row's DISP column then gets the detail caption.
            listDataRowAry = invoiceListDataSet.Tables(0).Select("", PayerCdName)

            '項目追加
            For Each dr As DataRow In listDataRowAry
                dr("DISP") = "詳細"
            Next

        Catch ex As Exception

            Throw New Exception("LISTデータ取得失敗" & vbCrLf & ex.Message)

        End Try

    End Sub
#End Region

#Region "コンボボックス作成"
    ''' <summary>
    ''' コンボボックスの作成を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub MakeComboPayerCd()

        Try
            '請求法人取得
            Dim ary As DataRow()
            ' Codes from the invoice list and then the payment list are merged so a payer with
            ' only payments can still be chosen; Contains skips duplicates and DBNull codes are
            ' never added.
            scr.setSingleDBData("SELECT_INVOICE_LIST")
            scr.getSingleDBDataRowAry(ary, "SELECT_INVOICE_LIST")

            For Each dr As DataRow In ary
                If Not cmbPayerCd.Items.Contains(dr.Item("IL_PAYER_CD")) Then
                    If (dr.Item("IL_PAYER_CD") IsNot DBNull.Value) Then
                        Me.cmbPayerCd.Items.Add(dr.Item("IL_PAYER_CD"))
                    End If
                End If
            Next

            '支払法人取得
            scr.setSingleDBData("SELECT_PAYMENT_LIST")
            scr.getSingleDBDataRowAry(ary, "SELECT_PAYMENT_LIST")

            For Each dr As DataRow In ary
                If Not cmbPayerCd.Items.Contains(dr.Item("PL_PAYER_CD")) Then
                    If (dr.Item("PL_PAYER_CD") IsNot DBNull.Value) Then
                        Me.cmbPayerCd.Items.Add(dr.Item("PL_PAYER_CD"))
                    End If
                End If
            Next

            ' Sorted once after both sources are merged, so the order does not depend on which
            ' query supplied a code.
            cmbPayerCd.MySorted()

        Catch ex As Exception

            Throw New Exception("支払法人コードコンボボックス作成に失敗しました" & ex.Message)

        End Try

    End Sub
#End Region

#Region "日付コンボボックス作成"
    ''' <summary>
    ''' コンボボックスの作成を行う
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub MakeComboStartEnd()

        Try
            'コンボに日付をセット
            Me.cmbStart.Items.Clear()
            Me.cmbEnd.Items.Clear()

            Dim data As Date
            Dim findDate As Date
            ' Only cutoff types 0 and 1 fill the period combos; any other value leaves both
            ' cleared combos empty.
            Select Case info.CLAIM_CUTOFFTYPE
                Case 0, 1

                    ' Each cutoff day in cutOffDayAry yields its own series of periods. The newest
                    ' candidate is this month's cutoff, built as year, two-digit month and
                    ' GetCutOffDay's result and parsed by GetDate; if it lies after endDate, the
                    ' previous month's cutoff is used instead.
                    For index As Integer = 0 To Me.cutOffDayAry.Count - 1
                        'データのスタート日付
                        data = GetDate(Now.Year & Now.Month.ToString.PadLeft(2, Convert.ToChar("0")) & GetCutOffDay(index, Now))
                        If data > GetDate(Me.endDate) Then
                            data = GetDate(Now.AddMonths(-1).Year & Now.AddMonths(-1).Month.ToString.PadLeft(2, Convert.ToChar("0")) & GetCutOffDay(index, Now.AddMonths(-1)))
                        End If

                        'データのエンド日付
                        findDate = data.AddYears(-1)
                        ' Walks back one month at a time, using that month's cutoff day, until the
                        ' date falls to one year before the starting cutoff, giving roughly a year
                        ' of periods, newest first; dates after endDate are skipped.
                        ' GetComboSearchDate turns each cutoff date into the start and end
                        ' strings, which are added to both combos together.
                        While findDate < data
                            If data <= GetDate(Me.endDate) Then
                                Dim scode, ecode As String
                                scode = String.Empty : ecode = String.Empty
                                'コンボボックス検索条件をつくる
                                Me.GetComboSearchDate(data, scode, ecode)
                                'コンボボックスにセットする
                                Me.cmbStart.Items.Add(scode)
                                Me.cmbEnd.Items.Add(ecode)
                            End If
                            'データ更新
                            data = GetDate(data.AddMonths(-1).Year & data.AddMonths(-1).Month.ToString.PadLeft(2, Convert.ToChar("0")) & GetCutOffDay(index, data.AddMonths(-1)))
                        End While

                    Next

            End Select

        Catch ex As Exception

            Throw New Exception("支払法人コードコンボボックス作成に失敗しました" & ex.Message)

        End Try

    End Sub
#End Region

#Region "初期対象年月選択"
    ''' <summary>
    ''' 初期対象年月選択を行う
    ''' </summary>
    Public Overrides Sub SelectStartEnd()
        Try

            ' Desc		：バインドされた日付をソートする
            cmbStart.MySorted(1)
            ' Both lists are sorted before the base startDate and endDate values are selected in
            ' them.
            cmbEnd.MySorted(1)

            Select Case info.CLAIM_CUTOFFTYPE

                ' Monthly cutoff: the start combo is hidden as well as locked, so only the end
                ' period can be chosen.
                Case 0
                    '月
                    cmbStart.SelectedItem = startDate
                    cmbEnd.SelectedItem = endDate

                    Me.SetVisible(cmbStart, False)
                    Me.SetEnabled(cmbStart, False)
                    Me.SetEnabled(cmbEnd, True)

                ' Weekly cutoff: the start stays visible but locked, and the end can be changed.
                ' Other cutoff types select nothing.
                Case 1
                    '週
                    ' 詳細確認から復帰した
                    cmbStart.SelectedItem = startDate
                    cmbEnd.SelectedItem = endDate
                    Me.SetEnabled(cmbStart, False)
                    Me.SetEnabled(cmbEnd, True)

            End Select

        Catch ex As Exception
            Throw New Exception("対象期間表示に失敗しました" & ex.Message)
        End Try
    End Sub

#End Region

#End Region

End Class
