''' <summary>
''' Screen that confirms ("fixes") claims for one payer over a period, built on the base list form.
''' A search first runs count queries through GetInvoiceData and stops with a message when the
''' period was already transmitted, already fixed, or (under cutoff type 1) fixed data lies before
''' the period. Only after those checks pass does the base search fill the list and enable the
''' confirm button. The ToolBar3 handler reloads credit sale rows with the same conditions, inserts
''' one invoice row per sale under one engine's transaction and stamps the fixed date on the listed
''' claims under another, committing both or rolling both back. The period combos are locked, so the
''' user cannot edit the period chosen during SelectStartEnd.
''' </summary>
Public Class FrmInvoiceFix
    Inherits IT2ScreenCtl.FrmBaseListIP

    Public Sub New()
        MyBase.New()

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    ''' <summary>
    ''' The screen identifiers are set only in this constructor; the parameterless one leaves
    ''' DISPLAY_ID and DISPLAY_NAME as the base class sets them.
    ''' </summary>
    Public Sub New(ByRef paraInfo As IT2ShareInfo.clsShareInfo)
        MyBase.New(paraInfo)

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。
        DISPLAY_ID = "DISP_FrmInvoiceFix"
        DISPLAY_NAME = "FrmInvoiceFix"
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : フォームロード処理の実行
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : フォームロード時に、初期表示処理を実施する。
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The confirm button starts disabled and is enabled only by a search that returns at least
        ' one row; a load failure is shown but the form stays open.
        Try
            '初期表示
            MakeInitDisplay()
            '承認処理確定ボタンを消す
            SetEnabled(ToolBarButton1, False)
        Catch ex As Exception
            MsgBox("画面の作成に失敗しました" + vbCrLf + _
                ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : フォーム初期化処理の実行
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : フォーム初期化時処理を実施する。
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Public Overrides Sub FormInitialize()
        Try
            ' The button is disabled again after base reinitialisation because the confirm handler
            ' calls FormInitialize after success, so a fresh search is needed before confirming
            ' again.
            MyBase.FormInitialize()
            '承認処理確定ボタンを消す
            SetEnabled(ToolBarButton1, False)
        Catch ex As Exception
            'エラーをスローする。
            Throw New Exception(ex.Message)
        End Try
    End Sub


    Public Overrides Sub SelectStartEnd()
        Try
            MyBase.SelectStartEnd()

            ' Locking both combos after the base selection keeps the period used in every WHERE
            ' clause below fixed to what SelectStartEnd chose.
            cmbStart.Enabled = False
            cmbEnd.Enabled = False

        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : 検索処理の実行
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 検索処理に関して行う処理を記載する。
    '             共通処理は基本クラスの処理を呼び出す。
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Public Overrides Sub SearchButtonClick()
        ' The checks run in order (transmitted, fixed in period, fixed before period), and the
        ' first one that fails stops the search before the base class queries anything.
        Try
            '個別チェック
            If cmbPayerCd.Items.Count > 0 Then
                GetInvoiceData()
                If transDataCount > 0 Then
                    ' CLAIM_TRN_TYPE 1 lets already transmitted data through and 0 blocks it; any
                    ' other value also passes, since no Case matches.
                    Select Case info.CLAIM_TRN_TYPE
                        Case 1
                            'ok
                        Case 0
                            MsgBox("対象期間データは既に請求送信済みです", MsgBoxStyle.Information, Me.Text)
                            Exit Sub

                    End Select
                End If

                ' Fixed claims inside the period must be released first, e.g. a fixDataCount of 3
                ' stops the search here whatever the other settings are.
                If fixDataCount > 0 Then
                    MsgBox("対象期間内に既に請求確定済みデータが存在します" + vbCrLf + _
                            "確定解除処理後に改めて実行して下さい", MsgBoxStyle.Information, Me.Text)
                    Exit Sub
                End If

                ' oldDataCount is refreshed only when CLAIM_CUTOFFTYPE is 1, which is also the
                ' only case acted on here.
                If oldDataCount > 0 Then
                    Select Case info.CLAIM_CUTOFFTYPE
                        Case 0
                            'ok
                        Case 1
                            MsgBox("対象期間外の請求確定済みデータが存在します" + vbCrLf + _
                                    "確定解除処理を実行して下さい", MsgBoxStyle.Information, Me.Text)
                            Exit Sub
                    End Select

                End If
                '個別チェックＯＫの場合はスーパークラスの
                '検索処理呼び出し
                MyBase.SearchButtonClick()

                If listDataRowAry.Length >= 1 Then
                    '承認処理確定ボタンをEnableにする
                    SetEnabled(ToolBarButton1, True)
                End If
            Else
                MsgBox("該当データがありません", MsgBoxStyle.Information, Me.Text)
                Exit Sub
            End If
        Catch ex As Exception
            ' Unlike a load failure, a search failure closes the whole form.
            MsgBox("画面の作成に失敗しました" + vbCrLf + _
                ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
            'クローズする
            Me.Close()
        End Try
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : 一覧データの取得
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 検索処理で一覧表示を行うためのデータを取得する
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Public Overrides Sub GetListData()
        Try
            ' listHash is rebuilt on each search and kept on the form, and the confirm handler
            ' reuses it as the WHERE for the fixed-date update.
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable

            '初期化
            listHash = New IT2CommonLib.IT2EXHashTable
            scr.setDBWhereHashWithComboBox(cmbPayerCd, listHash, "")
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, listHash)
            ' In CREDITSALE_MODE 0 only rows whose ACCEPT_ADD_WHERE_COLUMN differs from "0" are
            ' listed.
            If info.CREDITSALE_MODE = 0 Then
                '保険者キャンセルデータ作成モード時、承認データを取得
                listHash.Add(scr.getExtraValue("ACCEPT_ADD_WHERE_COLUMN"), "0", " <> ")
            End If
            'グループ毎のDB処理メソッド
            scr.setGroupDBData(grpClaimList.Name, listHash)
            '一覧データを取得する
            scr.getGroupDBDataSet(listDataSet, grpClaimList.Name)
            '一覧にDISP列を追加する
            listDataSet.Tables(0).Columns.Add("DISP", System.Type.GetType("System.String"))
            '一覧データを取得する
            listDataRowAry = listDataSet.Tables(0).Select()
            '一覧行数分、表示テキストを付加する
            For Each workRow As DataRow In listDataRowAry
                ' The added DISP column gives each row the fixed text 詳細.
                workRow.Item("DISP") = "詳細"
            Next
        Catch ex As Exception
            Throw New Exception("一覧データ取得に失敗しました" + ex.Message)
        End Try
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : クレジット売上データの取得
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : クレジット売上一覧データを取得する
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Private Sub GetCreditSaleData()
        Try

            ' Uses the same payer, period and CREDITSALE_MODE conditions as GetListData, but runs
            ' them through the single query SELECT_CREDITSALE_LIST.
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable

            '初期化
            scr.setDBWhereHashWithComboBox(cmbPayerCd, tmpHash, "")
            scr.setDBWhereHashWithComboBoxFromTo(cmbStart, cmbEnd, tmpHash)
            If info.CREDITSALE_MODE = 0 Then
                '保険者キャンセルデータ作成モード時、承認データを取得
                tmpHash.Add(scr.getExtraValue("ACCEPT_ADD_WHERE_COLUMN"), "0", " <> ")
            End If
            'グループ毎のDB処理メソッド
            scr.setSingleDBData("SELECT_CREDITSALE_LIST", tmpHash)
            '一覧データを取得する
            scr.getSingleDBDataSet(creditSaleListDataSet, "SELECT_CREDITSALE_LIST")
            creditSaleListDataRow = creditSaleListDataSet.Tables(0).Select
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub


    '-----------------------------------------------------------------------
    ' 機能      : 入金予定データの取得
    ' 
    ' 返り値    : なし
    ' 
    ' 機能説明  : 入金予定一覧データを取得する
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Private Sub GetInvoiceData()
        Try
            Dim tmpHash As New IT2CommonLib.IT2EXHashTable
            Dim tmpHash2 As New IT2CommonLib.IT2EXHashTable
            Dim workRow As DataRow

            ' The payer condition is always added, the start bound only when a start is selected,
            ' and the end bound always.
            scr.setDBWhereHash(scr.getExtraValue("INVOICE_PAYER_CD"), _
                                    0, _
                                    cmbPayerCd.SelectedItem, _
                                    tmpHash, "")
            If Not IsNothing(cmbStart.SelectedItem) Then
                scr.setDBWhereHash(scr.getExtraValue("INVOICE_START_DATE"), _
                                    2, _
                                    cmbStart.SelectedItem, _
                                    tmpHash, _
                                    ">=")
            End If
            scr.setDBWhereHash(scr.getExtraValue("INVOICE_END_DATE"), _
                                    2, _
                                    cmbEnd.SelectedItem, _
                                    tmpHash, _
                                    "<=")
            scr.setSingleDBData("SELECT_FIXDATA_COUNT", tmpHash)
            ' Each count query reads the first column of its first row.
            scr.getSingleDBDataRow(workRow, "SELECT_FIXDATA_COUNT", 0)
            fixDataCount = workRow.Item(0)

            tmpHash2 = tmpHash
            ' The transmitted check adds an end date later than the first entry of the start
            ' combo, whatever start is actually selected.
            scr.setDBWhereHash(scr.getExtraValue("INVOICE_END_DATE"), _
                                    2, _
                                    cmbStart.Items(0), _
                                    tmpHash2, _
                                    ">")
            scr.setSingleDBData("SELECT_TRANSDATA_COUNT", tmpHash2)
            scr.getSingleDBDataRow(workRow, "SELECT_TRANSDATA_COUNT", 0)
            transDataCount = workRow.Item(0)

            ' Under cutoff type 1 the conditions are rebuilt to count fixed claims for the payer
            ' whose end date falls before the selected start.
            If info.CLAIM_CUTOFFTYPE = 1 Then
                tmpHash.Clear()
                scr.setDBWhereHash(scr.getExtraValue("INVOICE_PAYER_CD"), _
                                        0, _
                                        cmbPayerCd.SelectedItem, _
                                        tmpHash, "")
                scr.setDBWhereHash(scr.getExtraValue("INVOICE_END_DATE"), _
                                        2, _
                                        cmbStart.SelectedItem, _
                                        tmpHash, _
                                        "<")

                scr.setSingleDBData("SELECT_FIXDATA_COUNT", tmpHash)
                scr.getSingleDBDataRow(workRow, "SELECT_FIXDATA_COUNT", 0)
                oldDataCount = workRow.Item(0)
            End If
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Sub

    Private Sub ToolBar3_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar3.ButtonClick
        '請求確定処理
        Dim claimEngine As IT2DBEngine.clsBaseEngine
        Dim paymentEngine As IT2DBEngine.clsBaseEngine

        Dim datahash As New IT2CommonLib.IT2EXHashTable
        Dim updateHash As New IT2CommonLib.IT2EXHashTable
        Dim tmpDataRow As DataRow
        Dim sqlEdit As New IT2DBEngine.clsSQLEdit
        Dim sqlStr As String
        Dim workHash As New IT2CommonLib.IT2EXHashTable
        ' Captured once, so every ADD_DATE column inserted and the CL_CLAIMFIXED_DATE update share
        ' the same instant.
        Dim nowTime As DateTime = Now()
        Dim colName As String
        Dim colValue As Object

        Dim columnList As System.Collections.ArrayList

        Try
            If MsgBox("確定してもよろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.No Then
                Exit Sub
            End If

            ' The credit sale rows are reloaded at confirm time rather than taken from the search
            ' result.
            GetCreditSaleData()
            claimEngine = GetEngine("INVOICE")
            paymentEngine = GetEngine("INVOICEPAYMENT")
            ' The payment transaction starts first, and the claim transaction starts only after
            ' all inserts succeed.
            paymentEngine.engineTransStart()

            ' tmpDataRow is the INSERT_INVOICE_LIST template here and is later reused for the
            ' update template.
            paymentEngine.makeDataRowInsert(tmpDataRow, "INSERT_INVOICE_LIST")
            columnList = GetExtraValueList("INS_CREDITSALE_COL")

            For Each worRow As DataRow In creditSaleListDataRow
                For Each insColName As String In columnList
                    colName = scr.getExtraValue(insColName)
                    ' A mapped name containing ADD_DATE after its first character gets nowTime;
                    ' for example "INV_ADD_DATE" gives index 4, but a name starting with ADD_DATE
                    ' gives 0 and is read from the row. Row values are looked up by the list
                    ' entry, not by the mapped name.
                    If colName.IndexOf("ADD_DATE") > 0 Then
                        colValue = nowTime
                    Else
                        colValue = worRow.Item(insColName)
                    End If
                    datahash.Add(colName, colValue)
                Next

                If Not IsNothing(cmbStart.SelectedItem) Then
                    datahash.Add(scr.getExtraValue("INVOICE_START_DATE"), cmbStart.SelectedItem)
                End If

                ' Every inserted row carries the period end, and the period start only when one is
                ' selected.
                datahash.Add(scr.getExtraValue("INVOICE_END_DATE"), cmbEnd.SelectedItem)
                sqlStr = sqlEdit.makeSQLInsert(tmpDataRow, datahash)
                ' A result above zero from executeSQL is treated as failure, and the engine's
                ' ERR_MSG is raised so the Catch rolls back.
                If paymentEngine.executeSQL(sqlStr) > 0 Then
                    Throw New Exception(paymentEngine.ERR_MSG)
                End If
                ' Clearing per row means each insert carries only that sale's values.
                datahash.Clear()
            Next

            claimEngine.engineTransStart()
            updateHash.Add("CL_CLAIMFIXED_DATE", nowTime)
            claimEngine.makeDataRowUpdate(tmpDataRow, "UPDATE_CL_CLAIMFIXED_DATE")
            ' listHash is the WHERE built by the last GetListData call. The update therefore
            ' stamps the claims listed by the last search, but not those whose 請求 tick was taken
            ' off in the correction (CL_CHECK set), which SELECT_CREDITSALE_LIST left out.
            workHash.Add("CL_CHECK", DBNull.Value)
            sqlStr = sqlEdit.makeSQLUpdate(tmpDataRow, updateHash, listHash, workHash, "")
            If claimEngine.executeSQL(sqlStr) > 0 Then
                Throw New Exception(claimEngine.ERR_MSG)
            End If
            updateHash.Clear()

            ' The claim transaction commits before the payment transaction.
            claimEngine.engineTransCommit()
            paymentEngine.engineTransCommit()

            '再初期表示
            FormInitialize()
            '再検索
            ComboInitialize()

            MsgBox("確定が完了しました", MsgBoxStyle.Information, Me.Text)
        Catch ex As Exception
            ' Each engine obtained before the failure is rolled back; an engine is Nothing only
            ' when the failure came before it was assigned.
            If Not claimEngine Is Nothing Then
                claimEngine.engineTransRollBack()
            End If
            If Not paymentEngine Is Nothing Then
                paymentEngine.engineTransRollBack()
            End If
            MsgBox("確定処理に失敗しました" + vbCrLf + ex.Message + vbCrLf + ex.StackTrace, MsgBoxStyle.Exclamation, Me.Text)
        End Try
    End Sub

    '-----------------------------------------------------------------------
    ' 機能      : 表示項目用のカラム格納データの取得
    ' 
    ' 返り値    : 挿入用のカラム
    ' 
    ' 機能説明  : カラムデータをリストで受け取る
    ' 
    ' 備考      : 
    '-----------------------------------------------------------------------
    Private Function GetExtraValueList(ByVal extraName As String) As System.Collections.ArrayList
        ' Splits a comma-separated extra value into trimmed names, e.g. "A, B,C" gives A, B and C,
        ' and "A,,B" gives A, an empty entry and B.
        Dim tmpStr As String
        Dim tmpStr2 As String
        Dim colList As New System.Collections.ArrayList
        Dim i As Integer

        Try
            tmpStr = scr.getExtraValue(extraName)
            ' The last name is added when the final character is reached, so "A,B," yields only A
            ' and B, and an empty string yields an empty list.
            For i = 0 To tmpStr.Length - 1
                If tmpStr.Substring(i, 1) = "," Then
                    '表示項目の区切りは","
                    colList.Add(tmpStr2.Trim)
                    tmpStr2 = String.Empty
                Else
                    tmpStr2 = tmpStr2 & tmpStr.Substring(i, 1)
                    If i = tmpStr.Length - 1 Then
                        '最後にカラムをコレクションに格納
                        colList.Add(tmpStr2.Trim)
                    End If
                End If
            Next

            Return colList
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try
    End Function

    ''' <summary>
    ''' Filled by GetCreditSaleData and read only by the confirm handler.
    ''' </summary>
    Private creditSaleListDataSet As DataSet
    Private creditSaleListDataRow() As DataRow
    ''' <summary>
    ''' Set by GetInvoiceData and read by SearchButtonClick to decide whether the search may
    ''' continue.
    ''' </summary>
    Private fixDataCount As Integer
    Private transDataCount As Integer
    Private oldDataCount As Integer

End Class
